using CommonFrontEnd.Common;
using CommonFrontEnd.View.Admin;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Admin
{
    /// <summary>
    /// The trader entitlement menu: the counts of the trader, client and scrip masters, and the
    /// steps of the entitlement screens (trader rights, client master, scrip block/unblock,
    /// upload/generate), each of which shows its window and hides the others.
    /// </summary>
    public class TraderEntitlementMenuVM : BaseViewModel
    {
        private int traderCount;
        private int clientCount;
        private int scripCount;

        public int TraderCount
        {
            get { return traderCount; }
            set { traderCount = value; NotifyPropertyChanged(nameof(TraderCount)); }
        }

        public int ClientCount
        {
            get { return clientCount; }
            set { clientCount = value; NotifyPropertyChanged(nameof(ClientCount)); }
        }

        public int ScripCount
        {
            get { return scripCount; }
            set { scripCount = value; NotifyPropertyChanged(nameof(ScripCount)); }
        }

        public static void TraderRightsWindow_Click(object sender) => ShowStep<TraderEntitlement>();

        public static void ClientMasterWindow_Click(object sender) => ShowStep<ClientMaster>();

        public static void ScripBlockUnblock_Click(object sender) => ShowStep<Scrip_Block_Unblock>();

        public static void UploadGenerate_Click(object sender) => ShowStep<Upload_Generate>();

        /// <summary>
        /// Shows the step's window (the open one, else a new one) in its stored place and hides
        /// the menu and the other steps.
        /// </summary>
        private static void ShowStep<T>() where T : Window, new()
        {
            T window = Application.Current.Windows.OfType<T>().FirstOrDefault() ?? new T();
            foreach (Window other in Application.Current.Windows.OfType<Window>().Where(w => w != window
                && (w is TraderEntitlementMenu || w is TraderEntitlement || w is ClientMaster || w is Scrip_Block_Unblock || w is Upload_Generate)).ToList())
                other.Hide();
            CommonFunctions.GetWindowsLocation(window);
            window.Owner = Application.Current.MainWindow;
            window.Show();
            window.Activate();
            window.Focus();
            CommonFunctions.AddInWindowsDict(window);
        }
    }
}
