/*
 * Loads the gateway address and port from the Bolt ini parser when the view model is built, and
 * writes them back when the Save command runs. Saving checks both values first: the address must
 * parse as an IP address and the port must be an integer from 1 to 65535. On a failed check, Reply
 * names the problem and nothing is written.
 */
using System.Net;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Settings
{
    /// <summary>
    /// The bolt settings: the order gateway's address and port, kept in Bolt.ini
    /// ([TCPCommunication] CommunicationIP, CommunicationPort), where the gateway connection
    /// reads them when it connects.
    /// </summary>
    public class BoltSettingsVM : BaseViewModel
    {
        private const string Section = "TCPCommunication";
        private const string AddressKey = "CommunicationIP";
        private const string PortKey = "CommunicationPort";
        private const string InvalidAddress = "Invalid address";
        private const string InvalidPort = "Invalid port";
        private const string Saved = "Saved";

        private string _communicationIP;
        private string _communicationPort;
        private string _reply;
        private RelayCommand _save;

        public string CommunicationIP { get { return _communicationIP; } set { _communicationIP = value; NotifyPropertyChanged(); } }
        public string CommunicationPort { get { return _communicationPort; } set { _communicationPort = value; NotifyPropertyChanged(); } }
        public string Reply { get { return _reply; } set { _reply = value; NotifyPropertyChanged(); } }

        public RelayCommand Save
        {
            get { return _save ?? (_save = new RelayCommand(a => SaveSettings())); }
        }

        public BoltSettingsVM()
        {
            // The stored values are shown as read, without validation, so a bad entry in the file
            // appears here until the user corrects it and saves.
            CommunicationIP = MemoryManager.AsynchronousClient.ParserBoltIni.GetSetting(Section, AddressKey);
            CommunicationPort = MemoryManager.AsynchronousClient.ParserBoltIni.GetSetting(Section, PortKey);
        }

        /// <summary>Writes a valid address and port (1 to 65535) to Bolt.ini.</summary>
        private void SaveSettings()
        {
            IPAddress address;
            int port;
            if (!IPAddress.TryParse(CommunicationIP, out address))
            {
                Reply = InvalidAddress;
                return;
            }
            // For example, "abc", "0" and "70000" each fail here and return before anything is
            // written.
            if (!int.TryParse(CommunicationPort, out port) || port < 1 || port > 65535)
            {
                Reply = InvalidPort;
                return;
            }
            // Both keys are set in the parser before the file is written, so a successful save
            // stores the address and port together.
            MemoryManager.AsynchronousClient.ParserBoltIni.AddSetting(Section, AddressKey, CommunicationIP);
            MemoryManager.AsynchronousClient.ParserBoltIni.AddSetting(Section, PortKey, CommunicationPort);
            MemoryManager.AsynchronousClient.ParserBoltIni.SaveSettings(MemoryManager.AsynchronousClient.BoltINIPath.ToString());
            Reply = Saved;
        }
    }
}
