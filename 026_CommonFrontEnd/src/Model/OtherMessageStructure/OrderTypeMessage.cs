/*
 * Holds a MessageList dictionary mapping uint codes to strings, which stays null until it is
 * assigned.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.OtherMessageStructure
{
    public class OrderTypeMessage
    {
        public Dictionary<uint, string> MessageList { get; set; }
    }
}
