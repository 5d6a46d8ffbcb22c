/*
 * Holds six independent yes/no flags, each named after an instruction action, and all of them are
 * false on a new instance. The setters only store the value and raise no change notification, so a
 * view bound to these flags is not told when they change after binding.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Institution
{
    public class AccessRights : BaseViewModel
    {
        private bool _IsFileUpload;

        public bool IsFileUpload
        {
            get { return _IsFileUpload; }
            set { _IsFileUpload = value; }
        }
        private bool _IsFullyExecuted;

        public bool IsFullyExecuted
        {
            get { return _IsFullyExecuted; }
            set { _IsFullyExecuted = value; }
        }
        private bool _IsSplitInstruction;

        public bool IsSplitInstruction
        {
            get { return _IsSplitInstruction; }
            set { _IsSplitInstruction = value; }
        }

        private bool _IsInstructionRecall;

        public bool IsInstructionRecall
        {
            get { return _IsInstructionRecall; }
            set { _IsInstructionRecall = value; }
        }

        private bool _IsAllocation;

        public bool IsAllocation
        {
            get { return _IsAllocation; }
            set { _IsAllocation = value; }
        }
        private bool _IsParentInstruction;

        public bool IsParentInstruction
        {
            get { return _IsParentInstruction; }
            set { _IsParentInstruction = value; }
        }
    }
}
