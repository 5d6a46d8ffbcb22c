namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Reads an ini file into sections and keys, and writes it back.
    /// </summary>
    public class IniParser
    {
    }
}
