/*
 * Query base that carries only an integer message tag, stored in a private field behind a plain
 * getter and setter with no checks.
 */
namespace CommonFrontEnd.Model.Order
{
    public class BaseMemberQuery
    {
        int messageTag;
        public int MessageTag
        {
            get
            {
                return messageTag;
            }
            set
            {
                messageTag = value;
            }
        }

    }
}
