''' <summary>
''' The multicast settings are those of the broadcast relay (DirectController), kept in its config
''' file beside the program: the same file, node and keys that modMDI.SaveMulticastSettings and the
''' relay itself read.
''' </summary>
Friend NotInheritable Class ConfigFile
    ''' <summary>
    ''' The folder and the file name each begin with a backslash, and the file name is that of the
    ''' relay's executable with ".config" added.
    ''' </summary>
    Public Const ModuleMulticastSettingFilePath As String = "\"
    Public Const ModuleMulticastSettingFileName As String = "\DirectController.exe.config"
    ''' <summary>
    ''' This is an XPath to the appSettings node of a .NET config file. Each setting under it is an
    ''' element whose attribute named by Key holds the setting's name and whose attribute named by
    ''' Value holds its text.
    ''' </summary>
    Public Const Configurations As String = "configuration/appSettings"
    Public Const Key As String = "key"
    Public Const Value As String = "value"
    Public Const dotoperator As String = "."
    ''' <summary>
    ''' The multicast group IP keys, one per feed: combined equity, derivative, derivative LPP,
    ''' currency and commodity. The combined key has the BSEEQ prefix while the other four share the
    ''' ZALVITRO prefix.
    ''' </summary>
    Public Const tick_multicast_groupip_comibined As String = "BSEEQMultiCastIP"
    Public Const tick_multicast_groupip_der As String = "ZALVITRODerivativeMultiCastIP"
    Public Const tick_multicast_groupip_LPP As String = "ZALVITRODerivativeMultiCastIP_LPP"
    Public Const tick_multicast_groupip_curr As String = "ZALVITROCurrencyMultiCastIP"
    Public Const tick_multicast_groupip_comm As String = "ZALVITROCommodityMultiCastIP"
    ''' <summary>
    ''' The port keys follow the same five feeds, in the same order as the group IP keys.
    ''' </summary>
    Public Const tick_multicast_port_combined As String = "BSEEQMultiCastPort"
    Public Const tick_multicast_port_der As String = "ZALVITRODerivativeMultiCastPort"
    Public Const tick_multicast_port_LPP As String = "ZALVITRODerivativeMultiCastPort_LPP"
    Public Const tick_multicast_port_curr As String = "ZALVITROCurrencyMultiCastPort"
    Public Const tick_multicast_port_comm As String = "ZALVITROCommodityMultiCastPort"
    ''' <summary>
    ''' The address and port on which the relay listens for TCP clients, kept apart from the
    ''' multicast feeds.
    ''' </summary>
    Public Const tcp_clientlisten_ip As String = "ClientListenIP"
    Public Const tcp_clientlisten_port As String = "ClientListenPort"
    ''' <summary>
    ''' These are the on/off flags per feed. LPP has no flag of its own, though it has its own IP,
    ''' port and interface keys.
    ''' </summary>
    Public Const tick_multicast_EQ_YN As String = "IsBSEEQ"
    Public Const tick_multicast_der_YN As String = "IsZALVITRODerivative"
    Public Const tick_multicast_curr_YN As String = "IsZALVITROCurrency"
    Public Const tick_multicast_comm_YN As String = "IsZALVITROCommodity"
    ''' <summary>
    ''' The local interface IP keys, again one for each of the five feeds.
    ''' </summary>
    Public Const multicast_interface_ip_EQ As String = "BSEEQMultiCastInterfaceIP"
    Public Const multicast_interface_ip_Der As String = "ZALVITRODerivativeMultiCastInterfaceIP"
    Public Const multicast_interface_ip_LPP As String = "ZALVITRODerivativeMultiCastInterfaceIP_LPP"
    Public Const multicast_interface_ip_Curr As String = "ZALVITROCurrencyMultiCastInterfaceIP"
    Public Const multicast_interface_ip_comm As String = "ZALVITROCommodityMultiCastInterfaceIP"
End Class

''' <summary>
''' The messages of the multicast settings screen.
''' </summary>
Friend NotInheritable Class MsgBoxConstants
    ''' <summary>
    ''' There is one message for each feed and field pair that has a key in ConfigFile. The on/off
    ''' flags have no message.
    ''' </summary>
    Public Const EQ_Mcast_IP_Invalid As String = "Invalid equity multicast IP."
    Public Const Der_Mcast_IP_Invalid As String = "Invalid derivative multicast IP."
    Public Const DerLPP_Mcast_IP_Invalid As String = "Invalid derivative LPP multicast IP."
    Public Const Curr_Mcast_IP_Invalid As String = "Invalid currency multicast IP."
    Public Const Comm_Mcast_IP_Invalid As String = "Invalid commodity multicast IP."
    Public Const EQ_Port_Invalid As String = "Invalid equity multicast port."
    Public Const Der_Port_Invalid As String = "Invalid derivative multicast port."
    Public Const DerLPP_Port_Invalid As String = "Invalid derivative LPP multicast port."
    Public Const Curr_Port_Invalid As String = "Invalid currency multicast port."
    Public Const Comm_Port_Invalid As String = "Invalid commodity multicast port."
    Public Const EQ_interfaceIP_Invalid As String = "Invalid equity interface IP."
    Public Const Der_interfaceIP_Invalid As String = "Invalid derivative interface IP."
    Public Const DerLPP_interfaceIP_Invalid As String = "Invalid derivative LPP interface IP."
    Public Const Curr_interfaceIP_Invalid As String = "Invalid currency interface IP."
    Public Const Comm_interfaceIP_Invalid As String = "Invalid commodity interface IP."
    Public Const Client_Listen_IP_Invalid As String = "Invalid client listen IP."
    Public Const Client_Listen_Port_Invalid As String = "Invalid client listen port."
    ''' <summary>
    ''' This is the only message here that reports success and not a rejected value.
    ''' </summary>
    Public Const Update_Multicast_Settings As String = "Multicast settings updated."
End Class

''' <summary>
''' The font that the designer gives the screen's controls: the one of the GUI controls.
''' </summary>
Friend NotInheritable Class CmpConfig
    ''' <summary>
    ''' Being Shared ReadOnly, this is set once when the class is first used and takes whatever
    ''' GUI.GUIFonts.FONTNAME holds.
    ''' </summary>
    Public Shared ReadOnly FontNameOrFamily As String = GUI.GUIFonts.FONTNAME
End Class
