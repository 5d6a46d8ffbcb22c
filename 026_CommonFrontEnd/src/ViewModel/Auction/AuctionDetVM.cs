/*
 * Backs the auction detail window: it keeps a scrip name and a scrip code selection in step
 * through the shared AuctionMaster dictionary, shows the selected auction's floor and ceiling
 * rates, and fills a five-row best-offer grid from broadcast auction data. Selecting a name or a
 * code runs UpdateWindowFields, which sets the other selection and stops once both agree. Setting
 * a code also records it in UtilityAuctionDetails, which PremiumDiscCalculation and the info
 * command read back. UpdateAuctionDetWindow reads the broadcast dictionary for a scrip, refreshes
 * lowest rate, cumulative quantity and premium/discount on the GetInstance singleton and on
 * AuctionOfferEntryVM, and rebuilds the grid through a captured SynchronizationContext. Lost-focus
 * handlers on the two editable combo boxes put back text that does not match a known scrip.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.View.Auction;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BroadcastMaster;
using static CommonFrontEnd.ViewModel.MainWindowVM;
namespace CommonFrontEnd.ViewModel.Auction
{
    public class AuctionDetVM : BaseViewModel
    {
        public string LastTradedPrice
        {
            get { return _LastTradedPrice; }
            set
            {
                _LastTradedPrice = value;
                NotifyPropertyChanged("LastTradedPrice");
                // Every new traded price recomputes the premium/discount, so the figure follows
                // the latest price without a separate call.
                PremiumDiscCalculation();
            }
        }

        public string Auction_Qty
        {
            get { return _Auction_Qty; }
            set
            {
                _Auction_Qty = value;
                NotifyPropertyChanged("Auction_Qty");
            }
        }

        public string CumulativeQty
        {
            get { return _CumulativeQty; }
            set
            {
                _CumulativeQty = value;
                NotifyPropertyChanged("CumulativeQty");
            }
        }

        public string PremiumDisc
        {
            get { return _PremiumDisc; }
            set
            {
                _PremiumDisc = value;
                NotifyPropertyChanged("PremiumDisc");
            }
        }

        public string LowestRate
        {
            get { return _LowestRate; }
            set
            {
                _LowestRate = value;
                NotifyPropertyChanged("LowestRate");
            }
        }

        public string FloorRate_Auction
        {
            get { return _FloorRate_Auction; }
            set
            {
                _FloorRate_Auction = value;
                NotifyPropertyChanged("FloorRate_Auction");
            }
        }

        public string CeilingRate_Auction
        {
            get { return _CeilingRate_Auction; }
            set
            {
                _CeilingRate_Auction = value;
                NotifyPropertyChanged("CeilingRate_Auction");
            }
        }

        public string SelectedScripName_Det
        {
            get { return _SelectedScripName_Det; }
            set
            {
                _SelectedScripName_Det = value;
                this.NotifyPropertyChanged("SelectedScripName_Det");
                // If no master entry has this scrip id, FirstOrDefault yields the default key 0,
                // and UpdateWindowFields then finds no entry and changes nothing.
                var key = AuctionMaster.Where(x => x.Value.ScripId_ca == SelectedScripName_Det).Select(x => x.Key).FirstOrDefault();
                // Check 1 tells UpdateWindowFields that the name changed, so it should bring the
                // code into line with it.
                var check = 1;
                UpdateWindowFields(key, check);
            }
        }

        public string SelectedScripCode_Det
        {
            get { return _SelectedScripCode_Det; }
            set
            {
                // Null or empty input is ignored and the previous code is kept, so clearing the
                // combo box text never wipes the selection.
                if (value != null)
                {
                    if (!string.IsNullOrEmpty(value))
                    {
                        _SelectedScripCode_Det = value;
                        this.NotifyPropertyChanged("SelectedScripCode_Det");
                        // The code must be numeric text because it is converted straight to the
                        // dictionary key.
                        Int32 key = Convert.ToInt32(SelectedScripCode_Det);
                        // Check 0 tells UpdateWindowFields that the code changed, so it should
                        // bring the name into line. Setting the name then calls back here, and the
                        // equality check in UpdateWindowFields ends that loop.
                        var check = 0;
                        UpdateWindowFields(key, check);

                        // The code is written to UtilityAuctionDetails only when it differs, so
                        // that holder always has the code last chosen here. PremiumDiscCalculation
                        // and the info command read it from there.
                        if (UtilityAuctionDetails.AuctionScripCode != SelectedScripCode_Det)
                        {
                            SaveAuctionScripToUtility(value);
                        }                        
                    }
                }
            }
        }

        private void SaveAuctionScripToUtility(string value)
        {
            UtilityAuctionDetails.AuctionScripCode = value;
        }

        public ObservableCollection<AuctionDetModel> AucDetdetails
        {
            get { return _AucDetdetails; }
            set
            {
                _AucDetdetails = value;
                this.NotifyPropertyChanged("AucDetdetails");
            }
        }

        public ObservableCollection<string> ScripIDAucList
        {
            get { return _ScripIDAucList; }
            set
            {
                _ScripIDAucList = value;
                this.NotifyPropertyChanged("ScripIDAucList");
            }
        }

        public ObservableCollection<string> ScripCodeAucList
        {
            get { return _ScripCodeAucList; }
            set
            {
                _ScripCodeAucList = value;
                this.NotifyPropertyChanged("ScripCodeAucList");
            }
        }

        public RelayCommand myLocationChanged
        {
            // Each command is built on first access and then cached, so bindings keep getting the
            // same RelayCommand instance.
            get { return myLocationChanged_Command ?? (myLocationChanged_Command = new RelayCommand(CommonFunctions.SetWindowsLocation)); }
        }

        public RelayCommand Escape_ShortCut
        {
            // The Escape key and the window-close action share one handler, so both hide the
            // window in the same way.
            get { return Escape_ShortCut_Command ?? (Escape_ShortCut_Command = new RelayCommand(CommonFunctions_SetWindowsLocation)); }
        }

        public RelayCommand Escape_OnWindowClose
        {
            get { return Escape_OnWindowClose_Command ?? (Escape_OnWindowClose_Command = new RelayCommand(CommonFunctions_SetWindowsLocation)); }
        }

        public RelayCommand Info
        {
            get { return Info_Command ?? (Info_Command = new RelayCommand(obj => ShowMessageFieldDetails())); }
        }

        public RelayCommand RefreshBtnClick
        {
            // Refresh is handled entirely by the auction offer entry view model's singleton.
            get { return RefreshBtnClick_Command ?? (RefreshBtnClick_Command = new RelayCommand(obj => AuctionOfferEntryVM.GetInstance.RefreshBtnClick_Click())); }
        }

        /// <summary>
        /// Saves the window position, gives control back to the owner window, drops the window from
        /// the open-windows registry, and hides it. Because the window is hidden rather than
        /// closed, it can be shown again later.
        /// </summary>
        private void CommonFunctions_SetWindowsLocation(object obj)
        {
            AuctionDet objWnd = Application.Current.Windows.OfType<AuctionDet>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(objWnd);
            if (objWnd.Owner != null)
            {
                // The owner is enabled again before it is focused, so it can take focus and input
                // once this window goes away.
                objWnd.Owner.IsEnabled = true;
                objWnd.Owner.Focus();
                objWnd.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(objWnd?.Name);
            objWnd.Hide();
            FocusOnMainWindow();
        }

        public RelayCommand Window_Loaded
        {
            get
            {
                return Window_Loaded_Command ?? (Window_Loaded_Command = new RelayCommand(WindowsLoaded));
            }
        }

        public AuctionDetVM()
        {
            // With an empty AuctionMaster the lists stay empty and nothing is selected, because
            // indexing element 0 would otherwise fail.
            if (AuctionMaster.Count > 0)
            {
                ScripIDAucList = new ObservableCollection<string>();
                ScripCodeAucList = new ObservableCollection<string>();

                // Both lists enumerate the same AuctionMaster.Values in the same order, so index 0
                // of each list refers to the same scrip.
                GetBondScripID();
                GetBondScripCode();

                // Setting the name first also sets the matching code through UpdateWindowFields.
                // The code assignment after it then changes nothing but still reruns the field
                // update. These setters work on this instance, because _objDetVM is not yet
                // assigned while the constructor runs.
                SelectedScripName_Det = ScripIDAucList[0];
                SelectedScripCode_Det = ScripCodeAucList[0];
            }
        }

        #region PrivateMembers

        private string _LastTradedPrice;
        private string _Auction_Qty;
        private string _CumulativeQty;
        private string _PremiumDisc;
        private string _LowestRate;
        private string _FloorRate_Auction;
        private string _CeilingRate_Auction;
        private string _SelectedScripName_Det;
        private string _SelectedScripCode_Det;

        /// <summary>
        /// Holds the five grid row objects shared by every update. They are created once and then
        /// refilled in place, not replaced.
        /// </summary>
        public static AuctionDetModel[] bstfiveAuctiondata5;

        private RelayCommand myLocationChanged_Command;
        private RelayCommand Escape_ShortCut_Command;
        private RelayCommand Escape_OnWindowClose_Command;
        private RelayCommand Info_Command;
        private RelayCommand RefreshBtnClick_Command;
        private RelayCommand Window_Loaded_Command;

        private ObservableCollection<AuctionDetModel> _AucDetdetails = new ObservableCollection<AuctionDetModel>();
        private ObservableCollection<string> _ScripIDAucList = new ObservableCollection<string>();
        private ObservableCollection<string> _ScripCodeAucList = new ObservableCollection<string>();

        /// <summary>
        /// Captures the context of whichever thread first initializes this type. Grid changes are
        /// sent to it so that they run on that thread.
        /// </summary>
        private static readonly SynchronizationContext syncContext = SynchronizationContext.Current;

        public static List<int> TouchLineScripQueryList_Auction = new List<int>();

        #endregion

        /// <summary>
        /// This method is used to send the Auction Member Query
        /// </summary>
        /// <param name="ScripCode"></param>
        public static void AuctionMemberQueryBF(int ScripCode)
        {
            string objSegment = Enumerations.Segment.Equity.ToString();
            Int32 reqScripCode = ScripCode;


            // The request always carries one scrip. Its code is set from the argument, and the
            // request is sent through a new MemberQuery.
            Model.Order.QEAuctionMarketInfoRequest memberquery = CreateMemberQueryRequest();
            memberquery.ScripCodes_la = reqScripCode;
            MemberQuery MemberQueryObj = new MemberQuery();
            MemberQueryObj.PlaceMemberQuery(memberquery);
        }

        public static QEAuctionMarketInfoRequest CreateMemberQueryRequest()
        {
            Model.Order.QEAuctionMarketInfoRequest memberquery = new Model.Order.QEAuctionMarketInfoRequest();
            // Only one scrip is queried per request, matching the single code that
            // AuctionMemberQueryBF sets.
            memberquery.NoOfScrips_s = 1;
            memberquery.MessageTag = 2222;
            return memberquery;
        }

        /// <summary>
        /// This method is used to update the Auction Detail
        /// </summary>
        /// <param name="scripCode"></param>
        public void UpdateAuctionDetWindow(int scripCode)
        {
            const int Auction = 2;
            int i;

            // Broadcast data is present for this scrip: refresh the figures and the grid.
            // Otherwise only blank them below.
            if (BroadcastMasterMemory.objScripDetailsConDictAuction.ContainsKey(scripCode))
            {
                BroadcastReceiver.AUCTIONMPBDETNFCAST auctiondetails
                    = BroadcastMasterMemory.objScripDetailsConDictAuction[scripCode];

                // Old values are blanked first, so a field the broadcast does not fill does not
                // keep a value from the previous scrip.
                GetInstance.LowestRate = string.Empty;
                GetInstance.CumulativeQty = string.Empty;
                GetInstance.PremiumDisc = string.Empty;
                AuctionOfferEntryVM.GetInstance.PremiumDisc = string.Empty;

                AuctionOfferEntryVM.GetInstance.UpdateAuctionTouchLine(auctiondetails.InstrumentCode_l);
                GetInstance.LowestRate = string.Empty;

                // A zero cumulative quantity leaves the field blank instead of showing 0.
                if (auctiondetails.CumulativeQty_l != 0)
                    GetInstance.CumulativeQty = auctiondetails.CumulativeQty_l.ToString();


                //Array Creation If Array is null and iterating multiple objects of AucDet completed                
                if (bstfiveAuctiondata5 == null)
                {
                    bstfiveAuctiondata5 = new AuctionDetModel[5];
                    for (int n = 0; n < 5; n++)
                    {
                        bstfiveAuctiondata5[n] = new AuctionDetModel();
                    }
                }

                if (AucDetdetails == null)
                {
                    for (i = 0; i < 5; i++)
                    {
                        syncContext.Send(new System.Threading.SendOrPostCallback(obj => AucDetdetails.Add(bstfiveAuctiondata5[i])), null);
                    }
                }

                // The grid is cleared and the same five objects are added again after their fields
                // are set, so the bound view shows the new values even if the model does not raise
                // change events itself.
                syncContext.Send(new System.Threading.SendOrPostCallback(obj => AucDetdetails.Clear()), null);
                for (i = 0; i < 5; i++)
                {
                    // Each of the five best cut-off rates is converted to display form. If the
                    // broadcast array holds fewer than five entries, indexing fails.
                    bstfiveAuctiondata5[i].OfferRate = CommonFunctions.ConvertToDisplayRate(auctiondetails.DetBestCutOffRates_sa[i].CutOffRate_l, Auction, scripCode);
                    bstfiveAuctiondata5[i].OfferQty = auctiondetails.DetBestCutOffRates_sa[i].OfferQty_l;

                    // LowestRate ends as the last of the five rows whose rate is not NOT_FOUND.
                    // For example, if rows 0 to 2 have rates and rows 3 and 4 are NOT_FOUND, the
                    // value comes from row 2.
                    if (bstfiveAuctiondata5[i].OfferRate != Constants.NOT_FOUND)
                        GetInstance.LowestRate = bstfiveAuctiondata5[i].OfferRate;

                    // Send runs the delegate synchronously, so the captured loop variable i still
                    // holds this iteration's index when the row is added.
                    syncContext.Send(new System.Threading.SendOrPostCallback(obj => AucDetdetails.Add(bstfiveAuctiondata5[i])), null);
                }

                // The premium/discount is recomputed against the refreshed cut-off rates.
                GetInstance.PremiumDiscCalculation();

                NotifyStaticPropertyChanged("AucDetdetails");
            }
            else
            {
                // Known scrip but no broadcast yet: the figures and the grid are blanked so that
                // data from the last scrip does not stay on screen.
                if (MainWindowVM.AuctionMaster.ContainsKey(scripCode))
                {
                    AuctionOfferEntryVM.GetInstance.PremiumDisc = string.Empty;
                    AuctionOfferEntryVM.GetInstance.TotalOfferQty = string.Empty;
                    GetInstance.LowestRate = string.Empty;
                    GetInstance.CumulativeQty = string.Empty;
                    GetInstance.PremiumDisc = string.Empty;
                    if (bstfiveAuctiondata5 != null && AucDetdetails != null)
                        syncContext.Send(new System.Threading.SendOrPostCallback(obj => AucDetdetails.Clear()), null);
                }
            }
        }

        /// <summary>
        /// Key is the AuctionMaster key. Check 1 means the name was chosen and the code must
        /// follow, and check 0 means the reverse. An unknown key changes nothing.
        /// </summary>
        public void UpdateWindowFields(int Key, int check)
        {
            if (MainWindowVM.AuctionMaster.ContainsKey(Key))
            {
                if (check == 1)
                {
                    // If the other side already matches, the method returns before the rates are
                    // set. This is what ends the name-to-code-to-name loop of setter calls.
                    if (this.SelectedScripCode_Det == MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString())
                        return;

                    this.SelectedScripCode_Det = MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString();

                }
                if (check == 0)
                {
                    if (this.SelectedScripName_Det == MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString())
                        return;

                    this.SelectedScripName_Det = MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString();
                }

                // Master prices are stored as whole numbers scaled by 100. For example, a
                // FloorPrice_l of 10050 becomes 100.50, shown as "100.50".
                this.FloorRate_Auction = (MainWindowVM.AuctionMaster[Key].FloorPrice_l / Math.Pow(10, 2)).ToString("0.00");
                // The ceiling shown is the master entry's CutOffRate_l, scaled in the same way as
                // the floor.
                this.CeilingRate_Auction = (MainWindowVM.AuctionMaster[Key].CutOffRate_l / Math.Pow(10, 2)).ToString("0.00");
            }
        }

        #region PrivateMethods

        private void PremiumDiscCalculation()
        {
            // The scrip comes from UtilityAuctionDetails, not from the argument of any caller. A
            // null code converts to key 0.
            int Key = Convert.ToInt32(UtilityAuctionDetails.AuctionScripCode);
            if (BroadcastMasterMemory.objScripDetailsConDictAuction.ContainsKey(Key))
            {
                BroadcastReceiver.AUCTIONMPBDETNFCAST auctiondetails
                 = BroadcastMasterMemory.objScripDetailsConDictAuction[Key];

                // The text of a number is never empty, so which branch runs depends on whether
                // LastTradedPrice has text.
                if (!string.IsNullOrEmpty(auctiondetails.DetBestCutOffRates_sa[0].CutOffRate_l.ToString())
                    && !string.IsNullOrEmpty(GetInstance.LastTradedPrice))
                {
                    // A zero best rate leaves both premium fields exactly as they were.
                    if (auctiondetails.DetBestCutOffRates_sa[0].CutOffRate_l != 0)
                    {
                        decimal lowestRate = Convert.ToDecimal(CommonFunctions.ConvertToDisplayRate(auctiondetails.DetBestCutOffRates_sa[0].CutOffRate_l, 2));
                        decimal lastTradedPrice = Convert.ToDecimal(GetInstance.LastTradedPrice);
                        // Premium/discount is the best cut-off rate minus the last traded price.
                        // For example, 101.25 − 100.00 gives "1.25", and 99.50 − 100.00 gives
                        // "-0.50". The same text goes to this singleton and to the offer entry
                        // view model.
                        AuctionOfferEntryVM.GetInstance.PremiumDisc = (GetInstance.PremiumDisc = (lowestRate - lastTradedPrice).ToString());
                    }
                }
                else
                    AuctionOfferEntryVM.GetInstance.PremiumDisc = (GetInstance.PremiumDisc = string.Empty);
            }
        }

        private void ShowMessageFieldDetails()
        {
            try
            {
                // Opens the info view for the code stored in UtilityAuctionDetails. A conversion
                // or display error is logged instead of being raised.
                CommonFunctions.openInfo(Convert.ToInt64(UtilityAuctionDetails.AuctionScripCode));
            }
            catch(Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.NOT_FOUND);
            }
     
        }

        /// <summary>
        /// This method is used to get the Bond Details
        /// </summary>
        private void GetBondScripID()
        {
            foreach (AuctionScripMasterModel data in MainWindowVM.AuctionMaster.Values)
            {
                // One entry is added per master record, in dictionary order, with no
                // de-duplication.
                ScripIDAucList.Add(data.ScripId_ca);
            }
        }

        /// <summary>
        /// This method is used to get the Bond Details
        /// </summary>
        private void GetBondScripCode()
        {
            foreach (AuctionScripMasterModel data in MainWindowVM.AuctionMaster.Values)
            {
                // The codes are added as text, so the code combo box and SelectedScripCode_Det
                // compare as strings.
                ScripCodeAucList.Add(data.ScripCode_l.ToString());
            }
        }

        private void WindowsLoaded(object obj)
        {
            AuctionDet window = obj as AuctionDet;
            // The editable text part of each combo box exists only in its template, so it is found
            // by the template part name after the window has loaded.
            window.cbScripName.Focus();
            TextBox textBox = (TextBox)window.cbScripName.Template.FindName("PART_EditableTextBox", window.cbScripName);
            if (textBox != null)
            {
                // Typed text is forced to upper case before the lost-focus handler compares it
                // with master values.
                textBox.CharacterCasing = CharacterCasing.Upper;
                textBox.LostKeyboardFocus += new KeyboardFocusChangedEventHandler(TextBox_LostFocus);
            }

            // For the code box, the lookup uses cbScripName's template with cbScripCode as the
            // templated parent. A null result skips the setup.
            textBox = (TextBox)window.cbScripName.Template.FindName("PART_EditableTextBox", window.cbScripCode);
            if (textBox != null)
            {
                textBox.CharacterCasing = CharacterCasing.Upper;
                textBox.LostKeyboardFocus += new KeyboardFocusChangedEventHandler(TextBox_LostFocus);
            }
        }

        /// <summary>
        /// Runs when either combo box's text loses focus. The owning combo box is identified by its
        /// name, and text that does not match the current selection is replaced with the selected
        /// scrip's value.
        /// </summary>
        private void TextBox_LostFocus(object sender, System.Windows.RoutedEventArgs e)
        {

            TextBox txtbox = (TextBox)sender;
            int SelectedScripCode = 0;

            if (((FrameworkElement)((TextBox)sender).TemplatedParent).Name == "cbScripName")
            {
                string scripidvalue = txtbox.Text;
                if (scripidvalue != SelectedScripName_Det)
                {
                    // If no code is selected yet, the code from UtilityAuctionDetails is used as
                    // the current selection.
                    if (SelectedScripCode_Det == null)
                        SelectedScripCode_Det = UtilityAuctionDetails.AuctionScripCode;

                    if (SelectedScripCode_Det != null)
                    {
                        // Typed text is accepted only if it equals the name of the currently
                        // selected code. Any other text is replaced by that code's name, or by
                        // NOT_FOUND if the code is not in the master.
                        if (MainWindowVM.AuctionMaster[Convert.ToInt32(SelectedScripCode_Det)].ScripId_ca == scripidvalue)
                            SelectedScripName_Det = scripidvalue;
                        else
                        {
                            SelectedScripCode = Convert.ToInt32(SelectedScripCode_Det);
                            if (MainWindowVM.AuctionMaster.ContainsKey(SelectedScripCode))
                                scripidvalue = MainWindowVM.AuctionMaster[SelectedScripCode].ScripId_ca.ToString();
                            else
                                scripidvalue = Constants.NOT_FOUND;
                        }
                    }

                    if (scripidvalue != SelectedScripName_Det)
                        SelectedScripName_Det = scripidvalue;

                    // The box always ends up showing the value decided above, not the raw typed
                    // text.
                    txtbox.Text = scripidvalue;
                }
            }
            else if (((FrameworkElement)((TextBox)sender).TemplatedParent).Name == "cbScripCode")
            {
                int scripcodevalue;
                // Text that is not numeric parses to 0, which sends the lookup to the code of the
                // currently selected name instead.
                int.TryParse(txtbox.Text, out scripcodevalue);

                if (scripcodevalue != 0)
                {
                    SelectedScripCode = Convert.ToInt32(txtbox.Text);
                }
                else
                {
                    string scripidvalue = SelectedScripName_Det;
                    if (MainWindowVM.AuctionMaster.Any(x => x.Value.ScripId_ca == scripidvalue))
                    {
                        // The key of the first master entry whose id equals the selected name
                        // becomes the candidate code.
                        SelectedScripCode = MainWindowVM.AuctionMaster.Where(x => x.Value.ScripId_ca == SelectedScripName_Det).FirstOrDefault().Key;
                    }
                }

                if (txtbox.Text != SelectedScripCode_Det)
                {
                    // A candidate code that is not in the master is dropped, and the current
                    // selection is kept. For example, typing 999 when no such key exists puts the
                    // current code back.
                    if (SelectedScripCode != Convert.ToInt32(SelectedScripCode_Det))
                    {
                        if (MainWindowVM.AuctionMaster.ContainsKey(SelectedScripCode))
                            SelectedScripCode_Det = SelectedScripCode.ToString();
                        else
                            SelectedScripCode = Convert.ToInt32(SelectedScripCode_Det);

                    }
                    // A result of 0 means no code could be resolved, so NOT_FOUND is shown instead
                    // of 0.
                    if (SelectedScripCode == 0)
                        txtbox.Text = Constants.NOT_FOUND;
                    else
                        txtbox.Text = SelectedScripCode.ToString();
                }
            }
        }

        #endregion

        #region Singleton_Object
        private static AuctionDetVM _objDetVM = null;
        /// <summary>
        /// Built on first access with no locking. Code reached from the constructor must not use
        /// GetInstance, because _objDetVM is still null at that point and a second instance would
        /// be built.
        /// </summary>
        public static AuctionDetVM GetInstance
        {

            get
            {
                if (_objDetVM == null)
                {
                    _objDetVM = new AuctionDetVM();
                }
                return _objDetVM;
            }
        }
        #endregion
    }
}
