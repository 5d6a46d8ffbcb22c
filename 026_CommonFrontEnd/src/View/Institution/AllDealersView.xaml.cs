using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{

    /// <summary>
    /// This is the view to maintain the list of the trusted dealers
    /// </summary>
    public partial class AllDealersView : Window
    {
        /// <summary>
        /// Constructor of AllDealersView
        /// </summary>
        public AllDealersView()
        {
            this.InitializeComponent();
            // Bound to a single shared view model, so every opening shows the same dealer list
            // state.
            this.DataContext = AllDealersViewModel.GetInstance;

            this.Owner = Application.Current.MainWindow;
            // Maximize and minimize need the window handle, so this is hooked on
            // SourceInitialized.
            SourceInitialized += Window_SourceInitialized;
        }

        void Window_SourceInitialized(object sender, System.EventArgs e)
        {
            WindowExtensions.EnableMaximizeAndMinimize(this);
        }
    }
}
