' Lets the user edit connection and broadcast settings stored under ConnectionString, through two
' working objects: _tmpConn for server, proxy, FTP and timing values, and _tmpBroad for the
' broadcast link. Load fills the compression combo, reads both objects, copies them into the
' controls and then sets which controls are enabled. On Save the controls are validated, written
' back into both objects and persisted, and the saved values are copied into application-wide
' globals. The flag _isComboComboIndexChangedEventEnabled stays False until Load has set the radio
' buttons, so the CheckedChanged handlers run SetConnectionSettingUI only for later clicks.
Imports SocketConnection

' ReSharper disable once InconsistentNaming
Partial Public Class frmSetConnection
    Inherits GUI.cmpForm

    ''' <summary>
    ''' False until the end of Load, so radio buttons set from stored settings do not run the
    ''' handlers; each handler also clears it while it works so nested CheckedChanged events are
    ''' ignored.
    ''' </summary>
    Private _isComboComboIndexChangedEventEnabled As Boolean
    ''' <summary>
    ''' Holds the connection values between Load and Save; it is the source for both SaveSettings
    ''' and SaveGlobalVariables.
    ''' </summary>
    Private _tmpConn As ConnSettings
    Private _tmpBroad As UserSelectedSettings

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSetConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both time boxes get the same shared KeyPress handler; SaveConnSettings later parses
        ' their text as whole numbers.
        AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        _tmpConn = New ConnSettings
        _tmpBroad = New UserSelectedSettings

        ' The combo must be filled before DisplayConnSettings, because AddCompressionItemsToCbo
        ' can only select an item that is already in the list.
        FillCboSocketCompression()

        Dim compressions = SocketHelper.GetCompressionTypes()
        For Each c In compressions
            If c.CompressionType = CompType.Trim() Then
                cboSocketCompression.SelectedText = c.CompressionTypeName
                Exit For
            End If
        Next

        ' Index 2 counts positions in the sorted list. This selection is provisional:
        ' DisplayConnSettings replaces it when an item matches the stored compression type.
        cboSocketCompression.SelectedIndex = 2

        ' Both objects must be read before the Display and ConnType steps, which copy their values
        ' into the controls.
        _tmpConn.ReadSettings(ConnectionString)
        _tmpBroad.ShowSettings(ConnectionString)

        DisplayConnSettings()
        ConnTypeSetting()

        Me.AcceptButton = btnSave
        ' The flag is enabled only after the radio buttons are set. Because the handlers stayed
        ' silent during loading, SetConnectionSettingUI is called directly on the next line.
        _isComboComboIndexChangedEventEnabled = True

        SetConnectionSettingUI()

        txtMainServerIP1.Focus()
    End Sub
    Private Sub DisplayConnSettings()

        ' Defaults to an empty string so IndexOf has a non-null value to search when no server is
        ' stored.
        Dim ip As String = ""
        If _tmpConn.Server IsNot Nothing Then
            ip = _tmpConn.Server
        End If
        If ip.IndexOf("AwsServer") >= 0 Then btnOpenSortIPs.Visible = True
        txtMainServerIP1.Text = ip

        If _tmpConn.ProxyServer IsNot Nothing Then
            If _tmpConn.ProxyServer.Length > 0 Then
                ' The dotted proxy address must split into at least four parts, one per box; fewer
                ' raise IndexOutOfRangeException, and any part after the fourth is not shown.
                Dim arrTmp() As String = _tmpConn.ProxyServer.Split(CType(".", Char))

                txtProxyServerIP1.Text = arrTmp(0)
                txtProxyServerIP2.Text = arrTmp(1)
                txtProxyServerIP3.Text = arrTmp(2)
                txtProxyServerIP4.Text = arrTmp(3)

                txtProxyServerPort.Text = CStr(_tmpConn.ProxyPort)
                txtProxyUser.Text = _tmpConn.ProxyUser
                txtProxyPassword.Text = _tmpConn.ProxyPassword
            End If
        End If

        If _tmpConn.FtpServer IsNot Nothing Then
            If _tmpConn.FtpServer.Length > 0 Then
                txtFTPServerIp.Text = _tmpConn.FtpServer
                txtFTPUserName.Text = _tmpConn.FtpUserName
                txtFTPPassword.Text = _tmpConn.FtpPassword
            End If
        End If

        ' The lock interval is stored in milliseconds and shown in minutes, so 300000 appears as
        ' 5; a zero value leaves the box's existing text.
        If _tmpConn.LockInterval > 0 Then txtLockDownTime.Text = Format(_tmpConn.LockInterval / 60000, SaveLoadIniFiles.QuestionMarkChar)
        ' The timeout is stored in milliseconds and shown in seconds, so 30000 appears as 30.
        If _tmpConn.HTTPTimeOut > 0 Then txtHTTPTimeOut.Text = Format(_tmpConn.HTTPTimeOut / 1000, SaveLoadIniFiles.QuestionMarkChar)
        chkHTTPCompression.Checked = _tmpConn.HTTPCompressed
        AddCompressionItemsToCbo(_tmpConn.SocketCompression)
        chkCombinedMBP.Checked = _tmpConn.CombinedMBP
    End Sub
    Private Sub btnOpenSortIPs_Click(sender As Object, e As EventArgs) Handles btnOpenSortIPs.Click
        Using ips As New frmSortIPs(txtMainServerIP1.Text)
            Me.Parent = ips.ActiveMdiChild
            If ips.ShowDialog() = DialogResult.OK Then
                txtMainServerIP1.Clear()
                txtMainServerIP1.Text = ips.SelectedIp
            End If
        End Using
    End Sub
    Private Sub ConnTypeSetting()
        Dim connection_Transmission_Type As String
        Dim connection_Type As String = _tmpBroad.ConnectionType()
        ' A stored type that matches no case leaves every option unchecked.
        Select Case connection_Type
            Case ConnectionType.VSAT
                optVSAT.Checked = True
            Case ConnectionType.LocalLAN
                optLocalLAN.Checked = True
            Case ConnectionType.DIALUP
                optDialUp.Checked = True
            Case ConnectionType.LeasedLINE
                optLeasedLine.Checked = True
        End Select
        Me.txtReceiveIP1.Text = _tmpBroad.RecieveIp()
        Me.txtServerIP1.Text = _tmpBroad.ServerIp()
        Me.txtInteractiveIP1.Text = _tmpBroad.InteractiveIP()

        connection_Transmission_Type = _tmpBroad.TransmissionType()
        ' The transmission type is shown only for Local LAN. Any non-UDP value leaves both UDP and
        ' Multicast unchecked, and SetConnectionSettingUI then checks Multicast as the default.
        If optLocalLAN.Checked Then
            If connection_Transmission_Type = TransmissionType.UDP Then
                optUDP.Checked = True
            Else
                optMulticast.Checked = False
            End If
        End If
    End Sub
    Private Sub SaveConnSettings()

        _tmpConn.Server = txtMainServerIP1.Text
        If txtProxyServerIP1.Text.Trim().Length > 0 Then
            _tmpConn.ProxyServer = String.Concat(txtProxyServerIP1.Text, ".", txtProxyServerIP2.Text, ".", txtProxyServerIP3.Text, ".", txtProxyServerIP4.Text)
        Else
            _tmpConn.ProxyServer = ""
        End If

        If txtProxyServerPort.Text.Trim().Length > 0 Then
            _tmpConn.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim())
        Else
            ' An empty port box saves port 80.
            _tmpConn.ProxyPort = 80
        End If

        _tmpConn.ProxyUser = txtProxyUser.Text.Trim()
        _tmpConn.ProxyPassword = txtProxyPassword.Text.Trim()
        _tmpConn.FtpServer = txtFTPServerIp.Text
        _tmpConn.FtpUserName = txtFTPUserName.Text.Trim()
        _tmpConn.FtpPassword = txtFTPPassword.Text.Trim()
        ' Minutes are converted to milliseconds, so 5 becomes 300000. ValidateTextBoxes only
        ' checks that the box is non-empty, so text that is not an integer makes Long.Parse throw.
        _tmpConn.LockInterval = Long.Parse(txtLockDownTime.Text) * 60000L
        ' Seconds become milliseconds by appending three zeros to the text, so "30" parses as
        ' 30000.
        _tmpConn.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text + "000")
        _tmpConn.HTTPCompressed = chkHTTPCompression.Checked
        ' With nothing selected, SocketHelper.Compression_Normal is stored.
        If cboSocketCompression.SelectedItem Is Nothing Then
            _tmpConn.SocketCompression = SocketHelper.Compression_Normal
        Else
            _tmpConn.SocketCompression = CType(cboSocketCompression.SelectedItem, ComboListItem).CompressionType
        End If
        _tmpConn.CombinedMBP = chkCombinedMBP.Checked
        _tmpConn.SaveSettings(ConnectionString)

    End Sub
    Private Sub SaveUserBroadcastSettings()

        ' VSAT, dial-up and leased line always store UDP. Only Local LAN takes its transport from
        ' the UDP and Multicast options, and it stores TCP whenever UDP is unchecked.
        If optVSAT.Checked Then
            _tmpBroad.ConnectionType(ConnectionType.VSAT)
            _tmpBroad.ServerIp(txtServerIP1.Text)
            _tmpBroad.RecieveIp(txtReceiveIP1.Text)
            _tmpBroad.TransmissionType(TransmissionType.UDP)
        ElseIf optDialUp.Checked Then
            _tmpBroad.ConnectionType(ConnectionType.DIALUP)
            _tmpBroad.ServerIp(txtServerIP1.Text)
            _tmpBroad.RecieveIp(txtReceiveIP1.Text)
            _tmpBroad.TransmissionType(TransmissionType.UDP)
        ElseIf optLeasedLine.Checked Then
            _tmpBroad.ConnectionType(ConnectionType.LeasedLINE)
            _tmpBroad.ServerIp(txtServerIP1.Text)
            _tmpBroad.RecieveIp(txtReceiveIP1.Text)
            _tmpBroad.TransmissionType(TransmissionType.UDP)
        ElseIf optLocalLAN.Checked Then
            _tmpBroad.ConnectionType(ConnectionType.LocalLAN)
            ' Both branches store the same text box, so the server IP saved does not depend on the
            ' transport stored earlier.
            If _tmpBroad.TransmissionType() = TransmissionType.TCP Then
                _tmpBroad.ServerIp(txtServerIP1.Text)
            Else
                _tmpBroad.ServerIp(txtServerIP1.Text)
            End If
            _tmpBroad.RecieveIp(txtReceiveIP1.Text)
            If optUDP.Checked Then
                _tmpBroad.TransmissionType(TransmissionType.UDP)
            Else
                _tmpBroad.TransmissionType(TransmissionType.TCP)
            End If
        End If
        ' The interactive IP is stored for every connection type, including when no option is
        ' checked.
        _tmpBroad.InteractiveIP(txtInteractiveIP1.Text)

        _tmpBroad.SaveSettings(ConnectionString)
    End Sub
    ''' <summary>
    ''' Connection settings are persisted first and broadcast settings second, then the remaining
    ''' groups. An exception in any step stops the steps after it.
    ''' </summary>
    Private Sub SaveSettings()

        SaveConnSettings()
        SaveUserBroadcastSettings()

        SaveQMSettings()
        SaveDataForStocksSettings()
    End Sub
    ''' <summary>
    ''' The first failed check shows a message, usually focuses the offending box and returns False,
    ''' so only one problem is reported per Save.
    ''' </summary>
    Private Function ValidateTextBoxes() As Boolean

        Dim errMsg As String = Nothing

        If txtMainServerIP1.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Main Server IP can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtMainServerIP1.Focus()
            Return False
        End If

        If txtInteractiveIP1.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Interactive User IP can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtInteractiveIP1.Focus()
            Return False
        End If

        If txtServerIP1.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Receive IP can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtServerIP1.Focus()
            Return False
        End If

        ' The proxy is all or nothing: once any octet or the port has text, all four octets, the
        ' port, the user and the password become required.
        If txtProxyServerIP1.Text.Trim().Length > 0 OrElse
           txtProxyServerIP2.Text.Trim().Length > 0 OrElse
           txtProxyServerIP3.Text.Trim().Length > 0 OrElse
           txtProxyServerIP4.Text.Trim().Length > 0 OrElse
           txtProxyServerPort.Text.Trim().Length > 0 Then

            If Not (txtProxyServerIP1.Text.Trim().Length <> 0 AndAlso txtProxyServerIP2.Text.Trim().Length <> 0 AndAlso
                    txtProxyServerIP3.Text.Trim().Length <> 0 AndAlso txtProxyServerIP4.Text.Trim().Length <> 0 AndAlso
                    txtProxyServerPort.Text.Trim().Length <> 0) Then
                CommonDialog.MyMessage.Show("Proxy server address should be complete", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
                txtProxyServerIP1.Focus()
                Return False
            End If

            If txtProxyUser.Text.Trim().Length = 0 Then
                CommonDialog.MyMessage.Show("Proxy user can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
                txtProxyUser.Focus()
                Return False
            End If
            If txtProxyPassword.Text.Trim().Length = 0 Then
                CommonDialog.MyMessage.Show("Proxy user password can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
                txtProxyPassword.Focus()
                Return False
            End If
        End If

        ' The required flag passed here makes IsNumericRange accept a blank box, so an unused
        ' proxy passes. Filled octets must be integers, with 1–255 for the first and 0–255 for the
        ' rest; for example, "256" is rejected.
        If Not IsNumericRange(txtProxyServerIP1.Text, 1, 255, True, QuestionMarkChar, errMsg) Then
            CommonDialog.MyMessage.Show("Proxy IP address you entered is not a valid IP address.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtProxyServerIP1.Focus()
            Return False
        End If

        If Not IsNumericRange(txtProxyServerIP2.Text, 0, 255, True, QuestionMarkChar, errMsg) Then
            CommonDialog.MyMessage.Show("Proxy IP address you entered is not a valid IP address.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtProxyServerIP2.Focus()
            Return False
        End If
        If Not IsNumericRange(txtProxyServerIP3.Text, 0, 255, True, QuestionMarkChar, errMsg) Then
            CommonDialog.MyMessage.Show("Proxy IP address you entered is not a valid IP address.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtProxyServerIP3.Focus()
            Return False
        End If
        If Not IsNumericRange(txtProxyServerIP4.Text, 0, 255, True, QuestionMarkChar, errMsg) Then
            CommonDialog.MyMessage.Show("Proxy IP address you entered is not a valid IP address.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtProxyServerIP4.Focus()
            Return False
        End If

        ' The port must be an integer from 1 to 65535, so "70000" fails; a blank port passes for
        ' the same reason as the octets.
        If Not IsNumericRange(txtProxyServerPort.Text, 1, 65535, True, QuestionMarkChar, errMsg) Then
            CommonDialog.MyMessage.Show("Proxy server port is not a valid value.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            txtProxyServerPort.Focus()
            Return False
        End If

        ' The FTP fields are always required, but these checks do not move focus to the empty box.
        If txtFTPServerIp.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("FTP server can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            Return False
        End If

        If txtFTPUserName.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("FTP user can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            Return False
        End If

        If txtFTPPassword.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("FTP password can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            Return False
        End If

        ' Only emptiness is checked for both time fields; their numeric parsing happens in
        ' SaveConnSettings.
        If txtLockDownTime.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Lock time can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            Return False
        End If

        If txtHTTPTimeOut.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("HTTP Timeout can not be empty.", CustomDialogMessageBox, Text, CommonDialog.CustomDialogIcons.ImageExclamation)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns True for a trimmed integer between minValue and maxValue inclusive. Nothing or blank
    ''' text returns True when boolIsRequired is True and False otherwise. errMsg is written only
    ''' when the caller passes a non-Nothing string, and ValidateTextBoxes passes Nothing.
    ''' </summary>
    Private Shared Function IsNumericRange(ByVal strNumericString As String, ByVal minValue As Long, ByVal maxValue As Long, ByVal boolIsRequired As Boolean, ByVal strFieldName As String, ByRef errMsg As String) As Boolean

        Dim blnFlag As Boolean = False

        If errMsg IsNot Nothing Then
            errMsg = ""
        End If

        If strNumericString Is Nothing Then

            If boolIsRequired Then
                If errMsg IsNot Nothing Then
                    errMsg = strFieldName & " is a required field."
                End If
                blnFlag = True
            Else
                blnFlag = False
            End If

        Else
            If strNumericString.Trim().Length = 0 Then
                If boolIsRequired Then
                    If errMsg IsNot Nothing Then
                        errMsg = strFieldName & " is a required field."
                    End If
                    blnFlag = True
                Else
                    blnFlag = False
                End If
            Else
                strNumericString = strNumericString.Trim()

                Dim longValue As Long
                ' IsNumeric and Long.TryParse must both accept the text, so "80" gives 80, while
                ' "1.5" fails TryParse and falls through to the invalid-value branch.
                If IsNumeric(strNumericString) AndAlso Long.TryParse(strNumericString, longValue) Then


                    If longValue < minValue Then
                        If errMsg IsNot Nothing Then
                            errMsg = strFieldName & " should not be less than " & minValue
                        End If
                        blnFlag = False
                    ElseIf longValue > maxValue Then
                        If errMsg IsNot Nothing Then
                            errMsg = strFieldName & " should not be greater than " & maxValue
                        End If
                        blnFlag = False
                    Else
                        blnFlag = True
                    End If
                Else
                    If errMsg IsNot Nothing Then
                        errMsg = "Please enter a valid " & strFieldName
                    End If
                    blnFlag = False
                End If
            End If
        End If

        Return blnFlag
    End Function
    ''' <summary>
    ''' Nothing is written unless validation passes.
    ''' </summary>
    Private Sub OnSave(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        If ValidateTextBoxes() Then
            SaveSettings()
            ' SaveGlobalVariables reads from _tmpConn, so it must run after SaveSettings has
            ' filled it and before the next line clears it.
            SaveGlobalVariables()
            _tmpConn = Nothing
            _tmpBroad = Nothing
            Close()
        End If

    End Sub
    ''' <summary>
    ''' Closes without saving; edits made in the controls are discarded.
    ''' </summary>
    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Copies the just-saved connection values into application-wide variables and the stock-data
    ''' client, so they take effect without re-reading settings. ProxySocksPort is copied as it was
    ''' read, because this form never edits it.
    ''' </summary>
    Private Sub SaveGlobalVariables()
        IsCombinedMBP = _tmpConn.CombinedMBP

        g_LockTimeOut = _tmpConn.LockInterval
        g_HttpTimeOut = _tmpConn.HTTPTimeOut
        DataForStocks.GetDataForStocks.HttpTimeOut = _tmpConn.HTTPTimeOut

        g_ProxySettings.PROXYSERVER = _tmpConn.ProxyServer
        g_ProxySettings.PROXYUSER = _tmpConn.ProxyUser
        g_ProxySettings.PROXYPASSWORD = _tmpConn.ProxyPassword
        g_ProxySettings.PROXYPORT = _tmpConn.ProxyPort
        g_ProxySettings.PROXYSOCKSPORT = _tmpConn.ProxySocksPort

        g_FTPServer = _tmpConn.FtpServer
        g_FTPUSER = _tmpConn.FtpUserName
        g_FTPPASSWORD = _tmpConn.FtpPassword

        ' Called last, after g_LockTimeOut holds the new interval.
        frmMain.SetLockTerminal()
    End Sub

    ''' <summary>
    ''' Every path leaves both IP boxes enabled. The branches differ only in enabling the Local LAN
    ''' group and defaulting it to Multicast.
    ''' </summary>
    Private Sub SetConnectionSettingUI()
        txtReceiveIP1.Enabled = True
        txtServerIP1.Enabled = True
        grpForLocalLAN.Enabled = False

        If optVSAT.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optDialUp.Checked Then
            txtServerIP1.Enabled = True
        ElseIf optLeasedLine.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
            ' Local LAN requires one transport option, so Multicast is checked when neither is.
            ' With the flag already cleared by the caller, or still False during Load, this change
            ' does not re-enter a handler.
            If Not optMulticast.Checked And Not optUDP.Checked Then
                optMulticast.Checked = True
            End If
            If optUDP.Checked Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            Else
                If optMulticast.Checked Then
                    txtReceiveIP1.Enabled = True
                End If
            End If
        End If

    End Sub
    Private Sub OnVSATChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optVSAT.CheckedChanged
        ' Only the option being checked reacts. The flag blocks the CheckedChanged events raised
        ' for other options while the UI is updated, and it is restored afterwards.
        If _isComboComboIndexChangedEventEnabled And optVSAT.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            ' Focus returns to the option the user just checked after the controls are re-enabled.
            optVSAT.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub
    Private Sub OnLeasedLineChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optLeasedLine.CheckedChanged
        If _isComboComboIndexChangedEventEnabled And optLeasedLine.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            optLeasedLine.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub
    Private Sub OnDialupChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDialUp.CheckedChanged
        If _isComboComboIndexChangedEventEnabled And optDialUp.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            optDialUp.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub
    Private Sub OnLocalLANChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optLocalLAN.CheckedChanged
        If _isComboComboIndexChangedEventEnabled And optLocalLAN.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            optLocalLAN.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub
    Private Sub OptUDPChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUDP.CheckedChanged
        If _isComboComboIndexChangedEventEnabled And optUDP.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            optUDP.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub
    Private Sub OnMulticastChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optMulticast.CheckedChanged
        If _isComboComboIndexChangedEventEnabled And optMulticast.Checked Then
            _isComboComboIndexChangedEventEnabled = False
            SetConnectionSettingUI()
            optMulticast.Focus()
            _isComboComboIndexChangedEventEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the item whose compression key equals st; when no key matches, the earlier selection
    ''' stays.
    ''' </summary>
    Private Sub AddCompressionItemsToCbo(ByVal st As String)
        For Each li As ComboListItem In cboSocketCompression.Items
            If li.CompressionType = st Then
                cboSocketCompression.SelectedItem = li
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the list from SocketHelper.GetCompressionTypes. Because Sorted is set, item
    ''' positions follow the combo's sort order rather than the array order, and a Nothing result
    ''' leaves the list empty.
    ''' </summary>
    Private Sub FillCboSocketCompression()
        cboSocketCompression.Items.Clear()
        cboSocketCompression.DisplayMember = "Text"
        cboSocketCompression.Sorted = True

        Dim compressions() As SocketCompressionTypes = SocketHelper.GetCompressionTypes()
        If compressions IsNot Nothing Then
            For i As Integer = 0 To compressions.Length - 1
                cboSocketCompression.Items.Add(New ComboListItem(compressions(i).CompressionType, compressions(i).CompressionTypeName))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Pairs a compression key with the name shown in the combo. The base Text is set to the same
    ''' name, so both Text members return one string.
    ''' </summary>
    Private Class ComboListItem
        Inherits ListViewItem

        Private ReadOnly _compType As String
        Private ReadOnly _displayText As String
        Public Sub New(ByVal key As String, ByVal displyTxt As String)
            _compType = key
            _displayText = displyTxt
            MyBase.Text = _displayText
        End Sub
        Public ReadOnly Property CompressionType As String
            Get
                Return _compType
            End Get
        End Property
        Public Shadows ReadOnly Property Text As String
            Get
                Return _displayText
            End Get
        End Property
    End Class

End Class
