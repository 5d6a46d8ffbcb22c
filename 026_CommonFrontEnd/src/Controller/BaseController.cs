using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using System;
using System.Linq;
using System.Reflection;
using System.Text;

namespace CommonFrontEnd.Controller
{
    /// <summary>
    /// Serialises a request and sends it to the order gateway. A request is laid out by its
    /// definition in Messages.xml (ConfigurationMasterMemory.RequestDict, found by the request's
    /// class name): a header of a zero Int32 and the Int32 length of what follows it, the Int32
    /// message code, then each item at its Position. Numbers are little-endian; Char and text items
    /// are ASCII, padded with NULs to their Length.
    /// </summary>
    public class BaseController
    {
        /// <summary>
        /// Sends the request when one of the RequestReplyQueueSize request slots is free and claims
        /// it; with none free the request waits in MemoryManager.RequestQueue until a reply frees
        /// one (MemoryManager.DecodeResponse). Returns the slot found.
        /// </summary>
        public int CheckAvailableMemory<T>(T request)
        {
            int slot = 0;
            try
            {
                byte[] message = Serialize(request);
                slot = MemoryManager.FindingFreeMemory();
                if (MemoryManager.RequestReplyMappingDict != null && MemoryManager.RequestReplyMappingDict.TryUpdate(slot, false, true))
                {
                    MemoryManager.StaticSlot = slot;
                    SendMessage(message);
                }
                else
                {
                    lock (MemoryManager.RequestQueue)
                        MemoryManager.RequestQueue.Enqueue(message);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return slot;
        }

        /// <summary>
        /// Writes a message on the order-gateway socket as it stands.
        /// </summary>
        public static void SendMessage(byte[] message)
        {
            MemoryManager.AsynchronousClient.Send(MemoryManager.AsynchronousClient.sockXML, message);
        }

        public static byte[] Serialize(object request)
        {
            SenderControllerModel.MessagesMessage definition = ConfigurationMasterMemory.RequestDict.Values.First(m => m.ClassName == request.GetType().Name);
            byte[] message = new byte[Math.Max(12, definition.Items.Select(item => item.Position + item.Length).DefaultIfEmpty(0).Max())];
            BitConverter.GetBytes(message.Length - 8).CopyTo(message, 4);
            BitConverter.GetBytes((int)definition.Number).CopyTo(message, 8);
            foreach (SenderControllerModel.MessagesMessageItems item in definition.Items)
            {
                PropertyInfo property = request.GetType().GetProperty(item.MappedProperty ?? item.Name);
                if (property != null)
                    WriteItem(message, item, property.GetValue(request));
            }
            return message;
        }

        private static void WriteItem(byte[] message, SenderControllerModel.MessagesMessageItems item, object value)
        {
            int size = ItemSize(item.Type);
            if (size > 0)
            {
                long number = value is ulong unsigned ? unchecked((long)unsigned) : Convert.ToInt64(value);
                Array.Copy(BitConverter.GetBytes(number), 0, message, item.Position, size);
            }
            else
            {
                byte[] text = Encoding.ASCII.GetBytes(Convert.ToString(value) ?? string.Empty);
                Array.Copy(text, 0, message, item.Position, Math.Min(text.Length, item.Length));
            }
        }

        /// <summary>
        /// The byte count of a number item; 0 for Char and text.
        /// </summary>
        public static int ItemSize(string type)
        {
            switch ((type ?? string.Empty).ToLowerInvariant())
            {
                case "int16":
                case "uint16":
                    return 2;
                case "int32":
                case "uint32":
                    return 4;
                case "int64":
                case "uint64":
                    return 8;
                default:
                    return 0;
            }
        }
    }
}
