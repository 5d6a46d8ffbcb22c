using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Baml2006;
using System.Windows.Media;
using static CommonFrontEnd.Common.Enumerations;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using SharedMemories = CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Order
{
    using SessionData = MarketWatch.Shared.SessionData;
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        #region Properties
        public List<string> ScripNameLst
        {
            get
            {
                return _ScripNameLst;
            }
            set
            {
                _ScripNameLst = value;
                NotifyPropertyChanged("ScripNameLst");

            }
        }

        /// <summary>
        /// Property for Exchnages list
        /// </summary>
        public string Selected_EXCH
        {
            get
            {
                return _Selected_EXCH;
            }
            // The limit rate box is reset and the scrip list rebuilt on every exchange change. The
            // scrip text box is cleared only for a real (non-null) selection.
            set
            {
                _Selected_EXCH = value;
                NotifyPropertyChanged("Selected_EXCH");
                // The rate box is reset before the scrip list is rebuilt for the new exchange.
                ResetLimitRateBox();

                ScripSelectionList();

                if (value != null)
                    ResetScripTextBox();
            }
        }

        /// <summary>
        /// Property for Scrip Segment list
        /// </summary>
        public string ScripSelectedSegment
        {
            get { return _ScripSelectedSegment; }
            set
            {
                _ScripSelectedSegment = value;
                NotifyPropertyChanged("ScripSelectedSegment");
                // Restores the workspace short client ID for the new segment. The branches are
                // checked in order and only the first match applies. The Currency and Commodity
                // branches do not check a workspace flag, unlike the others.
                if ((ShortClientIDEquityCheck == "True" || UtilityOrderDetails.GETInstance.IsEqtShortClientIDChecked == "true") && WorkspaceOE.EqChkWokspace &&
                    ScripSelectedSegment == ScripSegment.Equity.ToString())
                {
                    // BOW equity orders take the NSE workspace client and fill the BOW box instead
                    // of the normal one.
                    if (chkBOWOrder)
                        BOWShortClientSelectedText = WorkspaceOE.NseShortClientWrkSpace;
                    else
                        ShortClientSelectedText = WorkspaceOE.EqShortClientWrkSpace;
                    GetInstance.ShortClientIDEquityCheck = "True";
                }
                else if ((ShortClientIDDerCheck == "True" || UtilityOrderDetails.GETInstance.IsDervShortClientIDChecked == "true") && WorkspaceOE.DerChkWokspace &&
                    ScripSelectedSegment == ScripSegment.Derivative.ToString())
                {
                    ShortClientSelectedText = WorkspaceOE.DerShortClientWrkSpace;
                    GetInstance.ShortClientIDDerCheck = "True";
                }
                else if ((ShortClientIDDebtCheck == "True" || UtilityOrderDetails.GETInstance.IsDebtShortClientIDChecked == "true") && WorkspaceOE.DebtChkWokspace &&
                    ScripSelectedSegment == ScripSegment.Debt.ToString())
                {
                    ShortClientSelectedText = WorkspaceOE.DebtShortClientWrkSpace;
                    GetInstance.ShortClientIDDebtCheck = "True";
                }
                else if ((ShortClientIDCurCheck == "True" || UtilityOrderDetails.GETInstance.IsCurrShortClientIDChecked == "true") &&
                    ScripSelectedSegment == ScripSegment.Currency.ToString())
                {
                    ShortClientSelectedText = WorkspaceOE.CurrShortClientWrkSpace;
                    GetInstance.ShortClientIDCurCheck = "True";
                }
                else if ((ShortClientIDCommCheck == "True" || UtilityOrderDetails.GETInstance.IsCommShortClientIDChecked == "true") &&
                    ScripSelectedSegment == ScripSegment.Commodity.ToString())
                {
                    ShortClientSelectedText = WorkspaceOE.CommShortClientWrkSpace;
                    GetInstance.ShortClientIDCommCheck = "True";
                }
                else if ((ShortClientIDEgrCheck == "True" || UtilityOrderDetails.GETInstance.IsEgrShortClientIDChecked == "true") && WorkspaceOE.EgrChkWokspace &&
                    ScripSelectedSegment == ScripSegment.EGR.ToString())
                {
                    ShortClientSelectedText = WorkspaceOE.EgrShortClientWrkSpace;
                    GetInstance.ShortClientIDEgrCheck = "True";
                }
                else if ((ShortClientIDNseCheck == "True" || UtilityOrderDetails.GETInstance.IsNseShortClientIDChecked == "true") && WorkspaceOE.NseChkWokspace &&
                    ScripSelectedSegment == ScripSegment.NEquity.ToString())
                {
                    BOWShortClientSelectedText = WorkspaceOE.NseShortClientWrkSpace;
                    GetInstance.ShortClientIDNseCheck = "True";
                }

                // The BOW client list is rebuilt from active clients only, for BOW equity or
                // NEquity. It is left untouched when the master is null or empty.
                if ((chkBOWOrder && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString())
                {
                    if (SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                        BOWClientIDinputlst = SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Where(
                            x => x.Value.StatusCode == UtilityOrderDetails.GETInstance.IsactiveClientStatusCode).Select(x => x.Value.CompleteClientID).ToList();
                }

                // When BOW is not allowed, the call-auction check is cleared before the pre-open
                // and call-auction checks are reset for the new segment.
                if (value != null)
                {
                    if (!SessionData.GETInstance.IsBowAllowed)
                        _isCallAuctChecked = false;
                    ResetPreOpenCallAuctionChecks(value);
                }

                ScripSegmentChanges();

                #region UserConfirmationMsg

                /// userconfirmation message is applied when it is Net order entry
                /// we need to check the message is applied or not when it is USD scrip
                /// if it is applied then Rev Qty will be calculated.
                /// we will pass false this value.
                /// pass false to the global variable also.

                if (UtilityOrderDetails.IsNetPositionValidationApplied)
                {
                    UtilityOrderDetails.GETInstance.SquareOffqty = 0;
                    UtilityOrderDetails.IsNetPositionValidationApplied = false;
                }


                #endregion

                
                // Only Equity clears the text boxes here. The other segments keep their quantity
                // and price inputs.
                if (ScripSelectedSegment == ScripSegment.Equity.ToString()) ResetTextBoxes();
                ResetAmoCheckBox();
                ResetOrderSlicingBox(value);
                ResetDiscloseQtyBox(value);
                // For BOW equity and NEquity, the client fields are cleared and the client type is
                // set back to "Client". The other segments reload and validate the short client ID
                // restored above.
                if ((ScripSelectedSegment == ScripSegment.Equity.ToString() && chkBOWOrder)|| ScripSelectedSegment == ScripSegment.NEquity.ToString())
                {
                    ClientName = string.Empty;
                    txtParticipantCode = string.Empty;
                    ErrorMsg = string.Empty;
                    clienttypeselected = "Client";
                }
                else
                {
                    ClientIDLoad(ShortClientSelectedText);
                    ClientIDValidation(ShortClientSelectedText);
                }
                // The limit/market colour refresh is skipped while the placeholder "Select" is
                // chosen.
                if (value != "Select") ResetLimitMarketStuffColorChange();

                //Multileg Add
                if (value != null)
                {
                    OpenMultiLegWindow(value);
                }
            }
        }

        /// <summary>
        /// Reopens the scrip help window for the segment, but only while ScripInfoFlag is true.
        /// Derivative, Equity and EGR share one window, and Currency and Debt share the other.
        /// </summary>
        private void OpenMultiLegWindow(string segment)
        {
            ScripInfo multilegCategoryInfoEQD = System.Windows.Application.Current.Windows.OfType<ScripInfo>().FirstOrDefault();
            ScripInfo2 multilegCategoryInfoCDX = System.Windows.Application.Current.Windows.OfType<ScripInfo2>().FirstOrDefault();
            ScripInfo3 multilegCategoryInfoEGR = System.Windows.Application.Current.Windows.OfType<ScripInfo3>().FirstOrDefault();
            if (segment == Segment.Derivative.ToString() || segment == Segment.Equity.ToString())
            {
                if(MainWindowVM.ScripInfoFlag == true) MainWindowVM.GetInstance.OpenScripHelpInfoWindow(null);
            }
            else if (segment == Segment.Currency.ToString() || segment == Segment.Debt.ToString())
            {
                if (MainWindowVM.ScripInfoFlag == true) MainWindowVM.GetInstance.OpenScripHelpInfoDerivativeCurrencyWindow(null);
            }
            else if (segment == ScripSegment.EGR.ToString())
            {
                if (MainWindowVM.ScripInfoFlag == true) MainWindowVM.GetInstance.OpenScripHelpInfoWindow(null);
            }
        }

        /// <summary>
        /// Property for Scrip's Code 
        /// </summary>
        public long ScripSelectedCode
        {
            get { return _ScripSelectedCode; }
            set
            {
                // A code of zero or below only stores the value and clears ErrorMsg, then returns.
                // No lookups, title update or resets run, so the stale scrip details stay until a
                // real code arrives.
                if (value <= 0)
                {
                    _ScripSelectedCode = value;
                    NotifyPropertyChanged("ScripSelectedCode");
                    ErrorMsg = UtilityOrderDetails.GETInstance.NullString;
                    return;
                }
                // Selecting the same code again only re-raises the notification, so the resets
                // below run only when the code actually changes.
                if (_ScripSelectedCode == value)
                {
                    NotifyPropertyChanged("ScripSelectedCode");
                }
                else
                {
                    // ErrorMsg is cleared first because the freeze-quantity check, the spread-leg
                    // message and the client details below each write to it only while it is still
                    // empty. Whatever is set first wins.
                    ErrorMsg=string.Empty;


                    _ScripSelectedCodeNew = value;
                    _ScripSelectedCode = value;
                    NotifyPropertyChanged("ScripSelectedCode");

                    /// To bring the scrip name information to the <see cref="HeaderTitle"/> Property on selection of scrips .
                    HeaderTitle = GetHeaderTitle(HeaderTitle, ScripSelectedSegment, ScripSelectedCode);

                    // The segment refresh is skipped while the refresh button is driving the code
                    // change.
                    if(!SessionData.GETInstance.IsRefreshClickButtobOnNOE)
                    {
                        ScripSegmentChanges();
                    }
                    ResetGlobalScripSelectedCodeForAuction();
                    ResetFieldsAndRevQty();
                    ResetIntradayTradeQty();
                    ResetDisclosedQtyPer();
                    UpdateScripDetails(value);
                    ///To get the Corporate Action Data based on Scrip Code
                    ///Also set the Boolean flag if it is Reset
                    
                    if (IsfromCorpOrderwrapup)
                    {
                        ///if the order is from Netorder book button the corpaction will alwaye empty 

                        IsfromCorpOrderwrapup = false;

                        CorpActionData = "Select";
                    }
                    else
                    {
                        CorpActionData = CommonFunctions.GetCorpAction(value);
                    }
                    AssetTokenNumber = CommonFunctions.GetAssetTokenNumber(value, ScripSelectedSegment, IntrTypeSelected);
                    OpenInterest = CommonFunctions.SelectAddAndSubMarketQty(value, NMarketType.Normal.ToString(), ScripSelectedSegment);


                    // The asset value is filled only for Currency. AssetTokenNumber must convert
                    // to an Int32 here, and every other segment gets an empty string.
                    if (ScripSelectedSegment == Segment.Currency.ToString())

                        AssetValue = CommonFunctions.GetLTPBCast(Convert.ToInt32(AssetTokenNumber), IntrTypeSelected);
                    else
                        AssetValue = string.Empty;

                    // The global code is stored before SpreadLegValidation runs, so anything
                    // reading the global during validation sees the new scrip.
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = value;

                    SpreadLegValidation((int)value);



                    #region UserConfirmationMsg

                    /// userconfirmation message is applied when it is Net order entry
                    /// we need to check the message is applied or not when it is USD scrip
                    /// if it is applied then Rev Qty will be calculated.
                    /// we will pass false this value.
                    /// pass false to the global variable also.

                    if (UtilityOrderDetails.IsNetPositionValidationApplied)
                    {
                        UtilityOrderDetails.GETInstance.SquareOffqty = 0;
                        UtilityOrderDetails.IsNetPositionValidationApplied = false;
                    }


                    #endregion


                    // The freeze check may set ErrorMsg. The spread-leg text is used only if the
                    // freeze check left ErrorMsg empty.
                    CheckFreezeQtyLimit(value);
                    if (ErrorMsg.Equals(string.Empty)) ErrorMsg = CommonFunctions.DisplaySpreadLeg(value);
                    // Client details are shown in ErrorMsg only when no validation message is
                    // present, so a warning always takes precedence over the details.
                    if (string.IsNullOrEmpty(ErrorMsg))
                    {
                        ///This block calls for showing the details of selected Client ID in the order quantity
                        ///screen.
                        if ((chkBOWOrder && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString())
                        {
                            if (!string.IsNullOrEmpty(BOWShortClientSelectedText))
                            {
                                if (SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                                {
                                    // Only clients whose status code matches the active status
                                    // code are considered, so an inactive ID shows no details.
                                    var lstBOWClientInfo = SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(x =>
                                   x.StatusCode == UtilityOrderDetails.GETInstance.IsactiveClientStatusCode);
                                    var objBOWClientInfo = lstBOWClientInfo.Where(x => x.CompleteClientID == BOWShortClientSelectedText).FirstOrDefault();
                                    if (objBOWClientInfo != null)
                                    {
                                        string strErrmsg = string.Format("Name: {0} {1}", objBOWClientInfo.FirstName, objBOWClientInfo.LastName);

                                        ErrorMsg = strErrmsg;
                                    }
                                }
                            }
                        }
                        else if (!string.IsNullOrEmpty(ShortClientSelectedText))
                        {
                            var MastClientID = SharedMemories.MasterSharedMemory.objClientMasterDict.Values.Any(x => x.CompleteClientId == ShortClientSelectedText);
                            if (MastClientID)
                            {
                                //Select Client ID
                                var objClientInfo = SharedMemories.MasterSharedMemory.objClientMasterDict.Values.Where(x => x.CompleteClientId == ShortClientSelectedText)
                                    .FirstOrDefault();

                                if (objClientInfo != null)
                                {
                                    string strErrmsg = string.Format("Client Id: {0}  \r \nName: {1} {2}  \r \nMobile No: {3}  \r \nEmail: {4}", objClientInfo.CompleteClientId, objClientInfo.FirstName, objClientInfo.LastName,
                                objClientInfo.MobileNumber, objClientInfo.EmailID);
                                    ErrorMsg = strErrmsg;
                                }
                            }
                        }
                    }

                    // The scrip info window is refreshed only when it is already open. Selecting a
                    // scrip never opens it.
                    ScripInfo multilegCategoryInfo = System.Windows.Application.Current.Windows.OfType<ScripInfo>().FirstOrDefault();
                    /// To update the Scrip Information on selection of Scrip .
                    if (multilegCategoryInfo != null)
                    {
                        MainWindowVM.OpenScripWindow((int)value);
                    }

                    ResetLimitMarketStuffColorChange();
                }
            }
        }

        /// <summary>
        /// Property for Scrip's Symbol Name
        /// </summary>
        public string ScripNameSelected
        {
            get { return _ScripNameSelected; }
            set
            {
                _ScripNameSelected = value;
                NotifyPropertyChanged("ScripNameSelected");
            }
        }

        /// <summary>
        /// Property for Participent code
        /// </summary>
        public string txtParticipantCode
        {
            get { return _txtParticipantCode; }
            set
            {
                _txtParticipantCode = value;
                NotifyPropertyChanged("txtParticipantCode");
            }
        }

        /// <summary>
        /// Property for Scrip's Series
        /// </summary>
        public string ScripSymSelected
        {
            get { return _ScripSymSelected; }
            set
            {
                // A null series is ignored entirely and the old value stays. "Select" is stored
                // but triggers no lookup or title update.
                if (value != null)
                {

                    _ScripSymSelected = value;
                    NotifyPropertyChanged("ScripSymSelected");
                    if (value != "Select")
                    {
                        // The window may not exist yet during construction, so the combo text is
                        // pushed only when it does.
                        if (_OrderEntryWindow != null) _OrderEntryWindow.cmbBoxScripName.Text = ScripSymSelected;
                        ResetScripNameListFilter();
                        ScripNSESelectedCodeLoad(value);
                        UpdateHeaderTitle(null);
                        if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                            ResetLimitMarketStuffColorChange();
                    }

                }
            }
        }

        /// <summary>
        /// Property for OrderType list
        /// </summary>
        public string OrderTypeSelected
        {
            get { return _OrderTypeSelected; }
            // A new order type resets the limit rate box, since it decides whether a rate is
            // entered.
            set
            {
                _OrderTypeSelected = value;
                NotifyPropertyChanged("OrderTypeSelected");

                ResetLimitRateBox();
            }
        }

        /// <summary>
        /// Property for Client Type list
        /// </summary>
        public string clienttypeselected
        {
            get { return _clienttypeselected; }
            // The client type list changes before ClientIDFunc runs, so the client IDs are loaded
            // against the new type. The net-position square-off quantity is dropped as well.
            set
            {
                _clienttypeselected = value;
                NotifyPropertyChanged("clienttypeselected");

                ClientTypelstChange();

                ClientIDFunc();


                #region UserConfirmationMsg

                /// userconfirmation message is applied when it is Net order entry
                /// we need to check the message is applied or not when it is USD scrip
                /// if it is applied then Rev Qty will be calculated.
                /// we will pass false this value.
                /// pass false to the global variable also.

                if (UtilityOrderDetails.IsNetPositionValidationApplied)
                {
                    UtilityOrderDetails.GETInstance.SquareOffqty = 0;
                    UtilityOrderDetails.IsNetPositionValidationApplied = false;
                }



                #endregion
            }
        }

        /// <summary>
        /// Property for Client related Name
        /// </summary>
        public string ClientName
        {
            get { return _ClientName; }
            set
            {
                _ClientName = value;
                NotifyPropertyChanged("ClientName");
            }
        }

        /// <summary>
        /// Property for TextBox Visibility at SETTING in clietTypeseclection
        /// </summary>
        public bool clientinputEnabled
        {
            get { return _clientinputEnabled; }
            set
            {
                _clientinputEnabled = value;
                NotifyPropertyChanged("clientinputEnabled");
            }
        }

        /// <summary>
        /// Property for TextBox Visibility at SETTING in BOW Check
        /// </summary>
        public bool BOWclientinputEnabled
        {
            get { return _BOWclientinputEnabled; }
            set
            {
                _BOWclientinputEnabled = value;
                NotifyPropertyChanged("BOWclientinputEnabled");
            }
        }

        /// <summary>
        /// Property for TextBox Visibility at SETTING in TrgPRice Or PT
        /// </summary>
        public bool TrgEnabled
        {
            get { return _TrgEnabled; }
            set
            {
                _TrgEnabled = value;
                NotifyPropertyChanged("TrgEnabled");
            }
        }

        /// <summary>
        /// Property for TextBox Visibility at SETTING in TrgPRice Or PT
        /// </summary>
        public bool MktPrtEnabled
        {
            get { return _MktPrtEnabled; }
            set
            {
                _MktPrtEnabled = value;
                NotifyPropertyChanged("MktPrtEnabled");
            }
        }
        /// <summary>
        /// Property for RetRype list
        /// </summary>
        public string RetTypeSelected
        {
            get { return _RetTypeSelected; }
            set
            {
                _RetTypeSelected = value;
                NotifyPropertyChanged("RetTypeSelected");
                // Each retail type change refreshes the receiver description shown for it.
                ReceiverDescription(RetTypeSelected);
            }
        }

        /// <summary>
        /// Property for Retail Type list
        /// </summary>
        public List<string> RetType
        {
            get { return _RetType; }
            set
            {
                _RetType = value;
                NotifyPropertyChanged("RetType");
            }
        }

        /// <summary>
        /// Property for all the Client types representation
        /// </summary>
        public ObservableCollection<string> Clienttypelst
        {
            get { return _Clienttypelst; }
            set
            {
                _Clienttypelst = value;
                NotifyPropertyChanged("Clienttypelst");
            }
        }

        /// <summary>
        /// Property for ClientIDs based on the Client Types
        /// </summary>
        public List<string> ClientIDinputlst
        {
            get { return _ClientIDinputlst; }
            set
            {
                _ClientIDinputlst = value;
                NotifyPropertyChanged("ClientIDinputlst");
            }
        }

        /// <summary>
        /// Property for ClientIDs based on the Client Types filtered with BOW check
        /// </summary>
        public List<string> BOWClientIDinputlst
        {
            get { return _BOWClientIDinputlst; }
            set
            {
                _BOWClientIDinputlst = value;
                NotifyPropertyChanged("BOWClientIDinputlst");
            }
        }

        /// <summary>
        /// CCASSETTOKEN ENABLE OR DISABLE
        /// </summary>
        public bool CurrencyAssetEnable
        {
            get { return _CurrencyAssetEnable; }
            set
            {
                _CurrencyAssetEnable = value;
                NotifyPropertyChanged("CurrencyAssetEnable");
            }
        }

        /// <summary>
        /// Propoty for Client visiblity initiv HDNE
        /// </summary>
        public string ClientNameVisible
        {
            get { return _ClientNameVisible; }
            set
            {
                _ClientNameVisible = value;
                NotifyPropertyChanged("ClientNameVisible");
            }
        }

        /// <summary>
        /// Property for per lot visble as per the order number
        /// </summary>
        public string PerlotVisibilty
        {
            get { return _PerlotVisibilty; }
            set
            {
                _PerlotVisibilty = value;
                NotifyPropertyChanged("PerlotVisibilty");
            }
        }

        /// <summary>
        /// Property for Market lot visiblity as per tht number
        /// </summary>
        public string MktLotVisibilty
        {
            get { return _MktLotVisibilty; }
            set
            {
                _MktLotVisibilty = value;
                NotifyPropertyChanged("MktLotVisibilty");
            }
        }

        /// <summary>
        /// Property for visibilty in corporate order entry
        /// </summary>
        public string CorpActVisibility
        {
            get { return _CorpActVisibility; }
            set
            {
                _CorpActVisibility = value;
                NotifyPropertyChanged("CorpActVisibility");
            }
        }

        //----->Face Value Visibilty
        public string FaceValueVisibility
        {
            get { return _FaceValueVisibility; }
            set
            {
                _FaceValueVisibility = value;
                NotifyPropertyChanged("FaceValueVisibility");
            }
        }
        //----->EGR Settlementtype Visibility
        public string EGRSettlementtypeVisibility
        {
            get { return _EGRSettlementtypeVisibility; }
            set
            {
                _EGRSettlementtypeVisibility = value;
                NotifyPropertyChanged("EGRSettlementtypeVisibility");
            }
        }
        //----->Equity Settlementtype Visibility
        public string EQSettlementtypeVisibility
        {
            get { return _EQSettlementtypeVisibility; }
            set
            {
                _EQSettlementtypeVisibility = value;
                NotifyPropertyChanged("EQSettlementtypeVisibility");
            }
        }
        //----->Debt Settlementtype Visibility
        public string DebtSettlementtypeVisibility
        {
            get { return _DebtSettlementtypeVisibility; }
            set
            {
                _DebtSettlementtypeVisibility = value;
                NotifyPropertyChanged("DebtSettlementtypeVisibility");
            }
        }
        /// <summary>
        /// Property for Trading Qty visibilty in corporate order entry
        /// </summary>
        public string TradingQtyVisibility
        {
            get { return _TradingQtyVisibility; }
            set
            {
                _TradingQtyVisibility = value;
                NotifyPropertyChanged("TradingQtyVisibility");
            }
        }


        //----->Open Interest Visibility
        public string OpenIntVisibility
        {
            get { return _OpenIntVisibility; }
            set
            {
                _OpenIntVisibility = value;
                NotifyPropertyChanged("OpenIntVisibility");
            }
        }

        // BLKDEAL Visbilitye
        public string BlockDealVisibility
        {
            get { return _BlockDealVisibility; }
            set
            {
                _BlockDealVisibility = value;
                NotifyPropertyChanged("BlockDealVisibility");
            }
        }

        //----->Order Slicing Enable/Disable Visibility Start
        /// <summary>
        /// Property for Order Slicing Enable/Disable Visbilty when OSuiminimize is hit OSUiMaximize is hit
        /// </summary>
        public string OrderSlicingVisibility
        {
            get { return _OrderSlicingVisibility; }
            set
            {
                _OrderSlicingVisibility = value;
                NotifyPropertyChanged("OrderSlicingVisibility");
            }
        }

        public string OrderSlicingMargin
        {
            get { return _OrderSlicingMargin; }
            set
            {
                _OrderSlicingMargin = value;
                NotifyPropertyChanged("OrderSlicingMargin");
            }
        }

        public string SLOCOLabelMargin
        {
            get { return _SLOCOLabelMargin; }
            set
            {
                _SLOCOLabelMargin = value;
                NotifyPropertyChanged("SLOCOLabelMargin");
            }
        }

        //<----Order Slicing Enable/Disable Visibility End      
        //----->Bond Calc Enable/Disable Visibility Start
        /// <summary>
        /// Property for Bond Calc Visbilty when BCLSHU is hit and BCLSRU is hit
        /// </summary>
        public string BondCalcVisibility
        {
            get { return _BondCalcVisibility; }
            set
            {
                _BondCalcVisibility = value;
                NotifyPropertyChanged("BondCalcVisibility");
            }
        }
       
        //--- dervative chain Visibility Start --
        public string DervChainVisibility
        {
            get { return _DervChainVisibility; }
            set
            {
                _DervChainVisibility = value;
                NotifyPropertyChanged("DervChainVisibility");
            }
        }
        //--- dervative chain Visibility End ----

        /// <summary>
        /// Property for Client ID visibility
        /// </summary>
        public string ClientIdVisibility
        {
            get { return _ClientIdVisibility; }
            set
            {
                _ClientIdVisibility = value;
                NotifyPropertyChanged("ClientIdVisibility");
            }
        }

        public string LimitBtnVisibility
        {
            get { return _LimitBtnVisibility; }
            set
            {
                _LimitBtnVisibility = value;
                NotifyPropertyChanged("LimitBtnVisibility");
            }
        }



        public string OCOLimitBtnVisibility
        {
            get { return _OCOLimitBtnVisibility; }
            set
            {
                _OCOLimitBtnVisibility = value;
                NotifyPropertyChanged("OCOLimitBtnVisibility");
            }
        }
        public string SLLimitVisibility
        {
            get { return _SLLimitVisibility; }
            set
            {
                _SLLimitVisibility = value;
                NotifyPropertyChanged("SLLimitVisibility");
            }
        }

        public string SLMarketVisibility
        {
            get { return _SLMarketVisibility; }
            set
            {
                _SLMarketVisibility = value;
                NotifyPropertyChanged("SLMarketVisibility");
            }
        }
        public string MarketBtnVisibility
        {
            get { return _MarketBtnVisibility; }
            set
            {
                _MarketBtnVisibility = value;
                NotifyPropertyChanged("MarketBtnVisibility");
            }
        }

        public string CPCodeVisibility
        {
            get { return _CPCodeVisibility; }
            set
            {
                _CPCodeVisibility = value;
                NotifyPropertyChanged("CPCodeVisibility");
            }
        }
        public string SellVisible
        {
            get { return _SellVisible; }
            set
            {
                _SellVisible = value;
                NotifyPropertyChanged("SellVisible");
            }
        }
        public string BuyVisible
        {
            get { return _BuyVisible; }
            set
            {
                _BuyVisible = value;
                NotifyPropertyChanged("BuyVisible");
            }
        }
        /// <summary>
        /// Color pop-up when authentication fails
        /// </summary>
        public string WindowColour
        {
            get { return _WindowColour; }

            set
            {
                _WindowColour = value;
                NotifyPropertyChanged("WindowColour");
            }
        }
        /// <summary>
        /// This setter raises no change notification, so bindings do not see updates to it.
        /// </summary>
        public string NormalOrderEntryType
        {
            get { return _NormalOrderEntryType; }
            set
            {
                _NormalOrderEntryType = value;
            }
        }
        /// <summary>
        /// Property for Order Entry title 
        /// </summary>
        public string HeaderTitle
        {
            get { return _HeaderTitle; }
            // The incoming title always goes through GetHeaderTitle, so bindings never see a stale
            // or duplicated auction keyword.
            set
            {
                _HeaderTitle = GetHeaderTitle(value, ScripSelectedSegment,ScripSelectedCode);
                NotifyPropertyChanged("HeaderTitle");
            }
        }
        /// <summary>
        /// Builds the window title with at most one auction keyword. The three auction keywords are
        /// first removed so that a keyword never piles up when the title
        /// is rebuilt. A keyword is then appended only for NEquity scrips found in the ZALVITRO master
        /// with a code above zero. For example, if the title already carries the Allow keyword and
        /// the scrip is now Pre_Open, Allow is stripped and Abort is appended. A null title returns
        /// an empty string, and every other segment gets the stripped title back.
        /// </summary>
        public string GetHeaderTitle(string Title,string ScripSelectedSegment,long ScripSelectedCode)
        {
            if (Title != null)
            {
                //To remove the existing Call Auction and/or PreOpen Auction keyword in the Order entry title
                // so that we could be able to append the same afterwards later.
                Title = Title.Replace(MSCIndicator.Allow.ToString(), string.Empty);
                Title = Title.Replace(MSCIndicator.Abort.ToString(), string.Empty);
                Title = Title.Replace(MSCIndicator.Terminate.ToString(), string.Empty);


                if (ScripSelectedSegment == Segment.NEquity.ToString())
                {
                    if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                    {
                        //Checks whether the scrip is Call Auction or PreOpen Auction Or Both
                        if (ScripSelectedCode > 0 && SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(ScripSelectedCode))
                        {
                            //If the scrip is in Call Auction, append the Call Auction keyword to the order entry window title
                            if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO[ScripSelectedCode].CallAuctionIndicator == 
                                    NMarketType.Call_Auction.ToString())
                            {
                                // The Contains check stops a second keyword from being appended
                                // when the setter and ScripSelectedCode both run this method on
                                // the same title.
                                if (!Title.Contains(MSCIndicator.Allow.ToString()))
                                {
                                    return Title + MSCIndicator.Allow.ToString();
                                }
                                else
                                {
                                    return Title;
                                }
                            }
                            //If the scrip is in Pre-Open Auction, append the Pre-Open Auction keyword to the order entry window title
                            else if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO[ScripSelectedCode].CallAuctionIndicator ==
                                NMarketType.Pre_Open.ToString())
                            {
                                if (!Title.Contains(MSCIndicator.Abort.ToString()))
                                {
                                    return Title + MSCIndicator.Abort.ToString();
                                }
                                else
                                {
                                    return Title;
                                }
                            }
                            //If the scrip is in both auctions, append the combined keyword to the order entry window title
                            else if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO[ScripSelectedCode].CallAuctionIndicator ==
                                NMarketType.Both.ToString())
                            {
                                if (!Title.Contains(MSCIndicator.Terminate.ToString()))
                                {
                                    return Title + MSCIndicator.Terminate.ToString();
                                }
                                else
                                {
                                    return Title;
                                }
                            }
                        }
            }

                }
            }
            if (Title != null)
                return Title;
            else
                return string.Empty;
        }

        public string AssetValue
        {
            get
            {
                return _AssetValue;
            }
            set
            {

                _AssetValue = value;
                NotifyPropertyChanged("AssetValue");
            }
        }

        public int DisClosedQtyByINST
        {
            get
            {
                return _DisClosedQtyByINST;
            }
            set
            {

                _DisClosedQtyByINST = value;
                NotifyPropertyChanged("DisClosedQtyByINST");
            }
        }

        /// <summary>
        /// Property for accepting the Qty
        /// </summary>
        public string qty
        {
            get { return _qty; }
            set
            {
                _qty = value;
               
                NotifyPropertyChanged("qty");
                // Non-numeric text makes Convert throw. The revised quantity is computed only for
                // non-zero, non-Currency quantities that are an exact multiple of MarketLot. For
                // example, with MarketLot 50, "150" gets a revised quantity but "120" leaves it
                // empty.
                if (!string.IsNullOrEmpty(value) && Convert.ToInt64(value) % MarketLot == 0 && ScripSelectedSegment != Segment.Currency.ToString()
                    && Convert.ToInt64(value) != 0)
                {
                    ///call the function to calculate the Rev Qty
                    if(chkSplitOrder)
                    {
                        // DisClosedQtyByINST must already hold the current instrument's value,
                        // since it is read here without being refreshed.
                        revQty = CommonFunctions.CalculateRevQty(MarketLot, Convert.ToInt64(value), DisClosedQtyByINST).ToString();
                    }
                    else
                    {
                         revQty = CommonFunctions.CalculateRevQty(MarketLot, Convert.ToInt64(value)).ToString();
                    }
                    

                }
                else
                    if (ScripSelectedSegment?.ToLower() == ScripSegment.Currency.ToString().ToLower() && !string.IsNullOrEmpty(value) && Convert.ToInt32(value) != 0)
                {
                    value = Convert.ToInt32(value).ToString();
                    revQty = CommonFunctions.CalculateRevQty(1, Convert.ToInt64(value)).ToString();
                }
                else
                    revQty = string.Empty;

                // Validation always runs, even when no revised quantity was computed.
                ValidatingQty(value);
            }

        }

        /// <summary>
        /// Property for accepting the Rate
        /// </summary>
        public string rate
        {
            get { return _rate; }
            set
            {
                _rate = value;
                NotifyPropertyChanged("rate");
            }
        }

        /// <summary>
        /// Property for accepting thr Revised Qty
        /// </summary>
        public string revQty
        {
            get { return _revQty; }
            set
            {
                _revQty = value;
                NotifyPropertyChanged("revQty");
            }
        }

        /// <summary>
        /// Property for Accepting the Trigger Price
        /// </summary>
        public string trgPrice
        {
            get { return _trgPrice; }
            set
            {
                _trgPrice = value;
                NotifyPropertyChanged("trgPrice");
            }
        }

        /// <summary>
        /// Property for Accepting the Market Price(PT)
        /// </summary>
        public string MktPT
        {
            get { return _MktPT; }
            set
            {
                _MktPT = value;
                NotifyPropertyChanged("MktPT");
            }
        }

        /// <summary>
        /// Property for MarketLot
        /// </summary>
        public int MarketLot
        {
            get { return _MarketLot; }
            set
            {
                _MarketLot = value;
                NotifyPropertyChanged("MarketLot");
            }
        }

        /// <summary>
        /// Property for DisplayMarketLot
        /// </summary>
        public int DisplayMarketLot
        {
            get { return _DisplayMarketLot; }
            set
            {
                _DisplayMarketLot = value;
                NotifyPropertyChanged("DisplayMarketLot");
            }
        }

        /// <summary>
        /// Property for TickSize 
        /// </summary>
        public string TickSize
        {
            get
            {
                return _TickSize;
            }
            set

            {
                _TickSize = value;
                NotifyPropertyChanged("TickSize");
            }
        }

        /// <summary>
        /// Property for Group type updtes
        /// </summary>
        public string Group
        {
            get
            {
                return _Group;
            }
            set

            {
                _Group = value;
                NotifyPropertyChanged("Group");
            }
        }

        /// <summary>
        /// Property for Series types update
        /// </summary>
        public string Series
        {
            get
            {
                return _Series;
            }
            set

            {
                _Series = value;
                NotifyPropertyChanged("Series");
            }
        }
        //----->EGR Settlementtype
        public string TxtboxEGRSettlementType
        {
            get
            {
                return _TxtboxEGRSettlementType;
            }
            set
            {
                _TxtboxEGRSettlementType = value;
                NotifyPropertyChanged("TxtboxEGRSettlementType");
            }
        }
        //----->EQ Settlementtype
        public string TxtboxEQSettlementType
        {
            get
            {
                return _TxtboxEQSettlementType;
            }
            set
            {
                _TxtboxEQSettlementType = value;
                NotifyPropertyChanged("TxtboxEQSettlementType");
            }
        }
        //----->DEBT Settlementtype
        public string TxtboxDebtSettlementType
        {
            get
            {
                return _TxtboxDebtSettlementType;
            }
            set
            {
                _TxtboxDebtSettlementType = value;
                NotifyPropertyChanged("TxtboxDebtSettlementType");
            }
        }
        public string FaceValue
        {
            get
            {
                return _FaceValue;
            }
            set
            {
                _FaceValue = value;
                NotifyPropertyChanged("FaceValue");
            }
        }

        /// <summary>
        /// Property for Trading Qty
        /// </summary>
        public string TradingQty
        {
            get
            {
                return _TradingQty;
            }
            set
            {
                _TradingQty = value;
                NotifyPropertyChanged("TradingQty");
            }
        }

        /// <summary>
        /// To dispaly Open Interest.
        /// </summary>
        public long OpenInterest
        {
            get
            {

                return _OpenInterest;
            }
            set
            {

                _OpenInterest = value;
                NotifyPropertyChanged("OpenInterest");


            }
        }




        /// <summary>
        /// Property for GSM 
        /// </summary>
        public string Gsm
        {
            get
            {
                return _Gsm;
            }
            set

            {
                _Gsm = value;
                NotifyPropertyChanged("Gsm");
            }
        }

        /// <summary>
        /// Property for Var_IMargn of the Scrip
        /// </summary>
        public string VarIM
        {
            get { return _VarIM; }
            set
            {
                _VarIM = value;
                NotifyPropertyChanged("VarIM");
            }
        }

        /// <summary>
        /// Property for Extreme Market Margn of the Scrip
        /// </summary>
        public string VarEM
        {
            get { return _VarEM; }
            set
            {
                _VarEM = value;
                NotifyPropertyChanged("VarEM");
            }
        }

        #endregion
    }
}
