''' <summary>
''' What the connection settings control reads under its own names: the session's connection
''' values (modMDI's globals, which the start fills from the same files), the connection modes of
''' the ports file, and the texts of its captions, messages and log lines.
''' </summary>
Partial Public Class ConnectionSettings

    Private Const strNULL As String = ""
    Private Const strNEWLINE As String = vbCrLf
    ''' <summary>
    ''' As a .NET numeric format, "0" writes a whole number with no group separators, so 1800000
    ''' shows as 1800000 and not 1,800,000.
    ''' </summary>
    Private Const strLockDownTimeFormat As String = "0"
    ''' <summary>Seconds typed are stored in milliseconds.</summary>
    Private Const strHTTPTimeOutSuffix As String = "000"
    ''' <summary>
    ''' These are field captions for the port checks. The check messages below start with a space so
    ''' they can follow a caption: strPROXYPORT &amp; pstrDATA_NOT_NUMERIC reads "Proxy Port must be
    ''' numeric."
    ''' </summary>
    Private Const strPROXYPORT As String = "Proxy Port"
    Private Const strPROXYSOCKSPORT As String = "Proxy Socks Port"

    ''' <summary>The connection and broadcast modes of the ports file (modMDI.CheckIfAllConnectionValuesAvaiable).</summary>
    Private Const strVSAT As String = "VSAT"
    Private Const strLocalLAN As String = "LOCALLAN"
    ''' <summary>
    ''' Compare by the text each member holds, not by its name: strLeasedLine holds "DIALUP" and
    ''' strNoNLeasedLine holds "LEASEDLINE".
    ''' </summary>
    Private Const strLeasedLine As String = "DIALUP"
    Private Const strNoNLeasedLine As String = "LEASEDLINE"
    Private Const strUDP As String = "UDP"
    Private Const strMULTICAST As String = "MULTICAST"
    Private Const strDialUpMulType As String = "TCP"

    ''' <summary>
    ''' Together these make RGB 0, 0, 128, the same values that ColorConstants.BrokerCodeColor
    ''' holds.
    ''' </summary>
    Private Const intLabelColorRed As Integer = 0
    Private Const intLabelColorGreen As Integer = 0
    Private Const intLabelColorBlue As Integer = 128

    Private Const pstrSETTINGSCAPTION As String = "Connection Settings"
    ''' <summary>
    ''' This value comes from SocketHelper.Compression_Normal, so it follows whatever that library
    ''' defines.
    ''' </summary>
    Private Const pstrDEFAULT_SOCKET_COMPRESSIONTYPE As String = SocketConnection.SocketHelper.Compression_Normal
    Private Const pstrTEXTBOX_CANNOT_BE_EMPTY As String = " cannot be empty."
    Private Const pstrTEXTBOX_DATA_EXCEEDS_MAXIMUM As String = " exceeds the maximum value."
    Private Const pstrTEXTBOX_DATA_BELOW_MINIMUM As String = " is below the minimum value."
    Private Const pstrDATA_NOT_NUMERIC As String = " must be numeric."
    Private Const pstrINVALID_PORT As String = "Invalid port."
    Private Const pstrMAIN_SERVER_ERROR As String = "Main server cannot be blank."
    Private Const pstrINTERACTIVE_SERVER_CANNOT_BE_BLANK As String = "Interactive server cannot be blank."
    Private Const pstrSERVER_CANNOT_BE_BLANK As String = "Broadcast server cannot be blank."
    Private Const pstrPROXYSERVER_PROXYPORT_BOTHBLANKORFILLED As String = "Proxy server and proxy port must both be blank or both be filled."
    Private Const pstrLOCKDOWNTIME_CANT_BE_EMPTY As String = "Lock time cannot be empty."
    Private Const pstrLOGOUTTIME_CANNOT_BE_EMPTY As String = "Logout time cannot be empty."
    ''' <summary>
    ''' With the ConnSettings defaults, a logout of 28800000 ms against a lock of 1800000 ms
    ''' satisfies this rule.
    ''' </summary>
    Private Const pstrLOGOUT_LOCKDOWN_GREATER As String = "Logout time must be greater than lock time."
    Private Const pstrHTTPTIMEOUT_CANT_BE_EMPTY As String = "HTTP time-out cannot be empty."
    Private Const pstrNEED_ACONNECTION_TYPE As String = "Select a connection type."
    Private Const pstrNO_CHANGE_IN_IPLIST As String = "No change in the IP list."
    Private Const pstrMULTICAST_CHANGED As String = "The multicast setting takes effect at the next login."
    Private Const pstrCHEKMULTICAST As String = "Error in EnableMulticast: "
    Private Const pstrORD_INTERACTIVE_RESP As String = "Error in chkOrdInteractiveResp_CheckedChanged: "
    Private Const HDR_MULTICAST_SETTINGS_ON_CONNECTIONSETTING_TAB As String = "Error opening the multicast settings from the connection settings"

    ''' <summary>The server-list tool (BOW.exe): its argument, the file it writes and the request that sends the list.</summary>
    Private Const PARSEPARAMETER As String = "PARSE"
    Private Const pstrFILE_NAME As String = "ServerIPList.txt"
    Private NotInheritable Class ServerInfoOutput
        Public Const strSERVER_IP As String = "SERVER_IP"
    End Class

    Private NotInheritable Class HdrEntities
        Public Const pstrGeneralHeader As String = "ConnectionSettings: "
        Public Const pstrCB_SELECTED_INDEX_CHANGED As String = "ConnectionSettings connection type changed: "
        Public Const pstrMULTICAST_SIGNATURE As String = ","
        Public Const pstrMAIN_SERVER_ERROR As String = "ConnectionSettings: no main server stored"
        Public Const pstrDCE_HEADER As String = "ConnectionSettings DisplayConfigEntries: "
        Public Const pstrINITIALISEDBVALUES As String = "ConnectionSettings InitializeValues: "
        Public Const pstrSETTINGS_CONNECTION_SAVE As String = "ConnectionSettings save: "
    End Class

    ''' <summary>The connection profile in use (CurrentConnSettings.txt).</summary>
    Private Property pstrCurrentUser As String
        Get
            ' This reads and writes the global gstrCurrSettingsFile directly, so a profile set
            ' here is seen at once by every other reader of that global.
            Return gstrCurrSettingsFile
        End Get
        Set(ByVal value As String)
            gstrCurrSettingsFile = value
        End Set
    End Property

    Private Sub SaveLastUserLogin()
        setCurrSettingsFile()
    End Sub

    ''' <summary>
    ''' The members from here on keep no state of their own. Each forwards to a module-level global,
    ''' so the control reads and writes the session's own values, and any assignment takes effect
    ''' across the program at once.
    ''' </summary>
    Private ReadOnly Property objStockBoard As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property

    Private ReadOnly Property objLockTimer As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Private Property m_lockupinterval As Long
        Get
            Return glngLockInterval
        End Get
        Set(ByVal value As Long)
            glngLockInterval = value
        End Set
    End Property

    Private Property m_protimeout As Integer
        Get
            Return gintHTTPTimeOut
        End Get
        Set(ByVal value As Integer)
            gintHTTPTimeOut = value
        End Set
    End Property

    Private Property UseSecureHTTP As Boolean
        Get
            Return gblnSecureConnection
        End Get
        Set(ByVal value As Boolean)
            gblnSecureConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Two separate globals hold a combined-MBP flag: pblnSetComBoxComprsn uses gblnCombinedMBP and
    ''' pblnCombinedComp uses gblnConnSettCombinedMBP, so setting one leaves the other unchanged.
    ''' </summary>
    Private Property pblnSetComBoxComprsn As Boolean
        Get
            Return gblnCombinedMBP
        End Get
        Set(ByVal value As Boolean)
            gblnCombinedMBP = value
        End Set
    End Property

    Private Property pblnCombinedComp As Boolean
        Get
            Return gblnConnSettCombinedMBP
        End Get
        Set(ByVal value As Boolean)
            gblnConnSettCombinedMBP = value
        End Set
    End Property

    ''' <summary>
    ''' This maps to gblnDirectBroadcastConfigured, not to gstrBroadcastMode; MessageMulticastIP
    ''' reads only the mode text.
    ''' </summary>
    Private Property pblnenablemulticast As Boolean
        Get
            Return gblnDirectBroadcastConfigured
        End Get
        Set(ByVal value As Boolean)
            gblnDirectBroadcastConfigured = value
        End Set
    End Property

    Private Property pblnOrdInteractiveResp As Boolean
        Get
            Return gblnInteractiveOrderResponse
        End Get
        Set(ByVal value As Boolean)
            gblnInteractiveOrderResponse = value
        End Set
    End Property

    ''' <summary>
    ''' MulType writes gstrBroadcastMode, the running mode that MessageMulticastIP compares with the
    ''' saved one, so assigning it here changes the outcome of that comparison.
    ''' </summary>
    Private Property MulType As String
        Get
            Return gstrBroadcastMode
        End Get
        Set(ByVal value As String)
            gstrBroadcastMode = value
        End Set
    End Property

    Private Property ServerIP As String
        Get
            Return gstrBroadcastServerIP
        End Get
        Set(ByVal value As String)
            gstrBroadcastServerIP = value
        End Set
    End Property

    Private Property Multiip As String
        Get
            Return gstrBroadcastReceiveIP
        End Get
        Set(ByVal value As String)
            gstrBroadcastReceiveIP = value
        End Set
    End Property

    Private Property Httpflag As Boolean
        Get
            Return gblnBroadcastOverHTTP
        End Get
        Set(ByVal value As Boolean)
            gblnBroadcastOverHTTP = value
        End Set
    End Property

    ''' <summary>
    ''' This sets the shared SocketCompressionType rather than a field of this control, so the new
    ''' type is not tied to this instance.
    ''' </summary>
    Private Sub ChangeComp(ByVal pstrCompressionType As String)
        SocketCompressionType = pstrCompressionType
    End Sub

    ''' <summary>
    ''' All seven arguments pass to GetDataFromServer unchanged, and its reply text comes back as it
    ''' is, with no parsing or status check here.
    ''' </summary>
    Private Function FetchStocksData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return gobjGetDataForStocks.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>
    ''' A message when the saved broadcast mode turns multicast on or off against the one this
    ''' session runs with; empty when it stays.
    ''' </summary>
    Private Function MessageMulticastIP() As String
        ' String.Equals with OrdinalIgnoreCase treats "multicast" and "MULTICAST" alike, and it
        ' gives False for a Nothing mode, which then counts as not multicast.
        Dim blnSaved As Boolean = String.Equals(moConnectionSettingsforGuestUser.GetMulType(), strMULTICAST, StringComparison.OrdinalIgnoreCase)
        Dim blnRunning As Boolean = String.Equals(gstrBroadcastMode, strMULTICAST, StringComparison.OrdinalIgnoreCase)
        ' Only whether multicast is on or off matters. A saved MULTICAST against a running UDP
        ' returns the message, while a saved UDP against a running TCP returns an empty text
        ' because both sides are False.
        If blnSaved <> blnRunning Then Return pstrMULTICAST_CHANGED
        Return strNULL
    End Function

End Class
