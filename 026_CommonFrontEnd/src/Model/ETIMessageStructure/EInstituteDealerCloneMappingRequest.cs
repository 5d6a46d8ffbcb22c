/*
 * Asks to clone a mapping from one dealer to another: SourceDealerID is an int while
 * TargetDealerID is a string, so the target field can carry text that a single int could not.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteDealerCloneMappingRequest : EInstitutionInstructionBaseRequest
    {
        private int _sourceDealerID;
        public int SourceDealerID
        {
            get { return _sourceDealerID; }
            set { _sourceDealerID = value; }
        }

        /// <summary>
        /// TargetDealerID
        /// </summary>
        private string _targetDealerID;
        public string TargetDealerID
        {
            get { return _targetDealerID; }
            set { _targetDealerID = value; }
        }
    }
}
