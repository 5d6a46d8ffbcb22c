/*
 * Window for institution limit management, bound to the shared LimitManagementVM instance and
 * given the smaller size. No owner is set here, so the owner block in OnClosing acts only if a
 * caller set one. Closing clears the reply text, saves the position and hides the window.
 */
using System;
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for LimitManagementView.xaml
    /// </summary>
    public partial class LimitManagementView : Window
    {
        public LimitManagementView()
        {
            InitializeComponent();

            DataContext = ViewModel.Institution.LimitManagementVM.GetInstance;
            SourceInitialized += OnWindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            // The view model is shared, so this clears the old reply text before the window is
            // next opened.
            ViewModel.Institution.LimitManagementVM.GetInstance.ReplyBox = string.Empty;
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        void OnWindowSourceInitialized(object sender, EventArgs e)
        {
            this.SetSmallerSize();
        }
    }
}
