/*
 * Backs the personal download progress window: it shows the live trade count to admin users only
 * and swallows system-key F4 presses. The constructor sets the count's visibility from the session
 * role and subscribes to MemoryManager.UpdateMainWindowCount. Pushed counts flow through
 * ReceiveTradeCountPersonalDownload into TradeCount, whose setter notifies the view.
 */
using CommonFrontEnd.Common;
using System;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    public class PersonalDownloadProgressVM : BaseViewModel
    {
        #region Instance Variable()

        /// <summary>
        /// Visibility For Trade Count
        /// </summary>
        private string _tradeCountVisibilty;
        /// <summary>
        /// Trade Count
        /// </summary>
        private long _tradeCount;
        #endregion
        #region Properties()

        public string TradeCountVisibility
        {
            get { return _tradeCountVisibilty; }
            set
            {
                _tradeCountVisibilty = value;
                NotifyPropertyChanged("TradeCountVisibility");
            }
        }

        public long TradeCount
        {
            get
            {
                // A stored count of zero, whether never set or pushed as zero, is replaced by
                // MemoryManager.TradeCount when read.
                if (_tradeCount == 0)
                {
                    _tradeCount = MemoryManager.TradeCount;
                }
                return _tradeCount;
                
            }
            set { _tradeCount = value; NotifyPropertyChanged("TradeCount"); }
        }
        #endregion

        #region Common Event Handler()

        private RelayCommand<KeyEventArgs> _PersonalDownload_KeyDown;
        public RelayCommand<KeyEventArgs> PersonalDownload_KeyDown
        {
            get { return _PersonalDownload_KeyDown ?? (_PersonalDownload_KeyDown = new RelayCommand<KeyEventArgs>(handle => ExportKeyEvents(handle))); }
            set { _PersonalDownload_KeyDown = value; }
            
        }


        #endregion

        #region Constructor()

        public PersonalDownloadProgressVM()
        {
            TradeCountVisibility = "Collapsed";
            // Role is lowercased before the comparison; a null role yields null through ?.,
            // matches nothing and leaves the count Collapsed.
            if (SessionData.GETInstance.Role?.ToLower() == CommonConstants.ROLE_ADMIN)
            {
                TradeCountVisibility = "Visible";
            }
            else
            {
                TradeCountVisibility = "Collapsed";
            }
            MemoryManager.UpdateMainWindowCount += ReceiveTradeCountPersonalDownload;
        }
        #endregion

        #region Method()

        /// <summary>
        /// Trad Count
        /// </summary>
        /// <param name="count"></param>
        public void ReceiveTradeCountPersonalDownload(long count)
        {
            // Goes through the setter so the change notification fires and the bound count
            // refreshes for each pushed value.
            TradeCount = count;
        }

        /// <summary>
        /// A keystroke whose SystemKey is F4, as Alt+F4 reports it, ends up marked handled so it is
        /// not processed further, e.g. to close the window; other keys and a null argument pass
        /// through untouched.
        /// </summary>
        private void ExportKeyEvents(KeyEventArgs obj)
        {
            if (obj != null)
            {
                if ((obj.SystemKey == Key.F4) && ((obj.SystemKey == Key.LeftAlt) || (obj.SystemKey == Key.RightAlt)))
                {
                    obj.Handled = true;
                }
                else if ((obj.SystemKey == Key.Space) && ((obj.SystemKey == Key.LeftAlt) || (obj.SystemKey == Key.RightAlt)))
                {
                    obj.Handled = true;
                }
                else if (obj.SystemKey == Key.F4)
                {
                    obj.Handled = true;
                }
            }
        }
        #endregion
    }
}
