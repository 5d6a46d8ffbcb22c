/*
 * Builds the normal-order download request and turns each normal or returned-order download reply
 * into OrderModel entries. Convert copies the time fields, filler and message tag from the
 * caller's request into an EOrderNomralRequest. ProcessResponse hands the reply to the shared
 * static ProcessOrderReply with the normal-download token, and OrderRetPersonalDownload calls the
 * same method with the return-download token. ProcessOrderReply adds the reply's record count to
 * the per-segment logon status and to the GlobalDataSource totals. It then maps each record group
 * to an OrderModel, resolves its message tag against institution, slice and BOW memories, stores
 * it in MemoryManager.OrderDictionary keyed by scrip code plus order id, and raises
 * OrderProcessor.OnOrderResponseReceived.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.Processor.INST;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Reflection;
using BroadcastMaster;
using CommonFrontEnd.SharedMemories;
using System.Net.NetworkInformation;
using System.Windows.Threading;
using System.Windows.Input;

namespace CommonFrontEnd.Processor.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    // The personal download's totals over all segments, read under another name.
    using MCXRegionSettings = CommonFrontEnd.Global.GlobalDataSource;
    using Limit = CommonFrontEnd.SharedMemories.Limit;
    /// <summary>
    /// Normal Order Donwload Processor
    /// </summary>
    public class OrderNormalPersonalDownload : IOrderRequestProcessor, IPersonalProcessor
    {
        /// <summary>
        /// Convert OrderNormalRequest Model to EOrderNomralRequest Model
        /// </summary>
        /// <param name="oOrderRequest"></param>
        /// <returns>EOrderNomralRequest</returns>
        public EorderBaseRequest Convert(OrderNomralRequest oOrderRequest)
        {
            // Only the timestamp, filler and message tag are copied, and the EOrderNomralRequest
            // type is what selects the normal download. If a field copy throws, the error is
            // logged and the partly filled request is still returned.
            OrderNomralRequest temp = oOrderRequest;

            EOrderNomralRequest rOrderNomralRequest = new EOrderNomralRequest();

            try
            {
                rOrderNomralRequest.Hour = temp.Hour;
                rOrderNomralRequest.Minute = temp.Minute;
                rOrderNomralRequest.Second = temp.Second;
                rOrderNomralRequest.Filler = temp.Filler;

                rOrderNomralRequest.MessageTag = temp.MessageTag;
            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }

            return rOrderNomralRequest;
        }

        /// <summary>
        /// Process Normal Order Download Response
        /// </summary>
        /// <param name="oEorderBaseReply"></param>
        public void ProcessResponse(EorderBaseReply oEorderBaseReply)
        {
            try
            {
                // The token tells ProcessOrderReply to read the reply as EOrderNomralUMS, to
                // update the normal-order counters and to mark each order as existing rather than
                // returned.
                ProcessOrderReply(oEorderBaseReply, (int)MCXHeaderTokens.NormalDownload);
            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The normal and return download processors share this method. tokenNo chooses which
        /// counters are raised, which status each order gets and which listener notice is sent. One
        /// try block wraps the whole loop, so an exception on one record is logged and the records
        /// after it are not processed.
        /// </summary>
        internal static void ProcessOrderReply(EorderBaseReply newChange, int tokenNo)
        {
            try
            {
                // This stays null for any token other than the two handled below, which skips the
                // record loop entirely.
                EOrderNomralUMS eOrderNomralUMS = null;

                if (tokenNo == (int)MCXHeaderTokens.NormalDownload)
                {
                    eOrderNomralUMS = newChange as EOrderNomralUMS;
                    // Record counts are added rather than assigned, so the totals grow across the
                    // several reply messages of one download. The per-segment entry is picked by
                    // the session's current segment index.
                    MainWindowVM.objLogOnStatus[SessionData.GETInstance.SegmentIndex].OrdersDwnldCount += (int)eOrderNomralUMS.NoOfRecords;
                    MCXRegionSettings.GetInstance.NormalOrdersCount += (int)eOrderNomralUMS.NoOfRecords;
                }
                else if (tokenNo == (int)MCXHeaderTokens.ReturnDownload)
                {
                    // The assignment compiles only because EOrderRetUMS is an EOrderNomralUMS, so
                    // the same group list and fields serve both reply kinds.
                    eOrderNomralUMS = newChange as EOrderRetUMS;
                    MainWindowVM.objLogOnStatus[SessionData.GETInstance.SegmentIndex].RetOrdersDwnldCount += (int)eOrderNomralUMS.NoOfRecords;
                    MCXRegionSettings.GetInstance.ReturnOrdersCount += (int)eOrderNomralUMS.NoOfRecords;
                }

                // When the group list is missing or empty, only the counters above are updated.
                if (eOrderNomralUMS != null && eOrderNomralUMS.lstEOrderNomralUMSGrp != null && eOrderNomralUMS.lstEOrderNomralUMSGrp.Count > 0)
                {
                    int iCount = eOrderNomralUMS.lstEOrderNomralUMSGrp.Count;
                    for (int i = 0; i < iCount; i++)
                    {
                        // A new OrderModel for each record keeps fields from earlier records out
                        // of this one. The new group object is replaced at once by the list entry,
                        // and the cast throws if that entry is another group type.
                        EOrderNomralUMSGrp eOrderNomralUMSGrp = new EOrderNomralUMSGrp();
                        OrderModel oModel = new OrderModel();
                        eOrderNomralUMSGrp = (EOrderNomralUMSGrp)eOrderNomralUMS.lstEOrderNomralUMSGrp[i];
                        // BOW Order Generate Internal Message Tag
                        if (eOrderNomralUMSGrp != null)
                        {
                            // A tag of -99999 gets a fresh internal tag from MemoryManager. The
                            // dummy BOW order entry keyed by order id, underscore and scrip code
                            // (for example "5012_500325") is given the same tag, so both stores
                            // agree.
                            if (eOrderNomralUMSGrp.OrderTag == -99999)
                            {
                                eOrderNomralUMSGrp.OrderTag = (int)MemoryManager.GetMesageTag();
                                long actToken = 0;
                                actToken = BroadcastMasterMemory.DummyBOWInternalTokenScripCodeDictionary.FirstOrDefault(kvp => kvp.Value == eOrderNomralUMSGrp.ScripCode).Key;
                                string orderIDUniqueKey = eOrderNomralUMSGrp.OrderId.ToString() + "_" + eOrderNomralUMSGrp.ScripCode.ToString();
                                if (BroadcastMasterMemory.DummyBOWOrderDetailsDictionary.ContainsKey(orderIDUniqueKey))
                                {
                                    BroadcastMasterMemory.DummyBOWOrderDetailsDictionary[orderIDUniqueKey].MessageTag = (uint)eOrderNomralUMSGrp.OrderTag;
                                }
                            }

                            // In a BOW session every downloaded order is flagged BOW. That flag
                            // later lets a stored tag override the reply's tag, picks the segment
                            // from the group, and skips the limit check.
                            if (SessionData.GETInstance.IsBOWLoggedIN)
                            {
                                oModel.IsBOWOrder = true;
                            }
                            oModel.ScripCode = eOrderNomralUMSGrp.ScripCode;
                            oModel.OrderId = eOrderNomralUMSGrp.OrderId.ToString();

                            // The key is the scrip code followed directly by the order id, with no
                            // separator. For example, scrip 500325 and order 77 give "50032577".
                            string clientCodeOrderKeyNormalPen = string.Format("{0}{1}", oModel.ScripCode, oModel.OrderId);
                            if(oModel.IsBOWOrder)
                            {
                                if (INSTAuthenticationProcessor.BOWOrderDict != null)
                                {
                                    if (INSTAuthenticationProcessor.BOWOrderDict.ContainsKey(clientCodeOrderKeyNormalPen))
                                    {
                                        // For BOW orders, a tag stored by
                                        // INSTAuthenticationProcessor under this key overrides the
                                        // tag from the reply.
                                        eOrderNomralUMSGrp.OrderTag = System.Convert.ToInt32(INSTAuthenticationProcessor.BOWOrderDict[clientCodeOrderKeyNormalPen]);
                                    }
                                }
                            }

                            // The tag's size chooses the path. Above 1300000000 it takes the
                            // institution branch, from just above 100000000 up to 1300000000 the
                            // slice branch, and otherwise it can only raise the session's
                            // MaxMessageTag. For example, 1300000005 is treated as institution,
                            // 150000000 as slice, and 4200 only as a candidate maximum.
                            if (eOrderNomralUMSGrp.OrderTag > 100000000)
                            {
                                if (eOrderNomralUMSGrp.OrderTag > 1300000000)
                                {
                                    // Institution memories are synced with the tag and the split
                                    // id is derived from it before the order is registered against
                                    // its scrip code and order id.
                                    CommonFunctions.SyncInstitutionMessageTagMemory(eOrderNomralUMSGrp.OrderTag);

                                    oModel.isInstOrder = true;
                                    oModel.MessageTag = (uint)eOrderNomralUMSGrp.OrderTag;
                                    oModel.SplitID = CommonFunctions.GetSplitID(oModel.MessageTag);

                                    CommonFunctions.SyncInstOrderMemory(eOrderNomralUMSGrp.OrderTag, System.Convert.ToUInt32(oModel.ScripCode), oModel.OrderId);
                                }
                                else
                                {
                                    // Slice memories are updated with the order id, tag and scrip
                                    // code, and both the slice sequence and the slice id are
                                    // derived from the same tag.
                                    CommonFunctions.UpdateOrderSliceMemories(eOrderNomralUMSGrp.OrderId.ToString(),
                                        eOrderNomralUMSGrp.OrderTag, (int)MCXHeaderTokens.NormalDownload, eOrderNomralUMSGrp.ScripCode.ToString());

                                    oModel.PartialMsgTag = CommonFunctions.GenerateSliceSequence(eOrderNomralUMSGrp.OrderTag);
                                    oModel.SliceID = CommonFunctions.GenerateSliceID(eOrderNomralUMSGrp.OrderTag);
                                }
                            }
                            else if(eOrderNomralUMSGrp.OrderTag > SessionData.GETInstance.MaxMessageTag)
                            {
                                // Only tags up to 100000000 reach this branch, so institution and
                                // slice tags never move MaxMessageTag.
                                SessionData.GETInstance.MaxMessageTag = eOrderNomralUMSGrp.OrderTag;
                            }

                            if (tokenNo == (int)MCXHeaderTokens.NormalDownload)
                                oModel.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                            else if (tokenNo == (int)MCXHeaderTokens.ReturnDownload)
                            {
                                // For a returned order, the MinQty field carries the reply code.
                                // CommonFunctions turns that code into a code string and a text,
                                // which fill the filter type, reply text, reason and status.
                                oModel.InternalOrderStatus = OrderExecutionStatus.Return.ToString();

                                string sReplyCode = string.Empty;
                                string sReplyText = string.Empty;
                                oModel.ReplyCode = System.Convert.ToInt16(eOrderNomralUMSGrp.MinQty);
                                CommonFunctions.GetReasonCodeForReturnedOrders(tokenNo, oModel.ReplyCode, out sReplyCode, out sReplyText);
                                oModel.FilterType = sReplyCode;
                                oModel.ReplyText = sReplyText;
                                oModel.Reason = sReplyText;
                                oModel.OrdStatus = sReplyText;

                                // Each time part is padded to two digits before parsing. For
                                // example, hour 9, minute 5 and second 7 give "09:05:07", which
                                // Convert.ToDateTime reads as that time on the current date.
                                string sHour = string.Format("{0:00}", System.Convert.ToDecimal(eOrderNomralUMSGrp.Hour));
                                string sMinute = string.Format("{0:00}", System.Convert.ToDecimal(eOrderNomralUMSGrp.Minute));
                                string sSecond = string.Format("{0:00}", System.Convert.ToDecimal(eOrderNomralUMSGrp.Second));
                                oModel.RRMCancelTime = System.Convert.ToDateTime(sHour + ":" + sMinute + ":" + sSecond);
                            }
                            oModel.OrderNumber = eOrderNomralUMSGrp.OrderId.ToString();
                            oModel.Price = eOrderNomralUMSGrp.Rate;
                            oModel.TriggerPrice = eOrderNomralUMSGrp.TriggerRate;
                            // Both the original and the pending quantity start from the reply's
                            // pending quantity.
                            oModel.OriginalQty = oModel.PendingQuantity = eOrderNomralUMSGrp.PendQty;
                            oModel.RevealQty = eOrderNomralUMSGrp.RevealQty;
                            // Enum.Parse throws if the retention value has no RetType member,
                            // which ends the batch. Enum.GetName returns null for an unknown
                            // client class instead of throwing.
                            oModel.OrderRetentionStatus = Enum.Parse(typeof(RetType), eOrderNomralUMSGrp.Retention.ToString()).ToString();
                            oModel.ClientType = Enum.GetName(typeof(ClientTypes), eOrderNomralUMSGrp.CAClass);
                            oModel.BuySellIndicator = eOrderNomralUMSGrp.BuyOrSell;
                            oModel.Day = eOrderNomralUMSGrp.Day;
                            oModel.Month = eOrderNomralUMSGrp.Month;
                            oModel.Year = eOrderNomralUMSGrp.Year;
                            oModel.Hour = eOrderNomralUMSGrp.Hour;
                            oModel.Minute = eOrderNomralUMSGrp.Minute;
                            oModel.Second = eOrderNomralUMSGrp.Second;
                            // The null-conditional operator trims a present client id and leaves a
                            // missing one null.
                            oModel.ClientId = eOrderNomralUMSGrp.ClientId?.Trim();
                            oModel.OrderType = eOrderNomralUMSGrp.Type_c;
                           // OCO Process
                                                if (oModel.OrderType == "G" && oModel.TriggerPrice != -2147483648)
                                                {
                                                    // A "G" order whose trigger price is not
                                                    // int.MinValue is marked OCO and given the new order
                                                    // type "S".
                                                    oModel.IsOCOOrder = true;
                                                    oModel.NewOrderType = "S";
                                                }
                            oModel.SenderLocationID = eOrderNomralUMSGrp.LocationId.ToString();
                            oModel.ParticipantCode = eOrderNomralUMSGrp.Cpcode;
                            oModel.Filler_c = eOrderNomralUMSGrp.Filler;
                            oModel.Yield = eOrderNomralUMSGrp.Yield;
                            if (oModel.IsBOWOrder)
                                oModel.Segment = CommonFunctions.GetSegmentID(eOrderNomralUMSGrp.ScripCode);
                            else
                                oModel.Segment = CommonFunctions.GetSegmentID(oModel.ScripCode);
                            oModel.SegmentFlag = CommonFunctions.GetSegment(oModel.Segment);
                            // Time joins the raw parts without padding, unlike the cancel time.
                            // For example, 9, 5 and 7 give "9:5:7".
                            oModel.Time = string.Format("{0}:{1}:{2}", oModel.Hour, oModel.Minute, oModel.Second);
                            // MessageTag takes the final tag, after any -99999 replacement or BOW
                            // override. Convert.ToUInt32 throws on a negative value, which would
                            // end the batch.
                            oModel.MessageTag = System.Convert.ToUInt32(eOrderNomralUMSGrp.OrderTag);
                            oModel.ActionBy = eOrderNomralUMSGrp.ActionBy;
                            oModel.IsOnline = eOrderNomralUMSGrp.IsOnline;
                        }
                        // The model always exists at this point, so exchange, tick size, lot,
                        // names and group are looked up by scrip code for every record.
                        if (oModel != null)
                        {
                            oModel.Exchange = Exchanges.ZALVITRO.ToString();
                            oModel.TickSize = CommonFunctions.GetTickSize(oModel.ScripCode).ToString();
                            oModel.MarketLot = System.Convert.ToInt32(CommonFunctions.GetMarketLot(oModel.ScripCode));
                            // The scrip name is right-padded to 11 characters, while the symbol is
                            // trimmed.
                            oModel.ScripName = CommonFunctions.GetScripName(oModel.ScripCode, oModel.Exchange, oModel.Segment).PadRight(11, ' ');
                            oModel.Symbol = CommonFunctions.GetScripId(oModel.ScripCode, oModel.Exchange, oModel.Segment).Trim();
                            oModel.Group = CommonFunctions.GetGroupName(oModel.ScripCode, oModel.Exchange, oModel.Segment);
                            oModel.OrderAction = Modes.A.ToString();
                            // A yield equal to either extreme of long, or to the listed constant,
                            // is stored as 0.
                            if (oModel.Yield == long.MinValue || oModel.Yield == long.MaxValue || oModel.Yield == -1566804069)
                            {
                                oModel.Yield = 0;
                            }
                            // This uses the same scrip-code-plus-order-id key as the BOW lookup,
                            // saved on the model as OrderKey. An existing entry under the key is
                            // replaced rather than duplicated.
                            string sKey = string.Format("{0}{1}", oModel.ScripCode, oModel.OrderId);
                            oModel.OrderKey = sKey;

                            if (MemoryManager.OrderDictionary.ContainsKey(sKey))
                            {
                                OrderModel tempModel = new OrderModel();
                                MemoryManager.OrderDictionary.TryGetValue(sKey, out tempModel);
                                // An existing "G" stop-loss entry is replaced in the store;
                                // listeners are told to remove it as a stop-loss and show it as
                                // existing.
                                if (tempModel.OrderType.ToUpper() == "G")
                                {
                                    // Both notices carry the stored entry before it is
                                    // overwritten, so listeners receive the old model, not the
                                    // downloaded one.
                                    if (OrderProcessor.OnOrderResponseReceived != null)
                                        OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[sKey], OrderExecutionStatus.RemoveStopLoss.ToString());

                                    if (OrderProcessor.OnOrderResponseReceived != null)
                                        OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[sKey], OrderExecutionStatus.Exits.ToString());

                                    // Orders whose IsOnline is "N" are written to the database log
                                    // before the store changes.
                                    if (oModel.IsOnline.ToUpper() == "N")
                                    {
                                        LogProcessor.LogExceptionToDB(oModel, "Order Downloaded - Normal Order replace with existing Stop Loss order in MemoryManager.OrderDictionary");
                                    }

                                    MemoryManager.OrderDictionary[sKey] = oModel;
                                }
                                else
                                {
                                    if (oModel.IsOnline.ToUpper() == "N")
                                    {
                                        LogProcessor.LogExceptionToDB(oModel, "Order Downloaded - Order update to existing Normal order in MemoryManager.OrderDictionary");
                                    }

                                    // This TryUpdate overload swaps in the new model only when the
                                    // stored value still equals the one just read; otherwise the
                                    // entry is left as it is.
                                    MemoryManager.OrderDictionary.TryUpdate(sKey, oModel, MemoryManager.OrderDictionary[sKey]);
                                }
                            }
                            else
                            {
                                if (oModel.IsOnline.ToUpper() == "N")
                                {
                                    LogProcessor.LogExceptionToDB(oModel, "Order Downloaded - Order add to MemoryManager.OrderDictionary");
                                }

                                // TryAdd leaves untouched any entry added under the same key in
                                // the meantime.
                                MemoryManager.OrderDictionary.TryAdd(sKey, oModel);
                            }

                            // Normal downloads notify listeners with Exits and, for non-BOW
                            // orders, run the order-download limit check for the order's segment.
                            // Returned orders only notify with Return and are not limit-checked.
                            if (tokenNo == (int)MCXHeaderTokens.NormalDownload)
                            {
                                if (OrderProcessor.OnOrderResponseReceived != null)
                                    OrderProcessor.OnOrderResponseReceived(oModel, OrderExecutionStatus.Exits.ToString());
                                if (!oModel.IsBOWOrder)
                                    CommonFunctions.ValidateLimit(Exchanges.ZALVITRO.ToString(), oModel.Mode, Limit.ORDDNLD, oModel.Segment, oModel);
                            }
                            else if (tokenNo == (int)MCXHeaderTokens.ReturnDownload)
                                if (OrderProcessor.OnOrderResponseReceived != null)
                                    OrderProcessor.OnOrderResponseReceived(oModel, OrderExecutionStatus.Return.ToString());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
