/*
 * Reconfigures the order-entry view model whenever the selected segment changes.
 * ControlEnableDisable first refills the client-ID source list, then writes a fixed set of
 * visibility strings, captions and flags for the matched segment. It then derives which trigger
 * and market-protection inputs are enabled from the order type, optionally pre-fills the saved
 * client and participant codes, and finally calls the label helpers. Every step runs inside one
 * try block, so a failure is logged and the properties set before it keep their new values.
 * BlockUnBlockGroupForNOE is a separate helper that rebuilds the scrip code, ID and name combos
 * for the current segment.
 */
#region ----Namespaces

using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using System;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Security.Permissions;

#endregion ----Namespaces

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        #region Function Control

        /// <summary>
        /// Control enable disability on the basis of Segment select
        /// </summary>
        private void ControlEnableDisable(string Segment)
        {
            // Runs before the try block, so anything thrown here reaches the caller instead of
            // being logged like the rest of the method.
            SetTabindex(null);
            try
            {
                // Required-field state is cleared before any segment-specific fields change, so
                // errors from the previous segment's inputs do not carry over.
                ClearRequiredFields();
                // Picks which client source feeds the dropdowns. The BOW list is used when
                // BOWChk_Show is true and either the segment is NEquity or it is Equity with
                // chkBOWOrder ticked. For example, Equity with BOWChk_Show true and chkBOWOrder
                // false falls to the else branch and loads the normal client list. NEquity with
                // BOWChk_Show false also loads the normal list.
                if (BOWChk_Show == true && ((chkBOWOrder == true && Segment == ScripSegment.Equity.ToString()) || Segment == ScripSegment.NEquity.ToString()))
                {

                    // Only BOW entries whose Status is the string "1" are offered, keyed by
                    // LoginId. The list keeps the dictionary's enumeration order and is not
                    // sorted. When the dictionary is null or empty, the previous list is left in
                    // place.
                    if (MasterSharedMemory.objBOWClientMasterDictBase != null && MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                        BOWClientIDinputlst = MasterSharedMemory.objBOWClientMasterDictBase.Where(x => x.Value.Status.Equals("1")).Select(x => x.Value.LoginId).ToList();
                }
                else
                {
                    // The normal client list is sorted by ShortClientId. An empty or null master
                    // dictionary leaves the earlier list unchanged instead of clearing it.
                    if (MasterSharedMemory.objClientMasterDict != null && MasterSharedMemory.objClientMasterDict.Count > 0)
                        ClientIDinputlst = MasterSharedMemory.objClientMasterDict.OrderBy(x => x.Value.ShortClientId).Select(x => x.Value.ShortClientId).ToList();
                }
                // Each branch below sets its own values for the layout properties. A segment
                // string that matches no branch changes none of them, but the order-type, client
                // pre-fill and label steps after the chain still run.
                if (Segment == ScripSegment.Equity.ToString())
                {
                    if (chkBOWOrder == true)
                    {
                        // On a BOW equity order the BOW client dropdown replaces the normal one,
                        // and the NSE panel is shown in place of the equity panel. This branch
                        // does not touch OrderSlicingVisibility or OrderSlicingMargin, so those
                        // keep whatever the previous call set.
                        ShortClient_ddVisible = "Hidden";
                        BOWShortClient_ddVisible = "Visible";
                        IsEQvisible = "Collapsed";
                        IsNsevisible = "Visible";
                        BlockDealVisibility = "Collapsed";
                    }
                    else
                    {
                        // Non-BOW equity shows the normal client dropdown, the equity panel and
                        // block deal. Slicing then depends only on the terminal flag checked
                        // below.
                        ShortClient_ddVisible = "Visible";
                        BOWShortClient_ddVisible = "Hidden";
                        IsEQvisible = "Visible";
                        IsNsevisible = "Collapsed";
                        BlockDealVisibility = "Visible";
                        // Order slicing is offered for non-BOW equity only on a ZALVITRO terminal. The
                        // margin places the slicing control for the equity layout; NEquity uses a
                        // different vertical offset.
                        if (UtilityLoginDetails.GETInstance.IsZalvitroTerminal)
                        {
                            OrderSlicingVisibility = "Visible";
                            OrderSlicingMargin = "710,230,0,0";
                        }
                        else
                        {
                            OrderSlicingVisibility = "Hidden";
                        }
                    }
                    // The drop-down height is 90 for every segment except Commodity, which uses
                    // 70.
                    MaxDropDownHeightType = 90;

                    // Equity has no asset-value caption and counts quantity in units, so the
                    // captions read Qty rather than Lot.
                    lblAsstValue = "";
                    TotalQtyLot = "Total Qty";
                    RevealedQtyLot = "Revealed Qty";
                    EQStackVisi = "Visible";
                    CorpActVisibility = "Visible";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Visible";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Hidden";

                    CurrencyAssetEnable = false;
                    ClientNameVisible = "Hidden";
                    MktLotVisibilty = "Visible";
                    PerlotVisibilty = "Hidden";
                    TradingQtyVisibility = "Hidden";
                    FaceValueVisibility = "Visible";
                    OpenIntVisibility = "Hidden";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Collapsed";
                    ClientIdVisibility = "Hidden";
                    CPCodeVisibility = "Visible";


                    // Both arms assign the same values, so the BOW label and checkbox end up
                    // hidden on Equity whether or not BOWChk_Show is set.
                    if (BOWChk_Show == true)
                    {
                        IsBOWlabelVisible = "Hidden";
                        IsBOWCheckboxVisible = "Hidden";
                    }

                    else
                    {
                        IsBOWlabelVisible = "Hidden";
                        IsBOWCheckboxVisible = "Hidden";
                    }
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Collapsed";
                    // The header is refreshed only when limit data exists. Otherwise HeaderTitle
                    // keeps its previous text. Equity passes selector 0 with the first limit
                    // entry, and the current title goes in as the last argument and is replaced by
                    // the result.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(0, Limit.g_Limit[0], "N", HeaderTitle);

                }
                else if (Segment == ScripSegment.Debt.ToString())
                {
                    // Debt reuses the equity stack but swaps in the debt settlement-type selector.
                    // It is the only branch that shows the bond calculator.
                    ShortClient_ddVisible = "Visible";
                    BOWShortClient_ddVisible = "Hidden";
                    MaxDropDownHeightType = 90;

                    lblAsstValue = "";
                    TotalQtyLot = "Total Qty";
                    RevealedQtyLot = "Revealed Qty";
                    ClientNameVisible = "Hidden";
                    EQStackVisi = "Visible";
                    CorpActVisibility = "Visible";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Visible";
                    DerivStackVisi = "Hidden";

                    CurrencyAssetEnable = false;

                    MktLotVisibilty = "Visible";
                    PerlotVisibilty = "Hidden";
                    FaceValueVisibility = "Visible";
                    TradingQtyVisibility = "Hidden";
                    OpenIntVisibility = "Hidden";
                    BlockDealVisibility = "Visible";
                    OrderSlicingVisibility = "Hidden";
                    // Block deal stays available for Debt while order slicing is hidden.
                    BondCalcVisibility = "Visible";
                    DervChainVisibility = "Collapsed";
                    ClientIdVisibility = "Hidden";
                    CPCodeVisibility = "Visible";
                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";

                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Visible";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Collapsed";
                    IsNsevisible = "Collapsed";
                    // Debt computes its header the same way Equity does, with selector 0 and the
                    // first limit entry.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(0, Limit.g_Limit[0], "N", HeaderTitle);

                }
                else if (Segment == ScripSegment.Derivative.ToString())
                {
                    // Derivative resets VarIM, VarEM and ChangeCounter so values from a previously
                    // selected contract are not shown.
                    ShortClient_ddVisible = "Visible";
                    BOWShortClient_ddVisible = "Hidden";
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;

                    // Only Derivative labels the asset field "Asset Value"; Currency and Commodity
                    // use "Spot Price". Derivative also enables the currency-asset input and the
                    // derivative chain while showing open interest.
                    lblAsstValue = "Asset Value";
                    TotalQtyLot = "Total Qty";
                    RevealedQtyLot = "Revealed Qty";
                    ChangeCounter = 0;
                    EQStackVisi = "Hidden";
                    CorpActVisibility = "Hidden";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Visible";
                    PerlotVisibilty = "Hidden";
                    MktLotVisibilty = "Visible";
                    FaceValueVisibility = "Hidden";
                    TradingQtyVisibility = "Hidden";
                    OpenIntVisibility = "Visible";
                    CurrencyAssetEnable = true;
                    BlockDealVisibility = "Collapsed";
                    OrderSlicingVisibility = "Hidden";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Visible";
                    ClientIdVisibility = "Hidden";
                    ClientNameVisible = "Hidden";
                    CPCodeVisibility = "Visible";
                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";

                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Visible";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Collapsed";
                    IsNsevisible = "Collapsed";

                    // Derivative uses selector 1 but still reads the first limit entry, which the
                    // guard's length check covers.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(1, Limit.g_Limit[0], "N", HeaderTitle);
                }
                else if (Segment == ScripSegment.Currency.ToString())
                {
                    ShortClient_ddVisible = "Visible";
                    BOWShortClient_ddVisible = "Hidden";
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;

                    // Currency and Commodity count in lots, so the quantity captions read Lot and
                    // the per-lot field replaces the market-lot field.
                    lblAsstValue = "Spot Price";
                    TotalQtyLot = "Total Lot";
                    RevealedQtyLot = "Revealed Lot";
                    ChangeCounter = 0;
                    EQStackVisi = "Hidden";
                    CorpActVisibility = "Hidden";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Visible";

                    MktLotVisibilty = "Hidden";
                    PerlotVisibilty = "Visible";
                    FaceValueVisibility = "Hidden";
                    TradingQtyVisibility = "Hidden";
                    OpenIntVisibility = "Visible";
                    CurrencyAssetEnable = true;
                    BlockDealVisibility = "Collapsed";
                    OrderSlicingVisibility = "Hidden";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Collapsed";
                    ClientIdVisibility = "Hidden";
                    ClientNameVisible = "Hidden";
                    CPCodeVisibility = "Visible";
                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";
                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Visible";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Collapsed";
                    IsNsevisible = "Collapsed";

                    // Currency uses selector 2 with the third limit entry. The guard checks only
                    // that the array is non-empty, and any exception from the index is caught and
                    // logged below.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(2, Limit.g_Limit[2], "N", HeaderTitle);
                }

                else if (Segment == ScripSegment.Commodity.ToString())
                {
                    ShortClient_ddVisible = "Visible";
                    BOWShortClient_ddVisible = "Hidden";
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    // Commodity is the only segment with the shorter drop-down height of 70. Apart
                    // from that and its panel flags, its layout matches Currency.
                    MaxDropDownHeightType = 70;

                    lblAsstValue = "Spot Price";
                    TotalQtyLot = "Total Lot";
                    RevealedQtyLot = "Revealed Lot";
                    ChangeCounter = 0;
                    EQStackVisi = "Hidden";
                    CorpActVisibility = "Hidden";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Visible";
                    MktLotVisibilty = "Hidden";
                    PerlotVisibilty = "Visible";
                    FaceValueVisibility = "Hidden";
                    TradingQtyVisibility = "Hidden";
                    OpenIntVisibility = "Visible";
                    CurrencyAssetEnable = true;
                    BlockDealVisibility = "Collapsed";
                    OrderSlicingVisibility = "Hidden";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Collapsed";
                    ClientNameVisible = "Hidden";
                    ClientIdVisibility = "Hidden";
                    CPCodeVisibility = "Visible";
                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";
                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Visible";
                    IsEgrvisible = "Collapsed";
                    IsNsevisible = "Collapsed";
                    // Commodity reads the fourth limit entry with selector 3.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(3, Limit.g_Limit[3], "N", HeaderTitle);
                }
                else if (Segment == ScripSegment.EGR.ToString())
                {
                    // EGR keeps the equity stack visible but swaps in its own settlement-type
                    // selector. It also shows trading quantity and per-lot instead of market lot.
                    ShortClient_ddVisible = "Visible";
                    BOWShortClient_ddVisible = "Hidden";
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    lblAsstValue = "";
                    TotalQtyLot = "Total Lot";
                    RevealedQtyLot = "Revealed Lot";
                    EQStackVisi = "Visible";
                    CorpActVisibility = "Hidden";
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = "Visible";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Hidden";

                    CurrencyAssetEnable = false;
                    ClientNameVisible = "Hidden";
                    MktLotVisibilty = "Hidden";
                    PerlotVisibilty = "Visible";
                    TradingQtyVisibility = "Visible";
                    FaceValueVisibility = "Hidden";
                    OpenIntVisibility = "Hidden";
                    BlockDealVisibility = "Visible";
                    OrderSlicingVisibility = "Hidden";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Collapsed";
                    ClientIdVisibility = "Hidden";
                    CPCodeVisibility = "Visible";

                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";
                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Visible";
                    IsNsevisible = "Collapsed";
                    // EGR passes selector 4 but reads the same fourth limit entry as Commodity.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(4, Limit.g_Limit[3], "N", HeaderTitle);
                }
                else if (Segment == ScripSegment.NEquity.ToString())
                {
                    // NEquity always uses the BOW client dropdown and the NSE panel, regardless of
                    // chkBOWOrder. It does not reset BlockDealTxt, so that text carries over from
                    // the previous segment.
                    ShortClient_ddVisible = "Hidden";
                    BOWShortClient_ddVisible = "Visible";
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    lblAsstValue = "";
                    TotalQtyLot = "Total Qty";
                    RevealedQtyLot = "Revealed Qty";
                    EQStackVisi = "Visible";
                    CorpActVisibility = "Hidden";
                    EGRSettlementtypeVisibility = "Hidden";
                    EQSettlementtypeVisibility = "Hidden";
                    DebtSettlementtypeVisibility = "Hidden";
                    DerivStackVisi = "Hidden";

                    CurrencyAssetEnable = false;
                    ClientNameVisible = "Hidden";
                    MktLotVisibilty = "Hidden";
                    PerlotVisibilty = "Visible";
                    TradingQtyVisibility = "Hidden";
                    FaceValueVisibility = "Visible";
                    OpenIntVisibility = "Hidden";
                    BlockDealVisibility = "Collapsed";
                    BondCalcVisibility = "Collapsed";
                    DervChainVisibility = "Collapsed";
                    ClientIdVisibility = "Hidden";
                    CPCodeVisibility = "Visible";

                    IsBOWlabelVisible = "Hidden";
                    IsBOWCheckboxVisible = "Hidden";
                    IsEQvisible = "Collapsed";
                    IsDERvisible = "Collapsed";
                    IsDebtvisible = "Collapsed";
                    IsCurrencyvisible = "Collapsed";
                    IsCommvisible = "Collapsed";
                    IsEgrvisible = "Collapsed";
                    IsNsevisible = "Visible";
                    // NEquity always shows order slicing, with a top offset of 201 compared with
                    // 230 for non-BOW Equity.
                    OrderSlicingVisibility = "Visible";
                    OrderSlicingMargin = "710,201,0,0";
                    // NEquity takes a fixed "Equity-N" header instead of one computed from limits,
                    // but still only when limit data is present.
                    if (SharedMemories.Limit.g_Limit != null && SharedMemories.Limit.g_Limit.Length > 0)
                        HeaderTitle = "Equity-N";
                }

                // The order-type section below runs for every segment, including one that matched
                // no branch.
                OCOChkEnability();
                // Net effect of the next checks: the trigger is enabled for STOPLOSS and
                // STOPLOSSMKT and disabled for LIMIT, OCO and MARKET. Market protection is enabled
                // for MARKET and STOPLOSSMKT and disabled for LIMIT, OCO and STOPLOSS. Any other
                // order type leaves both flags as they were.
                if (OrderTypeSelected == Enumerations.Order.OrderTypes.STOPLOSS.ToString())
                {
                    TrgEnabled = true;
                }
                if (OrderTypeSelected == Enumerations.Order.OrderTypes.STOPLOSS.ToString() || OrderTypeSelected == "STOPLOSSMKT")
                {
                    TrgEnabled = true;
                }
                if (OrderTypeSelected == "STOPLOSSMKT")
                    MktPrtEnabled = true;

                // This block and the next test the same condition. The later false assignment is
                // the one that stands, so LIMIT, OCO and MARKET end with the trigger disabled.
                if (OrderTypeSelected == Enumerations.Order.OrderTypes.LIMIT.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.OCO.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.MARKET.ToString())
                {
                    TrgEnabled = true;
                }
                if (OrderTypeSelected == Enumerations.Order.OrderTypes.LIMIT.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.OCO.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.MARKET.ToString())
                {
                    TrgEnabled = false;
                }
                // STOPLOSSMKT is not handled in this if/else, so the true value set a few lines
                // above is kept for it.
                if (OrderTypeSelected == Enumerations.Order.OrderTypes.MARKET.ToString())
                {
                    MktPrtEnabled = true;
                }
                else if (OrderTypeSelected == Enumerations.Order.OrderTypes.LIMIT.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.OCO.ToString() || OrderTypeSelected == Enumerations.Order.OrderTypes.STOPLOSS.ToString())
                {
                    MktPrtEnabled = false;
                }

                // Saved client codes are pre-filled only on the ZALVITRO exchange. On other exchanges
                // the client and participant fields keep their current values.
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    // The segment chosen here selects which workspace checkbox and saved client
                    // code are used. BOW equity and NEquity share the NSE slot and write to
                    // BOWShortClientSelectedText; every other segment writes to
                    // ShortClientSelectedText.
                    if (Segment == ScripSegment.Equity.ToString())
                    {
                        if (chkBOWOrder == true)
                        {
                            // The flag is converted to a bool and back to text, producing "True"
                            // or "False". Lower-casing both sides makes it match TrueString
                            // regardless of case. A value Convert cannot parse throws, and the
                            // catch block below logs it.
                            ShortClientIDNseCheck = Convert.ToBoolean(WorkspaceOE.NseChkWokspace).ToString();
                            // When the checkbox is set, the saved code is stored in the shared
                            // order-details singleton as well as shown. The participant code is
                            // then taken from that singleton's matching field.
                            if (ShortClientIDNseCheck.ToLower() == Boolean.TrueString.ToLower())
                            {
                                UtilityOrderDetails.GETInstance.NseShortClientID = WorkspaceOE.NseShortClientWrkSpace;
                                BOWShortClientSelectedText = WorkspaceOE.NseShortClientWrkSpace;
                                txtParticipantCode = UtilityOrderDetails.GETInstance.NseCpcode;
                            }
                            else
                            {
                                // With the checkbox off, both the client selection and the
                                // participant code are blanked.
                                BOWShortClientSelectedText = string.Empty;
                                txtParticipantCode = string.Empty;
                            }
                        }
                        else
                        {
                            // Non-BOW equity follows the same pattern using the equity workspace
                            // slot and the equity participant code.
                            ShortClientIDEquityCheck = Convert.ToBoolean(WorkspaceOE.EqChkWokspace).ToString();
                            if (ShortClientIDEquityCheck.ToLower() == Boolean.TrueString.ToLower())
                            {
                                UtilityOrderDetails.GETInstance.EqtShortClientID = WorkspaceOE.EqShortClientWrkSpace;
                                ShortClientSelectedText = WorkspaceOE.EqShortClientWrkSpace;
                                txtParticipantCode = UtilityOrderDetails.GETInstance.EqtCpcode;
                            }
                            else
                            {
                                ShortClientSelectedText = string.Empty;
                                txtParticipantCode = string.Empty;
                            }
                        }
                    }
                    else if (Segment == ScripSegment.Debt.ToString())
                    {
                        // Debt, Derivative, Currency, Commodity and EGR each repeat the pattern
                        // with their own workspace flag, saved code and participant-code field.
                        ShortClientIDDebtCheck = Convert.ToBoolean(WorkspaceOE.DebtChkWokspace).ToString();
                        if (ShortClientIDDebtCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.DebtShortClientID = WorkspaceOE.DebtShortClientWrkSpace;
                            ShortClientSelectedText = WorkspaceOE.DebtShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.DebtCpcode;
                        }
                        else
                        {
                            ShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                    else if (Segment == ScripSegment.Derivative.ToString())
                    {
                        ShortClientIDDerCheck = Convert.ToBoolean(WorkspaceOE.DerChkWokspace).ToString();
                        if (ShortClientIDDerCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.DervShortClientID = WorkspaceOE.DerShortClientWrkSpace;
                            ShortClientSelectedText = WorkspaceOE.DerShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.DerCpcode;
                        }
                        else
                        {
                            ShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                    else if (Segment == ScripSegment.Currency.ToString())
                    {
                        ShortClientIDCurCheck = Convert.ToBoolean(WorkspaceOE.CurrChkWokspace).ToString();
                        if (ShortClientIDCurCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.CurrShortClientID = WorkspaceOE.CurrShortClientWrkSpace;
                            ShortClientSelectedText = WorkspaceOE.CurrShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.CurCpcode;
                        }
                        else
                        {
                            ShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                    else if (Segment == ScripSegment.Commodity.ToString())
                    {
                        ShortClientIDCommCheck = Convert.ToBoolean(WorkspaceOE.CommChkWokspace).ToString();
                        if (ShortClientIDCommCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.ComShortClientID = WorkspaceOE.CommShortClientWrkSpace;
                            ShortClientSelectedText = WorkspaceOE.CommShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.ComCpcode;
                        }
                        else
                        {
                            ShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                    else if (Segment == ScripSegment.EGR.ToString())
                    {
                        ShortClientIDEgrCheck = Convert.ToBoolean(WorkspaceOE.EgrChkWokspace).ToString();
                        if (ShortClientIDEgrCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.EgrShortClientID = WorkspaceOE.EgrShortClientWrkSpace;
                            ShortClientSelectedText = WorkspaceOE.EgrShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.EgrCpcode;
                        }
                        else
                        {
                            ShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                    else if (Segment == ScripSegment.NEquity.ToString())
                    {
                        // NEquity uses the same NSE slot and BOW dropdown as a BOW equity order.
                        ShortClientIDNseCheck = Convert.ToBoolean(WorkspaceOE.NseChkWokspace).ToString();
                        if (ShortClientIDNseCheck.ToLower() == Boolean.TrueString.ToLower())
                        {
                            UtilityOrderDetails.GETInstance.NseShortClientID = WorkspaceOE.NseShortClientWrkSpace;
                            BOWShortClientSelectedText = WorkspaceOE.NseShortClientWrkSpace;
                            txtParticipantCode = UtilityOrderDetails.GETInstance.NseCpcode;
                        }
                        else
                        {
                            BOWShortClientSelectedText = string.Empty;
                            txtParticipantCode = string.Empty;
                        }
                    }
                }
                // These refreshes run last so that the client type and the per-lot, rate, group
                // and SL/OCO captions reflect the segment and order type just set.
                AssignClientTypeFromGlobal();
                ChangePerLotQtyLabel();
                ChangeRateLabel();
                ChangeGrpLabelText();
                ChangeSlOcoLabelText();
                // The error message is cleared only when every step above completed. An exception
                // skips this line and leaves the old message.
                ErrorMsg = string.Empty;
            }
            catch (Exception ex)
            {
                // Exceptions are logged and not rethrown, so the caller cannot tell whether
                // reconfiguration finished.
                ExceptionUtility.LogError(ex);
            }

        }
        /// <summary>
        /// Rebuilds the three scrip selectors for ScripSelectedSegment in the order code, ID, then
        /// name.
        /// </summary>
        public void BlockUnBlockGroupForNOE()
        {
            // After repopulating, the first code is preselected when the list is non-empty. An
            // empty or null list leaves ScripSelectedCode unchanged.
            PopulateComboScripCode(ScripSelectedSegment);
            if (ScripCodeLst != null && ScripCodeLst.Count > 0)
                ScripSelectedCode = ScripCodeLst[0];

            // The symbol list is refilled the same way, with its first entry preselected when it
            // has one.
            PopulateComboScripId(ScripSelectedSegment);
            if (ScripSymLst != null && ScripSymLst.Count > 0)
                ScripSymSelected = ScripSymLst[0];

            // The name combo is repopulated last and, unlike the other two, no entry is
            // preselected here.
            PopulateComboScripName(ScripSelectedSegment);
        }
        #endregion
    }
}
