/*
 * Reply model that holds a record count and a list of group entries, and inherits its MessageTag
 * from orderBaseReply.
 */
#region Using Directives
using System;
using System.Collections.Generic;
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    public class OrderNomralUMS : orderBaseReply
    {
        private UInt32 _NoOfRecs;

        public UInt32 NoOfRecs
        {
            get { return this._NoOfRecs; }
            set { this._NoOfRecs = value; }
        }

        /// <summary>
        /// The list stays null until it is assigned, and nothing here checks its count against
        /// NoOfRecs.
        /// </summary>
        private List<object> _lstEOrderNomralUMSGrp;

        public List<object> lstEOrderNomralUMSGrp
        {
            get { return this._lstEOrderNomralUMSGrp; }
            set { this._lstEOrderNomralUMSGrp = value; }
        }

    }
}
