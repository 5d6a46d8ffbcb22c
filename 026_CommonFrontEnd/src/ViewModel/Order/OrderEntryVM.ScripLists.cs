/*
 * Builds the scrip code, symbol and name lists for a chosen segment from the shared master
 * dictionaries, and checks what a user types into the scrip search boxes. FillScripCodeList writes
 * MasterSharedMemory.TempBlockList, and FillScripSymbolList and the lost-focus handler later read
 * it, so the code list must be filled before the symbol list for the same segment. When the window
 * loads, four combo box search boxes are set to upper case and wired to one focus-loss handler.
 * That handler either commits the typed text to the selected scrip properties or restores the last
 * accepted value. Assigning the weekly flag or series type calls RebuildScripLists.
 */
using 슥;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Controls;

using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;

using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        #region Scrip Variables

        /// <summary>
        /// Rebuilds ScripCodeLst for the segment named by a, compared with the ScripSegment member
        /// names. Equity keeps codes whose GroupName matches one of three LstGroup values and Debt
        /// one of two, while EGR and NEquity take every code from their own master dictionary. A
        /// null dictionary leaves an empty list. A segment string that matches none of the four
        /// leaves ScripCodeLst as it was.
        /// </summary>
        private void FillScripCodeList(string a)
        {
            if (a == ScripSegment.Equity.ToString())
            {
                ScripCodeLst = new List<long>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripCodeLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶 || scrip.GroupName == LstGroup.슾 || scrip.GroupName == LstGroup.슱).ToList().Select(scrip => scrip.ScripCode).ToList();

                    // When Scrip4L6LBlock is set, the codes of every scrip whose GroupName is in
                    // ScripBlockLst are stored in the shared TempBlockList and then taken out of
                    // the list. FillScripSymbolList and the lost-focus handler read that same
                    // shared list, so it must be filled here first. Example: if the groups give
                    // codes 500, 501 and 502 and only 501 has a blocked group, TempBlockList is
                    // 501 and ScripCodeLst ends as 500, 502.
                    if (CommonFunctions.Scrip4L6LBlock)
                    {
                        MasterSharedMemory.TempBlockList = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => CommonFunctions.ScripBlockLst.Contains(scrip.GroupName)).ToList().Select(scrip => scrip.ScripCode).ToList();

                        foreach (long item in MasterSharedMemory.TempBlockList)
                        {
                            if (ScripCodeLst.Contains(item))
                            {
                                ScripCodeLst.Remove(item);
                            }
                        }
                    }
                }
            }
            else if (a == ScripSegment.Debt.ToString())
            {
                ScripCodeLst = new List<long>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripCodeLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶슶 || scrip.GroupName == LstGroup.슾슾).ToList().Select(scrip => scrip.ScripCode).ToList();

                    // For Debt the block list comes from two further LstGroup values instead of
                    // ScripBlockLst, and it replaces whatever TempBlockList held for any earlier
                    // segment.
                    if (CommonFunctions.Scrip4L6LBlock)
                    {
                        MasterSharedMemory.TempBlockList = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶슴 || scrip.GroupName == LstGroup.슾슴).ToList().Select(scrip => scrip.ScripCode).ToList();

                        foreach (long item in MasterSharedMemory.TempBlockList)
                        {
                            if (ScripCodeLst.Contains(item))
                            {
                                ScripCodeLst.Remove(item);
                            }
                        }
                    }
                }
            }
            else if (a == ScripSegment.EGR.ToString())
            {
                ScripCodeLst = new List<long>();

                // EGR and NEquity apply no group filter and no blocking, and they leave
                // TempBlockList as it was.
                if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null)
                    ScripCodeLst = MasterSharedMemory.objEGRMasterDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Select(scrip => scrip.ScripCode).ToList();
            }
            else if (a == ScripSegment.NEquity.ToString())
            {
                ScripCodeLst = new List<long>();

                // The NEquity values are cast to NseEquityBase rather than ScripMasterBase, so an
                // entry of another type makes Cast throw InvalidCastException.
                if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                    ScripCodeLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(scrip => scrip.ScripCode).ToList();
            }
        }

        /// <summary>
        /// Uses the same segment dispatch as FillScripCodeList but collects ScripId strings. It
        /// does not build the block list itself and reuses TempBlockList as last written, so
        /// FillScripCodeList should run first for the same segment, or the removals apply to
        /// another segment's codes.
        /// </summary>
        private void FillScripSymbolList(string a)
        {
            if (a == ScripSegment.Equity.ToString())
            {
                ScripSymLst = new List<string>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripSymLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶 || scrip.GroupName == LstGroup.슾 || scrip.GroupName == LstGroup.슱).ToList().Select(scrip => scrip.ScripId).ToList();

                    if (CommonFunctions.Scrip4L6LBlock)
                    {
                        foreach (long item in MasterSharedMemory.TempBlockList)
                        {
                            // Each blocked code is turned back into its symbol with GetScripId
                            // under ZALVITRO equity, and that symbol is removed if the list holds
                            // it.
                            string fScripId = CommonFunctions.GetScripId(item, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
                            if (ScripSymLst.Contains(fScripId))
                            {
                                ScripSymLst.Remove(fScripId);
                            }
                        }
                    }
                }
            }
            else if (a == ScripSegment.Debt.ToString())
            {
                ScripSymLst = new List<string>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripSymLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶슶 || scrip.GroupName == LstGroup.슾슾).ToList().Select(scrip => scrip.ScripId).ToList();

                    if (CommonFunctions.Scrip4L6LBlock)
                    {
                        foreach (long item in MasterSharedMemory.TempBlockList)
                        {
                            // The Debt removal does the same, but it looks the symbol up under the
                            // Debt segment.
                            string fScripId = CommonFunctions.GetScripId(item, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Debt);
                            if (ScripSymLst.Contains(fScripId))
                            {
                                ScripSymLst.Remove(fScripId);
                            }
                        }
                    }
                }
            }
            else if (a == ScripSegment.EGR.ToString())
            {
                ScripSymLst = new List<string>();

                // As in the code list, EGR and NEquity symbols get no blocking step.
                if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null) ScripSymLst = MasterSharedMemory.objEGRMasterDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Select(scrip => scrip.ScripId).ToList();
            }
            else if (a == ScripSegment.NEquity.ToString())
            {
                ScripSymLst = new List<string>();

                if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                    ScripSymLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(scrip => scrip.ScripId).ToList();
            }
        }

        /// <summary>
        /// Builds ScripNameLst for the segment with no blocking step, so it can keep entries whose
        /// codes were removed from ScripCodeLst. Equity and NEquity collect ScripName, while Debt
        /// and EGR collect ISIN values.
        /// </summary>
        private void FillScripNameList(string a)
        {
            if (a == ScripSegment.Equity.ToString())
            {
                ScripNameLst = new List<string>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripNameLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶 || scrip.GroupName == LstGroup.슾 || scrip.GroupName == LstGroup.슱).ToList().Select(scrip => scrip.ScripName).ToList();
                }
            }
            else if (ScripSelectedSegment == ScripSegment.Debt.ToString())
            {
                // This Debt branch is chosen by ScripSelectedSegment rather than by the argument
                // a, so it runs only when a is not Equity and that property reads Debt.
                ScripNameLst = new List<string>();

                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripNameLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip => scrip.GroupName == LstGroup.슶슶 || scrip.GroupName == LstGroup.슾슾).ToList().Select(scrip => scrip.ISIN).ToList();
                }
            }
            else if (a == ScripSegment.EGR.ToString())
            {
                ScripNameLst = new List<string>();

                // EGR fills the name list with ISIN values, not ScripName.
                if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null)
                    ScripNameLst = MasterSharedMemory.objEGRMasterDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Select(scrip => scrip.ISIN).ToList();
            }
            else if (a == ScripSegment.NEquity.ToString())
            {
                ScripNameLst = new List<string>();

                if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                    ScripNameLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(scrip => scrip.ScripName).ToList();
            }
        }

        /// <summary>
        /// Copies the ScripId and ScripName of code a from objScripMasterDictAll into the symbol
        /// and name selections, and an unknown code changes nothing. Each property is written only
        /// when it differs, so its setter runs only on a real change.
        /// </summary>
        private void SyncSelectionToScripCode(long a)
        {
            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(a))
            {
                string scrip = string.Empty;
                string scripname = string.Empty;

                scrip = MasterSharedMemory.objScripMasterDictAll[a].ScripId;
                if (ScripSymSelected != scrip) ScripSymSelected = scrip;

                scripname = MasterSharedMemory.objScripMasterDictAll[a].ScripName;
                if (ScripNameSelected != scripname) ScripNameSelected = scripname;
            }
        }

        #endregion Scrip Variables

        #region Window Loaded 

        /// <summary>
        /// Loaded Window for Get Focus 
        /// </summary>
        public RelayCommand Window_Loaded
        {
            // The command is created on first read and cached in _window_Loaded, so every later
            // read returns the same instance.
            get { return _window_Loaded ?? (_window_Loaded = new RelayCommand(this.OnWindowLoaded)); }
        }

        /// <summary>
        /// Receives the view as the command parameter. It puts focus in the scrip code box and then
        /// prepares the editable search box inside four combo box templates.
        /// </summary>
        private void OnWindowLoaded(object a)
        {
            NormalOrderEntry window = a as NormalOrderEntry;

            window.txtScripCode.Focus();

            // FindName looks up the part named Txt_Search in the applied control template, and a
            // null result skips that combo. Each box it finds forces upper-case input and sends
            // focus loss to ScripTextBox_LostKeyboardFocus, which tells the boxes apart by the
            // name of their templated parent.
            var scripTextBox = (TextBox)window.Cmb_Scrip.Template.FindName("Txt_Search", window.Cmb_Scrip);
            if (scripTextBox != null)
            {
                scripTextBox.CharacterCasing = CharacterCasing.Upper;
                scripTextBox.LostKeyboardFocus += ScripTextBox_LostKeyboardFocus;
            }

            // The same variable is reused for the expiry, strike price and option type boxes, each
            // handled the same way.
            scripTextBox = (TextBox)window.Cmb_Expiry.Template.FindName("Txt_Search", window.Cmb_Expiry);
            if (scripTextBox != null)
            {
                scripTextBox.CharacterCasing = CharacterCasing.Upper;
                scripTextBox.LostKeyboardFocus += ScripTextBox_LostKeyboardFocus;
            }

            scripTextBox = (TextBox)window.Cmb_StrikePrice.Template.FindName("Txt_Search", window.Cmb_StrikePrice);
            if (scripTextBox != null)
            {
                scripTextBox.CharacterCasing = CharacterCasing.Upper;
                scripTextBox.LostKeyboardFocus += ScripTextBox_LostKeyboardFocus;
            }

            scripTextBox = (TextBox)window.Cmb_OptionType.Template.FindName("Txt_Search", window.Cmb_OptionType);
            if (scripTextBox != null)
            {
                scripTextBox.CharacterCasing = CharacterCasing.Upper;
                scripTextBox.LostKeyboardFocus += ScripTextBox_LostKeyboardFocus;
            }
        }

        #endregion Window Loaded

        #region Scrip Change

        /// <summary>
        /// Checks the text left in a search box when it loses focus, then either commits it to the
        /// selection or writes the last accepted value back into the box. The box is identified by
        /// the Name of its templated parent. Equity, Debt, EGR and NEquity use the pair
        /// ScripSymSelected and ScripSelectedCode and refuse blocked scrips. Any other segment uses
        /// ScripIDSelected and ScripCodeSelected with only an existence check.
        /// </summary>
        public void ScripTextBox_LostKeyboardFocus(object a, System.Windows.RoutedEventArgs e)
        {
            TextBox selected = (TextBox)a;
            string scrip;
            long cmbCode = 0;

            if (ScripSelectedSegment == ScripSegment.Equity.ToString() || ScripSelectedSegment == ScripSegment.Debt.ToString() || ScripSelectedSegment == ScripSegment.EGR.ToString() || ScripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                // A typed symbol is accepted only if objScripMasterDictMap holds it, its group is
                // not in ScripBlockLst and its code is not in TempBlockList. The map check is
                // evaluated first, so the All lookup is reached only for mapped symbols.
                if (((System.Windows.FrameworkElement)((TextBox)a).TemplatedParent).Name == "lsScripId")
                {
                    scrip = selected.Text;

                    cmbCode = CommonFunctions.GetScripCodeFromScripID(scrip);

                    if (scrip != ScripSymSelected)
                    {
                        if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(scrip) &&
                            !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[cmbCode].GroupName) &&
                            !MasterSharedMemory.TempBlockList.Contains(cmbCode))
                            ScripSymSelected = scrip;
                        else
                        {
                            // On rejection the box falls back to the symbol of ScripSelectedCode
                            // when that code passes the same checks, and otherwise scrip keeps the
                            // typed text. Example: XYZ is not in the map and ScripSelectedCode is
                            // 500 with an allowed group, so the box is reset to the ScripId of
                            // 500.
                            cmbCode = ScripSelectedCode;
                            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(cmbCode) &&
                                    !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[cmbCode].GroupName) &&
                                    !MasterSharedMemory.TempBlockList.Contains(cmbCode))
                                scrip = MasterSharedMemory.objScripMasterDictAll[cmbCode].ScripId;
                        }
                        if (scrip != ScripSymSelected) ScripSymSelected = scrip;
                        // The text is written back whenever it differed from the selection, so
                        // rejected input is replaced in the box itself.
                        selected.Text = scrip;
                    }
                }
                else if (((System.Windows.FrameworkElement)((TextBox)a).TemplatedParent).Name == "cmbScrip")
                {
                    // Text that is not an int, or is 0, is resolved through the current symbol
                    // selection instead. A number above the int range also takes this path, though
                    // it would fit in a long.
                    if (!int.TryParse(selected.Text, out int code) || code == 0)
                    {
                        scrip = ScripSymSelected;
                        cmbCode = CommonFunctions.GetScripCodeFromScripID(scrip);

                        // When no code resolves from the symbol, the first entry of ScripCodeLst
                        // is used, and its symbol is looked up as ZALVITRO equity whatever the segment
                        // is. An empty list leaves the code at 0.
                        if (cmbCode == 0 && ScripCodeLst.Count > 0)
                        {
                            cmbCode = ScripCodeLst[0];
                            scrip = CommonFunctions.GetScripId(cmbCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
                        }

                        // The mapped code of the symbol replaces cmbCode only if the symbol is
                        // non-null and passes the block checks. Otherwise cmbCode keeps the code
                        // found above.
                        if (scrip != null && MasterSharedMemory.objScripMasterDictMap.ContainsKey(scrip) &&
                            !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[cmbCode].GroupName) &&
                            !MasterSharedMemory.TempBlockList.Contains(cmbCode))
                            cmbCode = MasterSharedMemory.objScripMasterDictMap[scrip];
                    }
                    else
                    {
                        // Text that parsed as a non-zero int is used directly as the code.
                        cmbCode = Convert.ToInt64(selected.Text);
                    }

                    // Nothing changes when the box already shows ScripSelectedCode. Otherwise a
                    // different code is committed only if objScripMasterDictAll holds it and it is
                    // not blocked, else it reverts to ScripSelectedCode, and the box then shows
                    // that code, or nullCode for 0. Example: the box holds abc, and
                    // ScripSymSelected maps to 532, which passes the checks, so ScripSelectedCode
                    // becomes 532 and the box reads 532.
                    if (selected.Text != ScripSelectedCode.ToString())
                    {
                        if (cmbCode != ScripSelectedCode)
                        {
                            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(cmbCode) &&
                                !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[cmbCode].GroupName) &&
                                !MasterSharedMemory.TempBlockList.Contains(cmbCode))
                                ScripSelectedCode = cmbCode;
                            else
                                cmbCode = ScripSelectedCode;
                        }

                        if (cmbCode == 0) selected.Text = "nullCode";
                        else selected.Text = cmbCode.ToString();
                    }
                }
            }
            else
            {
                // The symbol box for other segments follows the same flow with ScripIDSelected and
                // no block checks. When neither the typed symbol nor the code in ScripCodeSelected
                // is known, both the selection and the box become nullCode.
                if (((System.Windows.FrameworkElement)((TextBox)a).TemplatedParent).Name == "cmbScripName")
                {
                    scrip = selected.Text;
                    if (scrip != ScripIDSelected)
                    {
                        if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(scrip))
                            ScripIDSelected = scrip;
                        else
                        {
                            cmbCode = ScripCodeSelected;
                            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(cmbCode))
                                scrip = MasterSharedMemory.objScripMasterDictAll[cmbCode].ScripId;
                            else
                                scrip = "nullCode";
                        }
                        if (scrip != ScripIDSelected) ScripIDSelected = scrip;
                        selected.Text = scrip;
                    }
                }
                else if (((System.Windows.FrameworkElement)((TextBox)a).TemplatedParent).Name == "cmbCode")
                {
                    // Non-numeric or zero text is resolved through ScripIDSelected. If that symbol
                    // is not mapped, cmbCode stays 0, and the check below falls back to
                    // ScripCodeSelected unless 0 is itself a known code.
                    if (!int.TryParse(selected.Text, out int code) || code == 0)
                    {
                        scrip = ScripIDSelected;
                        if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(scrip))
                            cmbCode = MasterSharedMemory.objScripMasterDictMap[scrip];
                    }
                    else
                    {
                        cmbCode = Convert.ToInt64(selected.Text);
                    }

                    if (selected.Text != ScripCodeSelected.ToString())
                    {
                        if (cmbCode != ScripCodeSelected)
                        {
                            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(cmbCode))
                                ScripCodeSelected = cmbCode;
                            else
                                cmbCode = ScripCodeSelected;
                        }
                        if (cmbCode == 0) selected.Text = "nullCode";
                        else selected.Text = cmbCode.ToString();
                    }
                }
            }
            // Marks the routed event handled, so later handlers on its bubbling route that ignore
            // handled events do not act on it.
            e.Handled = true;
        }

        #endregion

        #region Series Variables

        /// <summary>
        /// The setter has no equality check, so every assignment, even of the same value, raises
        /// the notification and triggers a rebuild.
        /// </summary>
        public bool WeeklySeriesChk
        {
            get { return _weeklySeriesChk; }
            set
            {
                _weeklySeriesChk = value;
                NotifyPropertyChanged(nameof(WeeklySeriesChk));
                // Toggling weekly series rebuilds the segment-dependent data through RebuildScripLists for the
                // current segment.
                this.RebuildScripLists(ScripSelectedSegment);
            }
        }
        /// <summary>
        /// This is a plain notifying store, and unlike the two series properties around it,
        /// assigning it triggers no rebuild.
        /// </summary>
        public BindingList<string> SeriesTypeLst
        {
            get { return _seriesTypeLst; }
            set
            {
                _seriesTypeLst = value;
                NotifyPropertyChanged(nameof(SeriesTypeLst));
            }
        }

        /// <summary>
        /// As with WeeklySeriesChk, any assignment, including a repeated value, notifies before the
        /// rebuild, so bindings see the new type first.
        /// </summary>
        public string SelectedSeriesType
        {
            get { return _selectedSeriesType; }
            set
            {
                _selectedSeriesType = value;
                NotifyPropertyChanged(nameof(SelectedSeriesType));
                // Changing the series type also triggers a rebuild through RebuildScripLists, so the setter is not
                // a plain store.
                this.RebuildScripLists(ScripSelectedSegment);
            }
        }

        /// <summary>
        /// This is a plain notifying store with no rebuild, as is SeriesTypeTabIndex below.
        /// </summary>
        public int ChkWeekSeriesTabIndex
        {
            get { return _chkWeekSeriesTabIndex; }
            set
            {
                _chkWeekSeriesTabIndex = value;
                NotifyPropertyChanged(nameof(ChkWeekSeriesTabIndex));
            }
        }
        public int SeriesTypeTabIndex
        {
            get { return _seriesTypeTabIndex; }
            set
            {
                _seriesTypeTabIndex = value;
                NotifyPropertyChanged(nameof(SeriesTypeTabIndex));
            }
        }

        #endregion Series Variables
    }
}
