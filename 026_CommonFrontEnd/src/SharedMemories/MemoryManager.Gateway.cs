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
                bool isReply = BitConverter.ToInt16(data, 2) != 0;
                long code = BitConverter.ToInt32(data, 8);
                if (isReply)
                    ReleaseRequestSlot();
                SenderControllerModel.MessagesMessage definition;
                if (!(isReply ? ConfigurationMasterMemory.ReplyDict : ConfigurationMasterMemory.UmsDict).TryGetValue(code, out definition))
                    return;
                object reply = Activator.CreateInstance(MessageType(definition.ClassName));
                ReadItems(data, 0, definition.Items, reply);
                switch (reply)
                {
                    case EOrderReply orderReply:
                        IOrderRsProcessor orderProcessor = new AddOrder();
                        orderProcessor.ProcessOrderResponse(orderReply);
                        return;
                    case ETraderTradeOnlineUMS trade:
                        new MsgProcessor(new TraderTradeProcessOnlineTrade()).ProcessMessage(trade);
                        return;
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
                    case EChangePwdReply _:
                        responseProcessor = new ResponseProcessor(new ChangePassword());
                        break;
                    default:
                        return;
                }
                responseProcessor.ProcessResponse((EBaseReply)reply);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// A reply ends one request: its slot passes to the request that waited longest, or is
        /// freed when none waits.
        /// </summary>
        private static void ReleaseRequestSlot()
        {
            if (RequestReplyMappingDict == null)
                return;
            byte[] waiting = null;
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
                try { return MainWindowLoggingOrder(); }
                catch (Exception) { return null; }
            }
        }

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
                PropertyInfo property = target.GetType().GetProperty(item.MappedProperty ?? item.Name);
                if (property == null)
                    continue;
                if (item.Classification == "Repeat")
                {
                    SenderControllerModel.MessagesMessage group = ConfigurationMasterMemory.RepeatDict.Values.First(m => m.ClassName == item.Type);
                    int size = group.Items.Max(field => field.Position + field.Length);
                    List<object> records = new List<object>();
                    for (int start = offset + item.Position; start + size <= data.Length; start += size)
                    {
                        object record = Activator.CreateInstance(MessageType(group.ClassName));
                        ReadItems(data, start, group.Items, record);
                        records.Add(record);
                    }
                    property.SetValue(target, records);
                }
                else
                    property.SetValue(target, ReadItem(data, offset + item.Position, item, property.PropertyType));
            }
        }

        private static object ReadItem(byte[] data, int position, SenderControllerModel.MessagesMessageItems item, Type propertyType)
        {
            object value;
            switch ((item.Type ?? string.Empty).ToLowerInvariant())
            {
                case "int16": value = BitConverter.ToInt16(data, position); break;
                case "uint16": value = BitConverter.ToUInt16(data, position); break;
                case "int32": value = BitConverter.ToInt32(data, position); break;
                case "uint32": value = BitConverter.ToUInt32(data, position); break;
                case "int64": value = BitConverter.ToInt64(data, position); break;
                case "uint64": value = BitConverter.ToUInt64(data, position); break;
                default: value = Encoding.ASCII.GetString(data, position, item.Length).TrimEnd('\0'); break;
            }
            if (propertyType == typeof(string))
                return Convert.ToString(value);
            if (propertyType == typeof(char))
                return Convert.ToString(value).FirstOrDefault();
            return Convert.ChangeType(value, propertyType);
        }
    }
}
