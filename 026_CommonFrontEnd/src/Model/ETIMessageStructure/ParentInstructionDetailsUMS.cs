/*
 * Batch reply holding a 16-bit record count, a 16-bit online flag and an untyped list of
 * parent-instruction entries.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ParentInstructionDetailsUMS : EInstitutionInstructionBaseReply
    {
         private Int16 _noOfRecords;
        public Int16 NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }

        private Int16 _isOnlineUMS;
        public Int16 IsOnlineUMS
        {
            get { return _isOnlineUMS; }
            set { _isOnlineUMS = value; }
        }
        /// <summary>
        /// List&lt;object&gt; and null until assigned, so readers must null-check and cast each
        /// entry; its Count is not linked to NoOfRecords.
        /// </summary>
        private List<object> _parentInstructionList;
        public List<Object> ParentInstructionList
        {
            get { return _parentInstructionList; }
            set { _parentInstructionList = value; }
        }
    }
}
