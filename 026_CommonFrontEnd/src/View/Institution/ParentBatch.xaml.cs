/*
 * Window for parent batches, bound to the shared ParentBatchVM instance and owned by the main
 * window. It is sized by SetOriginalSize once its native handle exists. Closing only hides it, so
 * reopening reuses this window and its view model.
 */
using System;
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for ParentBatch.xaml
    /// </summary>
    public partial class ParentBatch : Window
    {
        public ParentBatch()
        {
            InitializeComponent();
            DataContext = ViewModel.Institution.ParentBatchVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += OnWindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            // This runs last, once this window is hidden and the owner is re-enabled.
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        void OnWindowSourceInitialized(object sender, EventArgs e)
        {
            this.SetOriginalSize();
        }
    }
}
