/*
 * Request that carries a record count, NoOfRecords, on top of BaseRequest, without change
 * notifications.
 */
namespace CommonFrontEnd.Model;

public class TraderEndOfDownload : BaseRequest
{
    private int noOfRecords;

    public int NoOfRecords
    {
        get
        {
            return noOfRecords;
        }
        set
        {
            noOfRecords = value;
        }
    }
}
