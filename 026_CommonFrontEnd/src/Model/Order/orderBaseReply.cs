#region Using Directives
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    public abstract class orderBaseReply
    {
        /// <summary>
        /// Same tag as on requests, so a reply can be matched to the request that caused it.
        /// </summary>
        private uint _MessageTag;

        public uint MessageTag
        {
            get { return this._MessageTag; }
            set { this._MessageTag = value; }
        }
    }
}
