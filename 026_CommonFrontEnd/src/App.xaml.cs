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
            ReadyExchanges();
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
        /// The exchanges, markets and segments that the screens' exchange and market boxes list
        /// (020's UtilityEMS, which 001's login fills from its server's reply): this terminal's
        /// exchange (1) with its equity (1), derivative (2), commodity (3) and currency (4) markets
        /// and their segments, at the places of UtilityEMS's names.
        /// </summary>
        private static void ReadyExchanges()
        {
            int[] exchanges = new int[8];
            int[,] markets = new int[8, 10];
            int[,,] segments = new int[8, 10, 7];
            exchanges[1] = 1;
            markets[1, 1] = 1; segments[1, 1, 1] = 1;
            markets[1, 2] = 2; segments[1, 2, 2] = 2; segments[1, 2, 3] = 3;
            markets[1, 3] = 3; segments[1, 3, 4] = 4; segments[1, 3, 5] = 5; segments[1, 3, 6] = 6;
            markets[1, 4] = 4; segments[1, 4, 2] = 2; segments[1, 4, 3] = 3;
            Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(exchanges, markets, segments, 9, 6, null);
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
