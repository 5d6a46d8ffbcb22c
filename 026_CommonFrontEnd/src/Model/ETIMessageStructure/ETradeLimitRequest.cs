/*
 * Empty subclass that gives trade limit requests a distinct type over the base request fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeLimitRequest : EBaseRequest
    {
    }
}
