' Builds the Connection Settings tab, which shows, validates and saves two setting stores for the
' name typed or chosen in cboConnType: a ConnSettings object for the server, proxy, timeout and
' compression values, and a ConfigEntities object for the broadcast connection type, IP addresses
' and multicast type. Loading always follows the same order: fill the compression combo, read both
' stores, copy them into the controls with DisplayConfigEntries and then InitializeValues. Saving
' runs ValidateForm, then Save_Data_In_Fields and LoadGuestUserParams to write both stores, then
' UpdateConnectionParams to push the saved values into shared runtime globals and objStockBoard. A
' separate button runs an external generator process, and its exit code decides whether a
' generated IP list file is sent to the server.
Imports GUI
Imports SocketConnection
Imports Infrastructure
Imports Common

''' <summary>
''' Class to implement the Connection Settings tab on the Settings form.
''' </summary>
Partial Public Class ConnectionSettings

    ''' <summary>
    ''' Event on check of Multicast radio button.
    ''' </summary>
    Public Event MulticastCheck(ByVal pblnIsMulticast As Boolean)

#Region " Class Private Member Declaration "

    ''' <summary>
    ''' Item holding a socket compression type.
    ''' </summary>
    Private Class SocketCompressionTypeItem : Inherits ListViewItem

        ''' <summary>
        ''' Holds the key that is stored in ConnSettings.SocketCompression; only the name is shown
        ''' to the user.
        ''' </summary>
        Private mstrCompressionType As String
        Private mstrCompressionTypeName As String

        ''' <summary>
        ''' Both values come from one SocketCompressionTypes entry, so an item's key and name always
        ''' belong together.
        ''' </summary>
        Public Sub New(ByVal pstrCompressionType As String, ByVal pstrCompressionTypeName As String)
            mstrCompressionType = pstrCompressionType
            mstrCompressionTypeName = pstrCompressionTypeName
            ' Setting Text as well as the name gives the item a readable caption wherever its Text
            ' is used; the combo itself displays it through DisplayMember.
            Text = mstrCompressionTypeName
        End Sub

        ''' <summary>
        ''' Returns Compression Type
        ''' </summary>
        Public ReadOnly Property CompressionType() As String
            Get
                Return mstrCompressionType
            End Get
        End Property

        ''' <summary>
        ''' Returns Compression Type Name
        ''' </summary>
        Public ReadOnly Property CompressionTypeName() As String
            Get
                Return mstrCompressionTypeName
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The user level object that contains the connection settings
    ''' </summary>
    Private moConnectionSettingsforRegisteredUser As ConnSettings
    ''' <summary>
    ''' The guest object that contains the connection settings
    ''' </summary>
    Private moConnectionSettingsforGuestUser As ConfigEntities

#End Region '" Class Private Member Declaration "

    ''' <summary>
    ''' Creates an instance of the connection settings class
    ''' </summary>
    Public Sub New()
        ' InitializeConnectionParametes runs with its default False here, so only the key handlers
        ' and the compression list are set up; the stored settings are not read at construction.
        MyBase.New()
        InitializeComponent()
        InitializeConnectionParametes()
    End Sub

