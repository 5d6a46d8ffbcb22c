' Builds and sends HTTP POST requests for the order-entry client, and prepares the connection
' settings those requests depend on. ReadSettingsInGlobalVars loads the settings file into module
' globals and into gobjUtilityConnParameters. It must run before any sender here, because every
' sender reads the server, proxy, timeout, compression and secure flags from those globals. Each
' sender creates or receives an HTTPRequestHelper.HTTPHelper, applies the same proxy and protocol
' setup, and appends the login-key and thick-client name/value pairs. It then either blocks and
' returns the response text, or attaches a caller's delegate, sends on a thread and returns at
' once. Most string-returning senders report failures as pipe-delimited text beginning with "1|"
' instead of throwing.
Imports System.Threading
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports System.Security.Cryptography.X509Certificates
Imports Utilities.CryptoHelper
Imports System.Web


Partial Module modMDI

#Region " HTTP Helper variable declarations Legacy Application"

    'To read the type of HTTP encoding for compression only

#End Region


#Region "Public Variable Declarations"

#End Region

#Region " Fill the Variables Enum Collection Object--Legacy Application "

    ''' <summary>
    ''' Copies each value that ConnSettings reads from the file named in gstrCurrSettingsFile into
    ''' globals and into the connection-parameter object the senders below read. Everything runs
    ''' inside one Try, so a failure part way through is only logged. Globals assigned before the
    ''' failing line hold their new values, and the rest keep whatever they held before.
    ''' </summary>
    Sub ReadSettingsInGlobalVars()
        'Read Variables From Connection Settings Object

        Dim objConnSetting As New ConnSettings
        Try
            objConnSetting.ReadSettings(gstrCurrSettingsFile)

            '**************************************************************
            'Object Used to Store Connection Parameters
            gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            ' Server and proxy values go onto gobjUtilityConnParameters rather than module
            ' variables. Every sender here builds its helper from that object on each call, so
            ' changed values apply to the next request.
            gobjUtilityConnParameters.SERVER = objConnSetting.Server
            gobjUtilityConnParameters.PROXYSERVER = objConnSetting.ProxyServer
            gobjUtilityConnParameters.PROXYPORT = objConnSetting.ProxyPort
            gobjUtilityConnParameters.PROXYSOCKSPORT = objConnSetting.ProxySocksPort
            gobjUtilityConnParameters.PROXYUSER = objConnSetting.ProxyUser
            gobjUtilityConnParameters.PROXYPASSWORD = objConnSetting.ProxyPassword
            '*************************************************************
            gblnVSATUser = objConnSetting.VSATUser

            'Dealing with Ftp Server
            gstrFtpServer = objConnSetting.FtpServer
            gstrFtpUserName = objConnSetting.FtpUserName
            gstrFtpPassword = objConnSetting.FtpPassword
            gstrFtpPath = objConnSetting.FtpPath
            gstrFtpMastersFileName = objConnSetting.FtpMastersFileName
            gstrFtpScreensFileName = objConnSetting.FtpScreensFileName
            gstrFtpCommoditiesFileName = objConnSetting.FtpCommoditiesFileName

            ' The lock and logout intervals are stored exactly as read; nothing in this module
            ' converts or range-checks them.
            glngLockInterval = objConnSetting.LockInterval
            glngLogOutInterval = objConnSetting.LogOutTime

            '**************************************************************
            'HTTP TimeOut Config Session
            'It reads the timeout for the HTTPtimeout property of the HTTP request helper
            gintHTTPTimeOut = objConnSetting.HTTPTimeOut

            'Set Http timeout for GetDataForStocks class shared property
            DataForStocks.GetDataForStocks.HttpTimeOut = objConnSetting.HTTPTimeOut

            'To fill the var...While sending data across the network
            gblnHTTPCompressed = objConnSetting.HTTPCompressed
            ' The secure flag is kept in gblnSecureConnection, which every sender here checks, and
            ' it is also copied to two other places further down.
            gblnSecureConnection = objConnSetting.UseSecureHTTP
            SocketCompressionType = objConnSetting.SocketCompression

            ' Both combined-MBP globals start from the same configured value. They are separate
            ' variables, so one can be changed elsewhere while the other still holds what was
            ' configured.
            gblnCombinedMBP = objConnSetting.CombinedMBP
            gblnConnSettCombinedMBP = objConnSetting.CombinedMBP

            ' The data object is created after the timeout has been set on the GetDataForStocks
            ' type and before the secure flag is. Both are set through the type name, so they are
            ' shared settings of the type, not state of this instance.
            gobjGetDataForStocks = GetNewDataForStocksObject()

            ' Both branches assign explicitly, so reloading settings with HTTPS turned off also
            ' clears a True left behind by an earlier load.
            If gblnSecureConnection Then

                DataForStocks.GetDataForStocks.Use_SecureConnection = True
                gobjUtilityConnParameters.UserSecureHTTP = True
            Else

                DataForStocks.GetDataForStocks.Use_SecureConnection = False
                gobjUtilityConnParameters.UserSecureHTTP = False
            End If

            'Broadcast Type
            gblnDirectBroadcastConfigured = objConnSetting.Multicast
            '**************************************************************

        Catch ex As Exception
            ' Errors are only logged; callers get no sign from this Sub that the settings were
            ' incomplete.
            Logger.WriteLog("Error in ReadSettingsInGlobalVars : " & ex.Message)
        Finally
            objConnSetting = Nothing

        End Try
    End Sub
