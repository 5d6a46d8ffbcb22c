/*
 * Keeps the state of a broadcast settings window in static properties, and each setter raises
 * StaticPropertyChanged with a name taken from wn so that bindings refresh. Switching on multicast
 * or UDP through one of the two check properties sets the address label, port label, note
 * visibility, interface-IP enablement and port text. It also records the mode in
 * InternetBoltSettingsMode.BroadcastMode and copies the stored address, port and interface IP into
 * an open InternetBoltSettings window. The constructor reads that recorded mode to pick which
 * address to show. An escape command hides the window passed to it.
 */
namespace 슥
{
    using b;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.View.Settings;
    using System;
    using System.Linq;
    using System.Windows;

    internal class InternetBoltSettingsViewModel
    {
        /// <summary>
        /// These public fields raise no change event; the check setters and the constructor read
        /// them, so they need values before a mode is switched on for the window to show real text.
        /// </summary>
        public static string UdpAddress;
        public static string UdpPort;
        public static string MulticastAddress;
        public static string MulticastPort;
        public static string InterfaceIP;
        private static string _portTextContent;
        private static InternetBoltSettingsViewModel _instance;
        private static string _internetMultiCastIP;
        private static bool _interfaceIPEnable;
        private static string _titleText;
        private static string _portLabelText;
        private static string _noteVisibility;
        private static bool _multicastCheck;
        private static bool _udpCheck;
        private static string _addressText;
        private static string _groupText;
        private RelayCommand _shortCutEscape;

        /// <summary>
        /// Starts as an empty delegate, so RaiseStaticPropertyChanged can invoke it with no
        /// subscribers and no null check.
        /// </summary>
        public static event EventHandler<System.ComponentModel.PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static string InternetMode_PortTextContent
        {
            get
            {
                return _portTextContent;
            }
            set
            {
                _portTextContent = value;
                RaiseStaticPropertyChanged(wn.싗싋());
            }
        }

