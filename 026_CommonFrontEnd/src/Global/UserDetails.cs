namespace CommonFrontEnd.Global
{
    public class UserDetails
    {
    }
}
