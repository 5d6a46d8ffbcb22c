/*
 * Order reply model that adds a short ReplyCode to the MessageTag it inherits from orderBaseReply.
 */
#region Using Directives
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    public class OrderNomralReply : orderBaseReply
    {
        private short _ReplyCode;

        public short ReplyCode
        {
            get { return this._ReplyCode; }
            set { this._ReplyCode = value; }
        }
    }
}
