/*
 * Contract pairing a fill step that takes an object and its Type with a string read-back.
 */
using System;

namespace DirectMessageController
{
    public interface IMessageSender
    {
        void FillMessage(object pobjMessage, Type pobjMessageType);
        String GetMessage();
    }
}
