using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The scrip name search: the scrips of the master whose name or id holds the text typed, and
    /// the scrip chosen, which goes to the screen that opened the search (the entry screen named
    /// by UtilityOrderDetails.CurrentOrderEntry).
    /// </summary>
    public class ScripNameSearchVM : BaseViewModel
    {
        private const int MinimumSearchLength = 2;

        private string _searchText = string.Empty;
        private int _selectedIndex = -1;
        private RelayCommand _select;

        /// <summary>The scrips found: code, and id with name.</summary>
        public ObservableCollection<KeyValuePair<long, string>> ScripList { get; } = new ObservableCollection<KeyValuePair<long, string>>();

        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value ?? string.Empty; NotifyPropertyChanged(); Search(); }
        }

        public int SelectedIndex
        {
            get { return _selectedIndex; }
            set { _selectedIndex = value; NotifyPropertyChanged(); }
        }

        public RelayCommand Select
        {
            get { return _select ?? (_select = new RelayCommand(a => SelectScrip())); }
        }

        /// <summary>The scrips whose name or id holds the text (at least two characters), by name.</summary>
        private void Search()
        {
            ScripList.Clear();
            string text = SearchText.Trim();
            if (text.Length < MinimumSearchLength)
                return;
            foreach (ScripMasterAll scrip in MasterSharedMemory.objScripMasterDictAll.Values
                .Where(s => (s.ScripName ?? string.Empty).IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0
                         || (s.ScripId ?? string.Empty).IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0)
                .OrderBy(s => s.ScripName))
                ScripList.Add(new KeyValuePair<long, string>(scrip.ScripCode, scrip.ScripId + " - " + scrip.ScripName));
        }

        /// <summary>Hands the chosen scrip to the entry screen that opened the search and closes the search.</summary>
        private void SelectScrip()
        {
            ScripMasterAll scrip;
            if (SelectedIndex < 0 || SelectedIndex >= ScripList.Count
                || !MasterSharedMemory.objScripMasterDictAll.TryGetValue(ScripList[SelectedIndex].Key, out scrip))
                return;
            UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = scrip.ScripCode;
            string screen = UtilityOrderDetails.GETInstance.CurrentOrderEntry ?? string.Empty;
            if (screen.Equals(Enumerations.OrderEntryWindow.Fast.ToString(), StringComparison.OrdinalIgnoreCase))
                FastOrderEntryViewModel.GetInstance.FOESelectedScripCode = scrip.ScripCode;
            else if (screen == Enumerations.OrderEntryWindow.InstitueParentInstruction.ToString())
                InstitutionParentInstructionViewModel.GetInstance.SelectedScripId = scrip.ScripId;
            else if (screen == Enumerations.OrderEntryWindow.InstitueSplitInstruction.ToString())
            {
                if (InstitutionSplitInstructionViewModel._getinstance != null)
                    InstitutionSplitInstructionViewModel._getinstance.SelectedScripId = scrip.ScripId;
            }
            else
                OrderEntryVM.GetInstance.SetScripCodeandID();
            Application.Current.Windows.OfType<scripNameSearch>().FirstOrDefault()?.Close();
        }
    }
}
