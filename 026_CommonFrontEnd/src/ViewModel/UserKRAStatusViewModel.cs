/*
 * Backs the KRA status window. Five static string fields sit behind static properties that raise
 * static change notifications only when a non-null value differs from the stored one. A lazily
 * created shared instance is built from four of those values. Two commands both call
 * CloseUserKRAStatus, which saves the window's position, gives input back to its owner, removes it
 * from the window registry and hides the window instead of closing it. When no Application object
 * exists, it falls back to the static UserKRAStatus.userKRAStatusWindow.
 */
using System;
using System.Linq;
using CommonFrontEnd.Common;
using Infrastructure;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.ViewModel
{
    class UserKRAStatusViewModel : BaseViewModel
    {
        /// <summary>
        /// Holds the single instance handed out by GetInstance.
        /// </summary>
        static UserKRAStatusViewModel userKRAVM;
        /// <summary>
        /// These fields are public, so writing them directly skips the change notification that the
        /// matching properties raise.
        /// </summary>
        public static string investorName;
        public static string kraStatus;
        public static string brokerName;
        public static string brokerPhoneNo;
        public static string brokerEmail;
        RelayCommand _Escape_ShortCut;
        RelayCommand _Escape_OnWindowClose;
        /// <summary>
        /// The parameters are written to static properties, so every instance shares them. When
        /// GetInstance passes in the current static values, the equality check in each setter stops
        /// any notification.
        /// </summary>
        public UserKRAStatusViewModel(string _KRAStatus, string _BrokerName, string _BrokerPhoneNo, string _BrokerEmail)
        {
            KRAStatus = _KRAStatus;
            BrokerName = _BrokerName;
            BrokerPhoneNo = _BrokerPhoneNo;
            BrokerEmail = _BrokerEmail;
        }
        /// <summary>
        /// The first access fixes the instance; values that change later reach views through the
        /// static notifications, not through a new object.
        /// </summary>
        public static UserKRAStatusViewModel GetInstance
        {
            get
            {
                if (userKRAVM == null)
                {
                    userKRAVM = new UserKRAStatusViewModel(KRAStatus, BrokerName, BrokerPhoneNo, BrokerEmail);
                }
                return userKRAVM;
            }
        }

        /// <summary>
        /// Not set by the constructor, so it keeps whatever value was assigned to it earlier, or
        /// null.
        /// </summary>
        public static String InvestorNM
        {
            get
            {
                return investorName;
            }
            set
            {
                // For example, setting "Active" when the stored value is already "Active" does
                // nothing. Setting null clears the value without any notification.
                if (value != null && investorName != value)
                {
                    investorName = value;
                    NotifyStaticPropertyChanged("InvestorNM");
                }
                else if (value == null)
                    investorName = value;
            }
        }
        public static String KRAStatus
        {
            get
            {
                return kraStatus;
            }
            set
            {
                // The same rule applies as for InvestorNM: a notification is raised only for a
                // changed non-null value.
                if (value != null && kraStatus != value)
                {
                    kraStatus = value;
                    NotifyStaticPropertyChanged("KRAStatus");
                }
                else if (value == null)
                    kraStatus = value;
            }
        }
        public static String BrokerName
        {
            get
            {
                return brokerName;
            }
            set
            {
                if (value != null && brokerName != value)
                {
                    brokerName = value;
                    NotifyStaticPropertyChanged("BrokerName");
                }
                else if (value == null)
                    brokerName = value;
            }
        }

        public static String BrokerPhoneNo
        {
            get
            {
                return brokerPhoneNo;
            }
            set
            {
                if (value != null && brokerPhoneNo != value)
                {
                    brokerPhoneNo = value;
                    NotifyStaticPropertyChanged("BrokerPhoneNo");
                }
                else if (value == null)
                    brokerPhoneNo = value;
            }
        }
        public static String BrokerEmail
        {
            get
            {
                return brokerEmail;
            }
            set
            {
                if (value != null && brokerEmail != value)
                {
                    brokerEmail = value;
                    NotifyStaticPropertyChanged("BrokerEmail");
                }
                else if (value == null)
                    brokerEmail = value;
            }
        }
        public RelayCommand Escape_ShortCut
        {
            get
            {
                // The command is created once and cached for all later bindings.
                return _Escape_ShortCut ?? (_Escape_ShortCut = new RelayCommand(x => {
                    CloseUserKRAStatus(x);
                }));
            }
        }
        public RelayCommand Escape_OnWindowClose
        {
            get
            {
                return _Escape_OnWindowClose ?? (_Escape_OnWindowClose = new RelayCommand(x => {
                    CloseUserKRAStatus(x);
                }));
            }
        }
        private void CloseUserKRAStatus(object x)
        {
            try
            {
                if (System.Windows.Application.Current != null)
                {
                    // Only the first open UserKRAStatus window is handled.
                    View.UserKRAStatus openUKS = System.Windows.Application.Current.Windows.OfType<View.UserKRAStatus>().FirstOrDefault();
                    CommonFunctions.SetWindowsLocation(openUKS);
                    // The owner is re-enabled, focused and activated so it takes input again once
                    // this window goes away.
                    if (openUKS.Owner != null)
                    {
                        openUKS.Owner.IsEnabled = true;
                        openUKS.Owner.Focus();
                        openUKS.Owner.Activate();
                    }

                    CommonFunctions.RemoveFromWindowsDict(openUKS?.Name);
                    // Hide keeps the window object alive, so a hidden WPF window can be shown
                    // again, which a closed one cannot.
                    openUKS?.Hide();
                }
                else
                {
                    // Used only when Application.Current is null; the window is unregistered and
                    // hidden through its static reference.
                    if (UserKRAStatus.userKRAStatusWindow != null)
                    {
                        CommonFunctions.RemoveFromWindowsDict(UserKRAStatus.userKRAStatusWindow.Name);
                        UserKRAStatus.userKRAStatusWindow.Hide();
                    }
                }
            }
            catch (Exception e)
            {
                // Failures are written to the log and not rethrown, so the command never throws to
                // the caller.
                Logger.WriteLog("UserKRAStatusViewModel:UserKRAStatus:OnChangedMarketType:Catch -" + e.StackTrace + e.Message);
            }
        }
    }
}
