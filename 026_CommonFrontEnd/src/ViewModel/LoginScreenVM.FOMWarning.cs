using System.Collections.Generic;
using System.Windows;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel
{
    public partial class LoginScreenVM
    {
        /// <summary>
        /// After the logon reply: names, in one warning, the segments chosen on the login screen
        /// whose logon did not go through; nothing when every chosen segment is logged in.
        /// </summary>
        public void OpenFOMWarningMessageBox()
        {
            List<string> notLoggedIn = new List<string>();
            if (EquitySegChk && !CommonFunctions.getLoginStatus((int)LoginResponse.Equity))
                notLoggedIn.Add(EquitySegText);
            if (CurSegChk && !CommonFunctions.getLoginStatus((int)LoginResponse.Currency))
                notLoggedIn.Add(CurrSegText);
            if (COMSegChk && !CommonFunctions.getLoginStatus((int)LoginResponse.Commodity))
                notLoggedIn.Add(ComSegText);
            if (notLoggedIn.Count > 0)
                MessageBox.Show(string.Format(WarningMessage.Instance.FOMWarningMessage, string.Join(", ", notLoggedIn)), WarningMessage.Instance.FOMWarning, MessageBoxButton.OK, MessageBoxImage.Warning);
        }
    }
}
