/*
 * Builds the return stop-loss download request and turns stop-loss and return stop-loss download
 * replies into OrderModel entries. ProcessResponse here passes the return stop-loss token to the
 * shared static ProcessOrderReply, and OrderStopLossPersonalDownload calls it with the stop-loss
 * token. For each record group, the method raises the matching counters, fills an OrderModel, and
 * stores it in MemoryManager.OrderDictionary under scrip code plus stop-loss order id. It then
 * raises OrderProcessor.OnOrderResponseReceived. When a record meets an existing entry whose type
 * is not "G", that entry is also taken out of the pending-order view model before the new one is
 * added.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Controls;
using System.Reflection;
using CommonFrontEnd.SharedMemories;
using System.Windows;
using CommonFrontEnd.ViewModel;
using System.Net.NetworkInformation;
using BroadcastMaster;


namespace CommonFrontEnd.Processor.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    // The personal download's totals over all segments, read under another name.
    using MCXRegionSettings = CommonFrontEnd.Global.GlobalDataSource;
    using Limit = CommonFrontEnd.SharedMemories.Limit;
   /// <summary>
   /// The class holds no fields; the stores it updates are static memories shared with the
   /// normal-order download.
   /// </summary>
   public class OrderRetStopPersonalDownload:IOrderRequestProcessor, IPersonalProcessor
    {
       /// <summary>
       /// Convert OrderNormalRequest Model to Eorder ReturnStoplos Request Model
       /// </summary>
       /// <param name="oOrderRequest"></param>
       /// <returns>EOrderNomralRequest</returns>
       public EorderBaseRequest Convert(OrderNomralRequest oOrderRequest)
       {
           // Only the time fields, filler and message tag are copied into an
           // EOrderRetStopLossRequest. A copy error is logged and the partly filled request is
           // still returned.
           OrderNomralRequest temp = oOrderRequest;

           EOrderRetStopLossRequest rOrderNomralRequest = new EOrderRetStopLossRequest();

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
       /// Process ReturnStoploss and Stoploss Order Download Response
       /// </summary>
       /// <param name="oEorderBaseReply"></param>
       public void ProcessResponse(EorderBaseReply oEorderBaseReply)
       {
           try
           {
               // This token makes ProcessOrderReply read the reply as EOrderRetStopLossUMS and
               // mark each order RstopExist.
               ProcessOrderReply(oEorderBaseReply, (int)MCXHeaderTokens.ReturnStopLossDownload);
           }
           catch (Exception ex)
           {
               //// Error in Function
               ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
           }
       }

       /// <summary>
       /// tokenNo picks the reply type, counters, status and notice; any other token leaves the
       /// reply unread. One try block wraps the whole loop, so an exception on one record is logged
       /// and the rest of the batch is skipped.
       /// </summary>
       internal static void ProcessOrderReply(EorderBaseReply newChange, int tokenNo)
       {
           try
           {
               EOrderNomralUMS eOrderStoplossUMS = null;

               if (tokenNo == (int)MCXHeaderTokens.ReturnStopLossDownload)
               {
                   // Both stop-loss reply types are held in the EOrderNomralUMS variable, so they
                   // share its group list. Each entry is later cast to EOrderStopLossUMSGrp.
                   eOrderStoplossUMS = newChange as EOrderRetStopLossUMS;
                   // Counts are added across the reply messages of one download, both for the
                   // current segment and in the global totals.
                   MainWindowVM.objLogOnStatus[SessionData.GETInstance.SegmentIndex].RetSLOrdersDwnldCount += (int)eOrderStoplossUMS.NoOfRecords;
                   MCXRegionSettings.GetInstance.ReturnStopLossOrdersCount += (int)eOrderStoplossUMS.NoOfRecords;
               }
               else if (tokenNo == (int)MCXHeaderTokens.StopLossDownload)
               {
                   eOrderStoplossUMS = newChange as EOrderStopLossUMS;
                   MainWindowVM.objLogOnStatus[SessionData.GETInstance.SegmentIndex].StopLossDwnldCount += (int)eOrderStoplossUMS.NoOfRecords;
                   MCXRegionSettings.GetInstance.StopLossOrdersCount += (int)eOrderStoplossUMS.NoOfRecords;
               }

               if (eOrderStoplossUMS != null && eOrderStoplossUMS.lstEOrderNomralUMSGrp != null && eOrderStoplossUMS.lstEOrderNomralUMSGrp.Count > 0)
               {
                   int iCount = eOrderStoplossUMS.lstEOrderNomralUMSGrp.Count;
                   for (int i = 0; i < iCount; i++)
                   {
                       EOrderStopLossUMSGrp eOrderStoplossUMSGrp = new EOrderStopLossUMSGrp();
                       OrderModel oMdl = new OrderModel();
                       // MessageTag comes from the reply message, not from the record's OrderTag,
                       // and nothing below changes it.
                       oMdl.MessageTag = eOrderStoplossUMS.MessageTag;
                       eOrderStoplossUMSGrp = (EOrderStopLossUMSGrp)eOrderStoplossUMS.lstEOrderNomralUMSGrp[i];
                       // BOW Order Generate Internal Message Tag
                       if (eOrderStoplossUMSGrp != null)
                       {
                           // A tag of -99999 is replaced by a fresh internal tag. That tag is also
                           // written to the dummy BOW order entry keyed by stop-loss order id,
                           // underscore and the internal token mapped to the scrip code, for
                           // example "88_12". If no token maps to the scrip, FirstOrDefault yields
                           // key 0.
                           if (eOrderStoplossUMSGrp.OrderTag == -99999)
                           {
                               eOrderStoplossUMSGrp.OrderTag = (int)MemoryManager.GetMesageTag();
                               long actToken = 0;
                               actToken = BroadcastMasterMemory.DummyBOWInternalTokenScripCodeDictionary.FirstOrDefault(kvp => kvp.Value == eOrderStoplossUMSGrp.ScripCode).Key;
                               string orderIDUniqueKey = eOrderStoplossUMSGrp.SLOrderId.ToString() + "_" + actToken.ToString();
                               if (BroadcastMasterMemory.DummyBOWOrderDetailsDictionary.ContainsKey(orderIDUniqueKey))
                               {
                                   BroadcastMasterMemory.DummyBOWOrderDetailsDictionary[orderIDUniqueKey].MessageTag = (uint)eOrderStoplossUMSGrp.OrderTag;
                               }
                           }
                           // Any tag above the session maximum raises it, large tags included,
                           // because this path has no institution or slice branch.
                           if (eOrderStoplossUMSGrp.OrderTag > SessionData.GETInstance.MaxMessageTag)
                               SessionData.GETInstance.MaxMessageTag = eOrderStoplossUMSGrp.OrderTag;

                           // Return stop-loss orders get RstopExist. Plain stop-loss orders get
                           // StopExist and the stop-loss flag.
                           if (tokenNo == (int)MCXHeaderTokens.ReturnStopLossDownload)
                           {
                               oMdl.InternalOrderStatus = OrderExecutionStatus.RstopExist.ToString();

                           }
                           else if (tokenNo == (int)MCXHeaderTokens.StopLossDownload)
                           {
                               oMdl.InternalOrderStatus = OrderExecutionStatus.StopExist.ToString();
                               oMdl.IsStopLossOrder = true;
                           }

                           // In a BOW session every downloaded order is flagged BOW, which skips
                           // the limit check below.
                           if (SessionData.GETInstance.IsBOWLoggedIN)
                           {
                               oMdl.IsBOWOrder = true;
                           }
                           oMdl.ScripCode = eOrderStoplossUMSGrp.ScripCode;
                           // Both OrderId and OrderNumber come from the stop-loss order id.
                           oMdl.OrderId = eOrderStoplossUMSGrp.SLOrderId.ToString();
                           oMdl.OrderNumber = eOrderStoplossUMSGrp.SLOrderId.ToString();
                           // The limit rate and trigger rate map to Price and TriggerPrice, and
                           // the record's quantity seeds both the original and the pending
                           // quantity.
                           oMdl.Price = eOrderStoplossUMSGrp.LmtRate;
                           oMdl.TriggerPrice = eOrderStoplossUMSGrp.TrgRate;
                           oMdl.OriginalQty = oMdl.PendingQuantity = eOrderStoplossUMSGrp.Qty;
                           oMdl.RevealQty = eOrderStoplossUMSGrp.RevealQty;
                           // Enum.Parse throws when the retention or client class has no matching
                           // enum member, which ends the batch.
                           oMdl.OrderRetentionStatus = Enum.Parse(typeof(RetType), eOrderStoplossUMSGrp.Retention.ToString()).ToString();
                           oMdl.ClientType = Enum.Parse(typeof(ClientTypes), eOrderStoplossUMSGrp.CAClass.ToString()).ToString();
                           oMdl.BuySellIndicator = eOrderStoplossUMSGrp.BuyOrSell;
                           oMdl.OrderType = eOrderStoplossUMSGrp.Type;
                           oMdl.Hour = eOrderStoplossUMSGrp.Hour;
                           oMdl.Minute = eOrderStoplossUMSGrp.Minute;
                           oMdl.Second = eOrderStoplossUMSGrp.Second;
                           oMdl.ClientId = eOrderStoplossUMSGrp.ClientId;
                           oMdl.SenderLocationID = eOrderStoplossUMSGrp.LocationId.ToString();
                           oMdl.ParticipantCode = eOrderStoplossUMSGrp.Cpcode;
                           oMdl.Filler_c = eOrderStoplossUMSGrp.Filler;
                           oMdl.Segment = CommonFunctions.GetSegmentID(oMdl.ScripCode);
                           oMdl.SegmentFlag = CommonFunctions.GetSegment(oMdl.Segment);
                           // Time parts are joined without padding. For example, 14, 3 and 9 give
                           // "14:3:9".
                           oMdl.Time = string.Format("{0}:{1}:{2}", oMdl.Hour, oMdl.Minute, oMdl.Second);
                           // A "G" order whose limit price is int.MinValue gets the new order type
                           // "S". This path checks Price rather than TriggerPrice and sets no OCO
                           // flag.
                           if (oMdl != null && !string.IsNullOrWhiteSpace(oMdl.OrderType) && oMdl.OrderType == "G" && oMdl.Price == -2147483648)
                           {
                               oMdl.NewOrderType = "S";
                           }
                           oMdl.ActionBy = eOrderStoplossUMSGrp.ActionBy;
                           oMdl.IsOnline = eOrderStoplossUMSGrp.IsOnline;
                       }
                       // The model always exists here, so every record gets exchange, tick size,
                       // lot, names and group looked up by scrip code.
                       if (oMdl != null)
                       {
                           oMdl.Exchange = Exchanges.ZALVITRO.ToString();
                           oMdl.TickSize = CommonFunctions.GetTickSize(oMdl.ScripCode).ToString();
                           oMdl.MarketLot = System.Convert.ToInt32(CommonFunctions.GetMarketLot(oMdl.ScripCode));
                           oMdl.ScripName = CommonFunctions.GetScripName(oMdl.ScripCode, Exchanges.ZALVITRO.ToString(), oMdl.Segment).PadRight(11, ' ');
                           oMdl.Symbol = CommonFunctions.GetScripId(oMdl.ScripCode, Exchanges.ZALVITRO.ToString(), oMdl.Segment).Trim();
                           oMdl.Group = CommonFunctions.GetGroupName(oMdl.ScripCode, Exchanges.ZALVITRO.ToString(), oMdl.Segment);
                           oMdl.OrderAction = Modes.A.ToString();
                           // Yield at either extreme of long, and Price at the constant checked
                           // next, are reset to 0.
                           if (oMdl.Yield == long.MinValue || oMdl.Yield == long.MaxValue)
                           {
                               oMdl.Yield = 0;
                           }
                           if (oMdl.Price == -2077252342)
                           {
                               oMdl.Price = 0;
                           }
                           // The key is the scrip code followed by the stop-loss order id with no
                           // separator. For example, 500325 and 901 give "500325901", so this
                           // shares a key space with normal-download entries.
                           string sKey = string.Format("{0}{1}", oMdl.ScripCode, oMdl.OrderId);
                           oMdl.OrderKey = sKey;

                           if (MemoryManager.OrderDictionary.ContainsKey(sKey))
                           {
                               OrderModel tempModel = new OrderModel();
                               MemoryManager.OrderDictionary.TryGetValue(sKey, out tempModel);
                               // An existing entry whose type is not "G" is removed from the store
                               // and from the pending-order view model's collection and key index,
                               // and then the stop-loss model is added. An existing "G" entry is
                               // updated in place instead.
                               if (tempModel.OrderType.ToUpper() != "G")
                               {
                                   MemoryManager.OrderDictionary.TryRemove(sKey, out tempModel);

                                   // If no PendingOrderClassic window is open, one is created and
                                   // hidden before the view model's collection is changed.
                                   PendingOrderClassic objPendingOrderClassic = Application.Current.Windows.OfType<PendingOrderClassic>().FirstOrDefault();

                                   if (objPendingOrderClassic == null)
                                   {
                                       objPendingOrderClassic = new PendingOrderClassic();
                                       objPendingOrderClassic.Hide();
                                   }

                                   // The model removed is the old one taken out of the store, not
                                   // the downloaded one.
                                   ViewModel.Order.PendingOrderClassicVM.GETInstance.RemoveOrderFromCollection(tempModel);

                                   if (ViewModel.Order.PendingOrderClassicVM.GETInstance.PendingOrderKeyInfo.ContainsKey(oMdl.OrderKey))
                                       ViewModel.Order.PendingOrderClassicVM.GETInstance.PendingOrderKeyInfo.Remove(oMdl.OrderKey);

                                // TryAdd follows the TryRemove, so the key is free unless another
                                // thread added it in the meantime.
                                MemoryManager.OrderDictionary.TryAdd(sKey, oMdl);
                                if (oMdl.IsOnline.ToUpper() == "N")
                               {
                                   LogProcessor.LogExceptionToDB(oMdl, "Order Downloaded - Stop Loss Order add to MemoryManager.OrderDictionary.");
                               }
                           }
                               else
                               {
                                   if (oMdl.IsOnline.ToUpper() == "N")
                                   {
                                       LogProcessor.LogExceptionToDB(oMdl, "Order Downloaded - Stop Loss Order update to existing order in MemoryManager.OrderDictionary");
                                   }
                                   // This TryUpdate overload replaces the entry only when the
                                   // stored value still matches the one just read.
                                   MemoryManager.OrderDictionary.TryUpdate(sKey, oMdl, MemoryManager.OrderDictionary[sKey]);
                               }
                               
                           }
                           else
                           {
                               if (oMdl.IsOnline.ToUpper() == "N")
                               {
                                   LogProcessor.LogExceptionToDB(oMdl, "Order Downloaded - Stop Loss Order add to MemoryManager.OrderDictionary.");
                               }
                               MemoryManager.OrderDictionary.TryAdd(sKey, oMdl);
                           }

                           // Return stop-loss orders only notify with RstopExist. Stop-loss orders
                           // notify with StopExist and, when not BOW, run the order-download limit
                           // check for their segment.
                           if (tokenNo == (int)MCXHeaderTokens.ReturnStopLossDownload)
                           {
                               if (OrderProcessor.OnOrderResponseReceived != null)
                                   OrderProcessor.OnOrderResponseReceived(oMdl, OrderExecutionStatus.RstopExist.ToString());
                           }
                           else if (tokenNo == (int)MCXHeaderTokens.StopLossDownload)
                           {
                               if (OrderProcessor.OnOrderResponseReceived != null)
                                   OrderProcessor.OnOrderResponseReceived(oMdl, OrderExecutionStatus.StopExist.ToString());
                               if(!oMdl.IsBOWOrder)
                                    CommonFunctions.ValidateLimit(Exchanges.ZALVITRO.ToString(), oMdl.Mode, Limit.ORDDNLD, oMdl.Segment, oMdl);
                           }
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

       private static void ConvertAndUpdateOrderModel(ref OrderModel oOrderModel, object oEorderBaseReply)
       {
           try
           {
               Type modelType = oEorderBaseReply.GetType();
               object newType = Activator.CreateInstance(modelType);              
           }
           catch (Exception ex)
           {
               //// Error in Function
               ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
           }
       }
    }
}
