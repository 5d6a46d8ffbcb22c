using System.Windows;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd
{
    /// <summary>
    /// The front end's start: the main window (the owner of every other window) and over it the
    /// login screen; the logon reply then sets up the main window for the user.
    /// </summary>
    public partial class App : Application
    {
        protected override void OnStartup(StartupEventArgs e)
        {
            base.OnStartup(e);
            AddResources();
            MemoryManager.OnLogonReplyReceived = MainWindowVM.MemoryManager_OnLogonReplyReceived;
            // The terminal's type as the login's start (MainWindowVM.LoginInitiation) sets it where
            // the back office is not allowed: the exchange's own terminal, whose login sends the
            // registration and logon requests.
            if (!MarketWatch.Shared.SessionData.GETInstance.IsBowAllowed)
                MarketWatch.Shared.SessionData.GETInstance.IsZalvitroTerminal = true;
            // The masters, once as the terminal opens (the terminal's type chooses them): the
            // scrips that the orders, trades and positions look up, the clients, the indices.
            MasterSharedMemory.ReadAllMasters();
            MasterSharedMemory.Instantiation();
            MainWindow = new MainWindow();
            MainWindow.Show();
            MainWindowVM.GetInstance.LoginScreenClick(null);
        }

        /// <summary>
        /// The application resources the screens read: the menus' visibility after login, the
        /// order windows' side colours (the same texts the order view models set), the web apps
        /// address, the order checks' texts and the texts of the group limits' criteria and the option
        /// chain's log lines.
        /// </summary>
        private void AddResources()
        {
            Resources["Local_FalseVisiblemenu"] = Common.ConstantMessages.Visible;
            Resources["Local_FalseVisibleBow"] = Common.ConstantMessages.Visible;
            Resources["Local_NormalBuyColor"] = b.wn.싪쌘();
            Resources["Local_NormalSellColor"] = b.wn.싪슧();
            Resources["Local_FastBuyColor"] = b.wn.싪쌘();
            Resources["Local_FastSellColor"] = b.wn.싪슧();
            Resources["Local_AriesDLL"] = "http://127.0.0.1/";
            Resources["LTPConfirmationMsg"] = "LTP confirmation message";
            Resources["LTPCnfCap"] = "LTP confirmation";
            Resources["LTPConfLevel"] = "LTP confirmation level {0}";
            Resources["slContinue"] = " Continue?";
            Resources["slWrongSplitQty"] = "Wrong split quantity";
            Resources["slWrongScrip"] = "Wrong scrip";
            Resources["slWrongQty"] = "Wrong quantity";
            Resources["slWrongBuySell"] = "Wrong buy/sell";
            Resources["slBOWLogin"] = "BOW login";
            Resources["_OrdTrdLabel"] = "Order trade label";
            Resources["MesVldCap"] = "Validation";
            Resources["MesErrCap"] = "Error";
            Resources["lSelectCriteria"] = "Select criteria";
            Resources["strOptionChainException"] = "Option chain exception ";
            Resources["strMDOctailColorException"] = "Option chain colour exception ";
            Resources["strMVOnExchangeSelectionChanged"] = "Option chain exchange selection exception ";
        }
    }
}
