/*
 * Records one window's workspace state, with its name, open flag and extra data, as plain
 * properties that raise no change notifications.
 */
namespace CommonFrontEnd.Model;

public class WorkspaceModel
{
    private string windowName;

    private int isOpen;

    private string additionalData;

    public string WindowName
    {
        get
        {
            return windowName;
        }
        set
        {
            windowName = value;
        }
    }

    /// <summary>
    /// IsOpen is an int, not a bool, and the class gives its values no meaning.
    /// </summary>
    public int IsOpen
    {
        get
        {
            return isOpen;
        }
        set
        {
            isOpen = value;
        }
    }

    public string AdditionalData
    {
        get
        {
            return additionalData;
        }
        set
        {
            additionalData = value;
        }
    }
}
