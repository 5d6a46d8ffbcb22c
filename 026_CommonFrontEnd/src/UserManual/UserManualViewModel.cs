/*
 * View model behind a help guidelines window: it builds the help text once and closes that window
 * from two commands. The Escape shortcut and the OK button both end in CloseWindow, the OK path by
 * way of OkButtonExecute and OkExecute. CloseWindow finds an open HelpGuidelines window, removes
 * its name from the shared window registry, then closes it. GetInstance gives one lazily created
 * shared instance.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;


namespace UserManual
{
    class UserManualViewModel : BaseViewModel
    {
        /// <summary>
        /// Created on the first read of GetInstance and reused afterwards; the constructor is
        /// public, so separately constructed instances can still exist.
        /// </summary>
        private static UserManualViewModel instance;
        public static UserManualViewModel GetInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new UserManualViewModel();
                }
                return instance;
            }
        }

        private string guidelines;
        public string Guidelines
        {
            get { return guidelines; }
            set
            {
                guidelines = value;
                // The change notification lets a bound view show new text when Guidelines is
                // replaced after binding.
                NotifyPropertyChanged("Guidelines");
            }
        }

        private RelayCommand shortCutEscape;
        public RelayCommand ShortCut_Escape
        {
            get
            {
                // Built on first access and then reused, so each read returns the same command.
                return shortCutEscape ??
                  (shortCutEscape = new RelayCommand(EscapeExecute));
            }
        }

        private void CloseWindow(object obj)
        {
            // Takes only the first open HelpGuidelines window; if none is open, the method does
            // nothing.
            var win = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.HelpGuidelines>().FirstOrDefault();
            if (win != null)
            {
                // The name leaves the registry before the window closes, so the registry does not
                // keep an entry for a closed window.
                CommonFunctions.RemoveFromWindowsDict(win?.Name);
                win?.Close();
            }
        }


        private RelayCommand okButton;
        public RelayCommand OKButton
        {
            get
            {
                return okButton ??
                  (okButton = new RelayCommand(OkButtonExecute));
            }
        }

        private void OkExecute(object obj)
        {
            CloseWindow(obj);
        }



        public UserManualViewModel()
        {
            // The pieces are joined with one line break each, or two, which leaves a blank line,
            // after the first and fifth pieces.
            Guidelines =
                   b.wn.싙슪()
                + Environment.NewLine + Environment.NewLine + b.wn.싙쌄()
                + Environment.NewLine + b.wn.싙싴()
                + Environment.NewLine + b.wn.싙싦()
                + Environment.NewLine + b.wn.싙싃()
                + Environment.NewLine + Environment.NewLine + b.wn.싙싯()
                + Environment.NewLine + b.wn.싙싗()
                + Environment.NewLine + b.wn.싙싮()
                + Environment.NewLine + b.wn.싙쌛()
                + Environment.NewLine + b.wn.싙싂()
                + Environment.NewLine + b.wn.싙쌒()
                + Environment.NewLine + b.wn.싙식()
                + Environment.NewLine + b.wn.싙싣()
                + Environment.NewLine + b.wn.싙싈()
                + Environment.NewLine + b.wn.싙실()
                + Environment.NewLine + b.wn.싙싩()
                + Environment.NewLine + b.wn.싙싘()
                + Environment.NewLine + b.wn.싙슺()
                + Environment.NewLine + b.wn.싙쌁()
                + Environment.NewLine + b.wn.싙싊()
                + Environment.NewLine + b.wn.싙심()
                + Environment.NewLine + b.wn.싙싽()
                + Environment.NewLine + b.wn.싙슮()
                + Environment.NewLine + b.wn.싙쌕();
        }
        /// <summary>
        /// Escape closes the window by the same path as the OK button.
        /// </summary>
        private void EscapeExecute(object a) => CloseWindow(a);

        private void OkButtonExecute(object a)
        {
            OkExecute(a);
        }
    }
}
