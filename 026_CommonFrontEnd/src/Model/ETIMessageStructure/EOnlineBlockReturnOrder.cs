/*
 * Empty subclasses that give block return orders distinct types while reusing the return order
 * fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOnlineBlockReturnOrder : EOnlineReturnOrder
    {
    }

    public class EOnlineBlockReturnOrderUMS : EOnlineReturnOrderUMS
    {
    }
}
