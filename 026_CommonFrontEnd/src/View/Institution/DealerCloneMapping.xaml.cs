/*
 * Code-behind for the dealer clone mapping window, bound to the shared DealerCloneMappingVM
 * instance and owned by the main window.
 */
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    public partial class DealerCloneMapping
    {
        public DealerCloneMapping()
        {
            InitializeComponent();
            DataContext = DealerCloneMappingVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (x, y) =>
            {
                this.ApplyWindowStyle();
            };
        }

        public object MySelectedItem { get; private set; }
 
        /// <summary>
        /// The close is not cancelled, so the window really closes. Its location is saved and its
        /// dictionary entry is removed, but the owner is not re-enabled here.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(Name);
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
