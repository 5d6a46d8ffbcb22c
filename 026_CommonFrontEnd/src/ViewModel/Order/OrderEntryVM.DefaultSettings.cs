/*
 * Sets up the order entry form for a scrip segment and reloads the scrip pickers when the segment
 * changes. SetDefaultSettings clears the fields and fills the client list from the shared client
 * masters. It then runs one branch per segment string, which shows or hides panels, labels and
 * controls and rebuilds the header from the shared trader limits. After that it sets the trigger
 * and market-protection flags from the selected order type, restores saved short-client codes when
 * ZALVITRO is the selected exchange, and calls the binding and state update methods.
 * VariousSetSegment reloads the series, code, symbol and profiling lists for ScripSelectedSegment.
 */
using MarketWatch;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Alerts;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.ViewModel.Order
{
    using SessionData = MarketWatch.Shared.SessionData;
    partial class OrderEntryVM : BaseViewModel
    {        
        #region "Local Functions"

        /// <summary>
        /// scripSegment is matched against the ToString() names of ScripSegment members: Equity,
        /// Debt, Derivative, Currency, Commodity, EGR and NEquity. A string that matches none of
        /// them skips every segment branch, so no visibility is changed. The order-type,
        /// client-restore and binding steps after the branches still run for it. Any exception
        /// after the reset is caught and logged at the end, and the steps that had not yet run are
        /// skipped.
        /// </summary>
        private void SetDefaultSettings(string scripSegment)
        {
            // This reset runs outside the try block, so an exception thrown here reaches the
            // caller instead of being logged by the catch below.
            ResetOrderEntryFields(null);

            try
            {                                
                // Exchange-level visibility is applied before the segment branches. Any property
                // that both this call and a branch set ends with the branch's value.
                VariousSetExchangeVisibility();
                

                // The BOW client list is loaded in two cases. With m_IsBOWEnabled set, it is
                // loaded for NEquity, or for Equity when chkBOWOrder is ticked. Every other case
                // falls to the plain client master. Example: m_IsBOWEnabled true, segment Equity,
                // chkBOWOrder false gives the sorted ClientIDinputlst.
                if ( m_IsBOWEnabled && ((chkBOWOrder && scripSegment == ScripSegment.Equity.ToString()) ||
                    scripSegment == ScripSegment.NEquity.ToString()))
                {
                    // Only entries whose IsODINCertified compares equal to true are kept, and
                    // their keys are turned into strings. The list keeps the dictionary's
                    // enumeration order, while the plain client list is sorted by key. If the
                    // chosen master is null or empty, the matching list keeps whatever it held
                    // before this call.
                    if ( MasterSharedMemory.objBOWClientMasterDictBase != null
                        && MasterSharedMemory.objBOWClientMasterDictBase.Count > 0 )
                        BOWClientIDinputlst =
                        MasterSharedMemory.objBOWClientMasterDictBase.Where( k => k.Value.IsODINCertified == true ).Select( key => key.Key.ToString() ).ToList();
                }
                else if ( MasterSharedMemory.objClientMasterDict != null
                    && MasterSharedMemory.objClientMasterDict.Count > 0 )
                    ClientIDinputlst =
                    MasterSharedMemory.objClientMasterDict.OrderBy( k => k.Key ).Select( key => key.Key ).ToList();

                // Equity branch. The chkBOWOrder flag picks between two layouts: the BOW
                // short-client dropdown with the NSE filter, or the regular short-client dropdown
                // with the EQ filter and block deals. After the flags are set, the header is
                // rebuilt with GetTraderLimit when g_Limit has entries, using index 0 and
                // g_Limit[0]. Otherwise HeaderTitle keeps its current text.
                if ( scripSegment == ScripSegment.Equity.ToString() )
                {
                    // BOW equity orders use the BOW short-client dropdown and hide block deals.
                    // OrderSlicingVisibility and OrderSlicingMargin are not assigned on this path,
                    // so they keep whatever state they already had.
                    if ( chkBOWOrder )
                    {
                        ShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                        BOWShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                        IsEQvisible = SharedFunctions.GetInstance.Hidden();
                        IsNsevisible = SharedFunctions.GetInstance.Visible();
                        BlockDealVisibility = SharedFunctions.GetInstance.Hidden();
                    }
                    else
                    {
                        // Non-BOW equity uses the regular short-client dropdown and shows the EQ
                        // filter and the block deal area.
                        ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                        BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                        IsEQvisible = SharedFunctions.GetInstance.Visible();
                        IsNsevisible = SharedFunctions.GetInstance.Hidden();
                        BlockDealVisibility = SharedFunctions.GetInstance.Visible();

                        // Order slicing is offered for non-BOW equity only on a ZALVITRO terminal. The
                        // margin is set only when slicing is shown.
                        if (SessionData.GETInstance.IsZalvitroTerminal)
                        {
                            OrderSlicingVisibility = SharedFunctions.GetInstance.Visible();
                            OrderSlicingMargin = SharedFunctions.GetInstance.reltvSrcLtMargin();
                        }
                        else
                        {
                            OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();
                        }
                    }
                    // Every segment uses a drop-down height of 90 except Commodity, which uses 70.
                    MaxDropDownHeightType = 90;
                    // Equity, Debt, EGR and NEquity use the same asset-value caption. Equity, Debt
                    // and NEquity also use the lot-based quantity captions. Derivative, Currency
                    // and Commodity use other captions, set in their own branches.
                    lblAsstValue = SharedFunctions.GetInstance.LblAsstVal();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyLt();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyLt();
                    EQStackVisi = SharedFunctions.GetInstance.Visible();
                    
                    
                    // The corporate action panel is shown only for the Equity and Debt branches.
                    // Every other segment collapses it.
                    CorpActVisibility = SharedFunctions.GetInstance.Visible();

                    
                    // Each branch except NEquity clears BlockDealTxt. NEquity leaves any earlier
                    // text in place.
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Visible();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Collapsed();
                    // CurrencyAssetEnable is false for Equity, Debt, EGR and NEquity, and true for
                    // Derivative, Currency and Commodity.
                    CurrencyAssetEnable = false;
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();
                    MktLotVisibilty = SharedFunctions.GetInstance.Visible();
                    PerlotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    FaceValueVisibility = SharedFunctions.GetInstance.Visible();
                    OpenIntVisibility = SharedFunctions.GetInstance.Collapsed();                    
                    
                    // BondCalcVisibility is Visible only in the Debt branch. DervChainVisibility
                    // is Visible only in the Derivative branch. Every other branch sets both to
                    // Hidden.
                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();
                    
                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    // Both outcomes of this test assign the same values. So for equity the BOW
                    // label and checkbox always end collapsed, whatever m_IsBOWEnabled holds.
                    if (m_IsBOWEnabled)
                    {
                        IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                        IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    }
                    else
                    {
                        IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                        IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    }
                    
                    // Each branch sets exactly one of the six segment filter flags (EQ, DER, Debt,
                    // Currency, Comm, EGR, NSE) to Visible and the rest to Hidden. The one
                    // exception is BOW equity, which shows the NSE flag and hides EQ.
                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();

                    // Set Header Tag
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(0, CommonFrontEnd.SharedMemories.Limit.g_Limit[0],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if (scripSegment == ScripSegment.Debt.ToString())
                {
                    // Debt branch. It uses the same dropdown and captions as non-BOW equity, but
                    // shows the debt settlement type and the bond calculator instead of the equity
                    // settlement type. Block deals stay visible and order slicing is collapsed.
                    // When g_Limit has entries, the header is rebuilt with GetTraderLimit, using
                    // index 0 and g_Limit[0] as in the Equity branch.
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    MaxDropDownHeightType = 90;
                    lblAsstValue = SharedFunctions.GetInstance.LblAsstVal();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyLt();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyLt();
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();
                    EQStackVisi = SharedFunctions.GetInstance.Visible();
                    
                    
                    CorpActVisibility = SharedFunctions.GetInstance.Visible();

                    
                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    // Only one settlement-type selector is visible per segment. It is EQ for
                    // Equity, Debt for Debt and EGR for EGR. Derivative, Currency, Commodity and
                    // NEquity collapse all three.
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Visible();
                    DerivStackVisi = SharedFunctions.GetInstance.Collapsed();
                    CurrencyAssetEnable = false;


                    MktLotVisibilty = SharedFunctions.GetInstance.Visible();
                    PerlotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    FaceValueVisibility = SharedFunctions.GetInstance.Visible();                    
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    OpenIntVisibility = SharedFunctions.GetInstance.Collapsed();

                    
                    
                    BlockDealVisibility = SharedFunctions.GetInstance.Visible();
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();
                    
                    // Debt is the only segment that makes the bond calculator visible.
                    BondCalcVisibility = SharedFunctions.GetInstance.Visible();
                    

                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Visible();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();
                    IsNsevisible = SharedFunctions.GetInstance.Hidden();

                    // Set Header Tag
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(0, CommonFrontEnd.SharedMemories.Limit.g_Limit[0],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if (scripSegment == ScripSegment.Derivative.ToString())
                {
                    // Derivative branch. It clears VarIM and VarEM, switches the asset caption to
                    // the contract-value text and resets m_SegmentQty to 0. It also collapses the
                    // equity stack and shows the derivative stack, open interest and the
                    // derivative chain. When g_Limit has entries, the header is rebuilt with
                    // GetTraderLimit, using index 1 and g_Limit[0].
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    // VarIM and VarEM are cleared in the Derivative, Currency, Commodity, EGR and
                    // NEquity branches. Equity and Debt leave them unchanged.
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    // Derivative is the only segment that uses the contract-value caption in place
                    // of the asset-value or lot-size caption.
                    lblAsstValue = SharedFunctions.GetInstance.LblContrVal();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyLt();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyLt();
                    // m_SegmentQty is reset to 0 only in the Derivative, Currency and Commodity
                    // branches. The other segments keep its current value.
                    m_SegmentQty = 0;
                    EQStackVisi = SharedFunctions.GetInstance.Collapsed();

                    
                    CorpActVisibility = SharedFunctions.GetInstance.Collapsed();

                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Visible();
                    PerlotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    MktLotVisibilty = SharedFunctions.GetInstance.Visible();
                    FaceValueVisibility = SharedFunctions.GetInstance.Collapsed();
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    // Open interest is shown for Derivative, Currency and Commodity, and collapsed
                    // for the rest.
                    OpenIntVisibility = SharedFunctions.GetInstance.Visible();
                    CurrencyAssetEnable = true;

                    
                    BlockDealVisibility = SharedFunctions.GetInstance.Hidden();
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();

                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();

                    
                    // Derivative is the only segment that shows the derivative chain.
                    DervChainVisibility = SharedFunctions.GetInstance.Visible();

                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();                    
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    // Filter for DER segment based on SCRIPSEGMENT flag
                    IsDERvisible = SharedFunctions.GetInstance.Visible();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();
                    IsNsevisible = SharedFunctions.GetInstance.Hidden();

                    // Set Header Tag
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(1, CommonFrontEnd.SharedMemories.Limit.g_Limit[0],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if (scripSegment == ScripSegment.Currency.ToString())
                {
                    // Currency branch. It uses the lot-size caption with quantity-number labels,
                    // shows the per-lot field in place of the market lot, and shows open interest.
                    // When g_Limit has entries, the header is rebuilt with GetTraderLimit, using
                    // index 2 and g_Limit[2].
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    // Currency and Commodity share these captions: lot size plus the
                    // quantity-number forms of the total and revealed quantity labels. EGR uses
                    // the same quantity labels but with the asset-value caption.
                    lblAsstValue = SharedFunctions.GetInstance.LblLotSz();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyQtyNos();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyQty();
                    m_SegmentQty = 0;
                    EQStackVisi = SharedFunctions.GetInstance.Collapsed();

                    
                    CorpActVisibility = SharedFunctions.GetInstance.Collapsed();

                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Visible();

                    MktLotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    // The per-lot field is shown for Currency, Commodity, EGR and NEquity. The
                    // market-lot field is shown for Equity, Debt and Derivative.
                    PerlotVisibilty = SharedFunctions.GetInstance.Visible();
                    FaceValueVisibility = SharedFunctions.GetInstance.Collapsed();                    
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    OpenIntVisibility = SharedFunctions.GetInstance.Visible();

                    CurrencyAssetEnable = true;

                    BlockDealVisibility = SharedFunctions.GetInstance.Hidden();
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();
                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();
                    

                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Visible();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();
                    IsNsevisible = SharedFunctions.GetInstance.Hidden();
                    // Set Header Tag
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(2, CommonFrontEnd.SharedMemories.Limit.g_Limit[2],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if (scripSegment == ScripSegment.Commodity.ToString())
                {
                    // Commodity branch. Its layout matches Currency except for the drop-down
                    // height of 70 and the Comm filter flag. When g_Limit has entries, the header
                    // is rebuilt with GetTraderLimit, using index 3 and g_Limit[3].
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    // A drop-down height of 70 is used here, against 90 in every other branch.
                    MaxDropDownHeightType = 70;
                    lblAsstValue = SharedFunctions.GetInstance.LblLotSz();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyQtyNos();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyQty();
                    m_SegmentQty = 0;
                    EQStackVisi = SharedFunctions.GetInstance.Collapsed();

                    
                    CorpActVisibility = SharedFunctions.GetInstance.Collapsed();

                    BlockDealTxt = string.Empty;
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Visible();

                    MktLotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    PerlotVisibilty = SharedFunctions.GetInstance.Visible();
                    FaceValueVisibility = SharedFunctions.GetInstance.Collapsed();                    
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    OpenIntVisibility = SharedFunctions.GetInstance.Visible();
                    CurrencyAssetEnable = true;

                    BlockDealVisibility = SharedFunctions.GetInstance.Hidden();
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();
                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();
                    

                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed(); 
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Visible();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();
                    IsNsevisible = SharedFunctions.GetInstance.Hidden();


                    // Set Header Tag

                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(3, CommonFrontEnd.SharedMemories.Limit.g_Limit[3],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if (scripSegment == ScripSegment.EGR.ToString())
                {
                    // EGR branch. It keeps the equity stack, shows the EGR settlement type, block
                    // deals and trading quantity, and collapses corporate actions and the
                    // market-lot field. When g_Limit has entries, the header is rebuilt with
                    // GetTraderLimit, using index 4 and g_Limit[3].
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    lblAsstValue = SharedFunctions.GetInstance.LblAsstVal();
                    // EGR pairs the asset-value caption with the quantity-number labels, a
                    // combination no other branch uses.
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyQtyNos();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyQty();
                    EQStackVisi = SharedFunctions.GetInstance.Visible();

                    
                    CorpActVisibility = SharedFunctions.GetInstance.Collapsed();

                    BlockDealTxt = string.Empty;
                    // EGR is the only segment that shows its own settlement-type selector, and the
                    // only one that makes trading quantity visible.
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Visible();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Collapsed();
                    CurrencyAssetEnable = false;
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();
                    MktLotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    PerlotVisibilty = SharedFunctions.GetInstance.Visible();
                    TradingQtyVisibility = SharedFunctions.GetInstance.Visible();
                    FaceValueVisibility = SharedFunctions.GetInstance.Collapsed();
                    OpenIntVisibility = SharedFunctions.GetInstance.Collapsed();

                    
                    BlockDealVisibility = SharedFunctions.GetInstance.Visible();
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Collapsed();
                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();

                    
                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    // Filter for EGR segment based on SCRIPSEGMENT flag
                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Visible();
                    IsNsevisible = SharedFunctions.GetInstance.Hidden();

                    // Set Header Tag
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0)
                        HeaderTitle = CommonFunctions.GetTraderLimit(4, CommonFrontEnd.SharedMemories.Limit.g_Limit[3],
                            SharedFunctions.GetInstance.WMPLimitCheck(), HeaderTitle, true);
                }
                else if ( scripSegment == ScripSegment.NEquity.ToString() )
                {
                    // NEquity branch. It uses the BOW short-client dropdown, shows the NSE filter
                    // and always shows order slicing with the ltMargin margin. When g_Limit has
                    // entries, the header is set to the lblCVal text instead of a GetTraderLimit
                    // result.
                    ShortClient_ddVisible = SharedFunctions.GetInstance.Collapsed();
                    BOWShortClient_ddVisible = SharedFunctions.GetInstance.Visible();
                    VarIM = string.Empty;
                    VarEM = string.Empty;
                    MaxDropDownHeightType = 90;
                    lblAsstValue = SharedFunctions.GetInstance.LblAsstVal();
                    TotalQtyLot = SharedFunctions.GetInstance.TotalQtyLt();
                    RevealedQtyLot = SharedFunctions.GetInstance.RvlqtyLt();
                    EQStackVisi = SharedFunctions.GetInstance.Visible();
                    
                    
                    CorpActVisibility = SharedFunctions.GetInstance.Collapsed();

                    
                    
                    // This branch does not assign BlockDealTxt, so any earlier text survives.
                    // Block deals themselves are hidden below.
                    EGRSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    EQSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DebtSettlementtypeVisibility = SharedFunctions.GetInstance.Collapsed();
                    DerivStackVisi = SharedFunctions.GetInstance.Collapsed();
                    CurrencyAssetEnable = false;
                    ClientNameVisible = SharedFunctions.GetInstance.Collapsed();
                   
                    MktLotVisibilty = SharedFunctions.GetInstance.Collapsed();
                    PerlotVisibilty = SharedFunctions.GetInstance.Visible();
                    TradingQtyVisibility = SharedFunctions.GetInstance.Collapsed();
                    FaceValueVisibility = SharedFunctions.GetInstance.Visible();
                    OpenIntVisibility = SharedFunctions.GetInstance.Collapsed();
                    
                    
                    BlockDealVisibility = SharedFunctions.GetInstance.Hidden();
                    
                    BondCalcVisibility = SharedFunctions.GetInstance.Hidden();
                    
                    
                    DervChainVisibility = SharedFunctions.GetInstance.Hidden();
                    ClientIdVisibility = SharedFunctions.GetInstance.Collapsed();
                    CPCodeVisibility = SharedFunctions.GetInstance.Visible();
                    IsBOWlabelVisible = SharedFunctions.GetInstance.Collapsed();
                    IsBOWCheckboxVisible = SharedFunctions.GetInstance.Collapsed();
                    IsEQvisible = SharedFunctions.GetInstance.Hidden();

                    IsDERvisible = SharedFunctions.GetInstance.Hidden();
                    IsDebtvisible = SharedFunctions.GetInstance.Hidden();
                    IsCurrencyvisible = SharedFunctions.GetInstance.Hidden();
                    IsCommvisible = SharedFunctions.GetInstance.Hidden();
                    IsEgrvisible = SharedFunctions.GetInstance.Hidden();
                    IsNsevisible = SharedFunctions.GetInstance.Visible();
                    // In the Equity branch, slicing depends on the terminal type. Here it is shown
                    // unconditionally, and it uses a different margin helper from the non-BOW
                    // equity path.
                    OrderSlicingVisibility = SharedFunctions.GetInstance.Visible();
                    OrderSlicingMargin = SharedFunctions.GetInstance.ltMargin();
                    // Set Header Tag
                    if ( CommonFrontEnd.SharedMemories.Limit.g_Limit != null && CommonFrontEnd.SharedMemories.Limit.g_Limit.Length != 0 )
                        HeaderTitle = SharedFunctions.GetInstance.lblCVal();
                }

                // The order-type list is rebound before the checks below. Those checks read
                // OrderTypeSelected as it stands after this call.
                BindOrderTypeByExchange();
                // Net result of the order-type checks below. STOPLOSS enables the trigger and
                // disables market protection. MARKET disables the trigger and enables market
                // protection. LIMIT and OCO disable both. The text from txtSLoss enables both,
                // unless it equals one of the named types. Any other selection leaves both flags
                // as they were.
                if (OrderTypeSelected == OrderTypes.STOPLOSS.ToString())
                {
                    TrgEnabled = true;
                }

                if (OrderTypeSelected == OrderTypes.STOPLOSS.ToString() || OrderTypeSelected == SharedFunctions.GetInstance.txtSLoss())
                {
                    TrgEnabled = true;
                }

                if (OrderTypeSelected == SharedFunctions.GetInstance.txtSLoss())
                    MktPrtEnabled = true;
                // For LIMIT, OCO and MARKET, this block sets the trigger on and the next block
                // sets it off again. The order of the two blocks decides the final value, so the
                // trigger ends disabled.
                if (OrderTypeSelected == OrderTypes.LIMIT.ToString() || OrderTypeSelected == OrderTypes.OCO.ToString() ||
                    OrderTypeSelected == OrderTypes.MARKET.ToString())
                {
                    TrgEnabled = true;
                }

                if (OrderTypeSelected == OrderTypes.LIMIT.ToString() || OrderTypeSelected == OrderTypes.OCO.ToString() ||
                    OrderTypeSelected == OrderTypes.MARKET.ToString())
                {
                    TrgEnabled = false;
                }

                // This runs after the txtSLoss check above. For STOPLOSS the else-if sets market
                // protection to false, which overrides any earlier true.
                if (OrderTypeSelected == OrderTypes.MARKET.ToString())
                {
                    MktPrtEnabled = true;
                }
                else if (OrderTypeSelected == OrderTypes.LIMIT.ToString() ||
                         OrderTypeSelected == OrderTypes.OCO.ToString() ||
                         OrderTypeSelected == OrderTypes.STOPLOSS.ToString())
                {
                    MktPrtEnabled = false;
                }

                
                // Saved default client codes are restored only when ZALVITRO is the selected exchange.
                // For other exchanges the short-client text and participant code are not touched
                // here.
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    // Each segment has its own saved check flag, saved short client and
                    // participant code in WorkspaceOE and UtilityOrderDetails. Equity with
                    // chkBOWOrder and NEquity both use the NSE set and write to
                    // BOWShortClientSelectedText. Every other segment writes to
                    // ShortClientSelectedText. If the flag is not set, the matching text and
                    // txtParticipantCode are cleared.
                    if (scripSegment == ScripSegment.Equity.ToString())
                    {
                        // The BOW equity case takes the same values as the NEquity case further
                        // down, so both fill the BOW dropdown from the NSE workspace entry.
                        if (chkBOWOrder)
                        {
                            // The saved flag goes through Convert.ToBoolean and back to a string,
                            // then is compared case-insensitively with "true". If the conversion
                            // throws, the catch below logs it and the binding calls that follow
                            // are skipped.
                            ShortClientIDNseCheck = Convert.ToBoolean(WorkspaceOE.NseChkWokspace).ToString();
                            if (ShortClientIDNseCheck?.ToLower() == true.ToString().ToLower())
                            {
                                // The shared UtilityOrderDetails instance gets the restored short
                                // client as well as the form, so other readers of that instance
                                // see the same ID. The participant code is read from that same
                                // instance.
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
                        else
                        {
                            // Non-BOW equity uses the EQ workspace flag and client, and fills the
                            // regular short-client dropdown.
                            ShortClientIDEquityCheck = Convert.ToBoolean(WorkspaceOE.EqChkWokspace).ToString();
                            if (ShortClientIDEquityCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.Debt.ToString())
                    {
                        // Debt follows the same pattern with the Debt workspace values and
                        // DebtCpcode.
                        ShortClientIDDebtCheck = Convert.ToBoolean(WorkspaceOE.DebtChkWokspace).ToString();
                        if (ShortClientIDDebtCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.Derivative.ToString())
                    {
                        // Derivative follows the same pattern with the Der workspace values and
                        // DerCpcode.
                        ShortClientIDDerCheck = Convert.ToBoolean(WorkspaceOE.DerChkWokspace).ToString();
                        if (ShortClientIDDerCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.Currency.ToString())
                    {
                        // Currency follows the same pattern with the Curr workspace values and
                        // CurCpcode.
                        ShortClientIDCurCheck = Convert.ToBoolean(WorkspaceOE.CurrChkWokspace).ToString();
                        if (ShortClientIDCurCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.Commodity.ToString())
                    {
                        // Commodity follows the same pattern with the Comm workspace values and
                        // ComCpcode.
                        ShortClientIDCommCheck = Convert.ToBoolean(WorkspaceOE.CommChkWokspace).ToString();
                        if (ShortClientIDCommCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.EGR.ToString())
                    {
                        // EGR follows the same pattern with the Egr workspace values and
                        // EgrCpcode.
                        ShortClientIDEgrCheck = Convert.ToBoolean(WorkspaceOE.EgrChkWokspace).ToString();
                        if (ShortClientIDEgrCheck?.ToLower() == true.ToString().ToLower())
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
                    else if (scripSegment == ScripSegment.NEquity.ToString())
                    {
                        // NEquity repeats the BOW equity restore and fills the BOW dropdown from
                        // the NSE workspace entry.
                        ShortClientIDNseCheck = Convert.ToBoolean(WorkspaceOE.NseChkWokspace).ToString();
                        if (ShortClientIDNseCheck?.ToLower() == true.ToString().ToLower())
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

                // These calls run after the short client and participant code have been settled.
                // Any of them that reads those fields sees the restored or cleared values.
                SetBindingAccCodeDetails();
                SetBindingCollateralDetails();
                SetLatestLtpCheckBox();
                UpdateOrderEntryControls();
                UpdateOrderEntryState();

                // ErrorMsg is cleared only when every step above completes. If an exception
                // occurs, the earlier message stays.
                ErrorMsg = string.Empty;
            }
            catch (Exception ex)
            {
                // Exceptions are logged and not rethrown. The form keeps whatever partial settings
                // had been applied before the failure.
                ExceptionUtility.LogError(ex, -1, SharedFunctions.GetInstance.LblAsstVal());               
            }
        }

        
        

        /// <summary>
        /// Each step reloads lists for ScripSelectedSegment. A selection is made after a list is
        /// filled, so the next binding runs with the new code or symbol selected.
        /// </summary>
        public void VariousSetSegment()
        {
            // The series and call/put lists are rebuilt first, before any code or symbol is
            // chosen.
            SeriesCallPutByScripSegment(ScripSelectedSegment);
            // The first code is selected only when the list has entries. A null or empty list
            // leaves ScripSelectedCode unchanged.
            if (ScripCodeLst != null && ScripCodeLst.Count > 0)
                ScripSelectedCode = ScripCodeLst[0];
            // The query binding runs after the code selection. When ScripSymLst is null or empty
            // afterwards, ScripSymSelected keeps its previous value.
            BindScripQuery(ScripSelectedSegment);
            if (ScripSymLst != null && ScripSymLst.Count > 0)
                ScripSymSelected = ScripSymLst[0];
            // Profiling is bound last, after the code and symbol selections are in place.
            BindScripProfiling(ScripSelectedSegment);
        }
        #endregion

    }
}
