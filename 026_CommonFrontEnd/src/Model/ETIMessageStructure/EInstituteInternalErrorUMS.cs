/*
 * Describes an internal error entry: the parent and split instruction ids it relates to, a screen
 * name, error text, a category and four free-form values. It derives from
 * EInstitutionInstructionBaseRequest rather than standing alone, and every property simply stores
 * its field.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteInternalErrorUMS : EInstitutionInstructionBaseRequest
    {
        private int _parentInstructionID;
        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }


        /// <summary>
        /// Both instruction ids are ints with no link enforced between them, and an unset id reads
        /// as zero.
        /// </summary>
        private int _splitInstructionID;
        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }


        private string _screenName;
        public string ScreenName
        {
            get { return _screenName; }
            set { _screenName = value; }
        }

        private string _errorText;
        public string ErrorText
        {
            get { return _errorText; }
            set { _errorText = value; }
        }

        private string _category;
        public string Category
        {
            get { return _category; }
            set { _category = value; }
        }

        /// <summary>
        /// Value1 to Value4 are generic strings with no fixed meaning in this class, so writer and
        /// reader must agree on what each slot holds.
        /// </summary>
        private string _value1;
        public string Value1
        {
            get { return _value1; }
            set { _value1 = value; }
        }

        private string _value2;
        public string Value2
        {
            get { return _value2; }
            set { _value2 = value; }
        }

        private string _value3;
        public string Value3
        {
            get { return _value3; }
            set { _value3 = value; }
        }

        private string _value4;
        public string Value4
        {
            get { return _value4; }
            set { _value4 = value; }
        }
    }
}
