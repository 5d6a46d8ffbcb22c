/*
 * Holds four identifiers for one record, two long codes and two strings, each behind a plain
 * get/set property that stores values unchanged and does no validation.
 */
namespace CommonFrontEnd.SharedMemories
{
public class ZalvitroBowDetailBase
{

    #region Fields

    /// <summary>
    /// Stays 0 until set, so a zero token can mean it was never assigned.
    /// </summary>
    private long internalToken;

    private long nseScripCode;

    #endregion

    #region Public Properties

    public long InternalToken
    {
        get
        {
            return internalToken;
        }
        set
        {
            internalToken = value;
        }
    }

    public long NseScripCode
    {
        get
        {
            return nseScripCode;
        }
        set
        {
            nseScripCode = value;
        }
    }

    /// <summary>
    /// Reads as an empty string, never null, until something assigns null.
    /// </summary>
    public string ScripName
    {
        get
        {
            return scripName;
        }
        set
        {
            scripName = value;
        }
    }

    public string ScripId
    {
        get
        {
            return scripId;
        }
        set
        {
            scripId = value;
        }
    }

    #endregion

    #region Private Members

    /// <summary>
    /// The initializer makes ScripName and ScripId start as empty strings instead of null.
    /// </summary>
    private string scripName = string.Empty;

    private string scripId = string.Empty;

    #endregion
    }
}
