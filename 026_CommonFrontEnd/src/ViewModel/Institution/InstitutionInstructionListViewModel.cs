using System;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The list of split instructions that the trader side received (InstitutionInstructionListView):
    /// the instructions of the chosen status tab, kept in step by the acknowledgement and split
    /// screens.
    /// </summary>
    public class InstitutionInstructionListViewModel : BaseViewModel
    {
        private static InstitutionInstructionListViewModel _getInstance;
        public static InstitutionInstructionListViewModel GetInstance => _getInstance ?? (_getInstance = new InstitutionInstructionListViewModel());

        /// <summary>Raised with the traded quantity and the split instruction id of a trade received.</summary>
        public static Action<long, int> OnTradeReceive;

        private ObservableCollection<MainInstructionModel> _institutionInstructionList = new ObservableCollection<MainInstructionModel>();
        public ObservableCollection<MainInstructionModel> InstitutionInstructionList
        {
            get { return _institutionInstructionList; }
            set { _institutionInstructionList = value; NotifyPropertyChanged(); }
        }

        private string _selectedStatus = Constants.AllInstructions;
        /// <summary>The status tab shown: all, accepted, rejected or revised.</summary>
        public string SelectedStatus
        {
            get { return _selectedStatus; }
            set { _selectedStatus = value; NotifyPropertyChanged(); LoadAllInstructions(); }
        }

        private int _institutionInstructionCount;
        public int InstitutionInstructionCount
        {
            get { return _institutionInstructionCount; }
            set { _institutionInstructionCount = value; NotifyPropertyChanged(); }
        }

        private bool _isModifycommandEnabled = true;
        public bool IsModifycommandEnabled
        {
            get { return _isModifycommandEnabled; }
            set { _isModifycommandEnabled = value; NotifyPropertyChanged(); }
        }

        private bool _isDeletecommandEnabled = true;
        public bool IsDeletecommandEnabled
        {
            get { return _isDeletecommandEnabled; }
            set { _isDeletecommandEnabled = value; NotifyPropertyChanged(); }
        }

        private bool _isEnableInstInstructionList;
        public bool IsEnableInstInstructionList
        {
            get { return _isEnableInstInstructionList; }
            set { _isEnableInstInstructionList = value; NotifyPropertyChanged(); }
        }

        /// <summary>
        /// Fills the list again from the instruction memory with the instructions of the chosen tab
        /// (all: accepted, rejected and revised).
        /// </summary>
        public void LoadAllInstructions()
        {
            InstitutionInstructionList.Clear();
            foreach (MainInstructionModel instruction in MainWindowVM.GetInstance.InstructionMemory.Values.ToList())
            {
                if (IsOfSelectedStatus(instruction.InstructionStatus))
                {
                    InstitutionInstructionList.Add(instruction);
                }
            }
            InstitutionInstructionCount = InstitutionInstructionList.Count;
        }

        private bool IsOfSelectedStatus(InstructionStatus status)
        {
            if (SelectedStatus == Constants.Accepted)
                return status == InstructionStatus.Accepted;
            if (SelectedStatus == Constants.Rejected)
                return status == InstructionStatus.Rejected;
            if (SelectedStatus == Constants.Revised)
                return status == InstructionStatus.R;
            return status == InstructionStatus.Accepted || status == InstructionStatus.Rejected || status == InstructionStatus.R;
        }

        /// <summary>
        /// Once the parent instruction's delete is answered, the split instruction kept for it
        /// (MemoryManager.DummySplitInstructionModel) is sent as a delete too.
        /// </summary>
        public void GenerateDeleteRequest()
        {
            MainInstructionModel split = MemoryManager.DummySplitInstructionModel;
            if (split == null)
                return;
            split.AUDFlag = SharedVariables.AUD.D;
            InstitutionSplitInstructionViewModel.GetInstance.SendETI4032(split);
        }
    }
}
