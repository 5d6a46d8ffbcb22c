/*
 * Contract for handing a raw byte buffer to a message processor.
 */
using System;

namespace DirectMessageController
{
    public interface IMessageProcessor
    {
       void MessageProcess(Byte[] pobjByte);
    }
}
