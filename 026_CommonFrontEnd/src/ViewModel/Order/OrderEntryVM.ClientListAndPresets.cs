/*
 * Loads the order entry form from other screens and keeps its helper state. Each Fill method takes
 * a scrip code, looks up its price precision and segment in the shared masters, and then copies
 * quantity, rate, client, retention and related fields from one source: an existing order, an
 * institutional instruction, a position row or an institutional order. The position fills also set
 * two UtilityOrderDetails globals, the net position flag and the square-off quantity.
 * FillClientList and SetGlobalScripCode feed the client combo and the global scrip codes that
 * BestFiveVM.MemberQueryBF reads. The other handlers switch to the swift window, turn quickly
 * typed digits into scrip codes with a timer reset, and refresh the form by validating the login
 * segment and requesting the best five picture.
 */
using 슥;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Timers;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        #region<<<Methods>>>

        #region<<<Functions>>>


        /// <summary>
        /// function to initialize client into client combbox.
        /// </summary>
        public void FillClientList()
        {

            // NEquity always uses the BOW client list, and Equity uses it only when the BOW check
            // box is ticked. Every other case, including Equity without the box, builds the
            // ordinary client list.
            if ((chkBOWOrder == true
               && ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
               || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                // The list is replaced rather than cleared, so a missing or empty BOW master
                // leaves the combo with no entries instead of stale ones.
                BOWClientIDinputlst = new List<string>();
                // Only BOW clients whose ClientID contains their own FullLoginId are listed, and
                // they are not sorted, so they come in dictionary order.
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                    BOWClientIDinputlst = (from n in CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase where n.Value.ClientID.Contains(n.Value.FullLoginId) select n.Value.ClientID).ToList();

            }
            else
            {
                ClientIDinputlst = new List<string>();
                // The setting read from the parser picks the source. When it equals the fixed
                // value compared below, short IDs come from the client profiling collection;
                // otherwise they come from the client master dictionary. Both sources are sorted
                // ascending by ShortClientId.
                var IsLiveOrder = CommonFrontEnd.ViewModel.MainWindowVM.parser.GetSetting(b.wn.싧싲(), b.wn.싧싄());

                if (IsLiveOrder != null && IsLiveOrder == b.wn.싧쌏())
                {
                    // A null or empty profiling collection leaves ClientIDinputlst empty.
                    if (CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection != null && CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection.Count > 0)
                        ClientIDinputlst = (from a in CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection orderby a.ShortClientId ascending select a.ShortClientId).ToList();
                }
                else
                {
                    // The same rule applies to the client master dictionary: no entries means an
                    // empty list.
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Count > 0)
                        ClientIDinputlst = (from a in CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict orderby a.Value.ShortClientId ascending select a.Value.ShortClientId).ToList(); 

                }

            }
        }

        /// <summary>
        /// function to set the global scrip code of scrip.
        /// </summary>
        /// <param name="scripCode"></param>
        /// <param name="segment"></param>
        private bool SetGlobalScripCode(string scripCode, string segment)
        {
            
            // Returns whether the text was stored. Equity and Debt codes go to
            // GlobalScripSelectedCode, and Derivative, Currency and Commodity codes go to
            // GlobalScripSelectedCodeDerv, the field BestFiveVM.MemberQueryBF prefers when it is
            // non-zero.
            bool isSet = false;
            if (!String.IsNullOrEmpty(scripCode))
            {
                try
                {
                    // For a segment outside both groups nothing is stored, but isSet still becomes
                    // true because it is assigned after the if chain.
                    if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() || segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString())
                        CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = Convert.ToInt64(scripCode);
                    else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() || segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() || segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv = Convert.ToInt64(scripCode);
                    isSet = true;
                }
                catch (Exception ex)
                {
                    // A non-numeric or out-of-range code makes Convert.ToInt64 throw. The error is
                    // logged, false is returned, and both global codes keep their values.
                    CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, b.wn.슱());
                    isSet = false;
                }
            }
            else
            {
                // A null or empty code returns false without touching either global code.
                isSet = false;
            }
            return isSet;
            
        }
        /// <summary>
        /// Copies an existing order into the form: pending quantity, rate, client type, retention,
        /// client, reveal quantity and participant code, with prices scaled down by the scrip
        /// precision.
        /// </summary>
        public void FillFromOrderKey(long scripCode, string orderKey)
        {
            // An order key that is not in OrderDictionary leaves every field as it was.
            if (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary.ContainsKey(orderKey))
            {
                // Prices are held as integers scaled by 10 to the scrip's precision. The scrip
                // must exist in objScripMasterDictAll, or this indexer throws before any field
                // changes.
                int precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;
                ScripSelectedSegment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(scripCode);
                ScripSelectedCode = scripCode;
                qty = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].PendingQuantity.ToString();
                // For example, a Price of 12345 with precision 2 gives the rate text 123.45.
                rate = (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].Price / Math.Pow(10, precision)).ToString();
                clienttypeselected = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].ClientType;
                RetTypeSelected = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].OrderRetentionStatus;

                // Only one client text is written, the BOW text or the ordinary one, chosen by the
                // order's IsBOWOrder flag.
                if (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].IsBOWOrder)
                {
                    BOWShortClientSelectedText = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].ClientId;
                }
                else
                {
                    ShortClientSelectedText = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].ClientId;
                }

                revQty = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].RevealQty.ToString();
                
                txtParticipantCode = CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].ParticipantCode;


                // OCO orders show their trigger price, scaled like the rate. Other orders get an
                // empty trigger, which the third order type below sets again.
                if (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].IsOCOOrder)
                {
                    OcoChecked = true;
                    trgPrice = (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].TriggerPrice / Math.Pow(10, precision)).ToString();

                }
                else
                {
                    OcoChecked = false;
                    trgPrice = string.Empty;

                }

                // Because && binds tighter than ||, this test holds for the first order type on
                // its own, or for the second type only when the order is OCO.
                if (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].OrderType == b.wn.싰쌗() ||
                    (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].OrderType == b.wn.싎싊()) && CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].IsOCOOrder)
                {
                    // ProtectionPercentage is cast to long and then integer-divided by 100, so 550
                    // becomes 5 and any remainder is dropped.
                    MktPT = Convert.ToString((Convert.ToInt64(CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].ProtectionPercentage)) / 100);
                }

                else if (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].OrderType == b.wn.싎슱())
                {
                    // Orders of this third type show their trigger price, including non-OCO ones
                    // whose trigger was cleared above.
                    trgPrice = (CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary[orderKey].TriggerPrice / Math.Pow(10, precision)).ToString();
                }
            }
            else { }
        }

        /// <summary>
        /// function to select ScripSegment in orders.
        /// </summary>
        /// <param name="scripCode"></param>
        /// <param name="instruction"></param>
        /// <param name="exchange"></param>
        public void FillFromInstruction(string scripCode, CommonFrontEnd.Model.Institution.MainInstructionModel instruction, string exchange)
            {
                // The scrip code text must parse as an int and exist in the scrip master.
                // Precision serves here only to scale the NSE tick size.
                int precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;
                ScripSelectedSegment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(Convert.ToInt64(scripCode));
                ScripSelectedCode = Convert.ToInt64(scripCode);
                string tics = string.Empty;

                // TickSize is set only for NSE; for any other exchange it keeps its previous
                // value.
                if (CommonFrontEnd.Common.Enumerations.Exchange.NSE.ToString() == exchange)
                {
                    // The raw tick size is found by matching the selected scrip code against
                    // TokenNumber in the NSE equity master.
                    tics = CommonFrontEnd.SharedMemories.MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Where(b => (ScripSelectedCode) == (b.Value.TokenNumber)).Select(c => c.Value.TickSize).FirstOrDefault().ToString();
                    // The raw tick is divided by 10 to the precision, so 5 with precision 2 gives
                    // 0.05. One of two format strings is used, chosen by whether the precision is
                    // 4.
                    if (precision == 4) TickSize = string.Format(b.wn.싧싙(), Convert.ToDouble(tics) / Math.Pow(10, precision));
                    else TickSize = string.Format(b.wn.싧쌃(), Convert.ToDouble(tics) / Math.Pow(10, precision));
                }
                // Instruction fills always turn split order on.
                chkSplitOrder = true;
                // A blank or whitespace disclosed quantity means none and is stored as 0. Any
                // other text must parse as an int.
                if (string.IsNullOrWhiteSpace(instruction.DisclosedQuantity))
                {
                    DisClosedQtyByINST = 0;
                }
                else
                {
                    DisClosedQtyByINST = Convert.ToInt32(instruction.DisclosedQuantity);
                }
                // The form gets the still-pending quantity, client type INST, the instruction's
                // retention and the condition price as the rate. SplitId and splitInstructionId
                // both receive the split instruction ID.
                qty = instruction.PendingQuantity.ToString();
                clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
                RetTypeSelected = instruction.Retention.ToString();
                SplitId = instruction.SplitInstructionID;
                splitInstructionId = instruction.SplitInstructionID;
                rate = instruction.ConditionPrice;
            }
        /// <summary>
        /// Fills the form to square off a scrip-wise position, taking the quantity from its net
        /// quantity and the client from the position row.
        /// </summary>
        internal void FillFromScripWisePosition(long scripCode, CommonFrontEnd.Model.Trade.ScripWiseDetailPositionModel position)
        {
            // The scrip must be in objScripMasterDictAll, or this lookup throws before any field
            // changes.
            int precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;
            ScripSelectedSegment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(scripCode);
            ScripSelectedCode = scripCode;

            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                // For derivative-type segments the form is first filled from OrderDictionary,
                // using the CurrentOrderEntry text as the key. When no such order exists this
                // changes nothing, and the quantity and client set below replace what it wrote.
                FillFromOrderKey(scripCode, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToString());
            }

            // The quantity is the absolute net quantity, so a short position of -150 fills 150.
            if (position.NetQty < 0)
                qty = Convert.ToString(position.NetQty * -1);
            else
                qty = Convert.ToString(position.NetQty);

            String ShortName = string.Empty;
            bool IsBOWOrder = false;

            // NEquity scrips are filled as BOW orders. The client is found by testing whether a
            // BOW ClientID contains position.ClientID.
            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                IsBOWOrder = true;

                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count() > 0
            && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(n => n.ClientID.Contains(position.ClientID)))
                {
                    BOWShortClientSelectedText = position.ClientID;

                    // The first matching BOW client supplies the FullLoginId used to pick the
                    // participant code.
                    CommonFrontEnd.Model.Profiling.BowClientProfilingModel BowClientProfilingModel = CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(n => n.ClientID.Contains(position.ClientID)).FirstOrDefault();
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
                    {
                        // The participant code is reset, then taken from each participant row on
                        // exchange ID 2 whose ClientID equals that FullLoginId and whose Flag
                        // equals the fixed value. With several matches the last one wins; with
                        // none the code stays empty.
                        txtParticipantCode = string.Empty;
                        int bowSegmentExchId = 2;
                        foreach (CommonFrontEnd.Model.Profiling.BowParticipantUserModel objDetails in CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster)
                        {
                            if (bowSegmentExchId == objDetails.ExchangeID)
                            {
                                if (objDetails.ClientID == BowClientProfilingModel.FullLoginId && objDetails.Flag == b.wn.쌋쌂())
                                {
                                    txtParticipantCode = objDetails.ParticipantCode;
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                if (chkBOWOrder && ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
                {
                    // qty is saved before chkBOWOrder is cleared and written back afterwards, so
                    // the position quantity survives whatever the chkBOWOrder setter does to the
                    // form.
                    var QuantityBackup = qty;
                    chkBOWOrder = false;
                    qty = QuantityBackup;
                }
                // Short IDs are looked up only for the Trader role; every other role shows the
                // full client ID.
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Count > 0 && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.Trader.ToString())
                {
                    // Only the first entry whose CompleteClientId contains the position's ID is
                    // checked, and its short ID is used only when the two IDs are equal. For
                    // example, if that first entry is AB123 for position ID AB12, no short name is
                    // found.
                    KeyValuePair<string, CommonFrontEnd.SharedMemories.MasterSharedMemory.ClientMaster> ObjClientMaster = CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Where(n => n.Value.CompleteClientId.Contains(position.ClientID)).FirstOrDefault();
                    if (ObjClientMaster.Value != null && ObjClientMaster.Value.CompleteClientId == position.ClientID)
                    {
                        ShortName = ObjClientMaster.Value.ShortClientId;
                    }
                    else
                    {
                        ShortName = string.Empty;
                    }
                }
                else
                {
                    ShortName = string.Empty;
                }
            }
            // ShortName is never filled on the NEquity path, so the BOW text ends as
            // position.ClientID there. On the other path an empty short name falls back to the
            // full ID.
            if (IsBOWOrder)
            {
                if (ShortName == null || ShortName == string.Empty)
                    BOWShortClientSelectedText = position.ClientID;
                else
                    BOWShortClientSelectedText = ShortName;
            }
            else
            {
                if (ShortName == null || ShortName == string.Empty)
                    ShortClientSelectedText = position.ClientID;
                else
                    ShortClientSelectedText = ShortName; 
            }
            clienttypeselected = position.ClientType;
            // The static flag IsNetPositionValidationApplied and SquareOffqty carry this fill
            // beyond the form. SquareOffqty takes the same absolute quantity, which must fit an
            // int for the conversion.
            CommonFrontEnd.Global.UtilityOrderDetails.IsNetPositionValidationApplied = true;
            CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.SquareOffqty = Convert.ToInt32(qty);
        }
        /// <summary>
        /// Does the same steps as FillFromScripWisePosition for a client-wise position row:
        /// absolute quantity, a client lookup chosen by segment, and the same two
        /// UtilityOrderDetails globals.
        /// </summary>
        internal void FillFromClientWisePosition(long scripCode, CommonFrontEnd.Model.Trade.CWSWDetailPositionModel position)
        {
            int precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;
            ScripSelectedSegment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(scripCode);
            ScripSelectedCode = scripCode;

            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                // As in the scrip-wise fill, derivative-type scrips first take the order stored
                // under the CurrentOrderEntry key.
                FillFromOrderKey(scripCode, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToString());
            }

            // A net quantity of -40 becomes 40; positive and zero values are kept as they are.
            if (position.NetQty < 0)
                qty = Convert.ToString(position.NetQty * -1);
            else
                qty = Convert.ToString(position.NetQty);

            String ShortName = string.Empty;
            bool IsBOWOrder = false;

            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                IsBOWOrder = true;

                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count() > 0
            && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(n => n.ClientID.Contains(position.ClientID)))
                {
                    BOWShortClientSelectedText = position.ClientID;

                    CommonFrontEnd.Model.Profiling.BowClientProfilingModel BowClientProfilingModel = CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(n => n.ClientID.Contains(position.ClientID)).FirstOrDefault();
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
                    {
                        txtParticipantCode = string.Empty;
                        // Only exchange ID 2 is matched, and the last qualifying participant row
                        // sets the code.
                        int bowSegmentExchId = 2;
                        foreach (CommonFrontEnd.Model.Profiling.BowParticipantUserModel objDetails in CommonFrontEnd.SharedMemories.MasterSharedMemory.objBowParticipantUserMaster)
                        {
                            if (bowSegmentExchId == objDetails.ExchangeID)
                            {
                                if (objDetails.ClientID == BowClientProfilingModel.FullLoginId && objDetails.Flag == b.wn.쌋쌂())
                                {
                                    txtParticipantCode = objDetails.ParticipantCode;
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                if (chkBOWOrder && ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
                {
                    // The quantity is kept across clearing the BOW check box, as in the scrip-wise
                    // fill.
                    var QuantityBackup = qty;
                    chkBOWOrder = false;
                    qty = QuantityBackup;
                }
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Count > 0 && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.Trader.ToString())
                {
                    // Containment finds the candidate and equality decides. A partial match yields
                    // no short name, so the full position ID is shown.
                    KeyValuePair<string, CommonFrontEnd.SharedMemories.MasterSharedMemory.ClientMaster> ObjClientMaster = CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Where(n => n.Value.CompleteClientId.Contains(position.ClientID)).FirstOrDefault();
                    if (ObjClientMaster.Value != null && ObjClientMaster.Value.CompleteClientId == position.ClientID)
                    {
                        ShortName = ObjClientMaster.Value.ShortClientId;
                    }
                    else
                    {
                        ShortName = string.Empty;
                    }
                }
                else
                {
                    ShortName = string.Empty;
                }
            }
            if (IsBOWOrder)
            {
                if (ShortName == null || ShortName == string.Empty)
                    BOWShortClientSelectedText = position.ClientID;
                else
                    BOWShortClientSelectedText = ShortName;
            }
            else
            {
                if (ShortName == null || ShortName == string.Empty)
                    ShortClientSelectedText = position.ClientID;
                else
                    ShortClientSelectedText = ShortName;
            }
            clienttypeselected = position.ClientType;
            // These are the same two globals the scrip-wise fill sets, so the order form cannot
            // tell which position view filled it.
            CommonFrontEnd.Global.UtilityOrderDetails.IsNetPositionValidationApplied = true;
            CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.SquareOffqty = Convert.ToInt32(qty);
        }



        /// <summary>
        /// function handling swift orderentry.
        /// </summary>
        /// <param name="param"></param>
        private void HandleSwiftOrderEntry(object param)
        {
            // Does nothing unless a user is logged in and the role is not Admin.
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsLoggedIN == true)
            {
                if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role != CommonFrontEnd.Common.Enumerations.Role.Admin.ToString())
                {
                    // The incoming param is replaced, so the buy or sell side comes only from
                    // SellChecked. It is passed to BuySellWindow as one of two fixed values.
                    if (SellChecked == true)
                    {
                        param = b.wn.슮싿();
                    }
                    else
                    {
                        param = b.wn.싩싖();
                    }
                    // An open swift window is reused and restored if minimized; otherwise a new
                    // one is created. Either way it is owned by the main window, given the side
                    // and shown. CurrentOrderEntry then becomes Swift, and the first open normal
                    // order entry window is closed.
                    CommonFrontEnd.View.Order.SwiftOrderEntry swiftOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.SwiftOrderEntry>().FirstOrDefault();
                    CommonFrontEnd.View.Order.NormalOrderEntry norder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault();
                    if (swiftOrder != null)
                    {
                        if (swiftOrder.WindowState == WindowState.Minimized)
                            swiftOrder.WindowState = WindowState.Normal;

                        swiftOrder.Owner = Application.Current.MainWindow;
                        ((CommonFrontEnd.ViewModel.Order.OrderEntryVM)swiftOrder.DataContext).BuySellWindow(param);
                        swiftOrder.Focus();
                        swiftOrder.Show();
                        CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry = CommonFrontEnd.Common.Enumerations.OrderEntryWindow.Swift.ToString();
                        norder.Close();

                    }
                    else
                    {
                        swiftOrder = new CommonFrontEnd.View.Order.SwiftOrderEntry();
                        swiftOrder.Owner = Application.Current.MainWindow;
                        ((CommonFrontEnd.ViewModel.Order.OrderEntryVM)swiftOrder.DataContext).BuySellWindow(param);
                        swiftOrder.Activate();
                        swiftOrder.Show();
                        CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry = CommonFrontEnd.Common.Enumerations.OrderEntryWindow.Swift.ToString();
                        norder.Close();

                    }
                }
            }
        }


        #region Four Orders

        /// <summary>
        /// function handling order cancellation of position book.
        /// </summary>
        /// <param name="order"></param>
        public void FillFromInstitutionalOrder(CommonFrontEnd.Model.Order.OrderModel order)
        {
            int tempprecision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(order.ScripCode)].Precision;
            ScripSelectedSegment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(order.ScripCode);
            ScripSelectedCode = order.ScripCode;
            // The quantity and the reveal quantity are both set to the order's original quantity,
            // so the whole quantity is disclosed. The client type is INST and the retention EOD.
            qty = order.OriginalQty.ToString();
            rate = order.PriceS;
            clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
            RetTypeSelected = CommonFrontEnd.Common.Enumerations.Order.RetType.EOD.ToString();
            ShortClientSelectedText = order.ClientId;
            revQty = order.OriginalQty.ToString();
            // Market protection comes from the global setting, or from a fixed default when that
            // setting is null.
            MktPT = (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.MktProtection == null) ? b.wn.싨쌡() : CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.MktProtection;
        }



        /// <summary>
        /// function handling five-lac qty.
        /// </summary>
        /// <param name="args"></param>
        private void HandleFiveLacTextInput(TextCompositionEventArgs args)
        {
            // Digits typed while five-lac mode is on build up a scrip code. The first digit starts
            // typingTimer, whose elapsed handler clears the typed text and the count.
            if (isFiveLacSelected)
            {
                bool isNumeric = IsNumber(args.Text);
                if (isNumeric)
                {
                    typedDigitCount++;
                    if (typedDigitCount == 1)
                    {
                        typingTimer.Enabled = true;
                    }
                    typedScripCode += args.Text;

                    // Only Equity scrips use this shortcut. For other segments the digits are
                    // counted and kept, but the key still reaches the control.
                    if (ScripSelectedSegment.ToUpper() == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString().ToUpper() && !String.IsNullOrEmpty(typedScripCode))
                    {
                        if (typedScripCode.Length > 0)
                        {
                            // Typing 123 selects 500123, while a six-digit entry such as 532540 is
                            // used as typed.
                            if (typedScripCode.Length < 6)
                                typedScripCodeNumber = Convert.ToInt64(typedScripCode.Trim()) + 500000; //when length is less then 6 then 5lacs will be added to scrip code
                            else
                                typedScripCodeNumber = Convert.ToInt64(typedScripCode.Trim());
                            args.Handled = true; //to prevent this input from proceeding to WPF handle

                            // The scrip is selected only when the built code is in ScripCodeLst.
                            // Otherwise the digits stay pending until more are typed or the timer
                            // fires.
                            if (ScripCodeLst.Contains(typedScripCodeNumber))
                            {
                                int index = ScripCodeLst.IndexOf(typedScripCodeNumber);
                                if (index != -1)
                                    ScripSelectedCode = ScripCodeLst[index];
                            }
                        }
                    }
                }
                else
                {
                    // typedDigitCount is not reset here, so the timer started by the first digit
                    // keeps running and still clears everything when it elapses.
                    typedScripCode = string.Empty;     //For reset the timer and start from beginning
                }
            }
        }
        /// <summary>
        /// function to check if input is a number.
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        public bool IsNumber(string text)
        {
            // Each keystroke's text is parsed as an Int32. Digits pass; letters, a dot or a lone
            // sign fail.
            int result = 0;
            return Int32.TryParse(text, out result);
        }
        private void OnTypingTimerElapsed(Object source, ElapsedEventArgs e)
        {
            ((Timer)source).Enabled = false;  //To Disable the timer
            // Disabling the timer stops further elapses until a new first digit enables it again.
            typedScripCode = string.Empty;         //To Reset the scrip code
            typedDigitCount = 0;            //To Reset the count
        }
        /// <summary>
        /// Function handling the scripgroup blocking.
        /// </summary>
        public void ShowScripGroupBlockMessage()
        {
            // The block message is produced entirely by CommonFunctions.
            CommonFrontEnd.Common.CommonFunctions.MessageForScripGroupBlockUnblock();
        }
        /// <summary>
        /// function handles the order entry validations and called once chkclick event is fired.
        /// </summary>
        private void RefreshOrderEntry()
        {
            // The refresh flag is raised first and cleared only at the end of the successful path,
            // so it stays set when a check fails.
            CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsRefreshClickButtobOnNOE = true;

            long code = -1;
            // Focus moves to the limit submit button first, when both the window and the button
            // exist.
            orderEntryWindow?.btnLimitSubmit?.Focus();
            // Cash-type segments read ScripSelectedCode and derivative-type segments read
            // ScripCodeSelected. Any other segment keeps -1 and gets the error message.
            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                code = ScripSelectedCode;
            }

            else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                code = ScripCodeSelected;
            }

            if (code <= 0)
            {
                ErrorMsg = b.wn.심싷();
            }
            else
            {
                errorMessage = string.Empty;
                // The validation writes any problem into errorMessage. The message is cleared
                // first so an earlier one cannot block the refresh.
                CommonFrontEnd.Common.Validations.ValidateSegLoginForOrders1(Convert.ToString(code), ref errorMessage, ref messageCategory, false);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                }
                else
                {
                    orderEntryWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault();
                    if (orderEntryWindow != null)
                    {
                        // The open normal order entry window is removed from the windows
                        // dictionary by name and then added again.
                        CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(orderEntryWindow?.Name);
                        CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(orderEntryWindow);
                    }
                    // The best five request goes out for the code. BestFiveVM.MemberQueryBF then
                    // shows the picture of the global selected code, preferring the derivative
                    // code when it is non-zero. Broadcast replies update its rows only while that
                    // code stays shown.
                    CommonFrontEnd.Common.CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(code));
                    CommonFrontEnd.ViewModel.BestFiveVM.MemberQueryBF();
                    // A pending NormalOrderEntryType turns split order on once. Clearing it
                    // afterwards keeps later refreshes from doing so again.
                    if (!String.IsNullOrEmpty(NormalOrderEntryType))
                    {
                        chkSplitOrder = true;
                    }
                    NormalOrderEntryType = string.Empty;
                    CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsRefreshClickButtobOnNOE = false;
                }
                }

        }
        #endregion
        #endregion
    }
        #endregion
}
