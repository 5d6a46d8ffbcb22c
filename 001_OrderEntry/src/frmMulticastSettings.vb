' Edits the module's multicast feeds and client-listen endpoint, which are stored as key/value
' elements in an XML settings file beside the executable. On load, the local IPv4 addresses fill
' five interface lists. The file is then read, and each recognised key fills a checkbox, a text
' box or a list selection. Five segment checkboxes enable or disable their setting groups through
' one shared handler, which LoadForm also calls once. Update checks the fields of checked segments
' plus the client-listen pair; only when every check passes does it rewrite the matching values in
' that same file, save it and close the form, while Cancel closes without writing.
Imports System.Xml
Imports GUI
Imports Infrastructure.Logger
Imports CT = Constants.TABS
Imports SocketConnection.frmConnectionStatus
Imports Utilities
Imports UserConfiguration
Imports System.Net.Sockets
Imports System.IO
Imports Why = Infrastructure.SharedMemory
Imports LockControl = Infrastructure
Imports System.Threading.Thread
Imports Constants
Imports System.Net

''' <summary>
''' Values pass between the controls and the XML file only through local variables, so every load
''' and every save reads the file afresh from disk.
''' </summary>
Public Class frmMulticastSettings

    Private Sub frmMulticastSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The form is placed at the origin before any data is read. LoadForm catches and reports
        ' its own errors, so nothing escapes from this handler.
        Me.Location = New Point(0, 0)
        LoadForm()
    End Sub

    ''' <summary>
    ''' Fills the form in two stages: the interface lists first, then every setting read from the
    ''' file. The lists must be filled first because the interface values are applied through
    ''' SelectedItem, which picks among items already present. Values go into locals first and reach
    ''' the controls only after the whole file has been scanned.
    ''' </summary>
    Private Sub LoadForm()
        Dim strDerMulticastIP As String
        Dim intDerMulticastPort As Integer
        Dim strCommMulticastIP As String
        Dim intCommMulticastPort As Integer
        Dim strCurrMulticastIP As String
        Dim intCurrMulticastPort As Integer
        Dim strEQMulticastIP As String
        Dim intEQMulticastPort As Integer
        Dim strDerLPPMulticastIP As String
        Dim intDerLPPMulticastPort As Integer
        Dim strClientListenIP As String
        Dim intClientListenPort As Integer
        Dim blnDerMulticast As Boolean
        Dim blnCommMulticast As Boolean
        Dim blnCurrMulticast As Boolean
        Dim blnEQMulticast As Boolean
        Dim strDerInterfaceIP As String
        Dim strCommInterfaceIP As String
        Dim strCurrInterfaceIP As String
        Dim strEQInterfaceIP As String
        Dim strDerLPPInterfaceIP As String
        Try
            'Get the List of Network Address
            PopulateNetworkAddresses()

            'Take the Multicast IP addresses, Multicast Ports, Interface IPs and Client Listen settings from the config file and display them in the screen.
            strEQMulticastIP = ""
            ' Locals start empty, so a key missing from the file shows as a blank box. Port locals
            ' keep the Integer default and show as 0, and flags keep False, which leaves that
            ' segment unchecked.
            strDerMulticastIP = ""
            strDerLPPMulticastIP = ""
            strCurrMulticastIP = ""
            strCommMulticastIP = ""
            strClientListenIP = ""

            strEQInterfaceIP = ""
            strDerInterfaceIP = ""
            strDerLPPInterfaceIP = ""
            strCurrInterfaceIP = ""
            strCommInterfaceIP = ""
            Dim filePath As String = String.Concat(Application.StartupPath, ConfigFile.ModuleMulticastSettingFilePath)

            Dim configXMLDoc As New System.Configuration.ConfigXmlDocument
            ' String.Concat adds no separator between the startup folder and the file name
            ' constant. The same path is used again by SaveMulticastSettings when it writes.
            configXMLDoc.Load(String.Concat(Application.StartupPath, ConfigFile.ModuleMulticastSettingFileName))

            ' If the configurations node is absent, SelectSingleNode returns Nothing and reading
            ' ChildNodes throws, so the load ends in the catch with no field filled.
            Dim nodeList As XmlNodeList = configXMLDoc.SelectSingleNode(ConfigFile.Configurations).ChildNodes
            ' Every element under the configurations node must carry the key and value attributes. A
            ' node without them throws, and the catch then leaves the rest of the form unfilled.
            ' Keys match after trimming and ignoring case.
            For Each node As XmlNode In nodeList
                ' Comments, whitespace and other non-element nodes have no key attribute and are
                ' skipped.
                If node.NodeType <> XmlNodeType.Element Then Continue For
                ' Each key is tested against the known constants in turn, and the first match
                ' wins. Keys that match none are ignored. If the same key appears twice, the later
                ' element overwrites the earlier value.
                If node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_comibined.ToUpper Then
                    strEQMulticastIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_der.ToUpper Then
                    strDerMulticastIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_LPP.ToUpper Then
                    strDerLPPMulticastIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_curr.ToUpper Then
                    strCurrMulticastIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_comm.ToUpper Then
                    strCommMulticastIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_combined.ToUpper Then
                    ' CInt turns text such as "5000" into 5000. Text that is not numeric throws,
                    ' and the load ends in the catch with the remaining fields unset.
                    intEQMulticastPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_der.ToUpper Then
                    intDerMulticastPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_LPP.ToUpper Then
                    intDerLPPMulticastPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_curr.ToUpper Then
                    intCurrMulticastPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_comm.ToUpper Then
                    intCommMulticastPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tcp_clientlisten_ip.ToUpper Then
                    strClientListenIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tcp_clientlisten_port.ToUpper Then
                    intClientListenPort = CInt(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.tick_multicast_EQ_YN.ToUpper Then
                    ' CBool accepts "True" or "False" in any letter case, as well as numeric text,
                    ' where 0 gives False. The save writes the flags back as True or False, which
                    ' this line reads again on the next load.
                    blnEQMulticast = CBool(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.tick_multicast_der_YN.ToUpper Then
                    blnDerMulticast = CBool(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.tick_multicast_curr_YN.ToUpper Then
                    blnCurrMulticast = CBool(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.tick_multicast_comm_YN.ToUpper Then
                    blnCommMulticast = CBool(node.Attributes(ConfigFile.Value).Value)
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.multicast_interface_ip_EQ.ToUpper Then
                    strEQInterfaceIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.multicast_interface_ip_Der.ToUpper Then
                    strDerInterfaceIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.multicast_interface_ip_LPP.ToUpper Then
                    strDerLPPInterfaceIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.multicast_interface_ip_Curr.ToUpper Then
                    strCurrInterfaceIP = node.Attributes(ConfigFile.Value).Value
                ElseIf node.Attributes(ConfigFile.Key).Value.Trim().ToUpper() = ConfigFile.multicast_interface_ip_comm.ToUpper Then
                    strCommInterfaceIP = node.Attributes(ConfigFile.Value).Value
                End If
            Next

            If blnEQMulticast Then
                ckbEQMulticast.Checked = True
            Else
                ckbEQMulticast.Checked = False
            End If
            ' The LPP checkbox has no flag of its own in the file. Both derivative boxes follow
            ' the derivative flag here.
            If blnDerMulticast Then
                ckbDerivativeMulticast.Checked = True
                ckbDerivativeMulticastLPP.Checked = True
            Else
                ckbDerivativeMulticast.Checked = False
                ckbDerivativeMulticastLPP.Checked = False
            End If
            If blnCurrMulticast Then
                ckbCurrencyMulticast.Checked = True
            Else
                ckbCurrencyMulticast.Checked = False
            End If
            If blnCommMulticast Then
                ckbCommodityMulticast.Checked = True
            Else
                ckbCommodityMulticast.Checked = False
            End If
            ' Setting Checked raises CheckedChanged only when the value actually changes. This
            ' explicit call brings the group states in line even when a box already held the
            ' loaded value.
            DisableBasedOnCheckbox()

            txtEQMulticastIP.Text = strEQMulticastIP
            txtDerMulticastIP.Text = strDerMulticastIP
            txtDerLPPMulticastIP.Text = strDerLPPMulticastIP
            txtCurrMulticastIP.Text = strCurrMulticastIP
            txtCommMulticastIP.Text = strCommMulticastIP

            ' A port key that was missing from the file shows here as "0".
            txtEQMulticastPort.Text = CStr(intEQMulticastPort)
            txtDerMulticastPort.Text = CStr(intDerMulticastPort)
            txtDerLPPMulticastPort.Text = CStr(intDerLPPMulticastPort)
            txtCurrMulticastPort.Text = CStr(intCurrMulticastPort)
            txtCommMulticastPort.Text = CStr(intCommMulticastPort)

            ' The values are applied only after PopulateNetworkAddresses has filled and
            ' preselected each list, so a stored address can be chosen only from the addresses the
            ' host reports.
            cboEQInterfaceIP.SelectedItem = strEQInterfaceIP.ToString()
            cboDerInterfaceIP.SelectedItem = strDerInterfaceIP.ToString()
            cboDerInterfaceIPLPP.SelectedItem = strDerLPPInterfaceIP.ToString()
            cboCurrInterfaceIP.SelectedItem = strCurrInterfaceIP.ToString()
            cboCommInterfaceIP.SelectedItem = strCommInterfaceIP.ToString()

            txtClientListenIP.Text = strClientListenIP
            txtClientListenPort.Text = CStr(intClientListenPort)
        Catch ex As Exception
            ' Load errors are logged and shown to the user. The form stays open with whatever
            ' fields were filled before the failure.
            WriteLog("frmMulticastSettings_Load - " & ex.Message)
            MessageBox.Show("frmMulticastSettings_Load - " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateNetworkAddresses()
        Try
            WriteLog("Starting to load all Network address to UI " & DateTime.Now)

            Dim host As IPHostEntry
            ' Resolves this machine's own host name. The list it returns can hold both IPv4 and
            ' IPv6 addresses.
            host = Dns.GetHostEntry(Dns.GetHostName())
            ' The lists are cleared first so that a repeated call does not duplicate entries.
            cboEQInterfaceIP.Items.Clear()
            cboDerInterfaceIP.Items.Clear()
            cboDerInterfaceIPLPP.Items.Clear()
            cboCurrInterfaceIP.Items.Clear()
            cboCommInterfaceIP.Items.Clear()
            For Each ip As IPAddress In host.AddressList
                If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    cboEQInterfaceIP.Items.Add(ip.ToString())
                    cboDerInterfaceIP.Items.Add(ip.ToString())
                    cboDerInterfaceIPLPP.Items.Add(ip.ToString())
                    cboCurrInterfaceIP.Items.Add(ip.ToString())
                    cboCommInterfaceIP.Items.Add(ip.ToString())
                End If
            Next

            If cboEQInterfaceIP.Items.Count > 0 Then
                cboEQInterfaceIP.SelectedIndex = 0
            Else
                cboEQInterfaceIP.Items.Add(System.Net.IPAddress.Any.ToString())
                cboEQInterfaceIP.SelectedIndex = 0
            End If

            If cboDerInterfaceIP.Items.Count > 0 Then
                cboDerInterfaceIP.SelectedIndex = 0
            Else
                cboDerInterfaceIP.Items.Add(System.Net.IPAddress.Any.ToString())
                cboDerInterfaceIP.SelectedIndex = 0
            End If

            If cboDerInterfaceIPLPP.Items.Count > 0 Then
                cboDerInterfaceIPLPP.SelectedIndex = 0
            Else
                cboDerInterfaceIPLPP.Items.Add(System.Net.IPAddress.Any.ToString())
                cboDerInterfaceIPLPP.SelectedIndex = 0
            End If

            If cboCurrInterfaceIP.Items.Count > 0 Then
                cboCurrInterfaceIP.SelectedIndex = 0
            Else
                cboCurrInterfaceIP.Items.Add(System.Net.IPAddress.Any.ToString())
                cboCurrInterfaceIP.SelectedIndex = 0
            End If

            If cboCommInterfaceIP.Items.Count > 0 Then
                cboCommInterfaceIP.SelectedIndex = 0
            Else
                cboCommInterfaceIP.Items.Add(System.Net.IPAddress.Any.ToString())
                cboCommInterfaceIP.SelectedIndex = 0
            End If

            WriteLog("Completed to load all Network address to UI " & DateTime.Now)
        Catch ex As Exception
            ' Unlike LoadForm, this shows no message. A failure leaves the lists with whatever
            ' they held when the exception was raised.
            WriteLog("Failed to load Network addresses " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the form's input, then writes every value back into the elements of the settings
    ''' file. The checks run as one chain: multicast IPs of checked segments first, then their
    ''' ports, then their interface IPs, and finally the client-listen IP and port. Only the first
    ''' failing check is reported, and nothing is written in that case. A successful save shows a
    ''' confirmation and closes the form.
    ''' </summary>
    Private Sub SaveMulticastSettings()
        Dim strError As String
        Dim strEQMulticastIP As String
        Dim strDerMulticastIP As String
        Dim strDerLPPMulticastIP As String
        Dim strCurrMulticastIP As String
        Dim strCommMulticastIP As String
        Dim intEQMulticastPort As Integer
        Dim intDerMulticastPort As Integer
        Dim intDerLPPMulticastPort As Integer
        Dim intCurrMulticastPort As Integer
        Dim intCommMulticastPort As Integer
        Dim blnEQMulticast As Boolean
        Dim blnDerMulticast As Boolean
        Dim blnCurrMulticast As Boolean
        Dim blnCommMulticast As Boolean
        Dim strClientListenIP As String
        Dim intClientListenPort As Integer
        Dim strEQInterfaceIP As String
        Dim strDerInterfaceIP As String
        Dim strDerLPPInterfaceIP As String
        Dim strCurrInterfaceIP As String
        Dim strCommInterfaceIP As String
        Try
            strError = ""
            strEQMulticastIP = ""
            strDerMulticastIP = ""
            strDerLPPMulticastIP = ""
            strCurrMulticastIP = ""
            strCommMulticastIP = ""

            ' These flags are what gets saved. The LPP checkbox is not read here, because the file
            ' holds no flag of its own for it.
            blnEQMulticast = ckbEQMulticast.Checked
            blnDerMulticast = ckbDerivativeMulticast.Checked
            blnCurrMulticast = ckbCurrencyMulticast.Checked
            blnCommMulticast = ckbCommodityMulticast.Checked

            strClientListenIP = ""
            strEQInterfaceIP = ""
            strDerInterfaceIP = ""
            strDerLPPInterfaceIP = ""
            strCurrInterfaceIP = ""
            strCommInterfaceIP = ""

            ' The first failing condition sets the message and stops the chain. For example, with
            ' EQ checked, an IP of "10.0.0" and a derivative port of "abc", only the EQ IP message
            ' is shown.
            If ckbEQMulticast.Checked = True AndAlso (IsValidIPAddress(txtEQMulticastIP.Text) = False) Then
                strError = MsgBoxConstants.EQ_Mcast_IP_Invalid
            ElseIf ckbDerivativeMulticast.Checked = True AndAlso (IsValidIPAddress(txtDerMulticastIP.Text) = False) Then
                strError = MsgBoxConstants.Der_Mcast_IP_Invalid
            ElseIf ckbDerivativeMulticastLPP.Checked = True AndAlso (IsValidIPAddress(txtDerLPPMulticastIP.Text) = False) Then
                strError = MsgBoxConstants.DerLPP_Mcast_IP_Invalid
            ElseIf ckbCurrencyMulticast.Checked = True AndAlso (IsValidIPAddress(txtCurrMulticastIP.Text) = False) Then
                strError = MsgBoxConstants.Curr_Mcast_IP_Invalid
            ElseIf ckbCommodityMulticast.Checked = True AndAlso (IsValidIPAddress(txtCommMulticastIP.Text) = False) Then
                strError = MsgBoxConstants.Comm_Mcast_IP_Invalid
            ElseIf ckbEQMulticast.Checked = True AndAlso (IsValidPort(txtEQMulticastPort.Text) = False) Then
                strError = MsgBoxConstants.EQ_Port_Invalid
            ElseIf ckbDerivativeMulticast.Checked = True AndAlso (IsValidPort(txtDerMulticastPort.Text) = False) Then
                strError = MsgBoxConstants.Der_Port_Invalid
            ElseIf ckbDerivativeMulticastLPP.Checked = True AndAlso (IsValidPort(txtDerLPPMulticastPort.Text) = False) Then
                strError = MsgBoxConstants.DerLPP_Port_Invalid
            ElseIf ckbCurrencyMulticast.Checked = True AndAlso (IsValidPort(txtCurrMulticastPort.Text) = False) Then
                strError = MsgBoxConstants.Curr_Port_Invalid
            ElseIf ckbCommodityMulticast.Checked = True AndAlso (IsValidPort(txtCommMulticastPort.Text) = False) Then
                strError = MsgBoxConstants.Comm_Port_Invalid
            ElseIf ckbEQMulticast.Checked = True AndAlso (cboEQInterfaceIP.SelectedItem IsNot Nothing AndAlso IsValidIPAddress(cboEQInterfaceIP.SelectedItem.ToString()) = False) Then
                strError = MsgBoxConstants.EQ_interfaceIP_Invalid
            ElseIf ckbDerivativeMulticast.Checked = True AndAlso (cboDerInterfaceIP.SelectedItem IsNot Nothing AndAlso IsValidIPAddress(cboDerInterfaceIP.SelectedItem.ToString()) = False) Then
                strError = MsgBoxConstants.Der_interfaceIP_Invalid
            ElseIf ckbDerivativeMulticastLPP.Checked = True AndAlso (cboDerInterfaceIPLPP.SelectedItem IsNot Nothing AndAlso IsValidIPAddress(cboDerInterfaceIPLPP.SelectedItem.ToString()) = False) Then
                strError = MsgBoxConstants.DerLPP_interfaceIP_Invalid
            ElseIf ckbCurrencyMulticast.Checked = True AndAlso (cboCurrInterfaceIP.SelectedItem IsNot Nothing AndAlso IsValidIPAddress(cboCurrInterfaceIP.SelectedItem.ToString()) = False) Then
                strError = MsgBoxConstants.Curr_interfaceIP_Invalid
            ElseIf ckbCommodityMulticast.Checked = True AndAlso (cboCommInterfaceIP.SelectedItem IsNot Nothing AndAlso IsValidIPAddress(cboCommInterfaceIP.SelectedItem.ToString()) = False) Then
                strError = MsgBoxConstants.Comm_interfaceIP_Invalid
            ElseIf IsValidIPAddress(txtClientListenIP.Text) = False Then
                strError = MsgBoxConstants.Client_Listen_IP_Invalid
            ElseIf IsValidPort(txtClientListenPort.Text) = False Then
                strError = MsgBoxConstants.Client_Listen_Port_Invalid
            End If

            If strError = "" Then
                ' Multicast IP text of unchecked segments is saved as typed, without validation.
                strEQMulticastIP = txtEQMulticastIP.Text
                strDerMulticastIP = txtDerMulticastIP.Text
                strDerLPPMulticastIP = txtDerLPPMulticastIP.Text
                strCurrMulticastIP = txtCurrMulticastIP.Text
                strCommMulticastIP = txtCommMulticastIP.Text

                ' All five ports are converted, including those of unchecked segments. Each box
                ' must therefore still hold a number, or CInt throws and the save ends in the
                ' catch with nothing written. The box of an unchecked segment is not validated,
                ' and CInt rounds a decimal there to even, so 2.5 becomes 2 and 3.5 becomes 4.
                intEQMulticastPort = CInt(txtEQMulticastPort.Text)
                intDerMulticastPort = CInt(txtDerMulticastPort.Text)
                intDerLPPMulticastPort = CInt(txtDerLPPMulticastPort.Text)
                intCurrMulticastPort = CInt(txtCurrMulticastPort.Text)
                intCommMulticastPort = CInt(txtCommMulticastPort.Text)

                ' The list items are the strings added in PopulateNetworkAddresses, so CStr
                ' returns the address text as shown.
                strEQInterfaceIP = CStr(cboEQInterfaceIP.SelectedItem)
                strDerInterfaceIP = CStr(cboDerInterfaceIP.SelectedItem)
                strDerLPPInterfaceIP = CStr(cboDerInterfaceIPLPP.SelectedItem)
                strCurrInterfaceIP = CStr(cboCurrInterfaceIP.SelectedItem)
                strCommInterfaceIP = CStr(cboCommInterfaceIP.SelectedItem)

                strClientListenIP = txtClientListenIP.Text
                ' IsValidPort has already accepted this text, so CInt cannot fail here.
                intClientListenPort = CInt(txtClientListenPort.Text)

                Dim filePath As String = String.Concat(Application.StartupPath, ConfigFile.ModuleMulticastSettingFilePath)

                Dim configXMLDoc As New System.Configuration.ConfigXmlDocument
                ' The file is read again, and only values whose keys match are overwritten. Other
                ' elements and attributes keep their contents on disk, and a key absent from the
                ' file is not added.
                configXMLDoc.Load(String.Concat(Application.StartupPath, ConfigFile.ModuleMulticastSettingFileName))

                Dim nodeList As XmlNodeList = configXMLDoc.SelectSingleNode(ConfigFile.Configurations).ChildNodes
                For Each node As XmlNode In nodeList
                    If node.NodeType <> XmlNodeType.Element Then Continue For
                    If node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_comibined.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strEQMulticastIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_der.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strDerMulticastIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_LPP.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strDerLPPMulticastIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_curr.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strCurrMulticastIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_groupip_comm.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strCommMulticastIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_combined.ToUpper Then
                        ' The Integer is converted implicitly to its decimal text, so 5000 is
                        ' stored as "5000", which LoadForm's CInt reads back.
                        node.Attributes(ConfigFile.Value).Value = intEQMulticastPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_der.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = intDerMulticastPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_LPP.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = intDerLPPMulticastPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_curr.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = intCurrMulticastPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_port_comm.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = intCommMulticastPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tcp_clientlisten_ip.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strClientListenIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tcp_clientlisten_port.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = intClientListenPort
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_EQ_YN.ToUpper Then
                        ' The Boolean is stored as "True" or "False", the form that LoadForm's
                        ' CBool parses.
                        node.Attributes(ConfigFile.Value).Value = blnEQMulticast
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_der_YN.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = blnDerMulticast
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_curr_YN.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = blnCurrMulticast
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.tick_multicast_comm_YN.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = blnCommMulticast
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.multicast_interface_ip_EQ.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strEQInterfaceIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.multicast_interface_ip_Der.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strDerInterfaceIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.multicast_interface_ip_LPP.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strDerLPPInterfaceIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.multicast_interface_ip_Curr.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strCurrInterfaceIP
                    ElseIf node.Attributes(ConfigFile.Key).Value.Trim.ToUpper = ConfigFile.multicast_interface_ip_comm.ToUpper Then
                        node.Attributes(ConfigFile.Value).Value = strCommInterfaceIP
                    End If
                Next

                ' This overwrites the file it was loaded from. If the save throws, the catch
                ' reports the error and the form stays open.
                configXMLDoc.Save(String.Concat(Application.StartupPath, ConfigFile.ModuleMulticastSettingFileName))
                MessageBox.Show(MsgBoxConstants.Update_Multicast_Settings)
                ' The form closes only after a successful write. A validation failure shows its
                ' message in the Else branch and leaves the form open for correction.
                Me.Close()
            Else
                MessageBox.Show(strError)
            End If
        Catch ex As Exception
            ' Save errors are shown to the user as well as logged.
            WriteLog("SaveMulticastSettings - " & ex.Message)
            MessageBox.Show("SaveMulticastSettings - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Everything from validation to saving and closing happens inside SaveMulticastSettings.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        SaveMulticastSettings()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Public Function IsValidIPAddress(ByVal strIPAddress As String) As Boolean
        Dim vaIP As Object
        Dim lngAddrSpaceCount As Long
        Dim lngAddrByteIndex As Long

        On Error GoTo L0

        ' A limit of -1 returns every part, so extra separators give more than four parts and fail
        ' the count check.
        vaIP = Split(strIPAddress, ConfigFile.dotoperator, -1, CompareMethod.Text)
        If IsArray(vaIP) Then
            For lngAddrByteIndex = LBound(vaIP) To UBound(vaIP)
                lngAddrSpaceCount = lngAddrSpaceCount + 1
                ' The converted byte is stored back but never read again. Only whether the
                ' conversion succeeds matters here.
                vaIP(lngAddrByteIndex) = CByte(vaIP(lngAddrByteIndex))
            Next

            ' The result is set only on this path, after every part has converted.
            IsValidIPAddress = (lngAddrSpaceCount = 4)
        End If

' Reached either after a conversion error or at the normal end. When reached through the error
' jump, no result has been assigned and the default False is returned.
L0:
    End Function

    ''' <summary>
    ''' Accepts whole numbers from IPEndPoint.MinPort to IPEndPoint.MaxPort, which is 0 to 65535.
    ''' For example, "8080" passes, "65536" fails, and empty or non-numeric text fails because
    ''' TryParse returns False.
    ''' </summary>
    Private Function IsValidPort(ByVal strPort As String) As Boolean
        Dim intPort As Integer
        Return Integer.TryParse(strPort, intPort) AndAlso intPort >= IPEndPoint.MinPort AndAlso intPort <= IPEndPoint.MaxPort
    End Function

    ''' <summary>
    ''' Handles CheckedChanged for all five segment boxes and is also called directly by LoadForm.
    ''' Each group is enabled exactly when its own box is checked. A disabled group's controls
    ''' cannot be edited, but SaveMulticastSettings still reads and writes their values.
    ''' </summary>
    Private Sub DisableBasedOnCheckbox() Handles ckbEQMulticast.CheckedChanged, ckbDerivativeMulticast.CheckedChanged, ckbCurrencyMulticast.CheckedChanged, ckbCommodityMulticast.CheckedChanged, ckbDerivativeMulticastLPP.CheckedChanged
        If ckbEQMulticast.Checked = True Then
            grpEQSettings.Enabled = True
        Else
            grpEQSettings.Enabled = False
        End If

        If ckbDerivativeMulticast.Checked = True Then
            grpDerMutlicastSettings.Enabled = True
        Else
            grpDerMutlicastSettings.Enabled = False
        End If

        If ckbCurrencyMulticast.Checked = True Then
            grpCurrMulticastSettings.Enabled = True
        Else
            grpCurrMulticastSettings.Enabled = False
        End If

        If ckbCommodityMulticast.Checked = True Then
            grpCommMulticastSettings.Enabled = True
        Else
            grpCommMulticastSettings.Enabled = False
        End If

        ' The LPP group follows its own checkbox here. On load, however, that checkbox mirrors the
        ' derivative flag.
        If ckbDerivativeMulticastLPP.Checked = True Then
            grpDerLPPMutlicastSettings.Enabled = True
            grpDerLPPMutlicastSettings.Enabled = True
        Else
            grpDerLPPMutlicastSettings.Enabled = False
        End If
    End Sub

    Private Sub ckbEQMulticast_CheckedChanged(sender As Object, e As EventArgs) Handles ckbEQMulticast.CheckedChanged, ckbDerivativeMulticast.CheckedChanged, ckbCurrencyMulticast.CheckedChanged, ckbCommodityMulticast.CheckedChanged, ckbDerivativeMulticastLPP.CheckedChanged
    End Sub
End Class
