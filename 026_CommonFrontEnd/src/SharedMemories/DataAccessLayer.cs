namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Connection to the front end's SQLite database, Settings.sqlite.
    /// </summary>
    public class DataAccessLayer
    {
    }
}
