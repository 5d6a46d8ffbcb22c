/*
 * Constructing the view model starts the external process named by
 * ExceptionUtility.ApplicationName, making the same call whatever peer connection state CommonData
 * reports.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using Finisar.SQLite;
using System.Diagnostics;
namespace CommonFrontEnd.ViewModel
{
    public class MarketReportsVM
    {
        public MarketReportsVM()
        {              
            if (CommonData.GETInstance.IsPeerConnected == 1)
                Process.Start(ExceptionUtility.ApplicationName);
            else
                Process.Start(ExceptionUtility.ApplicationName);
        }
    }
}
