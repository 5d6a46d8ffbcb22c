/*
 * Keeps the user's choice between an old and a new AD2TR download format. Two bound flags set one
 * static index, 0 for old and 1 for new. The constructor seeds it from the session's IsAD2TRFormat
 * text, and the close command saves it to the settings parser before hiding the AD2TRFormat
 * window.
 */
using System;
using System.Linq;
using Microsoft.Win32;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Trade;


namespace CommonFrontEnd.ViewModel.PersonalDownload
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    class PersonalSettingVM : BaseViewModel
    {
        /// <summary>
        /// Shared by every instance; only a flag being set to true changes it, so setting a flag to
        /// false leaves the last choice in place.
        /// </summary>
        public static int AD2TRForamtSelectedIndex;

        private bool isold = true;
        public bool isOldformat
        {
            get { return isold; }
            set { isold = value; NotifyPropertyChanged("isOldformat"); if (value == true) { AD2TRForamtSelectedIndex = 0; return; } }
        }

        private bool isnew;
        public bool isNewformat
        {
            get { return isnew; }
            set { isnew = value; NotifyPropertyChanged("isNewformat"); if (value == true) { AD2TRForamtSelectedIndex = 1; return; } }
        }

        /// <summary>
        /// Null, empty or "Old" selects index 0 and "New" selects index 1; any other text calls no
        /// setter, so isOldformat stays true from its initializer while the index keeps its prior
        /// value.
        /// </summary>
        public PersonalSettingVM()
        {
            string value = SessionData.GETInstance.IsAD2TRFormat;
            if (String.IsNullOrEmpty(value))
            {
                isOldformat = true;
                isNewformat = false;
            }
            if (value == "Old")
            {
                isOldformat = true;
                isNewformat = false;
            }
            if (value == "New")
            {
                isNewformat = true;
                isOldformat = false;
            }
        }
        #region Command()

        private RelayCommand _btnCloseClick;
        public RelayCommand btnCloseClick
        {
            get
            {
                return _btnCloseClick ?? (_btnCloseClick = new RelayCommand(param => this.Close(param)));
            }
        } 



        #endregion

        #region Method()

        /// <summary>
        /// Does nothing when no AD2TRFormat window exists; otherwise saves the index as text, e.g.
        /// "1" for new, under section PersonalDownloadSetting and key AD2TRFormat, then hides the
        /// window. Any exception is logged and swallowed.
        /// </summary>
        private void Close(object obj)
        {
            try
            {
                AD2TRFormat personalSetting = Application.Current.Windows.OfType<AD2TRFormat>().FirstOrDefault();
                if (personalSetting != null)
                {

                    MainWindowVM.parser.AddSetting("PersonalDownloadSetting", "AD2TRFormat", AD2TRForamtSelectedIndex.ToString());
                    MainWindowVM.parser.SaveSettings();

                    if (personalSetting.IsVisible != false)
                        personalSetting.Hide();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }
        }
        #endregion
    }
}
