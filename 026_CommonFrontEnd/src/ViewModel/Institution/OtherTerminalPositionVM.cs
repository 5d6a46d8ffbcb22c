/*
 * Holds the state of a window that lists positions from MainWindowVM's shared
 * OtherTerminalPositionDictionary, narrowed by a split instruction id typed into a filter. One
 * instance is shared through GetInstance, so every binding and caller sees the same list,
 * selection and reply. OnLostFocus rebuilds the list from the dictionary on each call, and
 * ClearForm resets the selection and reply; neither depends on the other having run.
 */
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The other-terminal position window: the positions received (MainWindowVM's
    /// OtherTerminalPositionDictionary), shown for the split instruction id typed in the filter.
    /// </summary>
    public class OtherTerminalPositionVM : BaseViewModel
    {
        private static OtherTerminalPositionVM _getInstance;
        /// <summary>
        /// The instance is created on first access and kept in the static field from then on.
        /// </summary>
        public static OtherTerminalPositionVM GetInstance => _getInstance ?? (_getInstance = new OtherTerminalPositionVM());

        private ObservableCollection<OTPositionModel> _institutionInstructionPositionList = new ObservableCollection<OTPositionModel>();
        public ObservableCollection<OTPositionModel> InstitutionInstructionPositionList
        {
            get { return _institutionInstructionPositionList; }
            // Replacing the whole collection raises change notification, which is how OnLostFocus
            // gets the grid to show a new result.
            set { _institutionInstructionPositionList = value; NotifyPropertyChanged(); }
        }

        private MainInstructionModel _selectedInstitutionInstruction;
        public MainInstructionModel SelectedInstitutionInstruction
        {
            get { return _selectedInstitutionInstruction; }
            set { _selectedInstitutionInstruction = value; NotifyPropertyChanged(); }
        }

        private bool _isEnableScreen = true;
        public bool IsEnableScreen
        {
            get { return _isEnableScreen; }
            set { _isEnableScreen = value; NotifyPropertyChanged(); }
        }

        private bool _ot;
        public bool OT
        {
            get { return _ot; }
            set { _ot = value; NotifyPropertyChanged(); }
        }

        private bool _zalvitro;
        public bool ZALVITRO
        {
            get { return _zalvitro; }
            set { _zalvitro = value; NotifyPropertyChanged(); }
        }

        private string _splitIDFilterTxt;
        public string SplitIDFilterTxt
        {
            get { return _splitIDFilterTxt; }
            set { _splitIDFilterTxt = value; NotifyPropertyChanged(); }
        }

        private string _txtReply;
        public string txtReply
        {
            get { return _txtReply; }
            set { _txtReply = value; NotifyPropertyChanged(); }
        }

        /// <summary>Clears the instruction chosen and the reply once the server has answered.</summary>
        public void ClearForm()
        {
            SelectedInstitutionInstruction = null;
            txtReply = string.Empty;
        }

        /// <summary>
        /// Leaving the filter shows the positions of the split instruction id typed in it, or all
        /// positions when it is empty.
        /// </summary>
        public void OnLostFocus(object sender)
        {
            // A null filter stays null after the null-conditional trim, and a blank one trims to
            // empty; both show every position. For example, " 42 " is compared as "42".
            string filter = SplitIDFilterTxt?.Trim();
            // Matching is exact text equality with the id's ToString form, so a partial id matches
            // nothing. The list is copied from the dictionary's current values, so later changes
            // there appear only on the next call.
            InstitutionInstructionPositionList = new ObservableCollection<OTPositionModel>(
                MainWindowVM.GetInstance.OtherTerminalPositionDictionary.Values
                    .Where(p => string.IsNullOrEmpty(filter) || p.SplitInstructionID.ToString() == filter));
        }
    }
}
