using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Login;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// What the main window reads from the login screen: the segments' names for the disconnection
    /// messages, the login counters, and the closing of the login window once the main window is up.
    /// </summary>
    public partial class LoginScreenVM
    {
        public static string EquitySegText = "Equity";
        public static string CurrSegText = "Currency";
        public static string ComSegText = "Commodity";

        public static int loginCount;
        public static int LoginScreenSHowcount;
        public static int HandlingLoginAttempts;

        public void CloseLoginWindow()
        {
            windowLoginScreen = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
            if (windowLoginScreen == null)
                return;
            CommonFunctions.SetWindowsLocation(windowLoginScreen);
            CommonFunctions.RemoveFromWindowsDict(windowLoginScreen.Name);
            windowLoginScreen.Hide();
        }
    }
}
