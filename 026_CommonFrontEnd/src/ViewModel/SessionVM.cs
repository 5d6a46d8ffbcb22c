using System.Collections.ObjectModel;
using CommonFrontEnd.Model.Session;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The session broadcast window: the session changes received (market type, session number,
    /// start or end and its time), newest last; the main window moves them in from the session
    /// memory each time the window opens.
    /// </summary>
    public class SessionVM : BaseViewModel
    {
        /// <summary>The rows; the main window makes a new collection when the broadcast starts.</summary>
        public static ObservableCollection<SessionModel> ObjSessionBroadCastCollection = new ObservableCollection<SessionModel>();

        /// <summary>The rows, for the window's grid.</summary>
        public ObservableCollection<SessionModel> SessionBroadCastCollection
        {
            get { return ObjSessionBroadCastCollection; }
        }
    }
}
