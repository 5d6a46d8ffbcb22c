/*
 * Shows a window backed by its own VarPercentageBroadcastVM. When closed, the window saves its
 * location, drops its registration and hides instead of being destroyed, then returns focus to the
 * main window.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.ComponentModel;
    using System.Windows;

    /// <summary>
    /// Interaction logic for VarPercentageBroadcast.xaml
    /// </summary>
    public partial class VarPercentageBroadcast : Window
    {
        public VarPercentageBroadcast()
        {
            this.InitializeComponent();

            this.DataContext = new VarPercentageBroadcastVM();
            this.SourceInitialized += SettingSizeLocation;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Setting Cancel after base.OnClosing overrides any Closing handler, so the instance
            // survives for reuse.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void SettingSizeLocation(object sender, EventArgs e)
        {
            WindowExtensions.SetSizeAndLocation(this);
        }

        private void VarPercentageBroadcast_MouseLeftButtonUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Each left-button release re-registers the window under its Name.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
