using System.Windows;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd
{
    /// <summary>
    /// The front end's start: the main window (the owner of every other window) and over it the
    /// login screen; the logon reply then sets up the main window for the user.
    /// </summary>
    public partial class App : Application
    {
        protected override void OnStartup(StartupEventArgs e)
        {
            base.OnStartup(e);
            MemoryManager.OnLogonReplyReceived = MainWindowVM.MemoryManager_OnLogonReplyReceived;
            MainWindow = new MainWindow();
            MainWindow.Show();
            MainWindowVM.GetInstance.LoginScreenClick(null);
        }
    }
}