#End Region

    'Verifying if all connection settings values are available or not
    Function CheckIfAllConnectionValuesAvaiable() As String
        ' Returns an empty string when every required value is present; otherwise it returns the
        ' message for the first failing check and stops there. As a side effect it forces
        ' gstrBroadcastMode to "TCP" for DIALUP and to "UDP" for VSAT or LEASEDLINE, overwriting
        ' any configured mode. LOCALLAN keeps the configured mode and only validates it.
        Dim CheckString As String = ""

        ' Must run first, because the checks below call Trim on these globals, and Trim on Nothing
        ' would throw.
        ReplaceNullableVariablesWithBlank()

        ' A missing parameter object and a blank server produce the same message, so both are
        ' treated as an unset server.
        If Not gobjUtilityConnParameters Is Nothing Then
            If gobjUtilityConnParameters.SERVER Is Nothing OrElse _
                gobjUtilityConnParameters.SERVER.Trim().Length = 0 Then
                CheckString = "Application Server IP is required."
                Return CheckString
            End If

        Else
            CheckString = "Application Server IP is required."
            Return CheckString
        End If

        If (gstrInteractiveIP.Trim.Length = 0) Then
            CheckString = "Interactive IP and Port are required."
            Return CheckString
        End If
        ' The broadcast server IP is required for every connection mode, before the mode itself is
        ' examined.
        If (gstrBroadcastServerIP.Trim.Length = 0) Then
            CheckString = "BroadCastServer IP and Port are required."
            Return CheckString
        ElseIf (gstrConnectionMode.Trim.Length = 0) Then
            CheckString = "Connection Mode is required."
            Return CheckString
        Else
            ' Any mode other than the four listed passes with no further checks and returns an
            ' empty result.
            If gstrConnectionMode = "DIALUP" Then
                If (gstrBroadcastServerIP.Trim.Length = 0) Then
                    CheckString = "For Dial up Broadcast Server IP and Port are required."
                    Return CheckString
                Else
                    gstrBroadcastMode = "TCP"
                End If
            ElseIf gstrConnectionMode = "VSAT" OrElse gstrConnectionMode = "LEASEDLINE" Then

                ' VSAT and leased line also need a receive IP before the broadcast mode is forced
                ' to UDP.
                If (gstrBroadcastServerIP.Trim.Length = 0 OrElse gstrBroadcastReceiveIP.Trim.Length = 0) Then
                    CheckString = "For VSAT and Leased Line Broadcast Server IP and Port and Broadcast Receive IP and Port are required."
                    Return CheckString
                Else
                    gstrBroadcastMode = "UDP"
                End If


            ElseIf gstrConnectionMode = "LOCALLAN" Then
                ' Local LAN is the only mode whose broadcast mode comes from configuration, so it
                ' must be set. A value other than UDP or MULTICAST is accepted without further
                ' checks.
                If (gstrBroadcastMode.Trim.Length = 0) Then
                    CheckString = "For Local LAN Broadcast mode is required."
                    Return CheckString
                ElseIf gstrBroadcastMode = "UDP" Then
                    If (gstrBroadcastServerIP.Trim.Length = 0) Then
                        CheckString = "For Local Lan in UDP Broadcast Server IP and Port and Broadcast Receive Port are required."
                        Return CheckString
                    End If
                ElseIf gstrBroadcastMode = "MULTICAST" Then
                    ' For MULTICAST the check is made on the receive IP, not the server IP.
                    If (gstrBroadcastReceiveIP.Trim.Length = 0) Then
                        CheckString = "For Local Lan in Multicast Broadcast Server IP and Port are required."
                        Return CheckString
                    End If
                End If



            End If

            ' Reached only when no check failed, so CheckString is still empty here.
            Return CheckString
        End If


    End Function

    'Replaces the variables with blank strings if it is nothing
    Sub ReplaceNullableVariablesWithBlank()
        ' Only Nothing is replaced. Blank or whitespace-only strings are left as they are, and the
        ' Trim checks in the caller judge them.
        If gstrConnectionMode Is Nothing Then gstrConnectionMode = ""
        If gstrBroadcastReceiveIP Is Nothing Then gstrBroadcastReceiveIP = ""
        If gstrBroadcastServerIP Is Nothing Then gstrBroadcastServerIP = ""
        If gstrInteractiveIP Is Nothing Then gstrInteractiveIP = ""
        If gstrBroadcastMode Is Nothing Then gstrBroadcastMode = ""
    End Sub

    'Summary <b>GetInputState:</b> Forces a DoEvent on the application if the mouse buttons are pressed or keys are pressed.
    '
    Sub ForceDoEvent()

        ' Pumping messages only while input is pending keeps the window responsive during long
        ' work without calling DoEvents on every pass. Handlers for that input run inside this
        ' call, so callers must cope with being re-entered.
        If GetInputState() Then
            Application.DoEvents()
        End If

    End Sub

    '**************************************SOCKET******************
    'Refer Utilities.Cryptohelper 
    Public Function GetCertificate(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String) As X509Certificate

        ' Fetches the server certificate through a POST to pstrServlet, with the same proxy,
        ' protocol and login-key setup as the data requests. It skips the per-servlet secure list,
        ' so only gblnSecureConnection decides whether HTTPS is used. An exception from the fetch
        ' is caught and the function falls through, returning Nothing, so callers must test the
        ' result.
        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper()
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        objHTTPHelper.IsExpect100Continue = gbln100Continues
        '**************************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            ' Proxy credentials are applied only when a proxy server is set, and a user that is
            ' set but empty is still applied. The Hashtable overload and the broadcast senders
            ' below do the opposite on both counts.
            objHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            objHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
            If (Not gobjUtilityConnParameters.PROXYUSER Is Nothing) Then
                objHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        '**************************************************************

        If gblnSecureConnection = True Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed

        ' The caller must size both arrays with two spare slots at the end. The last slot gets the
        ' thick-client pair and the one before it gets the login-key pair, overwriting whatever
        ' was there; with arrays of length 5, indexes 4 and 3 are replaced. The caller's own
        ' arrays are changed. Arrays shorter than two elements throw IndexOutOfRangeException,
        ' outside any Try.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        ' A missing login key is sent as an empty value rather than Nothing; every sender except
        ' SendMSGOverHTTP follows this rule.
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If

        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            Return objHTTPHelper.GetCertificate
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Sends a POST to the main application server. With no delegate it blocks on send and returns
    ''' the response text. With a delegate it attaches the delegate to OnHTTPResponseCompleted, or
    ''' to OnHTTPOrderResponseCompleted when pblnIsOrderBook is True, starts sendThread and returns
    ''' an empty string at once. Errors caught here come back as "1|message|0".
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                                    Optional ByVal pblnSecure As Boolean = False, _
                                    Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                                    Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Dim lstrValue As String
        ' Checked before anything is built. Both arrays are set on the helper as name/value pairs,
        ' and both have their last two slots overwritten below, so their lengths must match.
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        ' Each call builds its own helper, whereas the Hashtable overload replaces the shared
        ' gobjHTTPHelper.
        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper()
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        objHTTPHelper.IsExpect100Continue = gbln100Continues
        '**************************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            objHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            objHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
            If (Not gobjUtilityConnParameters.PROXYUSER Is Nothing) Then
                objHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        '**************************************************************
        pblnSecure = IsServletInSecureList(pstrServlet)
        ' The pblnSecure argument is overwritten by the secure-servlet lookup just above, so the
        ' value a caller passes has no effect. HTTPS is used when that servlet is listed or when
        ' secure connections are configured globally.
        If (pblnSecure OrElse gblnSecureConnection = True) Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook
        'for ordercancel
        '      If pblnIsOrderBook = True It's cancel Order request 
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue


        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName

        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        '******************************************************

        objHTTPHelper.setValues(pstrParameters, pstrValues)
        Try
            If Not pobjDelegate Is Nothing Then
                If Not pblnIsOrderBook Then
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    ' sendThread returns before any response exists, so the empty string returned
                    ' here is not a response. Callers that pass a delegate must read the result in
                    ' their handler.
                    objHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                End If
            Else
                lstrValue = objHTTPHelper.send()
            End If
        Catch ex As Exception
            ' The message is upper-cased before the search, so the closed-connection text matches
            ' in any case and is replaced by a fixed message. Every other error keeps its own text
            ' between the pipes.
            If (UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                Return "1|Connection with Server broken|0"
            Else
                Return "1|" & ex.Message & "|0"
            End If
        End Try
        ' On the blocking path this is the helper's response text, passed back unparsed.
        Return lstrValue
    End Function

    ''' <summary>
    ''' Uses the same request flow as the array overload of GetDataFromServer, but targets the
    ''' interactive server. The host is gstrInteractiveIP followed by "/stocks", so a trailing slash
    ''' in that global would produce a doubled slash. IsExpect100Continue is not set on this path.
    ''' </summary>
    Public Function GetDataFromInteractiveServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                               Optional ByVal pblnSecure As Boolean = False, _
                               Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                               Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Dim lstrValue As String
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper()
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut

        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            objHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            objHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
            If (Not gobjUtilityConnParameters.PROXYUSER Is Nothing) Then
                objHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        pblnSecure = IsServletInSecureList(pstrServlet)
        If (pblnSecure OrElse gblnSecureConnection = True) Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = (gstrInteractiveIP & "/stocks")
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook
        'for ordercancel
        '      If pblnIsOrderBook = True It's cancel Order request 
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName

        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If

        objHTTPHelper.setValues(pstrParameters, pstrValues)
        Try
            If Not pobjDelegate Is Nothing Then
                If Not pblnIsOrderBook Then
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                End If
            Else
                lstrValue = objHTTPHelper.send()
            End If
        Catch ex As Exception
            If (UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                Return "1|Connection with Server broken|0"
            Else
                Return "1|" & ex.Message & "|0"
            End If
        End Try
        Return lstrValue
    End Function

    ''' <summary>
    ''' Variant for callers that build their parameters in a Hashtable. It replaces the module-wide
    ''' gobjHTTPHelper on every call and always sends synchronously. It returns the response, a
    ''' fixed message for a closed connection, or "1|message|" with no third field for other errors.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pobjParameters As System.Collections.Hashtable, Optional ByVal pblnSecure As Boolean = False) As String

        Dim lstrReturn As String
        ' Each value added below is a two-element String array with only index 0 filled.
        Dim lstrLoginKey(1) As String
        Dim lstrLoginKeyReturn(1) As String


        gobjHTTPHelper = New HTTPRequestHelper.HTTPHelper()
        gobjHTTPHelper.Method = "Post"
        gobjHTTPHelper.TimeOut = gintHTTPTimeOut
        gobjHTTPHelper.IsExpect100Continue = gbln100Continues
        '**************************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            gobjHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            gobjHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
        End If

        'Or only proxy user is useful
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
            ' Here the proxy user is applied even when no proxy server is set, but only when the
            ' user is not empty.
            If gobjUtilityConnParameters.PROXYUSER <> "" Then
                gobjHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                gobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        pblnSecure = IsServletInSecureList(pstrServlet)
        If (pblnSecure OrElse gblnSecureConnection = True) Then
            gobjHTTPHelper.Protocol = "https://"
        Else
            gobjHTTPHelper.Protocol = "http://"
        End If

        gobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        gobjHTTPHelper.Servlet = pstrServlet
        '*******************************************************

        lstrLoginKey(0) = gobjUtilityConnParameters.ThickClientValue
        ' Hashtable.Add throws ArgumentException if the caller's table already holds either key.
        ' These Adds sit outside the Try, so that exception reaches the caller. After the call,
        ' the caller's table still holds both added entries.
        pobjParameters.Add(gobjUtilityConnParameters.ThickClientParameter, lstrLoginKey)

        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrLoginKeyReturn(0) = ""
        Else
            lstrLoginKeyReturn(0) = gobjUtilityConnParameters.LoginKeyValue
        End If
        gobjHTTPHelper.CompressData = gblnHTTPCompressed

        pobjParameters.Add(gobjUtilityConnParameters.LoginKeyName, lstrLoginKeyReturn)


        gobjHTTPHelper.setValues(pobjParameters)
        Try
            lstrReturn = gobjHTTPHelper.send
        Catch ex As Exception
            If (UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                Return "1|Connection with Server broken|0"
            Else
                ' A general error does not return here. It falls through to the final Return with
                ' only two filled fields.
                lstrReturn = "1|" & ex.Message & "|"
            End If
        End Try
        Return lstrReturn
    End Function
    ''' <summary>
    ''' Uploads pstrFile to the servlet, and needs the same two reserved trailing slots as
    ''' GetDataFromServer. The name/value pairs, including the appended login and thick-client
    ''' pairs, are set on the helper and are also copied into a NameValueCollection passed to
    ''' UploadFile.
    ''' </summary>
    Public Function PostImageToServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pstrFile As String, Optional ByVal pblnSecure As Boolean = False) As String
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If
        Dim lstrReturn As String
        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper()
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        objHTTPHelper.IsExpect100Continue = gbln100Continues
        ''**************************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            objHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            objHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
            If (Not gobjUtilityConnParameters.PROXYUSER Is Nothing) Then
                objHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        '**************************************************************
        pblnSecure = IsServletInSecureList(pstrServlet)
        If (pblnSecure OrElse gblnSecureConnection = True) Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed

        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)
        Try
            Dim lcolHeaders As New Specialized.NameValueCollection
            ' Pairs are copied by position, so the arrays must stay aligned.
            ' NameValueCollection.Add does not throw on a repeated name; it adds the value under
            ' the existing name.
            For lintCtr As Integer = 0 To pstrParameters.Length - 1
                lcolHeaders.Add(pstrParameters(lintCtr), pstrValues(lintCtr))
            Next
            lstrReturn = objHTTPHelper.UploadFile(pstrFile, pstrServlet, lcolHeaders)
        Catch ex As Exception
            If (UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                Return "1|Connection with Server broken|0"
            Else
                Return "1|" & ex.Message & "|0"
            End If
        End Try
        Return lstrReturn
    End Function

    ''' <summary>
    ''' Sends one message through a new GetDataForStocks object instead of an HTTPHelper. A blank or
    ''' whitespace-only message sends nothing, and a Nothing message makes Trim throw. Five pairs go
    ''' out in a fixed order: mode, a count of 1, the message as MESSAGE0, the login key and the
    ''' thick-client pair.
    ''' </summary>
    Public Sub SendMSGOverHTTP(ByVal pstrMessage As String)
        Dim larrParameters As New ArrayList
        Dim larrValues As New ArrayList
        Dim lobjGetDataForStocks As DataForStocks.GetDataForStocks
        If pstrMessage.Trim.Length > 0 Then
            lobjGetDataForStocks = GetNewDataForStocksObject()
            larrParameters.Add(MODE_STRING)
            larrValues.Add(PROXY_STRING)
            larrParameters.Add(MESSAGECOUNT_STRING)
            larrValues.Add("1")
            larrParameters.Add("MESSAGE0")
            larrValues.Add(pstrMessage)
            larrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
            ' The login key value is added as it stands, so it is sent as Nothing when unset. The
            ' other senders substitute an empty string instead.
            larrValues.Add(gobjUtilityConnParameters.LoginKeyValue)
            larrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
            larrValues.Add(gobjUtilityConnParameters.ThickClientValue)


            ' The return value of this call is not used, so nothing it reports reaches the caller.
            lobjGetDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(larrParameters.ToArray(GetType(System.String)), System.String()), CType(larrValues.ToArray(GetType(System.String)), System.String()), False, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Sends one message to the broadcast servlet, optionally completing asynchronously. It builds
    ''' the whole parameter list itself, so callers reserve no slots, and it sets neither TimeOut
    ''' nor IsExpect100Continue on its helper. Exceptions are logged, not rethrown. With a delegate,
    ''' the result reaches only that delegate.
    ''' </summary>
    Public Sub SendCallBackMessageOverHTTP(ByVal lobjHTTPResponseDelegate As [Delegate], ByVal pstrMessages As String, Optional ByVal pblnSecure As Boolean = False)

        Dim lstrLoginKey As String

        Dim lstrThickClientValue As String = "Y"

        Dim lintMessageCount As Integer = 0
        Dim larrParameters As New ArrayList
        Dim larrValues As New ArrayList

        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper

        ' As in the other senders, the pblnSecure argument is replaced by the secure-list lookup
        ' for the broadcast servlet.
        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)

        If (pblnSecure OrElse gblnSecureConnection = True) Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Method = "Post"
        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        '***************************************************
        objHTTPHelper.CompressData = gblnHTTPCompressed
        '***************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            objHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            objHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
        End If

        'Or only proxy user is useful
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
            If gobjUtilityConnParameters.PROXYUSER <> "" Then
                objHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        lstrThickClientValue = gobjUtilityConnParameters.ThickClientValue

        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrLoginKey = ""
        Else
            lstrLoginKey = gobjUtilityConnParameters.LoginKeyValue
        End If

        ' Parameters are added in this order: user id, mode, the single message, the count, the
        ' login key, then the thick-client pair.
        larrParameters.Add(Constants.UserBean.f_Id)
        larrValues.Add(CType(gobjUtilityConnParameters.UserId, String))

        larrParameters.Add(MODE_STRING)
        larrValues.Add(PROXY_STRING)

        ' The message is numbered from 0 and the count is raised afterwards, so one message goes
        ' out as index 0 with a count of 1. Numbering and count must stay in step this way if more
        ' messages are added.
        larrParameters.Add(MESSAGE_STRING & lintMessageCount)
        larrValues.Add(pstrMessages)
        lintMessageCount = lintMessageCount + 1
        larrParameters.Add(MESSAGECOUNT_STRING)
        larrValues.Add(lintMessageCount.ToString)

        larrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
        larrValues.Add(lstrLoginKey)

        larrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
        larrValues.Add(gobjUtilityConnParameters.ThickClientValue)

        objHTTPHelper.setValues(CType(larrParameters.ToArray(GetType(System.String)), System.String()), CType(larrValues.ToArray(GetType(System.String)), System.String()))

        Try
            If lobjHTTPResponseDelegate IsNot Nothing Then
                AddHandler objHTTPHelper.OnHTTPResponseCompleted, lobjHTTPResponseDelegate
                objHTTPHelper.sendThread()
            Else
                objHTTPHelper.send()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while sending Message Over Http." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the full subscription set as one CONNECT request on a helper the caller supplies,
    ''' which may already carry the caller's handlers. It always uses sendThread, so on success it
    ''' returns Nothing and the response goes to those handlers. Only an exception while starting
    ''' the send yields "1|message|".
    ''' </summary>
    Public Function SendAllMessagesOverHTTP(ByRef pobjHTTPHelper As HTTPRequestHelper.HTTPHelper, Optional ByVal pblnSecure As Boolean = False) As String

        Dim lstrLoginKey As String

        Dim lstrThickClientValue As String = "Y"

        Dim lstrReturnValue As String = Nothing

        Dim larrParameters As New ArrayList

        Dim larrValues As New ArrayList

        Dim lstrMessage As String
        Dim lintMessageCount As Integer = 0

        pblnSecure = IsServletInSecureList(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET)

        If (pblnSecure OrElse gblnSecureConnection = True) Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If

        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET
        '***************************************************
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        '***************************************************
        'Proxy Servers and Ports
        If (Not gobjUtilityConnParameters.PROXYSERVER Is Nothing) Then
            pobjHTTPHelper.ProxyServer = (gobjUtilityConnParameters.PROXYSERVER)
            pobjHTTPHelper.ProxyPort = (gobjUtilityConnParameters.PROXYPORT)
        End If

        'Or only proxy user is useful
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
            If gobjUtilityConnParameters.PROXYUSER <> "" Then
                pobjHTTPHelper.ProxyUserId = (gobjUtilityConnParameters.PROXYUSER)
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        lstrThickClientValue = gobjUtilityConnParameters.ThickClientValue


        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrLoginKey = ""
        Else
            lstrLoginKey = gobjUtilityConnParameters.LoginKeyValue
        End If

        larrParameters.Add(Constants.UserBean.f_Id)
        larrValues.Add(CType(gobjUtilityConnParameters.UserId, String))

        ' The mode here is CONNECT, not the proxy mode used for single messages, and MESSAGE0 is
        ' always the record from GetConnectMessage.
        larrParameters.Add(MODE_STRING)
        larrValues.Add("CONNECT")

        larrParameters.Add("MESSAGE0")
        larrValues.Add(GetConnectMessage)

        ' Further messages are numbered consecutively from 1 in this fixed order. First come those
        ' from GetOpenMWMessage, GetOpenMBPMessage, GetConcizeIndexMessageString,
        ' GetOpenIndexFormMessage and GetOpenAuctionMessage. Next come
        ' GetOpenMBPMsgFromNetposition when gblnRefreshMTM is True, then the alert controller's
        ' pairs, and GetOpenMTMMsg last.
        lintMessageCount = 1

        For Each lstrMessage In GetOpenMWMessage()
            larrParameters.Add(MESSAGE_STRING & lintMessageCount)
            larrValues.Add(lstrMessage)
            lintMessageCount = lintMessageCount + 1
        Next

        For Each lstrMessage In GetOpenMBPMessage()
            larrParameters.Add(MESSAGE_STRING & lintMessageCount)
            larrValues.Add(lstrMessage)
            lintMessageCount = lintMessageCount + 1
        Next

        ' gfrmMDIMain must already exist, because its method is called here with no Nothing check.
        For Each lstrMessage In gfrmMDIMain.GetConcizeIndexMessageString(True)
            larrParameters.Add(MESSAGE_STRING & lintMessageCount)
            larrValues.Add(lstrMessage)
            lintMessageCount = lintMessageCount + 1
        Next


        For Each lstrMessage In GetOpenIndexFormMessage()
            larrParameters.Add(MESSAGE_STRING & lintMessageCount)
            larrValues.Add(lstrMessage)
            lintMessageCount = lintMessageCount + 1
        Next


        For Each lstrMessage In GetOpenAuctionMessage()
            larrParameters.Add(MESSAGE_STRING & lintMessageCount)
            larrValues.Add(lstrMessage)
            lintMessageCount = lintMessageCount + 1
        Next

        If gblnRefreshMTM Then
            For Each lstrMessage In GetOpenMBPMsgFromNetposition()
                larrParameters.Add(MESSAGE_STRING & lintMessageCount)
                larrValues.Add(lstrMessage)
                lintMessageCount = lintMessageCount + 1
            Next
        End If

        ' The alert controller appends its own pairs to the same lists. The MTM message below is
        ' numbered with lintMessageCount as it stands after this call, so numbering stays
        ' consecutive only if that counter agrees with what the controller added.
        If gobjUserAlertController IsNot Nothing Then
            gobjUserAlertController.GetAllMessageString(larrParameters, larrValues, lintMessageCount)
        End If

        larrParameters.Add(MESSAGE_STRING & lintMessageCount)
        larrValues.Add(GetOpenMTMMsg)
        lintMessageCount = lintMessageCount + 1

        ' Example: suppose GetOpenMWMessage returns two messages, GetOpenMBPMessage returns one,
        ' the other sources return none and there is no alert controller. The messages are then
        ' the connect record at 0, the two from GetOpenMWMessage at 1 and 2, the one from
        ' GetOpenMBPMessage at 3 and MTM at 4, and the count sent is 5, which includes the connect
        ' record.
        larrParameters.Add(MESSAGECOUNT_STRING)
        larrValues.Add(lintMessageCount.ToString)


        ' The login-key and thick-client pairs come last, after the count.
        larrParameters.Add(gobjUtilityConnParameters.LoginKeyName)
        larrValues.Add(lstrLoginKey)

        larrParameters.Add(gobjUtilityConnParameters.ThickClientParameter)
        larrValues.Add(gobjUtilityConnParameters.ThickClientValue)

        pobjHTTPHelper.setValues(CType(larrParameters.ToArray(GetType(System.String)), System.String()), CType(larrValues.ToArray(GetType(System.String)), System.String()))

        Try
            pobjHTTPHelper.sendThread()
        Catch ex As Exception
            lstrReturnValue = "1|" & ex.Message & "|"
        End Try

        Return lstrReturnValue

    End Function

    ''' <summary>
    ''' Builds the connect record as pipe-separated fields: the literal CONNECT, the user id from
    ''' gobjUtilityLoginDetails, the current login key, the fixed fields TCP and N, two empty
    ''' fields, Y and a trailing separator. TCP is written literally and does not follow
    ''' gstrBroadcastMode. The request's separate user-id parameter comes from
    ''' gobjUtilityConnParameters instead.
    ''' </summary>
    Function GetConnectMessage() As String
        Dim lstrConnectMsg As New System.Text.StringBuilder
        lstrConnectMsg.Append("CONNECT|" & CType(gobjUtilityLoginDetails.UserId, String) + "|" + gobjUtilityConnParameters.LoginKeyValue + "|TCP" + "|" + "N" + "|||" + "Y" + "|")
        Return lstrConnectMsg.ToString
    End Function

End Module
