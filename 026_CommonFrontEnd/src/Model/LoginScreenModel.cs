/*
 * Declares an empty class with no members.
 */
namespace CommonFrontEnd.Model
{
    public class LoginScreenModel
    {
    }
}