        /// <summary>
        /// Builds the shared instance on the first read and returns that same object on later
        /// reads.
        /// </summary>
        public static InternetBoltSettingsViewModel GetInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new InternetBoltSettingsViewModel();
                }
                return _instance;
            }
        }

        public static string InternetMultiCastIP
        {
            get
            {
                return _internetMultiCastIP;
            }
            set
            {
                _internetMultiCastIP = value;
                RaiseStaticPropertyChanged(wn.싗싨());
            }
        }

        public static bool InternetMode_InterfaceIPEnable
        {
            get
            {
                return _interfaceIPEnable;
            }
            set
            {
                _interfaceIPEnable = value;
                RaiseStaticPropertyChanged(wn.싗싻());
            }
        }

        public static string InternetModeTitleText
        {
            get
            {
                return _titleText;
            }
            set
            {
                _titleText = value;
                RaiseStaticPropertyChanged(wn.싗쌡());
            }
        }

        public static string InternetMode_PortLabelText
        {
            get
            {
                return _portLabelText;
            }
            set
            {
                _portLabelText = value;
                RaiseStaticPropertyChanged(wn.싗싶());
            }
        }

        public static string InternetMode_NoteVisibility
        {
            get
            {
                return _noteVisibility;
            }
            set
            {
                _noteVisibility = value;
                RaiseStaticPropertyChanged(wn.싗슫());
            }
        }

        /// <summary>
        /// Setting false only stores the value and raises the event, leaving labels and text boxes
        /// as they were; setting true does not clear the UDP check.
        /// </summary>
        public static bool Multicast_InternetModeSettingsCheck
        {
            get
            {
                return _multicastCheck;
            }
            set
            {
                _multicastCheck = value;
                RaiseStaticPropertyChanged(wn.싗슯());
                if (value)
                {
                    InternetMode_AddressText = wn.싗쌉();
                    InternetMode_PortLabelText = wn.싗싍();
                    InternetMode_NoteVisibility = wn.쌢싊();
                    // The interface IP box is enabled only for multicast; the UDP setter turns it
                    // off.
                    InternetMode_InterfaceIPEnable = true;
                    InternetMode_PortTextContent = MulticastPort;
                    // The constructor compares BroadcastMode against this same wn value to decide
                    // whether to show MulticastAddress or UdpAddress.
                    InternetBoltSettingsMode.BroadcastMode = wn.싧쌏();

                    // Takes the first open InternetBoltSettings window; when none is open the text
                    // boxes are skipped and only the static properties change.
                    var bolt_settings = Application.Current.Windows.OfType<InternetBoltSettings>().FirstOrDefault();
                    if (bolt_settings != null)
                    {
                        bolt_settings.txtAddress.Text = MulticastAddress;
                        bolt_settings.txtPort.Text = MulticastPort;
                        bolt_settings.txtInterfaceIP.Text = InterfaceIP;
                    }
                }
            }
        }

        /// <summary>
        /// Works like the multicast setter but uses UdpAddress and UdpPort, disables the interface
        /// IP box, and still copies InterfaceIP into it.
        /// </summary>
        public static bool UDP_InternetModeSettingsCheck
        {
            get
            {
                return _udpCheck;
            }
            set
            {
                _udpCheck = value;
                RaiseStaticPropertyChanged(wn.싗싸());
                if (value)
                {
                    InternetMode_AddressText = wn.싗쌝();
                    InternetMode_PortLabelText = wn.싗쌇();
                    InternetMode_NoteVisibility = wn.쌢심();
                    InternetMode_InterfaceIPEnable = false;
                    InternetMode_PortTextContent = UdpPort;
                    InternetBoltSettingsMode.BroadcastMode = wn.쌋쌀();

                    var bolt_settings = Application.Current.Windows.OfType<InternetBoltSettings>().FirstOrDefault();
                    if (bolt_settings != null)
                    {
                        bolt_settings.txtAddress.Text = UdpAddress;
                        bolt_settings.txtPort.Text = UdpPort;
                        bolt_settings.txtInterfaceIP.Text = InterfaceIP;
                    }
                }
            }
        }

        public static string InternetMode_AddressText
        {
            get
            {
                return _addressText;
            }
            set
            {
                _addressText = value;
                RaiseStaticPropertyChanged(wn.싗슿());
            }
        }

        public static string InternetModeGroupText
        {
            get
            {
                return _groupText;
            }
            set
            {
                _groupText = value;
                RaiseStaticPropertyChanged(wn.싗쌎());
            }
        }


        /// <summary>
        /// Creates the command on first access and reuses it afterwards.
        /// </summary>
        public RelayCommand ShortCut_Escape => this._shortCutEscape ?? (_shortCutEscape = new RelayCommand(new Action<object>(this.ExecuteEscape)));


        /// <summary>
        /// Expects an InternetBoltSettings window to be open already, because each FirstOrDefault
        /// result is used without a null check; only the address and interface IP boxes are filled
        /// here, not the port.
        /// </summary>
        public InternetBoltSettingsViewModel()
        {
            // Any recorded mode other than the multicast value, including an unset one, falls
            // through to UdpAddress.
            if (InternetBoltSettingsMode.BroadcastMode == wn.싧쌏())
             Application.Current.Windows.OfType<InternetBoltSettings>().FirstOrDefault().txtAddress.Text = MulticastAddress;

            else
             Application.Current.Windows.OfType<InternetBoltSettings>().FirstOrDefault().txtAddress.Text = UdpAddress;

            Application.Current.Windows.OfType<InternetBoltSettings>().FirstOrDefault().txtInterfaceIP.Text = InterfaceIP;
        }


        /// <summary>
        /// The as cast yields null for any parameter that is not an InternetBoltSettings, and the
        /// null-conditional call then does nothing; Hide only makes the window invisible without
        /// closing it.
        /// </summary>
        private void HideSettingsWindow(object parameter)
        {
            InternetBoltSettings window = parameter as InternetBoltSettings;
            window?.Hide();
        }


        /// <summary>
        /// The sender is null because the properties belong to the class rather than to an
        /// instance.
        /// </summary>
        private static void RaiseStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
        private void ExecuteEscape(object parameter) => this.HideSettingsWindow(parameter);
    }
}
