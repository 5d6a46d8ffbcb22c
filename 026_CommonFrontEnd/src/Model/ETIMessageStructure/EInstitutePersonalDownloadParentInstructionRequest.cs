/*
 * Request model naming a parent and a split instruction by 32-bit ID, together with a 16-bit
 * PDType and two numeric fillers, built on EInstitutionInstructionBaseRequest.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstitutePersonalDownloadParentInstructionRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// Numeric here, while the reply classes carry Filler1 as a string, so code copying between
        /// them must convert.
        /// </summary>
        private Int32 _filler1;	
        public Int32 Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        private Int32 _parentInstructionID;
        public Int32 ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }

        private Int32 _splitInstructionID;
        public Int32 SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }

        private Int16 _pDType;
        public Int16 PDType
        {
            get { return _pDType; }
            set { _pDType = value; }
        }

        private Int16 _filler2;
        public Int16 Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }
    }
}
