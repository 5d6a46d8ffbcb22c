/*
 * Models an online return order message as a reply class and a row class. The reply extends the
 * order base reply with a record count, a message type and a List<object> of order rows. Each row
 * holds a scrip code, order id, pending and replenish quantities, tags and codes. Rows must be
 * cast back from object when they are read.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOnlineReturnOrder : EorderBaseReply
    {
        private short noOfRecs;
        /// <summary>
        /// Null until assigned, and NoOfRecs is not kept in step with this list's Count.
        /// </summary>
        private List<object> _lstOnlineReturnOrders;
        private int msgType;

        public short NoOfRecs { get => noOfRecs; set => noOfRecs = value; }
        public List<object> lstOnlineReturnOrders { get => _lstOnlineReturnOrders; set => _lstOnlineReturnOrders = value; }
        public int MsgType { get => msgType; set => msgType = value; }
    }

    /// <summary>
    /// The row class has no base type, and every field starts at zero until it is set.
    /// </summary>
    public class EOnlineReturnOrderUMS
    {
        private int scripCode;
        private long orderId;
        private int pendQty;
        private int replenishQty;
        private int ltid;
        private int orderTag;
        private int custCode;
        private short cAClass;

        public int ScripCode { get => scripCode; set => scripCode = value; }
        public long OrderId { get => orderId; set => orderId = value; }
        public int PendQty { get => pendQty; set => pendQty = value; }
        public int ReplenishQty { get => replenishQty; set => replenishQty = value; }
        public int LTID { get => ltid; set => ltid = value; }
        public int OrderTag { get => orderTag; set => orderTag = value; }
        public int CustCode { get => custCode; set => custCode = value; }
        public short CAClass { get => cAClass; set => cAClass = value; }
    }
}
