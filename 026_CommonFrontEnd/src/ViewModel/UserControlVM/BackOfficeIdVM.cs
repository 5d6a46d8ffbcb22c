/*
 * Holds static, app-wide user data for back-office id selection: a user list, a dropdown list of
 * back-office ids and the selected client id. Setting LoginDetails rebuilds BkOfficeIdList from
 * UserCollection, so InitializeUserCollection must run first or the list holds only Constants.ALL.
 * Static changes are announced through StaticPropertyChanged using constant property names.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using Utilities;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel.UserControlVM
{
    public class BackOfficeIdVM: INotifyPropertyChanged
    {
        #region "Implement INotifyPropertyChanged Interface"
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Starts with an empty delegate so NotifyStaticPropertyChanged can invoke it without a
        /// null check when nobody has subscribed.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        private void NotifyPropertyChanged(string opPropertyName = "")
        {
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                var e = new PropertyChangedEventArgs(opPropertyName);
                PropertyChanged(this, e);
            }

        }
        #endregion

        public static UtilityLoginDetails uLD;
        public static UtilityLoginDetails LoginDetails
        {
            get { return uLD; }
            set { uLD = value; NotifyPropertyChanged(); }
        }
        public BackOfficeIdVM()
        {

        }
        /// <summary>
        /// This private static overload is called only by the LoginDetails setter. It builds a new
        /// collection, so the BkOfficeIdList setter sees a new reference and raises its
        /// notification. Example: users with back-office ids B1 and B2 give ALL, B1, B2, and
        /// duplicates are kept.
        /// </summary>
        private static void NotifyPropertyChanged()
        {
            BkOfficeIdList = new ObservableCollection<string>();
            BkOfficeIdList.Add(Constants.ALL);
            if (UserCollection != null)
            {
                foreach (UserDetails item_UserClient in UserCollection)
                {
                    BkOfficeIdList.Add(item_UserClient.BackOfficeId);
                }
            }
        }
        private static ObservableCollection<string> m_BkOfficeIdList;
        public static ObservableCollection<string> BkOfficeIdList
        {
            get { return m_BkOfficeIdList; }
            set
            {
                if (m_BkOfficeIdList != value)
                {
                    m_BkOfficeIdList = value;
                    NotifyStaticPropertyChanged(Constants.MBKOFFICEIDLIST);
                }
            }

        }
        public static string _VMClientIdSelectionChngd;
        public static string VMClientIdSelectionChngd
        {
            get { return _VMClientIdSelectionChngd; }
            set 
            {
                // Non-null ids are stored upper-cased. The notification is raised on every set,
                // even when the value is unchanged.
                if (value == null)
                    _VMClientIdSelectionChngd = value;
                else
                    _VMClientIdSelectionChngd = value.ToUpper();
                
                NotifyStaticPropertyChanged(Constants.MVMCLIENTIDSELECTIONCHNGD); 
            }
        }
        private static List<UserDetails> _UserCollection;

        public static List<UserDetails> UserCollection
        {
            get { return _UserCollection; }
            set { _UserCollection = value; }
        }

        public static string GetUserIdforUser(string strUser)
        {
            // Null and ALL both return ALL at once. Any other value needs UserCollection to be
            // set, because Count on a null list throws.
            if (strUser == null || strUser == Constants.ALL)
                return Constants.ALL;

            string strUsId = Constants.ALL;
            int cnt = UserCollection.Count();
            object ch = new object();
            // Collects every user whose LoginId equals strUser. Take(cnt) keeps all matches, and
            // ToArray yields a UserDetails[], so the cast below succeeds. With no match, ALL is
            // returned.
            ch = (from it in UserCollection
                  where it.LoginId == strUser
                  select it).AsParallel().Take(cnt).ToArray();

            UserDetails[] uD = (UserDetails[])ch;

            if (uD.Length > 0)
                strUsId = uD[0].UserId;
            return strUsId;
        }

        public Hashtable mobjInstClient;
        public Hashtable InstClient
        {
            get
            {
                return mobjInstClient;
            }
            set
            {
                mobjInstClient = value;
            }
        }

        /// <summary>
        /// Keeps the caller's list reference rather than a copy, so later changes to that list show
        /// up here. It does not rebuild BkOfficeIdList.
        /// </summary>
        public static void InitializeUserCollection(List<UserDetails> usrColl)
        {
            UserCollection = new List<UserDetails> { };
            UserCollection = usrColl;

        }
    }
}
