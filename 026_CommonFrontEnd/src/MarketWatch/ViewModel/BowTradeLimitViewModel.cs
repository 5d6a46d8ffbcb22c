/*
 * Holds the margin figures for a trade limit window and pushes them to the UI through one static
 * change event. The constructor and the refresh command both send a margin position request.
 * FillBowListMarginPositionReply takes a reply, decodes its byte fields into the static string
 * properties, and each setter raises StaticPropertyChanged. A non-zero reply code shows a warning
 * box instead. Since all figures are static, every instance of this view model shares the same
 * values.
 */
using BowListMarginPositionReply = BroadcastReceiver.BowListMarginPositionReply;
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.BOWMessageStructure;
using CommonFrontEnd.Processor.BOW;


using System.ComponentModel;

using CommonFrontEnd.View.Trade;

namespace MarketWatch.ViewModel
{
    class BowTradeLimitViewModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Starts with an empty delegate, so raising the event never needs a null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Set by CloseEscape to the window it found, or to null.
        /// </summary>
        public static BowTradeLimit _bowTradeLimit = null;

        /// <summary>
        /// Static backing fields stay null until the first successful reply and then keep their
        /// last values.
        /// </summary>
        private static string _cashDeposit;
        private static string _additionalDeposit;
        private static string _usedMargin;
        private static string _despositRemaining;
        private static string _profitLoss;
        private static string _mtm;
        private static string _equitySales;

        /// <summary>
        /// The sender is null because the properties belong to no instance.
        /// </summary>
        private static void OnStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        public static string CashDeposit
        {
            get => _cashDeposit;
            set
            {
                _cashDeposit = value;
                OnStaticPropertyChanged(b.wn.시싦());
            }
        }

        public static string AdditionalDeposit
        {
            get => _additionalDeposit;
            set
            {
                _additionalDeposit = value;
                OnStaticPropertyChanged(b.wn.시싃());
            }
        }

        public static string UsedMargin
        {
            get => _usedMargin;
            set
            {
                _usedMargin = value;
                OnStaticPropertyChanged(b.wn.시싯());
            }
        }

        public static string DespositRemaining
        {
            get => _despositRemaining;
            set
            {
                _despositRemaining = value;
                OnStaticPropertyChanged(b.wn.시싗());
            }
        }

        public static string ProfitLoss
        {
            get => _profitLoss;
            set
            {
                _profitLoss = value;
                OnStaticPropertyChanged(b.wn.시싮());
            }
        }

        public static string MTM
        {
            get => _mtm;
            set
            {
                _mtm = value;
                OnStaticPropertyChanged(b.wn.시쌛());
            }
        }

        public static string EquitySales
        {
            get => _equitySales;
            set
            {
                _equitySales = value;
                OnStaticPropertyChanged(b.wn.시싂());
            }
        }
        /// <summary>
        /// Sends the same request as the constructor and logs any exception, so a failed request
        /// does not escape the command.
        /// </summary>
        private void RefreshData()
        {
            try
            {
                BowProcessor.GetBowListMarginPositionRequest();
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception);
            }
        }
        private RelayCommand _bowTradeLimitRefresh;
        /// <summary>
        /// Created on first access and reused after that.
        /// </summary>
        public RelayCommand BowTradeLimitRefresh => _bowTradeLimitRefresh ?? (_bowTradeLimitRefresh = new RelayCommand(x => RefreshData()));

        private RelayCommand _closeWindowsOnEscape;
        /// <summary>
        /// The command parameter reaches CloseEscape, which ignores it.
        /// </summary>
        public RelayCommand CloseWindowsOnEscape => _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(x => CloseEscape(x)));

        /// <summary>
        /// Requests data at once, so the figures update only when a reply is filled in. Until then,
        /// bindings show whatever static values are already there.
        /// </summary>
        public BowTradeLimitViewModel()
        {

            try
            {
                BowProcessor.GetBowListMarginPositionRequest();
            }
            catch (Exception exception)
            {

                ExceptionUtility.LogError(exception);
            }
        }
        public static void CloseEscape(object Win)
        {
            // Closes only the first open BowTradeLimit window. If none is open, nothing happens.
            _bowTradeLimit = Application.Current.Windows.OfType<BowTradeLimit>().FirstOrDefault();
            if (_bowTradeLimit != null)
                _bowTradeLimit.Close();
        }


        public static void FillBowListMarginPositionReply(BowListMarginPositionReply BLMgReply)
        {
                try
                {
                    // A code of zero means success. Any other code leaves all current figures
                    // unchanged.
                    if (BLMgReply.ReplyCode.Equals(0))
                    {
                        // Fields arrive as fixed-length ASCII padded with zero bytes, and TrimEnd
                        // strips that padding. For example, the bytes for "1500" followed by two
                        // zero bytes become "1500".
                        CashDeposit = System.Text.Encoding.ASCII.GetString(BLMgReply.CashDeposit).TrimEnd((char)0);
                        AdditionalDeposit = System.Text.Encoding.ASCII.GetString(BLMgReply.AdditionalDeposit).TrimEnd((char)0);
                        ProfitLoss = System.Text.Encoding.ASCII.GetString(BLMgReply.PLMargin).TrimEnd((char)0);
                        MTM = System.Text.Encoding.ASCII.GetString(BLMgReply.MTMMargin).TrimEnd((char)0);
                        EquitySales = System.Text.Encoding.ASCII.GetString(BLMgReply.EquitySales).TrimEnd((char)0);

                        // Each assignment raises its own notification, so one reply produces seven
                        // change events.
                        UsedMargin = System.Text.Encoding.ASCII.GetString(BLMgReply.DepositUsed).TrimEnd((char)0);
                        DespositRemaining = System.Text.Encoding.ASCII.GetString(BLMgReply.DepositRemaining).TrimEnd((char)0);
                    }
                    else
                    {
                        // The reply's own text, with its padding trimmed, becomes the warning
                        // shown to the user.
                        MessageBox.Show(System.Text.Encoding.ASCII.GetString(BLMgReply.ReplyMsg).TrimEnd((char)0), CommonFrontEnd.View.BowNotice.BowLabel.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                catch (Exception ex)
                {
                    // A failure partway through, such as a null byte array making GetString throw,
                    // keeps the properties already set. The ones after it keep their old values.
                    ExceptionUtility.LogError(ex);
                }
        }
    }
}
