/*
 * Backs the surveillance popup with a static message template, a lazily created shared instance
 * and two commands that both close the popup. The message lives in one static field behind a
 * static property that raises static change notifications, so all instances and bindings share one
 * text. Closing finds the first open SurveillancePopup, saves its position, gives input back to
 * its owner, removes it from the window registry and closes it. Any exception is only logged.
 */
using System;
using CommonFrontEnd.Common;
using System.Linq;
using System.Windows.Controls;
using Infrastructure;
namespace CommonFrontEnd.ViewModel
{
    class SurveillanceViewModel: BaseViewModel
    {
        /// <summary>
        /// The ##TotalCount## token is kept as written; nothing in this class replaces it.
        /// </summary>
        public static string surveillanceMsg = "Welcome to Example Brokerage Group!\n" +
               "We have ##TotalCount## restrictions on our platform as listed below:";
        
        static SurveillanceViewModel _objSurveillanceViewModel;
        private RelayCommand _Escape_ShortCut;
        private RelayCommand _Escape_OnWindowClose;
         
        /// <summary>
        /// SurveillanceMsg is static, so creating an instance with a message replaces the shared
        /// text for every user of the property.
        /// </summary>
        public SurveillanceViewModel(string _surveillanceMsg)
        {
            SurveillanceMsg = _surveillanceMsg;
        }

        /// <summary>
        /// Built on first access from the current static message and then reused; later calls
        /// return that same object.
        /// </summary>
        public static SurveillanceViewModel GetInstance
        {
            get
            {
                if (_objSurveillanceViewModel == null)
                {
                    _objSurveillanceViewModel = new SurveillanceViewModel(SurveillanceMsg);
                }
                return _objSurveillanceViewModel;
            }
        }

        public static String SurveillanceMsg
        {
            get
            {
                return surveillanceMsg;
            }
            set
            {
                // Non-null text raises the static change notification, while null is stored
                // without one, so bound views keep showing the old text.
                if (value != null)
                {
                    surveillanceMsg = value;
                    NotifyStaticPropertyChanged(nameof(SurveillanceMsg));
                }
                else if (value == null)
                    surveillanceMsg = value;
            }
        }
        public RelayCommand Escape_ShortCut
        {
            get
            {
                // The command is created once and cached, so bindings always get the same
                // RelayCommand instance.
                return _Escape_ShortCut ?? (_Escape_ShortCut = new RelayCommand(x => {
                    CloseSurveillancePopup(x);
                })); 
            }
        }
        public RelayCommand Escape_OnWindowClose
        {
            get
            {
                return _Escape_OnWindowClose ?? (_Escape_OnWindowClose = new RelayCommand(x => {
                    CloseSurveillancePopup(x);
                }));
            }
        }
        private void CloseSurveillancePopup(object x)
        {
            try
            {
                if (System.Windows.Application.Current != null)
                {
                    // Only the first SurveillancePopup among the application's open windows is
                    // handled.
                    View.SurveillancePopup openSurveillancePopup = System.Windows.Application.Current.Windows.OfType<View.SurveillancePopup>().FirstOrDefault();
                    CommonFunctions.SetWindowsLocation(openSurveillancePopup);
                    // The owner is re-enabled, focused and activated before the popup closes, so
                    // input returns to it.
                    if (openSurveillancePopup.Owner != null)
                    {
                        openSurveillancePopup.Owner.IsEnabled = true;
                        openSurveillancePopup.Owner.Focus();
                        openSurveillancePopup.Owner.Activate();
                    }
                    CommonFunctions.RemoveFromWindowsDict(openSurveillancePopup?.Name);
                    openSurveillancePopup.Close();
                }

            }
            catch (Exception e)
            {
                Logger.WriteLog("SurveillanceViewModel:Surveillance:OnChangedMarketType:Catch -" + e.StackTrace + e.Message);
            }
        }
    }
}
