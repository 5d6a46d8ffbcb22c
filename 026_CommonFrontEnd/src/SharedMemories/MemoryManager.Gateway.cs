/*
 * Turns order-gateway frames into message objects and hands each one to the code that handles it.
 * Two dictionaries of message definitions, one for replies and one for unsolicited messages, map
 * each message code to a class and its items. DecodeResponse reads the frame header and frees a
 * request slot for replies. It then builds the class found through the TypeCache in MessageType
 * and fills it recursively through ReadItems and ReadItem. A switch on the object's runtime type
 * picks a processor. The class shares RequestQueue, RequestReplyMappingDict, TypeCache and the
 * orderPerResponseProcessor and responseProcessor fields with its other parts, and keeps
 * main-window access behind small methods that fail quietly.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.Processor.Trade;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Text;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Reads a whole frame of the order gateway into the class that Messages.xml names for its
        /// code and hands it to its processor. The frame is [Int16 compression][Int16 kind: 0 an
        /// unsolicited message (UmsDict), else the reply to a request (ReplyDict)][Int32 length of
        /// what follows][Int32 message code][items at their Position], laid out as BaseController
        /// writes requests. Each reply frees a request slot. A code with no definition is dropped.
        /// </summary>
        public static void DecodeResponse(byte[] data)
        {
            try
            {
                // Bytes 2–3 hold the kind, and any nonzero value counts as a reply; for example,
                // bytes 01 00 read as 1, so the frame is a reply.
                bool isReply = BitConverter.ToInt16(data, 2) != 0;
                // The code sits at offset 8, after compression (0–1), kind (2–3) and length (4–7).
                // It is widened to long to look it up in the dictionaries, and a frame shorter
                // than 12 bytes throws here.
                long code = BitConverter.ToInt32(data, 8);
                if (isReply)
                    ReleaseRequestSlot();
                SenderControllerModel.MessagesMessage definition;
                if (!(isReply ? ConfigurationMasterMemory.ReplyDict : ConfigurationMasterMemory.UmsDict).TryGetValue(code, out definition))
                    return;
                // MessageType throws when the named class does not exist, and the outer catch logs
                // that failure.
                object reply = Activator.CreateInstance(MessageType(definition.ClassName));
                // The offset is 0 because top-level item Positions count from the start of the
                // frame, header included.
                ReadItems(data, 0, definition.Items, reply);
                // Cases that return handle the message themselves. Cases that break only set
                // responseProcessor for the shared call after the switch. Pattern cases are tried
                // in order, so a derived class must come before any case for its base.
                switch (reply)
                {
                    case EOrderReply orderReply:
                        IOrderRsProcessor orderProcessor = new AddOrder();
                        orderProcessor.ProcessOrderResponse(orderReply);
                        return;
                    case ETraderTradeOnlineUMS trade:
                        new MsgProcessor(new TraderTradeProcessOnlineTrade()).ProcessMessage(trade);
                        return;
                    // The trade downloads: the reply to the request, the day's trades, and the end
                    // of the download, after which the trades are worked into the positions.
                    case ETraderTradeReply _:
                        // The discard pattern only tests the type; the cast gives the common trade
                        // base that these processors take.
                        new MsgProcessor(new TraderTradePersonalDownload()).ProcessMessage((EBaseTradeReply)reply);
                        return;
                    case ETraderTradeUMS _:
                        new MsgProcessor(new TraderTradeProcessOfflineTrade()).ProcessMessage((EBaseTradeReply)reply);
                        return;
                    case ETraderTradeEndOfDownload _:
                        new MsgProcessor(new TraderTradeEndOfDownload()).ProcessMessage((EBaseTradeReply)reply);
                        // The end-of-download processor runs first, and only then is
                        // ProcessOnlineTrade called; the admin end of download below does the
                        // same.
                        ProcessOnlineTrade();
                        return;
                    case EAdminTradeReply _:
                        new MsgProcessor(new AdminTradePersonalDownload()).ProcessMessage((EBaseTradeReply)reply);
                        return;
                    case EAdminTradeUMS _:
                        new MsgProcessor(new AdminTradeProcessOfflineTrade()).ProcessMessage((EBaseTradeReply)reply);
                        return;
                    case EAdminTradeOnlineUMS _:
                        new MsgProcessor(new AdminTradeProcessOnlineTrade()).ProcessMessage((EBaseTradeReply)reply);
                        return;
                    case EAdminEndOfDownload _:
                        new MsgProcessor(new AdminTradeEndOfDownload()).ProcessMessage((EBaseTradeReply)reply);
                        ProcessOnlineTrade();
                        return;
                    // The order downloads, each return and stop loss kind before the normal one it
                    // derives from.
                    case EOrderRetStopLossUMS _:
                        // Order downloads store their processor in the static
                        // orderPerResponseProcessor field rather than a local, replacing whatever
                        // an earlier frame left there.
                        orderPerResponseProcessor = new OrderPerResponseProcessor(new OrderRetStopPersonalDownload());
                        orderPerResponseProcessor.ProcessResponse((EorderBaseReply)reply);
                        return;
                    case EOrderStopLossUMS _:
                        orderPerResponseProcessor = new OrderPerResponseProcessor(new OrderStopLossPersonalDownload());
                        orderPerResponseProcessor.ProcessResponse((EorderBaseReply)reply);
                        return;
                    case EOrderRetUMS _:
                        orderPerResponseProcessor = new OrderPerResponseProcessor(new OrderRetPersonalDownload());
                        orderPerResponseProcessor.ProcessResponse((EorderBaseReply)reply);
                        return;
                    case EOrderNomralUMS _:
                        orderPerResponseProcessor = new OrderPerResponseProcessor(new OrderNormalPersonalDownload());
                        orderPerResponseProcessor.ProcessResponse((EorderBaseReply)reply);
                        return;
                    // The exchange's own messages about orders.
                    case ECancelledOrderUMS _:
                        new OrderUMSProcessor(new CancelledOrder()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case ERRMUMS _:
                        new OrderUMSProcessor(new RRMOrder()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case EOnlineReturnOrder _:
                        new OrderUMSProcessor(new ReturnOrderUMS()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case EMassCancelUMS _:
                        new OrderUMSProcessor(new MassCancelUMS()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case EIOCCancelOrderUMS _:
                        new OrderUMSProcessor(new IOCCancelOrderUMS()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case ESLTriggerUMS _:
                        new OrderUMSProcessor(new SLTrigger()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case EMemLevelPosUMS _:
                        new OrderUMSProcessor(new PositionLimitNotification()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case EMarketOrderUMS _:
                        new OrderUMSProcessor(new MarketOrderUMS()).ProcessOrderUMS((EorderBaseReply)reply);
                        return;
                    case ECapitalInfoUMS capitalInfo:
                        UMSProcessor.ProcessCapInfoUMS(capitalInfo);
                        return;
                    // Market information (member query) replies.
                    case EPCASQUERYMKTINFOREPLY _:
                        // These replies are passed on through EBaseRequest, so a class that does
                        // not derive from it throws InvalidCastException, which the outer catch
                        // logs.
                        new MarketWatch.OrderDispatch.ResponseHandler(new MemberQuery()).Process((EBaseRequest)reply);
                        return;
                    case EAuctionMarketInfoReply _:
                        new MarketWatch.OrderDispatch.AuctionResponseHandler(new MemberQuery()).Process((EBaseRequest)reply);
                        return;
                    case EOddLotQueryReply _:
                        new MarketWatch.OrderDispatch.OddLotResponseHandler(new MemberQuery()).Process((EBaseRequest)reply);
                        return;
                    case EODDLOTDETBCAST _:
                        new MarketWatch.OrderDispatch.OddLotBFResponseHandler(new MemberQuery()).Process((EBaseRequest)reply);
                        return;
                    // The auction's replies.
                    case EAUCTIONCONNREPLY connection:
                        new Processor.Auction.AuctionLoginReply().AuctionLoginResponse(connection);
                        return;
                    case EADDOrderReply _:
                        new Processor.Auction.AuctionOrderResponseProcessor(new Processor.Auction.AddAuctionOrder()).ProcessResponse((EAuctionOrderBaseReply)reply);
                        return;
                    case EUpdateOrderReply _:
                        new Processor.Auction.AuctionOrderResponseProcessor(new Processor.Auction.ModifyAuctionOrder()).ProcessResponse((EAuctionOrderBaseReply)reply);
                        return;
                    case EDeleteOrderReply _:
                        new Processor.Auction.AuctionOrderResponseProcessor(new Processor.Auction.DeleteAuctionOrder()).ProcessResponse((EAuctionOrderBaseReply)reply);
                        return;
                    case EScripDetailUMS scripDetails:
                        new Processor.Auction.AuctionOrderPerResponseProcessor(new Processor.Auction.AuctionPersonalDownload()).ProcessAuctionResponse(scripDetails);
                        return;
                    case EChangePwdReply _:
                        // The password, OTP, registration, logon and logoff cases only choose the
                        // handler; all of them share the ProcessResponse call after the switch.
                        responseProcessor = new ResponseProcessor(new ChangePassword());
                        break;
                    case ETraderPwdResetReply _:
                        responseProcessor = new ResponseProcessor(new TraderPasswordReset());
                        break;
                    case EOTPgenerationUMS _:
                        responseProcessor = new ResponseProcessor(new TraderOTPUMS());
                        break;
                    case EOTPValidationResponse _:
                        responseProcessor = new ResponseProcessor(new OTPSend());
                        break;
                    case EAdminTraderOTPDetailResponse _:
                        responseProcessor = new ResponseProcessor(new OTPAdminSend());
                        break;
                    case EAdminSubmitOTPResponse _:
                        responseProcessor = new ResponseProcessor(new OTPAdminSubmitClick());
                        break;
                    case EUserRegistrationReply _:
                        responseProcessor = new ResponseProcessor(new UserRegistration());
                        break;
                    case ELogonReply _:
                        responseProcessor = new ResponseProcessor(new LogOn());
                        break;
                    case ELogOffReply _:
                        responseProcessor = new ResponseProcessor(new LogOff());
                        break;
                    case ELogOffUMS _:
                        responseProcessor = new ResponseProcessor(new LogOffUMS());
                        break;
                    // A class that has a definition but no case here is read in full and then
                    // dropped.
                    default:
                        return;
                }
                // Only the break cases reach this line, and each has just assigned
                // responseProcessor, so it never runs a processor left from an earlier frame.
                responseProcessor.ProcessResponse((EBaseReply)reply);
            }
            catch (Exception ex)
            {
                // Short frames, unknown classes, failed conversions and processor errors all end
                // here: they are logged and the frame is dropped, and a slot freed above stays
                // freed.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// A reply ends one request: its slot passes to the request that waited longest, or is
        /// freed when none waits.
        /// </summary>
        private static void ReleaseRequestSlot()
        {
            // Without the mapping dictionary there is no slot accounting, so nothing is dequeued
            // or sent.
            if (RequestReplyMappingDict == null)
                return;
            byte[] waiting = null;
            // The lock covers only the dequeue; SendMessage runs outside it, and the queued
            // request takes over the freed slot without the dictionary changing.
            lock (RequestQueue)
                if (RequestQueue.Count > 0)
                    waiting = RequestQueue.Dequeue();
            if (waiting != null)
                BaseController.SendMessage(waiting);
            else
                RequestReplyMappingDict.TryUpdate(RequestReplyMappingDict.Where(x => !x.Value).Select(x => x.Key).FirstOrDefault(), true, false);
        }

        /// <summary>
        /// The main window's log setting (MainWindowVM.LoggingOrder) for the gateway's threads. The
        /// main window is read in a method of its own: where its type can't load (WPF under Mono)
        /// there is no setting, and nothing is logged.
        /// </summary>
        internal static string LoggingOrder
        {
            get
            {
                // Any exception, including a type-load failure raised when MainWindowLoggingOrder
                // is first compiled, turns into null.
                try { return MainWindowLoggingOrder(); }
                catch (Exception) { return null; }
            }
        }

        /// <summary>
        /// Because the reference to MainWindowVM lives in its own method, the JIT resolves that
        /// type only when this method is first called, which happens inside the try above.
        /// </summary>
        private static string MainWindowLoggingOrder() => ViewModel.MainWindowVM.GetInstance.LoggingOrder;

        /// <summary>
        /// The main window's log of institution frames, in a method of its own so that the frame
        /// reader loads the main window's type only when it logs one.
        /// </summary>
        private static void InstLogging(byte[] frame, string direction) => ViewModel.MainWindowVM.InstLogging(frame, direction);

        /// <summary>
        /// A message class of Model/ETIMessageStructure by its short name.
        /// </summary>
        private static Type MessageType(string className)
        {
            // Names resolve in EBaseReply's assembly and namespace and are cached per name; for
            // example, "EOrderReply" becomes that namespace plus ".EOrderReply". Passing true
            // makes an unknown name throw instead of returning null.
            return TypeCache.GetOrAdd(className, name => typeof(EBaseReply).Assembly.GetType(typeof(EBaseReply).Namespace + "." + name, true));
        }

        /// <summary>
        /// Fills the target's mapped properties from items placed at offset + Position. A
        /// repeating group (Classification "Repeat", Type its class in RepeatDict) fills the rest of
        /// the frame with records of its items, each Position there counted from the record's start.
        /// </summary>
        private static void ReadItems(byte[] data, int offset, IEnumerable<SenderControllerModel.MessagesMessageItems> items, object target)
        {
            foreach (SenderControllerModel.MessagesMessageItems item in items)
            {
                // MappedProperty overrides Name. Items with no matching property are skipped, so
                // definitions can carry header fields that the class lacks.
                PropertyInfo property = target.GetType().GetProperty(item.MappedProperty ?? item.Name);
                if (property == null)
                    continue;
                if (item.Classification == "Repeat")
                {
                    // First throws when no repeat definition has this class name, and
                    // DecodeResponse's catch logs that.
                    SenderControllerModel.MessagesMessage group = ConfigurationMasterMemory.RepeatDict.Values.First(m => m.ClassName == item.Type);
                    // A record's size is the furthest end of any of its items; items at 0 (length
                    // 4) and 4 (length 8) give a size of 12.
                    int size = group.Items.Max(field => field.Position + field.Length);
                    List<object> records = new List<object>();
                    // Records are read while a whole one fits. With 30 bytes from the group's
                    // start and a size of 12, records start at 0 and 12, and the last 6 bytes are
                    // ignored. No room at all gives an empty list, not null.
                    for (int start = offset + item.Position; start + size <= data.Length; start += size)
                    {
                        object record = Activator.CreateInstance(MessageType(group.ClassName));
                        ReadItems(data, start, group.Items, record);
                        records.Add(record);
                    }
                    // The property must accept a List<object>, or SetValue throws
                    // ArgumentException.
                    property.SetValue(target, records);
                }
                else
                    property.SetValue(target, ReadItem(data, offset + item.Position, item, property.PropertyType));
            }
        }

        private static object ReadItem(byte[] data, int position, SenderControllerModel.MessagesMessageItems item, Type propertyType)
        {
            object value;
            // The type name is matched case-insensitively, and a null or unrecognised type is read
            // as text of item.Length bytes.
            switch ((item.Type ?? string.Empty).ToLowerInvariant())
            {
                // BitConverter reads in the machine's byte order.
                case "int16": value = BitConverter.ToInt16(data, position); break;
                case "uint16": value = BitConverter.ToUInt16(data, position); break;
                case "int32": value = BitConverter.ToInt32(data, position); break;
                case "uint32": value = BitConverter.ToUInt32(data, position); break;
                case "int64": value = BitConverter.ToInt64(data, position); break;
                case "uint64": value = BitConverter.ToUInt64(data, position); break;
                // Only trailing NUL bytes are removed, so "AB\0\0" becomes "AB" while padding
                // spaces stay.
                default: value = Encoding.ASCII.GetString(data, position, item.Length).TrimEnd('\0'); break;
            }
            if (propertyType == typeof(string))
                return Convert.ToString(value);
            // A char property takes the first character, or '\0' when the text is empty.
            if (propertyType == typeof(char))
                return Convert.ToString(value).FirstOrDefault();
            // Other property types go through ChangeType, for example an Int16 into a long
            // property or digit text into an int. A value that cannot convert throws, and
            // DecodeResponse logs it.
            return Convert.ChangeType(value, propertyType);
        }
    }
}
