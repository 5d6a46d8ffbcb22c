/*
 * View model for a messages window, showing the messages file's text through FileText. The
 * constructor reads the file once, and nothing here reloads it. The escape command finds the
 * window whose DataContext is this instance, stores its location, returns focus to its owner
 * window and then closes it.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using CommonFrontEnd.Common;
using System.Net.Sockets;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.View.Order;
namespace MarketWatch
{
    using Resources = CommonFrontEnd.Resources;
    class Messages : BaseViewModel
    {
        string _FileText;
        public string FileText
        {
            get => _FileText;
            // The setter raises no change notification itself.
            set => _FileText = value;
        }
        RelayCommand _CloseWindowsOnEscape;
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // The command is built on first access and cached, so every binding shares one
                // instance.
                return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(obj =>
                {
                    // Looks up the open window bound to this view model; when none is open the command
                    // does nothing.
                    Window Messages = Application.Current.Windows.OfType<Window>().FirstOrDefault(w => w.DataContext == this);
                    if (Messages == null)
                        return;
                    CommonFunctions.SetWindowsLocation(Messages);
                    // The owner is re-enabled and activated before Close so that input goes back
                    // to it.
                    if (Messages.Owner != null)
                    {
                        Messages.Owner.IsEnabled = true;
                        Messages.Owner.Focus();
                        Messages.Owner.Activate();
                    }
                    Messages?.Close();
                }));
            }
        }
        public Messages()
        {
            try
            {
                // A missing file gives empty text. A read failure is logged and leaves FileText
                // null.
                if (File.Exists(Resources.MessagesFilename))
                    FileText = File.ReadAllText(Resources.MessagesFilename, Encoding.Default);
                else
                    FileText = string.Empty;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Resources.LOGPath);
            }
        }

    }
}