#Region " Form Level Events, Delegates "

    ''' <summary>
    ''' Called from the main settings form. Initiates the connection settings form.
    ''' </summary>
    ''' <param name="pblnCalledFromUserSettings">True when called from the user settings tab</param>
    Public Sub InitializeConnectionParametes(Optional ByVal pblnCalledFromUserSettings As Boolean = False)
        Try
            ' Each handler is removed before it is added, so this method can run many times
            ' (constructor, Cancel, user settings tab) and each time box still has exactly one
            ' numeric-only key filter.
            RemoveHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            RemoveHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            RemoveHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            'Set the choices for Compression Type
            LoadCompressionTypes()

            'First set the default
            Dim theseCompressionTypes() As SocketConnection.SocketCompressionTypes = SocketHelper.GetCompressionTypes()
            ' Scans every compression type the socket layer reports and stops at the first whose
            ' key equals the trimmed default, so the combo shows that default even before any
            ' stored setting is applied.
            For Each thisCT As SocketConnection.SocketCompressionTypes In theseCompressionTypes
                If thisCT.CompressionType = pstrDEFAULT_SOCKET_COMPRESSIONTYPE.Trim Then
                    ' SelectedText only places the name as text in the edit part; it does not pick
                    ' a combo item, so SelectedItem can still be Nothing and Save_Data_In_Fields
                    ' then falls back to Compression_Normal.
                    cboSocketCompression.SelectedText = thisCT.CompressionTypeName
                    Exit For
                End If
            Next thisCT

            'Read the user settings only if this method is called from the user settings tab. If called at form load,
            'there is no guest user login yet. And later during login, the main form will call back this here
            If pblnCalledFromUserSettings Then
                ' Fresh store objects are made on each read, so nothing from a previously shown
                ' connection name carries over into the new display.
                moConnectionSettingsforRegisteredUser = New ConnSettings()
                moConnectionSettingsforGuestUser = New ConfigEntities
                cboConnType.Text = pstrCurrentUser
                ' Both stores are read under the same name, pstrCurrentUser, so the two halves of
                ' the tab always describe one connection entry.
                moConnectionSettingsforRegisteredUser.ReadSettings(pstrCurrentUser)
                moConnectionSettingsforGuestUser.ReadSettings(pstrCurrentUser)
                'Initialize back the control values
                DisplayConfigEntries()
                InitializeValues()
            End If

        Catch objException As Exception
            Logger.WriteLog(HdrEntities.pstrGeneralHeader & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the controls and shows the current user on load.
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub ConnectionSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the focus on edit button
        EnableControls(False)
        ' Controls start disabled, so the user must press Edit before changing anything; the
        ' current user name is then put in the combo.
        btnEdit.Focus()
        cboConnType.Text = pstrCurrentUser
    End Sub

    ''' <summary>
    ''' Reads and displays the settings of the selected entry.
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub cmbUserLogins_selIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles cboConnType.SelectedIndexChanged
        ' Clearing first matters because DisplayConfigEntries only writes a box when the stored
        ' value is present or positive; without it, values of the previously selected entry would
        ' stay visible.
        ClearUIControls()
        Try
            ' Same read-and-display sequence as in InitializeConnectionParametes, but keyed by the
            ' combo text, so choosing another entry shows that entry's stored settings.
            moConnectionSettingsforRegisteredUser = New ConnSettings()
            moConnectionSettingsforGuestUser = New ConfigEntities
            moConnectionSettingsforRegisteredUser.ReadSettings(cboConnType.Text)
            moConnectionSettingsforGuestUser.ReadSettings(cboConnType.Text)
            'Initialize back the control values
            DisplayConfigEntries()
            InitializeValues()
        Catch objException As Exception
            Logger.WriteLog(HdrEntities.pstrCB_SELECTED_INDEX_CHANGED & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On click of option buttons, sets the UDP/Multicast choice enabled/disabled. 
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub optConn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optLocalLAN.CheckedChanged
        ' The LAN group is enabled when either Local LAN or Dial-up is checked; UDP is visible
        ' only under Local LAN, and is shown again in the case where the group is disabled.
        If optLocalLAN.Checked OrElse optDialUp.Checked Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = optLocalLAN.Checked
        Else
            grpForLocalLAN.Enabled = False
            optUDP.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On check of broadcast over HTTP, sets the broadcast controls enabled/disabled. 
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub chkBroadcastoverHTTP_CheckedChanged(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles chkBroadcastoverHTTP.CheckedChanged
        ' Ticking or clearing broadcast over HTTP re-evaluates which connection type and IP
        ' controls may be edited.
        EnableSettings()
    End Sub

    ''' <summary>
    ''' Enables the controls for editing. 
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' EnableControls turns everything on first, then EnableSettings narrows it down again
        ' according to the HTTP broadcast flag and the connection type.
        EnableControls(True)
        EnableSettings()
    End Sub

    ''' <summary>
    ''' Reloads the parameters and disables editing
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The fields are cleared and the saved settings of the current user are read again.
        ClearUIControls()
        ' Passing True reloads the stores from saved data, so any unsaved edits are discarded
        ' before the controls are disabled again.
        InitializeConnectionParametes(True)
        EnableControls(False)
    End Sub

    ''' <summary>
    ''' On clicking of Choose Best IP button, launch form to ping IPs and 
    ''' bind the fastest IP to the main server setting
    ''' </summary>
    ''' <param name="sender">Event source</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub btnOpenSortIPs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenSortIPs.Click
        ' The dialog starts from the current main server text; only an OK result replaces that
        ' text with the IP chosen in the dialog, and Using disposes the dialog either way.
        Using frmsortips As New frmSortIPs(txtMainServerIP1.Text)
            If frmsortips.ShowDialog = DialogResult.OK Then
                txtMainServerIP1.Clear()
                txtMainServerIP1.Text = frmsortips.SelectedIp
            End If
        End Using
    End Sub
#End Region '"Form Level Events"

#Region " Form Level Functions "

    ''' <summary>
    ''' Subroutine To Enable/Disable Form Controls
    ''' </summary>
    ''' <param name="flag">The Bool Value whether to Enable or Disable Form Controls</param>
    Private Sub EnableControls(ByVal flag As Boolean)
        ' One flag drives the enabled state of each editable control, so Edit and Cancel toggle
        ' them together.
        cboConnType.Enabled = flag
        txtMainServerIP1.Enabled = flag
        txtProxyServerIP1.Enabled = flag
        txtProxyServerPort.Enabled = flag
        txtProxyServerSocksPort.Enabled = flag
        txtProxyUser.Enabled = flag
        txtProxyPassword.Enabled = flag
        txtInteractiveIP1.Enabled = flag
        optVSAT.Enabled = flag
        optDialUp.Enabled = flag
        optLeasedLine.Enabled = flag
        optLocalLAN.Enabled = flag
        optUDP.Enabled = flag
        optMulticast.Enabled = flag
        txtServerIP1.Enabled = flag
        txtReceiveIP1.Enabled = flag
        ' Combined MBP is always disabled regardless of the flag; its value is only shown from the
        ' stored setting and saved back unchanged by the user.
        chkCombinedMBP.Enabled = False
        chkUseSecureHTTP.Enabled = flag
        txtLockDownTime.Enabled = flag
        txtLogOutTime.Enabled = flag
        txtHTTPTimeOut.Enabled = flag
        chkBroadcastoverHTTP.Enabled = flag
        chkIntOrdResponse.Enabled = flag
    End Sub

    ''' <summary>
    ''' Enables the broadcast controls for the selected connection type.
    ''' </summary>
    Private Sub EnableBroadcastSettingsonConnType()
        ' Both IP boxes are enabled up front and no branch below disables them, so the branches
        ' mainly decide whether the LAN group is enabled.
        txtReceiveIP1.Enabled = True
        txtServerIP1.Enabled = True
        grpForLocalLAN.Enabled = False
        ' Only one connection radio is checked at a time; if none is checked the group simply
        ' stays disabled.
        If optVSAT.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optDialUp.Checked Then
            txtServerIP1.Enabled = True
            grpForLocalLAN.Enabled = True
        ElseIf optLeasedLine.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = True
            ' Under Local LAN one of UDP or Multicast must be selected; when neither is, Multicast
            ' becomes the default, which also raises EnableMulticast and shows the multicast
            ' settings button.
            If Not optMulticast.Checked And Not optUDP.Checked Then
                optMulticast.Checked = True
            End If
            ' With UDP both the server and receive addresses apply; with Multicast only the
            ' receive address is referred to here.
            If optUDP.Checked Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf optMulticast.Checked Then
                txtReceiveIP1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On check of broadcast over HTTP set the controls for Broadcast
    ''' </summary>
    Private Sub EnableSettings()
        ' When broadcast over HTTP is ticked, every connection type radio and both broadcast IP
        ' boxes are disabled, because that data then goes over HTTP.
        optVSAT.Enabled = Not chkBroadcastoverHTTP.Checked
        optLeasedLine.Enabled = Not chkBroadcastoverHTTP.Checked
        optDialUp.Enabled = Not chkBroadcastoverHTTP.Checked
        optLocalLAN.Enabled = Not chkBroadcastoverHTTP.Checked
        txtServerIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        txtReceiveIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        ' Only when HTTP broadcast is off is the finer per-connection-type enabling applied.
        If Not chkBroadcastoverHTTP.Checked Then
            EnableBroadcastSettingsonConnType()
        End If
    End Sub

    ''' <summary>
    ''' Clear Controls 
    ''' </summary>
    Private Sub ClearUIControls()
        ' Resets every field to strNULL and the defaults (Dial-up, all check boxes off), so a
        ' later display starts from a known state.
        txtMainServerIP1.Text = strNULL
        txtProxyServerIP1.Text = strNULL
        txtProxyServerPort.Text = strNULL
        txtProxyServerSocksPort.Text = strNULL
        txtProxyUser.Text = strNULL
        txtProxyPassword.Text = strNULL
        txtInteractiveIP1.Text = strNULL
        ' Changing this check box raises chkBroadcastoverHTTP_CheckedChanged when the value
        ' actually changes, which re-runs EnableSettings.
        chkBroadcastoverHTTP.Checked = False
        optDialUp.Checked = True
        txtServerIP1.Text = strNULL
        txtReceiveIP1.Text = strNULL
        cboSocketCompression.Text = strNULL
        chkHTTPCompression.Checked = False
        chkCombinedMBP.Checked = False
        chkUseSecureHTTP.Checked = False
        txtLockDownTime.Text = strNULL
        txtHTTPTimeOut.Text = strNULL
        txtLogOutTime.Text = strNULL
    End Sub

    ''' <summary>
    ''' Display The Configuration Entries For the Connection Settings
    ''' </summary>
    Private Sub DisplayConfigEntries()
        ' Copies the ConnSettings values into the controls; any exception is logged and the
        ' remaining fields stay as ClearUIControls left them.
        Try
            'Main Server
            If moConnectionSettingsforRegisteredUser.Server IsNot Nothing AndAlso _
               moConnectionSettingsforRegisteredUser.Server.Trim.Length > 0 Then
                txtMainServerIP1.Text = moConnectionSettingsforRegisteredUser.Server.Trim
                ' The sort IPs button is only ever made visible here, never hidden, and only when
                ' the signature is found at an index above zero in the trimmed server text.
                If moConnectionSettingsforRegisteredUser.Server.Trim.IndexOf(HdrEntities.pstrMULTICAST_SIGNATURE) > 0 Then
                    btnOpenSortIPs.Visible = True
                End If
            Else
                Logger.WriteLog(HdrEntities.pstrMAIN_SERVER_ERROR)
            End If

            'Proxy Server
            If moConnectionSettingsforRegisteredUser.ProxyServer IsNot Nothing Then
                ' Proxy fields are shown only when a non-blank proxy server is stored; port, user
                ' and password are otherwise left blank.
                If moConnectionSettingsforRegisteredUser.ProxyServer.Trim.Length > 0 Then
                    txtProxyServerIP1.Text = moConnectionSettingsforRegisteredUser.ProxyServer
                    txtProxyServerPort.Text = moConnectionSettingsforRegisteredUser.ProxyPort
                    ' A SOCKS port of zero or less is treated as not set and the box stays empty.
                    If moConnectionSettingsforRegisteredUser.ProxySocksPort > 0 Then
                        txtProxyServerSocksPort.Text = moConnectionSettingsforRegisteredUser.ProxySocksPort
                    End If

                    txtProxyUser.Text = moConnectionSettingsforRegisteredUser.ProxyUser
                    txtProxyPassword.Text = moConnectionSettingsforRegisteredUser.ProxyPassword
                End If
            End If

            ' Lock interval is stored in milliseconds and shown in minutes; for example 300000 /
            ' 60000 gives 5, formatted with strLockDownTimeFormat.
            If moConnectionSettingsforRegisteredUser.LockInterval > 0 Then
                ' Non-positive intervals are skipped, so the box stays blank and ValidateForm will
                ' then ask for a value on save.
                txtLockDownTime.Text = Format(moConnectionSettingsforRegisteredUser.LockInterval / 60000, _
                strLockDownTimeFormat)
            End If

            If moConnectionSettingsforRegisteredUser.LogOutTime > 0 Then
                txtLogOutTime.Text = Format(moConnectionSettingsforRegisteredUser.LogOutTime / 60000, _
                strLockDownTimeFormat)
            End If

            'HTTP TimeOut
            If moConnectionSettingsforRegisteredUser.HTTPTimeOut > 0 Then
                ' The HTTP timeout is stored in milliseconds and shown in seconds; for example
                ' 30000 / 1000 gives 30.
                txtHTTPTimeOut.Text = Format(moConnectionSettingsforRegisteredUser.HTTPTimeOut / 1000, _
                strLockDownTimeFormat)
            End If

            'HTTP Compression
            chkHTTPCompression.Checked = moConnectionSettingsforRegisteredUser.HTTPCompressed

            'Set Secure HTTP Mode
            chkUseSecureHTTP.Checked = moConnectionSettingsforRegisteredUser.UseSecureHTTP

            'show the settings for socket compression
            SelectTheSocketCompressionSetting(moConnectionSettingsforRegisteredUser.SocketCompression)

            ' Setting these check boxes and radios can raise their CheckedChanged handlers, so the
            ' related globals and the multicast button follow the loaded values.
            chkCombinedMBP.Checked = moConnectionSettingsforRegisteredUser.CombinedMBP

            ' Multicast comes from ConnSettings here, but InitializeValues, which runs next, may
            ' set it again from the guest store's multicast type.
            optMulticast.Checked = moConnectionSettingsforRegisteredUser.Multicast

            chkIntOrdResponse.Checked = moConnectionSettingsforRegisteredUser.OrdInteractiveResp
        Catch objException As Exception
            Logger.WriteLog(HdrEntities.pstrDCE_HEADER & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Initialise the control values
    ''' </summary>
    Private Sub InitializeValues()
        Try
            Dim strConn As String
            ' Reads the stored connection type string of the ConfigEntities store and checks the
            ' matching radio; an unrecognised value leaves the radios as they were.
            strConn = moConnectionSettingsforGuestUser.GetConnectionType()
            Select Case strConn
                Case strVSAT
                    optVSAT.Checked = True
                Case strLocalLAN
                    optLocalLAN.Checked = True
                ' strLeasedLine maps to the Dial-up radio and strNoNLeasedLine to the Leased Line
                ' radio; LoadGuestUserParams writes the same pairing back, so a save and reload
                ' round trip keeps the selection.
                Case strLeasedLine
                    optDialUp.Checked = True
                Case strNoNLeasedLine
                    optLeasedLine.Checked = True
            End Select

            txtReceiveIP1.Text = moConnectionSettingsforGuestUser.GetIP2()
            txtServerIP1.Text = moConnectionSettingsforGuestUser.GetIP1()
            txtInteractiveIP1.Text = moConnectionSettingsforGuestUser.GetInteractiveIP()

            ' Setting this can re-run EnableSettings through its CheckedChanged handler.
            chkBroadcastoverHTTP.Checked = moConnectionSettingsforGuestUser.GetHTTPFlag()
            ' The multicast type is trimmed and upper-cased before comparing, so stored values
            ' differing only in case or spacing still match strUDP or strMULTICAST.
            Dim strtype As String = moConnectionSettingsforGuestUser.GetMulType().Trim.ToUpper()
            ' The multicast type is applied only under Local LAN; for other connection types the
            ' UDP and Multicast radios are left as they are.
            If optLocalLAN.Checked Then
                If strtype = strUDP Then
                    optUDP.Checked = True
                Else
                    ' Any type other than UDP or Multicast unchecks Multicast, leaving neither
                    ' radio checked.
                    optMulticast.Checked = (strtype = strMULTICAST)
                End If
            End If

        Catch objException As Exception
            Logger.WriteLog(HdrEntities.pstrINITIALISEDBVALUES & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates and saves the connection settings
    ''' </summary>
    Public Sub SaveConnectionSettings()
        ' Nothing is written unless every check in ValidateForm passes; a failed check has already
        ' shown its message and focused a field.
        If ValidateForm() Then
            Try
                ' Writes both stores; any exception, such as a parse failure in
                ' Save_Data_In_Fields, is logged with its stack trace and the remaining steps are
                ' skipped.
                SaveChangedConnectionParams()
                ' Runs in every successful save, including when SaveChangedConnectionParams
                ' skipped it after showing the multicast message.
                UpdateConnectionParams()
                EnableControls(False)
                ' The current user becomes whatever connection name the combo shows, and that name
                ' is recorded as the last login.
                pstrCurrentUser = cboConnType.Text
                SaveLastUserLogin()
            Catch objException As Exception
                Logger.WriteLog(HdrEntities.pstrSETTINGS_CONNECTION_SAVE & objException.Message)
                Logger.WriteLog(HdrEntities.pstrSETTINGS_CONNECTION_SAVE & objException.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Save the user settings
    ''' </summary>
    Private Sub Save_Data_In_Fields()
        'Saves the values entered into the relevant fields
        pstrCurrentUser = cboConnType.Text
        ' Every control value is copied into ConnSettings, which is saved under pstrCurrentUser,
        ' and then the broadcast values are saved through LoadGuestUserParams.
        Dim strhttptimeout As String
        moConnectionSettingsforRegisteredUser.Server = txtMainServerIP1.Text
        ' A blank proxy server is stored as strNULL, which DisplayConfigEntries treats as no proxy
        ' on the next load.
        If txtProxyServerIP1.Text.Trim.Length > 0 Then
            moConnectionSettingsforRegisteredUser.ProxyServer = txtProxyServerIP1.Text
        Else
            moConnectionSettingsforRegisteredUser.ProxyServer = strNULL
        End If

        If txtProxyServerPort.Text.Trim.Length > 0 Then
            ' ValidateForm has already required a port whenever a proxy server is given and
            ' limited it to -1..65535, so this conversion gets a validated number.
            moConnectionSettingsforRegisteredUser.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim)
        Else
            ' Blank proxy port defaults to 80 and blank SOCKS port to 1080.
            moConnectionSettingsforRegisteredUser.ProxyPort = 80
        End If

        If txtProxyServerSocksPort.Text.Trim.Length > 0 Then
            moConnectionSettingsforRegisteredUser.ProxySocksPort = Convert.ToInt32(txtProxyServerSocksPort.Text.Trim)
        Else
            moConnectionSettingsforRegisteredUser.ProxySocksPort = 1080
        End If

        moConnectionSettingsforRegisteredUser.ProxyUser = txtProxyUser.Text.Trim
        moConnectionSettingsforRegisteredUser.ProxyPassword = txtProxyPassword.Text.Trim

        ' Minutes are stored as milliseconds; for example 5 becomes 300000 and 30 becomes 1800000.
        moConnectionSettingsforRegisteredUser.LockInterval = Long.Parse(txtLockDownTime.Text) * 60000
        moConnectionSettingsforRegisteredUser.LogOutTime = Long.Parse(txtLogOutTime.Text.Trim) * 60000
        strhttptimeout = txtHTTPTimeOut.Text & strHTTPTimeOutSuffix
        ' The seconds text is joined with strHTTPTimeOutSuffix before parsing, so the stored
        ' number is built from the text rather than multiplied.
        moConnectionSettingsforRegisteredUser.HTTPTimeOut = Integer.Parse(strhttptimeout)
        moConnectionSettingsforRegisteredUser.HTTPCompressed = chkHTTPCompression.Checked

        'set the socket compression
        If cboSocketCompression.SelectedItem Is Nothing Then
            ' With no combo item selected (for example only the default text from SelectedText),
            ' Compression_Normal is stored.
            moConnectionSettingsforRegisteredUser.SocketCompression = SocketConnection.SocketHelper.Compression_Normal
        Else
            moConnectionSettingsforRegisteredUser.SocketCompression = CType(cboSocketCompression.SelectedItem, SocketCompressionTypeItem).CompressionType()
        End If

        moConnectionSettingsforRegisteredUser.CombinedMBP = chkCombinedMBP.Checked
        moConnectionSettingsforRegisteredUser.UseSecureHTTP = chkUseSecureHTTP.Checked
        moConnectionSettingsforRegisteredUser.Multicast = optMulticast.Checked
        moConnectionSettingsforRegisteredUser.OrdInteractiveResp = chkIntOrdResponse.Checked
        ' The registered store is saved first and the last login recorded before the broadcast
        ' settings are written.
        moConnectionSettingsforRegisteredUser.SaveSettings(pstrCurrentUser)
        'the following update is for the lastloginID
        SaveLastUserLogin()
        ' Saves the broadcast store right after the registered one, so both stores are updated
        ' under the same user name.
        LoadGuestUserParams()
    End Sub

    ''' <summary>
    ''' Save the broadcast and interactive settings of the selected connection type
    ''' </summary>
    Private Sub LoadGuestUserParams()
        ' Each connection type writes its own type string, both IPs and a fixed multicast type;
        ' only Local LAN takes the multicast type from the UDP and Multicast radios.
        If optVSAT.Checked Then
            moConnectionSettingsforGuestUser.SetConnectionType(strVSAT)
            moConnectionSettingsforGuestUser.SetIP1(txtServerIP1.Text)
            moConnectionSettingsforGuestUser.SetIP2(txtReceiveIP1.Text)
            moConnectionSettingsforGuestUser.SetMulType(strUDP)
        ElseIf optDialUp.Checked Then
            ' Dial-up is stored as strLeasedLine with strDialUpMulType, the pairing
            ' InitializeValues reads back into the Dial-up radio.
            moConnectionSettingsforGuestUser.SetConnectionType(strLeasedLine)
            moConnectionSettingsforGuestUser.SetIP1(txtServerIP1.Text)
            moConnectionSettingsforGuestUser.SetIP2(txtReceiveIP1.Text)
            moConnectionSettingsforGuestUser.SetMulType(strDialUpMulType)
        ElseIf optLeasedLine.Checked Then
            moConnectionSettingsforGuestUser.SetConnectionType(strNoNLeasedLine)
            moConnectionSettingsforGuestUser.SetIP1(txtServerIP1.Text)
            moConnectionSettingsforGuestUser.SetIP2(txtReceiveIP1.Text)
            moConnectionSettingsforGuestUser.SetMulType(strUDP)
        ElseIf optLocalLAN.Checked Then
            ' Both branches of the next test store the same server IP, so under Local LAN IP1 is
            ' always the server box text.
            moConnectionSettingsforGuestUser.SetConnectionType(strLocalLAN)
            If moConnectionSettingsforGuestUser.GetMulType() = strMULTICAST Then
                moConnectionSettingsforGuestUser.SetIP1(txtServerIP1.Text)
            Else
                moConnectionSettingsforGuestUser.SetIP1(txtServerIP1.Text)
            End If
            moConnectionSettingsforGuestUser.SetIP2(txtReceiveIP1.Text)
            ' If neither UDP nor Multicast is checked, the previously stored multicast type is
            ' kept unchanged.
            If optUDP.Checked Then
                moConnectionSettingsforGuestUser.SetMulType(strUDP)
            ElseIf optMulticast.Checked Then
                moConnectionSettingsforGuestUser.SetMulType(strMULTICAST)
            End If
        End If
        ' Interactive IP and the HTTP broadcast flag are saved whatever connection type is
        ' selected, and with no connection radio checked only these two change.
        moConnectionSettingsforGuestUser.SetInteractiveIP(txtInteractiveIP1.Text)
        moConnectionSettingsforGuestUser.SetHTTPFlag(chkBroadcastoverHTTP.Checked)
        ' Persists under pstrCurrentUser, which Save_Data_In_Fields set from the combo just
        ' before.
        moConnectionSettingsforGuestUser.SaveSettings(pstrCurrentUser)
    End Sub

    ''' <summary>
    ''' Save the changed connection parameters
    ''' </summary>
    Private Sub SaveChangedConnectionParams()
        ' Save_Data_In_Fields already ends by calling LoadGuestUserParams, so the broadcast store
        ' is written again here with the same control values.
        Save_Data_In_Fields()
        LoadGuestUserParams()
        'This is shows the message if the user change the multicast value on connection settings
        Dim strmsgmultiip As String = MessageMulticastIP()
        ' MessageMulticastIP returns a non-blank message when the user changed the multicast
        ' value; it is shown and the update is left to SaveConnectionSettings, otherwise the
        ' runtime values are updated here.
        If strmsgmultiip.Trim.Length > 0 Then
            CommonDialog.MyMessage.Show(strmsgmultiip, pstrSETTINGSCAPTION, Text, _
                                        CommonDialog.CustomDialogIcons.Exclamation)
        Else
            UpdateConnectionParams()
        End If
    End Sub

    ''' <summary>
    ''' Update the Connection parameters
    ''' </summary>
    Private Sub UpdateConnectionParams()
        'On saving the settings from the menu
        pblnSetComBoxComprsn = moConnectionSettingsforRegisteredUser.CombinedMBP
        ' Copies the just-saved values into shared globals, the DataForStocks instance and
        ' objStockBoard, so the running connection uses them without reloading the stores.
        pblnCombinedComp = moConnectionSettingsforRegisteredUser.CombinedMBP
        m_lockupinterval = moConnectionSettingsforRegisteredUser.LockInterval()
        m_protimeout = moConnectionSettingsforRegisteredUser.HTTPTimeOut()
        ' The HTTP timeout is given to both the global m_protimeout and the stock data object, and
        ' the secure HTTP flag to three places, so every consumer sees the same value.
        DataForStocks.GetDataForStocks.HttpTimeOut = moConnectionSettingsforRegisteredUser.HTTPTimeOut()
        UseSecureHTTP = moConnectionSettingsforRegisteredUser.UseSecureHTTP()
        DataForStocks.GetDataForStocks.Use_SecureConnection = moConnectionSettingsforRegisteredUser.UseSecureHTTP()
        objStockBoard.UserSecureHTTP = moConnectionSettingsforRegisteredUser.UseSecureHTTP()
        ' Multicast type and both broadcast IPs come from the guest store, so they reflect what
        ' LoadGuestUserParams stored.
        MulType = moConnectionSettingsforGuestUser.GetMulType()
        ServerIP = moConnectionSettingsforGuestUser.GetIP1()
        Multiip = moConnectionSettingsforGuestUser.GetIP2()
        ChangeComp(moConnectionSettingsforRegisteredUser.SocketCompression())
        Httpflag = moConnectionSettingsforGuestUser.GetHTTPFlag()
        objStockBoard.SERVER = moConnectionSettingsforRegisteredUser.Server
        objStockBoard.PROXYSERVER = moConnectionSettingsforRegisteredUser.ProxyServer
        objStockBoard.PROXYUSER = moConnectionSettingsforRegisteredUser.ProxyUser
        objStockBoard.PROXYPORT = moConnectionSettingsforRegisteredUser.ProxyPort
        objStockBoard.PROXYSOCKSPORT = moConnectionSettingsforRegisteredUser.ProxySocksPort
        objStockBoard.PROXYPASSWORD = moConnectionSettingsforRegisteredUser.ProxyPassword
        ' Runs last, after m_lockupinterval has taken the new lock interval.
        objLockTimer.SetLockTerminal()
    End Sub

    ''' <summary>
    ''' Validate the entered values
    ''' </summary>
    ''' <returns>True if All Text Fields are validated correctly and Save can be done without a hitch</returns>
    Private Function ValidateForm() As Boolean
        'Check for valid data before saving
        Dim strError As String = strNULL
        ' Checks run in a fixed order and stop at the first failure, each showing one message; for
        ' example a blank main server is reported before a blank interactive IP.
        If txtMainServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrMAIN_SERVER_ERROR, pstrSETTINGSCAPTION, Text, _
                                        CommonDialog.CustomDialogIcons.Exclamation)
            txtMainServerIP1.Focus()
            Return False
        ElseIf txtInteractiveIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrINTERACTIVE_SERVER_CANNOT_BE_BLANK, pstrSETTINGSCAPTION, Text, _
                                        CommonDialog.CustomDialogIcons.Exclamation)
            txtInteractiveIP1.Focus()
            Return False
        ElseIf txtServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrSERVER_CANNOT_BE_BLANK, pstrSETTINGSCAPTION, Text, _
                                        CommonDialog.CustomDialogIcons.Exclamation)
            txtServerIP1.Focus()
            Return False
        End If
        ' Proxy server and port must be both blank or both filled; "proxy.local" with no port
        ' fails here.
        If txtProxyServerIP1.Text.Trim.Length > 0 OrElse txtProxyServerPort.Text.Trim.Length > 0 Then
            If txtProxyServerIP1.Text.Trim.Length = 0 OrElse txtProxyServerPort.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show(pstrPROXYSERVER_PROXYPORT_BOTHBLANKORFILLED, pstrSETTINGSCAPTION, Text, _
                        CommonDialog.CustomDialogIcons.Exclamation)
                txtProxyServerIP1.Focus()
                Return False
            End If
        End If
        ' Ports may be blank or whole numbers from -1 to 65535; "70000" exceeds the maximum and
        ' "8.5" is rejected as not numeric.
        If Not IsValidControlConnection(txtProxyServerPort.Text, -1, 65535, True, _
                                  strPROXYPORT, strError) Then
            CommonDialog.MyMessage.Show(pstrINVALID_PORT, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            txtProxyServerPort.Focus()
            Return False
        ElseIf Not IsValidControlConnection(txtProxyServerSocksPort.Text, -1, 65535, True, strPROXYSOCKSPORT, strError) Then
            CommonDialog.MyMessage.Show(pstrINVALID_PORT, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            txtProxyServerSocksPort.Focus()
            Return False
        ElseIf txtLockDownTime.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrLOCKDOWNTIME_CANT_BE_EMPTY, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            Return False
        ElseIf txtLogOutTime.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrLOGOUTTIME_CANNOT_BE_EMPTY, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            txtLogOutTime.Focus()
            Return False
        ElseIf CInt(txtLogOutTime.Text.Trim) < CInt(txtLockDownTime.Text.Trim) Then
            CommonDialog.MyMessage.Show(pstrLOGOUT_LOCKDOWN_GREATER, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            txtLogOutTime.Focus()
            Return False
        ElseIf txtHTTPTimeOut.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(pstrHTTPTIMEOUT_CANT_BE_EMPTY, pstrSETTINGSCAPTION, Text, _
                    CommonDialog.CustomDialogIcons.Exclamation)
            Return False
        ElseIf String.IsNullOrWhiteSpace(cboConnType.Text) Then
            CommonDialog.MyMessage.Show(pstrNEED_ACONNECTION_TYPE, pstrSETTINGSCAPTION, Text, _
            CommonDialog.CustomDialogIcons.Exclamation)
            Return False
        End If
        'Check for valid Controls
        Return True
    End Function

    ''' <summary>
    '''  This function checks data in a text box for validity.
    ''' </summary>
    ''' <param name="pstrData">The data to be checked</param>
    ''' <param name="plngMinValue">The minimum value for a number</param>
    ''' <param name="plngMaxValue">The maximum value for a number</param>
    ''' <param name="pblnEmptyOK">A flag whether an empty string is accepted</param>
    ''' <param name="pstrFieldname">The display fieldname</param>
    ''' <param name="pstrError">A comment to add to the message back</param>
    ''' <returns>A Boolean regarding true or false</returns>
    Private Shared Function IsValidControlConnection(ByVal pstrData As String, ByVal plngMinValue As Long, _
    ByVal plngMaxValue As Long, ByVal pblnEmptyOK As Boolean, _
    ByVal pstrFieldname As String, ByRef pstrError As String) As Boolean

        ' Returns True for blank or Nothing when pblnEmptyOK is set, otherwise only for a whole
        ' number within the inclusive range; pstrError receives a field-specific message.
        Dim blnValid As Boolean = False

        ' pstrError is reset to strNULL on entry, so a message from an earlier call never leaks
        ' into this result.
        If pstrError IsNot Nothing Then
            pstrError = strNULL
        End If

        ' Nothing and whitespace-only text are handled the same way, both governed by pblnEmptyOK.
        If pstrData Is Nothing Then
            If pblnEmptyOK Then
                If pstrError IsNot Nothing Then
                    pstrError = pstrFieldname & pstrTEXTBOX_CANNOT_BE_EMPTY
                End If
                blnValid = True
            Else
                blnValid = False
            End If
        Else
            ' Whitespace-only text counts as empty; surrounding spaces are trimmed before the
            ' number is parsed.
            If pstrData.Trim.Length = 0 Then
                If pblnEmptyOK Then
                    If pstrError IsNot Nothing Then
                        pstrError = pstrFieldname & pstrTEXTBOX_CANNOT_BE_EMPTY
                    End If
                    blnValid = True
                Else
                    blnValid = False
                End If
            Else
                pstrData = pstrData.Trim
                Dim lngData As Long
                ' Both tests must pass: "1.5" is numeric to IsNumeric but fails Long.TryParse, so
                ' it is reported as not numeric.
                If IsNumeric(pstrData) AndAlso Long.TryParse(pstrData, lngData) Then
                    ' Limits are inclusive; with -1..65535, "-1" and "65535" pass, "-2" is below
                    ' the minimum.
                    If lngData < plngMinValue Then
                        If pstrError IsNot Nothing Then
                            pstrError = pstrFieldname & pstrTEXTBOX_DATA_BELOW_MINIMUM & plngMinValue
                        End If
                        blnValid = False
                    ElseIf lngData > plngMaxValue Then
                        If pstrError IsNot Nothing Then
                            pstrError = pstrFieldname & pstrTEXTBOX_DATA_EXCEEDS_MAXIMUM & plngMaxValue
                        End If
                        blnValid = False
                    Else
                        blnValid = True
                    End If
                Else
                    If pstrError IsNot Nothing Then
                        pstrError = pstrDATA_NOT_NUMERIC & pstrFieldname
                    End If
                    blnValid = False
                End If
            End If
        End If

        Return blnValid
    End Function

#Region "Socket Compression Code"

    ''' <summary>
    ''' Selects the given socket compression in the combo.
    ''' </summary>
    ''' <param name="SocketCompression">The compression type to select</param>
    Private Sub SelectTheSocketCompressionSetting(ByVal SocketCompression As String)
        'Selected the selected compression type.
        For Each theItem As SocketCompressionTypeItem In cboSocketCompression.Items
            ' Matches on the stored key, not the shown name; a key with no matching item leaves
            ' the current selection as it was.
            If theItem.CompressionType() = SocketCompression Then
                cboSocketCompression.SelectedItem = theItem
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' To load socket compression type in combo
    ''' </summary>
    Private Sub LoadCompressionTypes()
        ' Clearing first means repeated loads never duplicate entries.
        cboSocketCompression.Items.Clear()
        ' The combo shows each item's CompressionTypeName property.
        cboSocketCompression.DisplayMember = "CompressionTypeName"
        Dim theseSettings() As SocketConnection.SocketCompressionTypes = _
            SocketConnection.SocketHelper.GetCompressionTypes()
        ' If the socket layer returns no array, the combo stays empty and saving falls back to
        ' Compression_Normal.
        If theseSettings IsNot Nothing Then
            For intIndex As Integer = 0 To theseSettings.Length - 1
                cboSocketCompression.Items.Add(New SocketCompressionTypeItem(theseSettings(intIndex).CompressionType(), _
                 theseSettings(intIndex).CompressionTypeName()))
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shows or hides the multicast settings button as multicast is checked.
    ''' </summary>
    Private Sub EnableMulticast(ByVal sender As Object, ByVal e As EventArgs) Handles optMulticast.CheckedChanged
        Try
            ' The global flag and the button visibility follow the Multicast radio immediately,
            ' not only on save.
            pblnenablemulticast = optMulticast.Checked
            If optMulticast.Checked Then
                btnMulticastSettnings.Visible = True
            Else
                btnMulticastSettnings.Visible = False
            End If
        Catch objex As Exception
            Logger.WriteLog(pstrCHEKMULTICAST & objex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the generator process without the shell, with PARSEPARAMETER as its arguments and
    ''' both output streams redirected; the result is handled when the process exits.
    ''' </summary>
    Private Sub DoubleclickButton_Click(sender As Object, e As EventArgs) Handles CmpButton1.Click

        Dim fileGenerator As New Process()
        ' UseShellExecute must be False for output redirection to be allowed.
        fileGenerator.StartInfo.UseShellExecute = False
        fileGenerator.StartInfo.FileName = "BOW.exe"
        ' Async reading of both streams starts right after Start so the child does not block on
        ' full output buffers.
        fileGenerator.StartInfo.RedirectStandardOutput = True
        fileGenerator.StartInfo.RedirectStandardError = True
        fileGenerator.StartInfo.Arguments = PARSEPARAMETER
        ' Without EnableRaisingEvents the Exited event is never raised and the process would not
        ' be disposed by fileGenerator_Exited.
        fileGenerator.EnableRaisingEvents = True
        AddHandler fileGenerator.Exited, AddressOf fileGenerator_Exited
        ' The click returns right after starting; the form stays usable while the generator runs.
        fileGenerator.Start()
        fileGenerator.BeginOutputReadLine()
        fileGenerator.BeginErrorReadLine()
    End Sub

    ''' <summary>
    ''' Waits for the generator output to end, acts on its exit code and releases the process.
    ''' </summary>
    Private Sub fileGenerator_Exited(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is the Process started in DoubleclickButton_Click.
        Dim thisProcess As Process = CType(sender, Process)
        ' The parameterless WaitForExit also waits until the redirected async output has reached
        ' its end.
        thisProcess.WaitForExit()
        ' Called directly with Nothing as event arguments; only the sender's ExitCode is used.
        fileGenerator_OutputDataReceived(thisProcess, Nothing)
        ' Disposed only after the exit code has been read above, since a disposed Process cannot
        ' report it.
        thisProcess.Dispose()
    End Sub

    ''' <summary>
    ''' Acts on the generator's exit code: 20 sends the generated file to the server and shows its
    ''' reply, 21 shows that the IP list did not change.
    ''' </summary>
    Private Sub fileGenerator_OutputDataReceived(sender As Object, e As DataReceivedEventArgs)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Try
            ' This is called once the process has exited and its output has ended, so ExitCode
            ' can be read.
            If CType(sender, Process).ExitCode = ExitCodeBow.FileGenerated Then
                ' Both arrays have four slots (indexes 0 to 3), but only index 0 is filled: the
                ' field name and the file contents.
                Dim outputFields(3) As String
                Dim outputValues(3) As String
                outputFields(0) = ServerInfoOutput.strSERVER_IP
                ' Each line of pstrFILE_NAME is followed by strNEWLINE, so lines "a" and "b"
                ' become "a", strNEWLINE, "b", strNEWLINE.
                Dim strlines As String() = System.IO.File.ReadAllLines(pstrFILE_NAME)
                Dim multicastsb As New System.Text.StringBuilder()
                For i As Long = 0 To strlines.Length - 1
                    multicastsb.Append(strlines(i) + strNEWLINE)
                Next i
                outputValues(0) = multicastsb.ToString()
                ' The whole file text is sent under the server IP field, and the reply is returned
                ' as one string.
                Dim pstrOutput As String = FetchStocksData( _
                    ServerInfoOutput.strSERVER_IP, outputFields, outputValues, False, Nothing, False, strNULL)
                ' The reply is split into records; field 0 of record 0 is read as a count or
                ' status and field 1 as the message text.
                Dim ohelper As New RecordSplitter.RecordHelper(pstrOutput)
                ' A reply whose first field is zero or less shows no message.
                If CInt(ohelper.getField(0, 0)) > 0 Then
                    MessageBox.Show(ohelper.getField(0, 1), pstrSETTINGSCAPTION, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf CType(sender, Process).ExitCode = ExitCodeBow.FileNotGenerated Then
                ' Exit code 21 means no file was produced, so nothing is sent to the server.
                MessageBox.Show(pstrNO_CHANGE_IN_IPLIST, pstrSETTINGSCAPTION, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As InvalidOperationException
        Catch ex As Exception
            MessageBox.Show(pstrNO_CHANGE_IN_IPLIST & ex.Message, pstrSETTINGSCAPTION, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Exit codes the generator process returns; codes other than these two are ignored.
    ''' </summary>
    Public Enum ExitCodeBow
        ''' <summary>
        ''' FileGenerated, 20, leads to the file upload in fileGenerator_OutputDataReceived.
        ''' </summary>
        FileGenerated = 20
        FileNotGenerated = 21
    End Enum

    ''' <summary>
    ''' It shows the multicast settings form when the multicast settings button is clicked.
    ''' </summary>
    Private Sub btnMulticastSettnings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnMulticastSettnings.Click
        Try
            ' The settings form is shown modally at screen position (0,0), and this handler
            ' returns only after it closes.
            Dim frmMulticastSettings As New frmMulticastSettings()

            'set its location
            frmMulticastSettings.SuspendLayout()
            ' SuspendLayout and ResumeLayout wrap the Location change so the form lays itself out
            ' once.
            frmMulticastSettings.Location = New System.Drawing.Point(0, 0)
            frmMulticastSettings.ResumeLayout()

            'show the form
            frmMulticastSettings.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is disposed here; an
            ' exception skips this and only the header is logged.
            frmMulticastSettings.Dispose()
        Catch objException As Exception
            Logger.WriteLog(HDR_MULTICAST_SETTINGS_ON_CONNECTIONSETTING_TAB)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps pblnOrdInteractiveResp equal to the check box at every change, including the change
    ''' made when DisplayConfigEntries loads a stored value.
    ''' </summary>
    Private Sub chkOrdInteractiveResp_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkIntOrdResponse.CheckedChanged
        Try
            ' The global changes as soon as the box is toggled, before any save.
            pblnOrdInteractiveResp = chkIntOrdResponse.Checked
        Catch ex As Exception
            Logger.WriteLog(pstrORD_INTERACTIVE_RESP + ex.Message)
        End Try

    End Sub

#End Region '"Form Level Functions"

End Class
