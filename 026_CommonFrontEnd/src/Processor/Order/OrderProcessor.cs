/*
 * Handles order messages in the client. MapMessageTag stamps an outgoing request with a message
 * tag and records which message type that tag answers to. ProcessData hands a request to the order
 * controller, and the two response handlers fold exchange replies into MemoryManager's order
 * dictionaries. Accepted replies are copied from the backup order store into the live
 * OrderDictionary and marked as existing, while rejections and cancel confirmations mark the
 * stored order deleted. Every member is static, so the only shared state is the MemoryManager
 * collections and the static fields below.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Controller.Order;
using CommonFrontEnd.Global;
using Infrastructure;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    public class OrderProcessor
    {
        /// <summary>
        /// Captured once, when the type is first initialised, so it holds the context of whichever
        /// thread first touches OrderProcessor; it is null if that thread has none.
        /// </summary>
        static SynchronizationContext _SynchContext = SynchronizationContext.Current;
        public static System.Action<string> OrderResponseReceived;
        public static System.Action<object, string> OnOrderResponseReceived;
        public static System.Action<object, string> OnOrderResponse;
        public static System.Action<int> StopLossOrderReplyCode;
        public static void processOrderQueue()
        {
            try
            {
            }
            catch (Exception e)
            {
                Infrastructure.Logger.WriteLog("Error occured in processOrderQueue() :" + e.Message.ToString() + "--> " + e.StackTrace.ToString());
            }
        }

        /// <summary>
        /// Must run before a request is sent, so that a reply carrying the tag can later be matched
        /// back to its message type through MessageTagResponseMappingDict.
        /// </summary>
        public static void MapMessageTag<T>(ref T oModel)
        {
            try
            {
                // Find the Message Type where the Name matches the Object Name
                var messageTypeName = oModel.GetType().Name;
                // The match is on the model's runtime class name, compared case-insensitively
                // against each request entry's Name; if nothing matches, FirstOrDefault gives a
                // default pair and its default key.
                var messageType = SharedMemories.ConfigurationMasterMemory.RequestDict.Where(a => a.Value.Name.ToLower() == messageTypeName.ToLower()).FirstOrDefault().Key;

                // Map the MessageTag as Key and MessageType Identifier as value
                uint messageTag = 0;

                // isADD=1025
                if (messageType == 1025)
                {
                    EOrderRequest model = oModel as EOrderRequest;
                    if (model != null)
                    {
                        // A new order ("A") draws a fresh tag from MemoryManager, while an update
                        // or delete reuses the tag already on the request, so all three actions on
                        // one order share a tag.
                        if (model.AUDCode == Common.Enumerations.Order.Modes.A.ToString())
                        {
                            messageTag = MemoryManager.GetMesageTag();
                        }
                        else if ((model.AUDCode == Common.Enumerations.Order.Modes.U.ToString()) || (model.AUDCode == Common.Enumerations.Order.Modes.D.ToString()))
                        {
                            messageTag = model.MessageTag;
                        }
                    }
                    // The tag is written back through reflection onto the cast request, so the
                    // caller's object carries the tag that is about to be mapped.
                    oModel.GetType().GetProperty("MessageTag").SetValue(model, messageTag);
                }

                // For message types other than 1025, messageTag stays 0, so every such call writes
                // under key 0 and the latest type replaces the earlier one.
                MemoryManager.MessageTagResponseMappingDict.AddOrUpdate((long)messageTag, messageType, (id, existingval) => messageType);
            }
            catch (Exception e) { MessageBox.Show(e.Message); }
        }

        /// <summary>
        /// A new OrderBoltController is made for every call, and any failure is logged rather than
        /// passed to the caller.
        /// </summary>
        public static void ProcessData<T>(T oModel) where T : class
        {
            try
            {
                OrderBoltController OrderController = new OrderBoltController();
                OrderController.CheckAvailableMemory(oModel);
            }
            catch (Exception e)
            {
                ExceptionUtility.LogError(e, -1, typeof(OrderProcessor).Name);
            }
        }

        /// <summary>
        /// Applies an exchange reply to an order keyed by Key. The stored copy is read from the
        /// backup dictionary, but the result is written into the live OrderDictionary.
        /// </summary>
        public static bool UpdateOrderResponseInMemory(string Key, OrderModel omodel)
        {
            bool result = false;
            if (omodel != null)
            {
                //Update the Response details in the Original Order Dictionary
                OrderModel _oOrderModel = new OrderModel();
                // TryGetValue sets the out value to null when the key is missing, replacing the
                // new OrderModel, so the null checks below detect an unknown key.
                CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionaryBackupMemory.TryGetValue(Key, out _oOrderModel);

                if (omodel.ReplyCode == 0)
                {
                    if (_oOrderModel != null)
                    {
                        _oOrderModel.Year = omodel.Year;
                        _oOrderModel.Day = omodel.Day;
                        _oOrderModel.Month = omodel.Month;
                        _oOrderModel.Hour = omodel.Hour;
                        _oOrderModel.Minute = omodel.Minute;
                        _oOrderModel.Second = omodel.Second;
                        _oOrderModel.OrdStatus = omodel.OrdStatus;
                        _oOrderModel.OrderNumber = omodel.OrderNumber;
                        // The exchange's order number is copied into OrderId as well, so later
                        // lookups and the cancel message use the exchange number.
                        _oOrderModel.OrderId = omodel.OrderNumber;
                        _oOrderModel.ExecRestatementReason = omodel.ExecRestatementReason;

                        // If the restatement reason code has text in ExecRestatementReasonMemory,
                        // that text is spoken to the user. Codes with no entry are passed over
                        // silently.
                        if (SharedMemories.MemoryManager.ExecRestatementReasonMemory != null && SharedMemories.MemoryManager.ExecRestatementReasonMemory.Count > 0)
                        {
                            if (SharedMemories.MemoryManager.ExecRestatementReasonMemory.ContainsKey((int)_oOrderModel.ExecRestatementReason))
                            {
                                string msg = SharedMemories.MemoryManager.ExecRestatementReasonMemory[(int)_oOrderModel.ExecRestatementReason];
                                UtilityVoiceFeedback.GetInstance.Speak(msg);
                            }
                        }

                        _oOrderModel.ExecType = omodel.ExecType;
                        _oOrderModel.ProductComplex = omodel.ProductComplex;
                        _oOrderModel.Yield = omodel.Yield;

                        // Marking the order as existing in the live dictionary is what separates
                        // an accepted order from one in OrderDictionary that was rejected or
                        // cancelled.
                        _oOrderModel.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                        MemoryManager.OrderDictionary.AddOrUpdate(Key, _oOrderModel, (id, existingVal) => _oOrderModel);
                        result = true;
                    }
                    else
                    {
                        MessageBox.Show("UpdateOrderResponseInMemory");
                    }
                }
                else if (_oOrderModel != null)
                {
                    // On a rejected reply the backup copy is put into the live dictionary marked
                    // deleted, with none of the reply's fields copied, and the method still
                    // returns false.
                    _oOrderModel.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();
                    MemoryManager.OrderDictionary.AddOrUpdate(Key, _oOrderModel, (identifier, existingValue) => _oOrderModel);
                }
                // result is true only when an accepted reply updated the stored order.
                return result;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Handles a cancel confirmation. Unlike the update path, it reads the order from the live
        /// OrderDictionary, so it needs an order already placed there.
        /// </summary>
        public static bool RemoveOrderFromMemoryOnresponse(string Key, OrderModel omodel)
        {
            bool result = false;
            try
            {
                if (omodel != null)
                {
                    //Update the Response details in the Original Order Dictionary
                    OrderModel _oOrderModel = new OrderModel();
                    CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary.TryGetValue(Key, out _oOrderModel);

                    if (_oOrderModel != null)
                    {
                        // The reply's quantities, time fields, tag and status replace the stored
                        // values, and the order is marked deleted in place.
                        _oOrderModel.CxlQty = omodel.CxlQty;
                        _oOrderModel.Day = omodel.Day;
                        _oOrderModel.Exchange = omodel.Exchange;
                        _oOrderModel.ExecRestatementReason = omodel.ExecRestatementReason;
                        _oOrderModel.ExecType = omodel.ExecType;
                        _oOrderModel.Hour = omodel.Hour;
                        _oOrderModel.MessageTag = omodel.MessageTag;
                        _oOrderModel.Minute = omodel.Minute;
                        _oOrderModel.Month = omodel.Month;
                        _oOrderModel.Msecond = omodel.Msecond;
                        _oOrderModel.OrdStatus = omodel.OrdStatus;
                        _oOrderModel.OrderAction = omodel.OrderAction;
                        _oOrderModel.OrderNumber = omodel.OrderNumber;
                        _oOrderModel.ProductComplex = omodel.ProductComplex;
                        _oOrderModel.OriginalQty = omodel.OriginalQty;
                        _oOrderModel.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();

                        MemoryManager.OrderDictionary.AddOrUpdate(Key, _oOrderModel, (identifier, existingValue) => _oOrderModel);
                        result = true;
                    }
                    else
                    {
                        result = false;
                        MessageBox.Show("RemoveOrderFromMemoryOnresponse");
                    }

                    if (result)
                    {
                        // OrderId comes from the stored order, which the accept path filled with
                        // the exchange order number, and not from this reply.
                        MessageBox.Show(string.Format("Order Cancelled with Order ID : {0}", _oOrderModel.OrderId), "Cancel Order Successful" , MessageBoxButton.OK, MessageBoxImage.Asterisk);                            
                    }
                    else
                    {
                        MessageBox.Show("ORDER CANCEL  REJECT.");
                    }
                    // The spoken restatement text uses the reply's reason code, and it plays
                    // whether or not the stored order was found.
                    if (SharedMemories.MemoryManager.ExecRestatementReasonMemory != null && SharedMemories.MemoryManager.ExecRestatementReasonMemory.Count > 0)
                    {
                        if (SharedMemories.MemoryManager.ExecRestatementReasonMemory.ContainsKey((int)omodel.ExecRestatementReason))
                        {
                            string msg = SharedMemories.MemoryManager.ExecRestatementReasonMemory[(int)omodel.ExecRestatementReason];
                            UtilityVoiceFeedback.GetInstance.Speak(msg);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Exceptions, including any from the message boxes, are logged, and result keeps
                // whatever value it had reached, so a failure after the update can still return
                // true.
                ExceptionUtility.LogError(e, -1, typeof(OrderProcessor).Name);
            }
            return result;
        }

        internal static void LoadPendingOrder(PendingOrder pendingOrder)
        {
            try
            {
                OrderModel _oOrderModel = new OrderModel();
                // The lookup result is not used further in this method.
                CommonFrontEnd.SharedMemories.MemoryManager.OrderDictionary.TryGetValue(pendingOrder.OrderKey, out _oOrderModel);
            }
            catch (Exception e)
            {
                ExceptionUtility.LogError(e, -1, typeof(OrderProcessor).Name);
            }
        }
    }
}
