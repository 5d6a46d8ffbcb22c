/*
 * A window that edits split prices in bulk, bound to the single view-model returned by
 * SplitPriceBulkChangeVM.GetInstance and owned by the application's main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Concurrent;
using System.Windows;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for SplitPriceBulkChange.xaml
    /// </summary>
    public partial class SplitPriceBulkChange : Window
    {
        public SplitPriceBulkChange()
        {
            InitializeComponent();

            DataContext = SplitPriceBulkChangeVM.GetInstance;
            Owner = Application.Current.MainWindow;
            // Hiding the minimize and maximize buttons waits for SourceInitialized, because that
            // is when the window first has a native handle.
            SourceInitialized += OnSourceInitialized;

        }

        private void OnSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinMaxButtons(this);
        }
    }
}
