#region Using Directives
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    //Request class/es
    public abstract class orderBaseRequest
    {
        /// <summary>
        /// Tag shared by every request message; it can be matched against the MessageTag of a
        /// reply.
        /// </summary>
        private uint _MessageTag;

        public uint MessageTag
        {
            get { return this._MessageTag; }
            set { this._MessageTag = value; }
        }
    }
}
