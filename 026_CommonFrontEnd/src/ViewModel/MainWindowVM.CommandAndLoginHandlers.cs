using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Session;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel.Auction;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using Session = MarketWatch.Shared.SessionData;

    /// <summary>
    /// The main window's handlers that its commands and its login steps call and that no other
    /// part holds.
    /// </summary>
    public sealed partial class MainWindowVM
    {
        /// <summary>The proxy and the direct launcher programs, beside the front end.</summary>
        private static readonly DirectoryInfo bowProLauncherProxyPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, UIInterations.BowProLauncherProxy + ".exe")));
        private static readonly DirectoryInfo bowProLauncherPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, UIInterations.BowProLauncher + ".exe")));

        /// <summary>The auction touchline once the back-office login has filled it; null before.</summary>
        private static AuctionTouchLineVM auctionTouchLineVM;

        /// <summary>The messages of the exchange and the broker, newest first, as the messaging window shows them.</summary>
        public static ObservableCollection<CommonMessagingWindowModel> CommonMessages { get; } = new ObservableCollection<CommonMessagingWindowModel>();

        #region Menu commands

        private void OrderEntrySellClick(object parameter) => OrderEntrySellWindow_Click(Enumerations.Order.BuySellTxt.Sell.ToString());

        private static void OpenTouchline(object parameter) => MenuTouchlineClick(null);

        private void ChangePassword(object parameter) => OpenPasswordWindow();

        /// <summary>Opens the help file beside the program, when it is there.</summary>
        private void SubmitEnquiry(object parameter)
        {
            try
            {
                if (File.Exists(DirectoryCHMFile.ToString()))
                    Process.Start(DirectoryCHMFile.ToString());
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }

        #endregion

        /// <summary>
        /// A grace login must change its password: closing the password window without doing so
        /// offers to log off (the log-off asks for confirmation itself).
        /// </summary>
        private static void PasswordWindowClosing(object sender, CancelEventArgs e)
        {
            if (싥쌐 && Session.GETInstance.IsGraceLoggedIn)
                LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
        }

        /// <summary>Moves the session changes received into the session window's rows.</summary>
        private static void SessionEvent()
        {
            lock (SubscribeList.SessionMemory.SubscribeSessionMemoryQueue)
            {
                while (SubscribeList.SessionMemory.SubscribeSessionMemoryQueue.Count > 0)
                {
                    BroadcastReceiver.SessionMain session = SubscribeList.SessionMemory.SubscribeSessionMemoryQueue.Dequeue();
                    if (session == null)
                        continue;
                    SessionVM.ObjSessionBroadCastCollection.Add(new SessionModel
                    {
                        MsgType = session.MsgType,
                        Time = session.Time,
                        ProductId = session.ProductId,
                        MarketType = session.MarketType,
                        SessionNo = session.SessionNo,
                        StartEndFlag = session.StartEndFlag,
                        SessionType = session.SessionType
                    });
                }
            }
        }

        /// <summary>Brings the news window's items in line with the news memory (a known item keeps its row).</summary>
        private static void FillNewsDetails()
        {
            foreach (var item in SubscribeList.NewsMemory.SubscribeNewsMemoryDict.ToArray())
            {
                if (item.Value == null || NewsVM.ObjNewsCollection.Any(n => n.NewsId == item.Value.NewsId))
                    continue;
                NewsVM.ObjNewsCollection.Add(new NewsModel
                {
                    NewsCategory = item.Value.NewsCategory,
                    NewsId = item.Value.NewsId,
                    NewsHeadline = item.Value.NewsHeadline,
                    ObjNewsURL = item.Value.NewsURL
                });
            }
        }

        /// <summary>The admin menu is shown to the admin role only.</summary>
        public void ADMINVisibility()
        {
            adminmenuvisi = Session.GETInstance.Role == Enumerations.Role.Admin.ToString() ? ConstantMessages.Visible : ConstantMessages.Collapsed;
        }

        /// <summary>
        /// Puts a message of the exchange or the broker at the top of the messaging window's list
        /// (on the window's thread, since the message pump runs on its own).
        /// </summary>
        public void MessageWindowShow(CommonMessagingWindowModel message)
        {
            Application.Current?.Dispatcher.BeginInvoke(new Action(() => CommonMessages.Insert(0, message)));
        }

        #region Login steps

        /// <summary>
        /// The admin's first step after the logon (MenuInstSettings on the back-office login):
        /// the admin trade files the incremental reading reads back are made, empty, where they
        /// are missing, so a first login reads an empty trade history.
        /// </summary>
        private static void staticDatatobincopiedinFullsnapshotdata()
        {
            foreach (string file in new[] { UI.AdminTradeEQBin, UI.AdminTradeCURBin, UI.AdminTradeCOMBin })
            {
                try
                {
                    string path = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, file));
                    if (!File.Exists(path))
                        File.WriteAllBytes(path, new byte[0]);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1);
                }
            }
        }

        private static void MenuInstSettings() => staticDatatobincopiedinFullsnapshotdata();

        /// <summary>After the logon: the market watch, which the broadcast feeds, is opened.</summary>
        private static void GetRespectiveFXB() => MenuTouchlineClick(null);

        /// <summary>After the logon: the main window is brought up again over the closed login screen.</summary>
        private static void Reup() => FocusOnMainWindow();

        /// <summary>After the back-office login: the market watch, which the broadcast feeds, is opened.</summary>
        private static void ActivateDataToProcessingGrids() => MenuTouchlineClick(null);

        /// <summary>One auction touchline row for each scrip of the auction master.</summary>
        private static void AddAuctionDataColumns()
        {
            foreach (int code in AuctionMaster.Keys.ToList())
                AuctionTouchLineVM.AddAuctionRow(code);
        }

        /// <summary>The auction touchline's rows take the auction broadcasts already received.</summary>
        private static void ShowAuctionInfo()
        {
            foreach (int code in AuctionMaster.Keys.ToList())
                AuctionTouchLineVM.OnAuctionBroadCastRecived(code);
            auctionTouchLineVM = AuctionTouchLineVM.GetInstance;
        }

        /// <summary>An open index graph is drawn again from the ticks it holds.</summary>
        private static void UpdateExportGraphDataInvertedlss()
        {
            if (Application.Current.Windows.OfType<SensexGraphView>().Any())
                SensexGraphViewModel.GetInstance.RegenerateGraph();
        }

        #endregion
    }
}
