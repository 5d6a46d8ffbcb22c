' Keeps the module's database connections open, loads connection, port and theme settings from the
' selected profile into global fields, checks that the loaded settings are complete, and builds
' HTTP requests to the server. The StateChange handlers reopen a closed connection unless 퀿큹 is
' set. 큣 can only find the values that the parameterless 퀂 and 큞 have already loaded. 큞 must also
' have filled gobjSessionConnParameters before any 큕 or 퀫 request overload runs, because each one
' reads its server, proxy, login key and thick-client values from it. Every request overload
' follows one pattern: build an HTTPHelper, pick the protocol, append the login and thick-client
' pairs, then send synchronously, on a thread with a callback, or as a file upload.
Imports System.Web
Imports System.Collections.Specialized
Imports SocketConnection.SocketHelper
Imports DataForStocks.GetDataForStocks
Imports MultiLegMW
Imports Utilities
Imports Utilities.LocalDbUtilitySQL
Imports GUI
Imports MarketWatch
Imports SearchControl

Namespace 큕
Partial Module 퀭

    ''' <summary>
    ''' Handler shaped for a connection's StateChange event: on any state change it makes sure
    ''' gobjScreensSqlConn exists and is open. Errors from opening are caught and dropped, so
    ''' whoever raised the event sees no exception and the connection may stay closed.
    ''' </summary>
    Public Sub 퀫(ByVal e As Object, ByVal m As StateChangeEventArgs)

        Try
            ' While 퀿큹 is True, every handler in this group returns without touching its
            ' connection.
            If 퀿큹 Then Exit Sub
            If gobjScreensSqlConn Is Nothing Then
                ' When the field is still Nothing, creating and opening it is left to
                ' OpenDatabase, called with a.fn.큰퀸() and a.fn.퀈().
                Utilities.LocalDbUtilitySQL.OpenDatabase(gobjScreensSqlConn, a.fn.큰퀸(), a.fn.퀈())
            Else
                ' Only the Closed state is acted on. Open, Connecting, Executing, Fetching and
                ' Broken leave the connection untouched, so a Broken connection is not reopened
                ' here.
                If gobjScreensSqlConn.State = ConnectionState.Closed Then
                    gobjScreensSqlConn.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same reopen rule as 퀫, applied to gobjGlobalSettingsSqlConn, with a.fn.큃퀏() passed to
    ''' OpenDatabase.
    ''' </summary>
    Public Sub 퀘(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If gobjGlobalSettingsSqlConn Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenDatabase(gobjGlobalSettingsSqlConn, a.fn.큃퀏(), a.fn.퀈())
            Else
                If gobjGlobalSettingsSqlConn.State = ConnectionState.Closed Then
                    gobjGlobalSettingsSqlConn.Open()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reopens 퀚퀍 through the per-user transaction database, keyed by
    ''' gobjSessionLoginDetails.UserId and the startup folder. If no login details exist yet,
    ''' reading UserId throws, the Catch swallows it, and 퀚퀍 stays Nothing.
    ''' </summary>
    Public Sub 퀈(ByVal e As Object, ByVal m As StateChangeEventArgs)

        Try
            If 퀿큹 Then Exit Sub
            If 퀚퀍 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚퀍, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())
            Else
                If 퀚퀍.State = ConnectionState.Closed Then
                    퀚퀍.Open()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as 퀈 but for 퀚퀓. Each handler from here to 큞 guards a different field while opening the
    ''' same DATABASE_TRANSACTION name.
    ''' </summary>
    Public Sub 퀀(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If 퀚퀓 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚퀓, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())
            Else
                If 퀚퀓.State = ConnectionState.Closed Then
                    퀚퀓.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Transaction-database reopen for 퀚퀆, following the 퀈 pattern.
    ''' </summary>
    Public Sub 큓(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If 퀚퀆 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚퀆, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())
            Else
                If 퀚퀆.State = ConnectionState.Closed Then
                    퀚퀆.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Transaction-database reopen for 퀚큠, following the 퀈 pattern.
    ''' </summary>
    Public Sub 퀂(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If 퀚큠 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚큠, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())
            Else
                If 퀚큠.State = ConnectionState.Closed Then
                    퀚큠.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Transaction-database reopen for 퀚쿾, following the 퀈 pattern.
    ''' </summary>
    Public Sub 클(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If 퀚쿾 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚쿾, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())
            Else
                If 퀚쿾.State = ConnectionState.Closed Then
                    퀚쿾.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Transaction-database reopen for 퀚퀌, following the 퀈 pattern.
    ''' </summary>
    Public Sub 큞(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If 퀚퀌 Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(퀚퀌, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, a.fn.퀈())

            Else
                If 퀚퀌.State = ConnectionState.Closed Then
                    퀚퀌.Open()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reopens the user settings connection against DATABASE_USER_SCREEN_FIELDS. Unlike the
    ''' transaction handlers, it passes False where they pass Application.StartupPath.
    ''' </summary>
    Public Sub 큣(ByVal e As Object, ByVal m As StateChangeEventArgs)
        Try
            If 퀿큹 Then Exit Sub
            If gobjUserSettingsSqlConn Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False, a.fn.퀈())
            Else
                If gobjUserSettingsSqlConn.State = ConnectionState.Closed Then
                    gobjUserSettingsSqlConn.Open()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The getter always returns Compression_Normal and the setter discards its value, so the
    ''' CS.SocketCompression assignment in the parameterless 큞 does not change what callers read.
    ''' </summary>
    Public Property SocketCompression() As String
        Get
            Return SocketConnection.SocketHelper.Compression_Normal
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Copies each known exchange from gobjSessionEMS.EXCHANGES into the matching Constants.General
    ''' field, using ValidExhangeIDs as a parallel array: the ID at index i picks the field, and
    ''' EXCHANGES(i) is the value. For example, IDs {EX_NSE_VALUE, EX_MCX_VALUE} set EX_NSE to
    ''' EXCHANGES(0) and EX_MCX to EXCHANGES(1).
    ''' </summary>
    Public Sub 큓()
        Dim i As Integer
        ' EXCHANGES must be at least as long as ValidExhangeIDs, or the indexing throws. Unknown
        ' IDs are skipped, exchanges missing from the list keep their earlier values, and for a
        ' repeated ID the later index wins.
        For i = 0 To gobjSessionEMS.ValidExhangeIDs.Length - 1
            If gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_ZALVITRO_VALUE Then
                Constants.General.EX_ZALVITRO = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_NSE_VALUE Then
                Constants.General.EX_NSE = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_MCX_VALUE Then
                Constants.General.EX_MCX = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_NCDEX_VALUE Then
                Constants.General.EX_NCDEX = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_NMCE_VALUE Then
                Constants.General.EX_NMCE = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_USE_VALUE Then
                Constants.General.EX_USE = gobjSessionEMS.EXCHANGES(i)
            ElseIf gobjSessionEMS.ValidExhangeIDs(i) = Constants.General.EX_DGCX_VALUE Then
                Constants.General.EX_DGCX = gobjSessionEMS.EXCHANGES(i)

            End If
        Next



    End Sub
    ''' <summary>
    ''' Loads the connection mode, broadcast and interactive addresses, broadcast mode and
    ''' broadcast-over-HTTP flag for gstrConnectionProfile into the globals that 큣 and the request
    ''' overloads read.
    ''' </summary>
    Public Sub 퀂()
        Dim ReadMaster As New ConnPorts
        Try
            ' The globals are reset first, so if ReadPorts throws they hold a.fn.퀈() and False
            ' rather than values from an earlier profile. The error only goes to the console.
            gstrConnectionModeSetting = a.fn.퀈()
            gstrBroadcastReceiveIPSetting = a.fn.퀈()
            gstrBroadcastServerIPSetting = a.fn.퀈()
            gstrInteractiveIPSetting = a.fn.퀈()
            gstrBroadcastModeSetting = a.fn.퀈()
            gblnBroadCastOverHTTPSetting = False
            ReadMaster.ReadPorts(gstrConnectionProfile)
            gstrConnectionModeSetting = ReadMaster.ConnectionMode
            gstrBroadcastReceiveIPSetting = ReadMaster.BroadcastReceiveIP
            gstrBroadcastServerIPSetting = ReadMaster.BroadcastServerIP
            gstrInteractiveIPSetting = ReadMaster.InteractiveIP
            gstrBroadcastModeSetting = ReadMaster.BroadcastMode
            gblnBroadCastOverHTTPSetting = ReadMaster.BroadCastOverHTTP
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ReadMaster = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Reads the theme name, nine background colour components and three font colour components
    ''' into globals.
    ''' </summary>
    Public Sub 클()
        Dim Theme_Ts As New Utilities.UtilityThemeSetting
        Dim Theme_Str As String()
        Try
            Theme_Ts.ReadSettings()
            gstrThemeName = Theme_Ts.StrTheme
            ' StrThemeRGBs needs at least nine integers separated by "|". For example,
            ' "10|20|30|40|50|60|70|80|90" sets gintThemeMinorR to 10 and gintThemeMajorGrade2B to 90. Fewer parts or non-numeric
            ' text throw; the error is logged, and colours set before the failure stay.
            Theme_Str = Theme_Ts.StrThemeRGBs.Split("|"c)
            gintThemeMinorR = CInt(Theme_Str(0).ToString)
            gintThemeMinorG = CInt(Theme_Str(1).ToString)
            gintThemeMinorB = CInt(Theme_Str(2).ToString)
            gintThemeMajorGrade1R = CInt(Theme_Str(3).ToString)
            gintThemeMajorGrade1G = CInt(Theme_Str(4).ToString)
            gintThemeMajorGrade1B = CInt(Theme_Str(5).ToString)
            gintThemeMajorGrade2R = CInt(Theme_Str(6).ToString)
            gintThemeMajorGrade2G = CInt(Theme_Str(7).ToString)
            gintThemeMajorGrade2B = CInt(Theme_Str(8).ToString)

            Dim Theme_FontStr As String()
            ' StrThemeFontRGBs needs at least three integer parts; for example, "1|2|3" gives R 1,
            ' G 2 and B 3. A failure here is logged and leaves the nine colours above already set.
            Theme_FontStr = Theme_Ts.StrThemeFontRGBs.Split("|"c)
            gintThemeFontR = CInt(Theme_FontStr(0).ToString)
            gintThemeFontG = CInt(Theme_FontStr(1).ToString)
            gintThemeFontB = CInt(Theme_FontStr(2).ToString)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.큪퀊() & ex.Message)
        Finally
            Theme_Ts = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Copies the connection profile's server, proxy, FTP, timeout, lock, compression and multicast
    ''' settings into gobjSessionConnParameters and globals, then creates gobjDataForStocks.
    ''' </summary>
    Public Sub 큞()
        Dim CS As New ConnSettings
        ' All steps run in order inside one Try, so an exception from any read leaves every later
        ' setting at its previous value and only logs the message.
        Try
            CS.ReadSettings(gstrConnectionProfile)
            ' Every request overload reads its server, proxy and login fields from this object, so
            ' it must be filled here before any request is built.
            gobjSessionConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            gobjSessionConnParameters.SERVER = CS.Server

            gobjSessionConnParameters.PROXYSERVER = CS.ProxyServer
            gobjSessionConnParameters.PROXYPORT = CS.ProxyPort
            gobjSessionConnParameters.PROXYSOCKSPORT = CS.ProxySocksPort
            gobjSessionConnParameters.PROXYUSER = CS.ProxyUser
            gobjSessionConnParameters.PROXYPASSWORD = CS.ProxyPassword

            gblnVSATUserSetting = CS.VSATUser

            gstrFtpServerSetting = CS.FtpServer
            gstrFtpUserNameSetting = CS.FtpUserName
            gstrFtpPasswordSetting = CS.FtpPassword
            gstrFtpPathSetting = CS.FtpPath
            gstrFtpMastersFileNameSetting = CS.FtpMastersFileName
            gstrFtpScreensFileNameSetting = CS.FtpScreensFileName
            gstrFtpCommoditiesFileNameSetting = CS.FtpCommoditiesFileName
            glngLockIntervalSetting = CS.LockInterval
            glngLogOutTimeSetting = CS.LogOutTime
            gintHTTPTimeOutSetting = CS.HTTPTimeOut
            ' HttpTimeOut is set through the GetDataForStocks type itself, so it is a shared
            ' setting rather than a value on one object.
            DataForStocks.GetDataForStocks.HttpTimeOut = CS.HTTPTimeOut
            gblnHTTPCompressedSetting = CS.HTTPCompressed
            gblnUseSecureHTTPSetting = CS.UseSecureHTTP

            SocketCompression = CS.SocketCompression

            쿾퀞 = CS.CombinedMBP
            쿾쿿 = CS.CombinedMBP
            gobjDataForStocks = GetNewDataForStocksObject()
            ' gblnUseSecureHTTPSetting is copied to both DataForStocks and gobjSessionConnParameters so all request paths agree on the secure
            ' setting.
            If gblnUseSecureHTTPSetting = True Then
                DataForStocks.GetDataForStocks.Use_SecureConnection = True
                gobjSessionConnParameters.UserSecureHTTP = True
            Else
                DataForStocks.GetDataForStocks.Use_SecureConnection = False
                gobjSessionConnParameters.UserSecureHTTP = False
            End If

            gblnMulticastSetting = CS.Multicast
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.큪퀥() & ex.Message)
        Finally
            CS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The first missing item wins, so the order of checks sets which message the user sees. When
    ''' every check passes, this returns a.fn.퀈(). For the 퀘퀍, 퀘퀀 and 퀘퀦 values of gstrConnectionModeSetting this also
    ''' overwrites gstrBroadcastModeSetting.
    ''' </summary>
    Public Function 큣() As String
        Dim sRetMsg As String
        sRetMsg = a.fn.퀈()
        ' Nothing values are replaced first, so the Trim calls below cannot throw on a setting
        ' that 퀂 never loaded.
        FillMissingConnectionSettings()
        ' A missing parameters object and a blank SERVER give the same message, a.fn.큪퀨().
        If gobjSessionConnParameters IsNot Nothing Then
            If gobjSessionConnParameters.SERVER Is Nothing OrElse gobjSessionConnParameters.SERVER.Trim.Length = 0 Then
                sRetMsg = a.fn.큪퀨()
                Return sRetMsg
            End If
        Else
            sRetMsg = a.fn.큪퀨()
            Return sRetMsg
        End If
        If gstrInteractiveIPSetting.Trim.Length = 0 Then
            sRetMsg = a.fn.큪퀾()
            Return sRetMsg
        End If
        If gstrBroadcastServerIPSetting.Trim.Length = 0 Then
            sRetMsg = a.fn.큪큥()
            Return sRetMsg
        End If
        ' The checks before the mode switch apply to every mode, and the switch then adds
        ' mode-specific requirements. For example, with mode a.fn.퀘퀀(), a server set, and both the
        ' interactive and broadcast server IPs filled but gstrBroadcastReceiveIPSetting blank, the
        ' call returns a.fn.큪쿽().
        If gstrConnectionModeSetting.Trim.Length = 0 Then
            sRetMsg = a.fn.큪큔()
            Return sRetMsg
        End If
        ' A non-blank mode that matches none of the four branches passes after the general checks
        ' and leaves gstrBroadcastModeSetting unchanged.
        If gstrConnectionModeSetting = a.fn.퀘퀍() Then
            If gstrBroadcastServerIPSetting.Trim.Length = 0 Then
                sRetMsg = a.fn.큪퀳()
                Return sRetMsg
            End If
            gstrBroadcastModeSetting = a.fn.퀘큠()
        ElseIf gstrConnectionModeSetting = a.fn.퀘퀀() OrElse gstrConnectionModeSetting = a.fn.퀘퀦() Then
            If gstrBroadcastServerIPSetting.Trim.Length = 0 OrElse gstrBroadcastReceiveIPSetting.Trim.Length = 0 Then
                sRetMsg = a.fn.큪쿽()
                Return sRetMsg
            End If
            gstrBroadcastModeSetting = a.fn.퀫퀬()
        ElseIf gstrConnectionModeSetting = a.fn.퀘퀌() Then
            If gstrBroadcastModeSetting.Trim.Length = 0 Then
                sRetMsg = a.fn.큪크()
                Return sRetMsg
            End If
            If gstrBroadcastModeSetting = a.fn.퀫퀬() Then
                If gstrBroadcastServerIPSetting.Trim.Length = 0 Then
                    sRetMsg = a.fn.큪쿻()
                    Return sRetMsg
                End If
            ElseIf gstrBroadcastModeSetting = a.fn.퀘쿾() Then
                If gstrBroadcastReceiveIPSetting.Trim.Length = 0 Then
                    sRetMsg = a.fn.큪큒()
                    Return sRetMsg
                End If
            End If
        End If


        Return sRetMsg
    End Function
    ''' <summary>
    ''' Turns each Nothing connection setting into a.fn.퀈() and leaves set values alone; 큣 relies on
    ''' this before calling Trim.
    ''' </summary>
    Public Sub FillMissingConnectionSettings()
        If gstrConnectionModeSetting Is Nothing Then gstrConnectionModeSetting = a.fn.퀈()
        If gstrBroadcastReceiveIPSetting Is Nothing Then gstrBroadcastReceiveIPSetting = a.fn.퀈()
        If gstrBroadcastServerIPSetting Is Nothing Then gstrBroadcastServerIPSetting = a.fn.퀈()
        If gstrInteractiveIPSetting Is Nothing Then gstrInteractiveIPSetting = a.fn.퀈()
        If gstrBroadcastModeSetting Is Nothing Then gstrBroadcastModeSetting = a.fn.퀈()
    End Sub
    ''' <summary>
    ''' When 퀹() returns nonzero, DoEvents processes pending window messages, which can run other
    ''' event handlers before this returns.
    ''' </summary>
    Public Sub 큵()
        If 퀹() <> 0 Then
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub
    ''' <summary>
    ''' There is no length check here, and the protocol follows gblnUseSecureHTTPSetting alone. Any failure while fetching
    ''' the certificate yields Nothing.
    ''' </summary>
    Public Function 큕(ByVal URL As String, ByVal ParamsArr() As String, ByVal ValuesArr() As String) As System.Security.Cryptography.X509Certificates.X509Certificate
        ' Builds the request like the callback 큕 overload but never consults
        ' IsServletInSecureList. It also asks the helper for the server certificate instead of
        ' sending for a response body.
        Dim HttpHelper As HTTPRequestHelper.HTTPHelper
        HttpHelper = New HTTPRequestHelper.HTTPHelper
        HttpHelper.Method = a.fn.퀟큟()
        HttpHelper.TimeOut = gintHTTPTimeOutSetting
        HttpHelper.IsExpect100Continue = 퀎퀖

        ' Proxy credentials are applied only inside the proxy-server branch, so a proxy user
        ' without a proxy server is ignored.
        If gobjSessionConnParameters.PROXYSERVER IsNot Nothing Then
            HttpHelper.ProxyServer = gobjSessionConnParameters.PROXYSERVER
            HttpHelper.ProxyPort = gobjSessionConnParameters.PROXYPORT
            If gobjSessionConnParameters.PROXYUSER IsNot Nothing Then
                HttpHelper.ProxyUserId = gobjSessionConnParameters.PROXYUSER
                HttpHelper.ProxyUserPassword = gobjSessionConnParameters.PROXYPASSWORD
            End If
        End If
        If gblnUseSecureHTTPSetting = True Then
            HttpHelper.Protocol = a.fn.큓큣()
        Else
            HttpHelper.Protocol = a.fn.큓큵()
        End If
        HttpHelper.Server = gobjSessionConnParameters.SERVER
        HttpHelper.Servlet = URL
        HttpHelper.CompressData = gblnHTTPCompressedSetting
        ' The last two slots of both arrays are overwritten in place, so callers must reserve
        ' them. With four-element arrays, indexes 0 and 1 carry the caller's pairs, index 2
        ' becomes the login key pair and index 3 the thick-client pair. Arrays shorter than two
        ' throw here, outside the Try.
        ParamsArr(ParamsArr.Length - 1) = gobjSessionConnParameters.ThickClientParameter
        ValuesArr(ValuesArr.Length - 1) = gobjSessionConnParameters.ThickClientValue
        ParamsArr(ParamsArr.Length - 2) = gobjSessionConnParameters.LoginKeyName
        If gobjSessionConnParameters.LoginKeyValue Is Nothing Then
            ValuesArr(ValuesArr.Length - 2) = a.fn.퀈()
        Else
            ValuesArr(ValuesArr.Length - 2) = gobjSessionConnParameters.LoginKeyValue
        End If
        HttpHelper.setValues(ParamsArr, ValuesArr)
        Try
            Return HttpHelper.GetCertificate()
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Main request builder. It returns the response text, a.fn.퀈() when a callback will receive
    ''' the response later, or an error string.
    ''' </summary>
    Public Function 큕(ByVal URL As String, ByVal ParamsArr() As String, ByVal ValuesArr() As String, Optional ByVal secure As Boolean = False, Optional ByVal Callback As [Delegate] = Nothing, Optional ByVal isOrderBook As Boolean = False, Optional ByVal sOrderNumber As String = "") As String

        Dim HttpHelper As HTTPRequestHelper.HTTPHelper

        ' Mismatched lengths return a.fn.퀟퀻() before either of the caller's arrays is changed.
        If ParamsArr.Length <> ValuesArr.Length Then
            Return a.fn.퀟퀻()
        End If
        HttpHelper = New HTTPRequestHelper.HTTPHelper
        HttpHelper.Method = a.fn.퀟큟()
        HttpHelper.TimeOut = gintHTTPTimeOutSetting
        HttpHelper.IsExpect100Continue = 퀎퀖

        If gobjSessionConnParameters.PROXYSERVER IsNot Nothing Then
            HttpHelper.ProxyServer = gobjSessionConnParameters.PROXYSERVER
            HttpHelper.ProxyPort = gobjSessionConnParameters.PROXYPORT
            If gobjSessionConnParameters.PROXYUSER IsNot Nothing Then
                HttpHelper.ProxyUserId = gobjSessionConnParameters.PROXYUSER
                HttpHelper.ProxyUserPassword = gobjSessionConnParameters.PROXYPASSWORD
            End If
        End If
        ' The protocol depends only on IsServletInSecureList(URL) and gblnUseSecureHTTPSetting. The secure argument is overwritten here, so
        ' the value a caller passes has no effect.
        secure = IsServletInSecureList(URL)
        If secure OrElse gblnUseSecureHTTPSetting = True Then
            HttpHelper.Protocol = a.fn.큓큣()
        Else
            HttpHelper.Protocol = a.fn.큓큵()
        End If
        HttpHelper.Server = gobjSessionConnParameters.SERVER
        HttpHelper.Servlet = URL
        HttpHelper.CompressData = gblnHTTPCompressedSetting
        HttpHelper.OrderNumberForCancel = sOrderNumber
        HttpHelper.isOrderBook = isOrderBook
        ' As in the certificate overload, the caller's last two entries are replaced by the
        ' thick-client and login key pairs.
        ParamsArr(ParamsArr.Length - 1) = gobjSessionConnParameters.ThickClientParameter
        ValuesArr(ValuesArr.Length - 1) = gobjSessionConnParameters.ThickClientValue
        ParamsArr(ParamsArr.Length - 2) = gobjSessionConnParameters.LoginKeyName
        If gobjSessionConnParameters.LoginKeyValue Is Nothing Then
            ValuesArr(ValuesArr.Length - 2) = a.fn.퀈()
        Else
            ValuesArr(ValuesArr.Length - 2) = gobjSessionConnParameters.LoginKeyValue
        End If
        HttpHelper.setValues(ParamsArr, ValuesArr)

        Try
            ' With a callback, the helper's event delivers the response after sendThread, and this
            ' method returns at once. isOrderBook chooses which event is used. A Callback of the
            ' wrong delegate type throws InvalidCastException, which the Catch turns into an error
            ' string.
            If Not Callback Is Nothing Then
                If Not isOrderBook Then
                    AddHandler HttpHelper.OnHTTPResponseCompleted, DirectCast(Callback, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                    HttpHelper.sendThread()
                    Return a.fn.퀈()
                Else
                    AddHandler HttpHelper.OnHTTPOrderResponseCompleted, DirectCast(Callback, HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder)
                    HttpHelper.sendThread()
                    Return a.fn.퀈()
                End If
            Else
                Return HttpHelper.send
            End If

        Catch ex As Exception
            ' Error messages whose upper-cased text contains a.fn.큪퀇() map to the fixed a.fn.큪퀋().
            ' Any other exception text is wrapped between a.fn.큞큀() and a.fn.퀟퀱() and returned as
            ' the result, so callers see errors as strings, not exceptions.
            If UCase(ex.Message).IndexOf(a.fn.큪퀇()) > -1 Then
                Return a.fn.큪퀋()
            Else
                Return a.fn.큞큀() & ex.Message & a.fn.퀟퀱()
            End If
        End Try


    End Function

    ''' <summary>
    ''' This is the same as the 큕 overload with a callback, except that the host is gstrInteractiveIPSetting joined with
    ''' a.fn.큪큗() instead of gobjSessionConnParameters.SERVER. It also leaves IsExpect100Continue at the helper's default.
    ''' </summary>
    Public Function 퀫(ByVal URL As String, ByVal ParamsArr() As String, ByVal ValuesArr() As String, Optional ByVal secure As Boolean = False, Optional ByVal Callback As [Delegate] = Nothing, Optional ByVal isOrderBook As Boolean = False, Optional ByVal sOrderNumber As String = "") As String

        Dim HttpHelper As HTTPRequestHelper.HTTPHelper

        If ParamsArr.Length <> ValuesArr.Length Then
            Return a.fn.퀟퀻()
        End If
        HttpHelper = New HTTPRequestHelper.HTTPHelper
        HttpHelper.Method = a.fn.퀟큟()
        HttpHelper.TimeOut = gintHTTPTimeOutSetting

        If gobjSessionConnParameters.PROXYSERVER IsNot Nothing Then
            HttpHelper.ProxyServer = gobjSessionConnParameters.PROXYSERVER
            HttpHelper.ProxyPort = gobjSessionConnParameters.PROXYPORT
            If gobjSessionConnParameters.PROXYUSER IsNot Nothing Then
                HttpHelper.ProxyUserId = gobjSessionConnParameters.PROXYUSER
                HttpHelper.ProxyUserPassword = gobjSessionConnParameters.PROXYPASSWORD
            End If
        End If
        secure = IsServletInSecureList(URL)
        If secure OrElse gblnUseSecureHTTPSetting = True Then
            HttpHelper.Protocol = a.fn.큓큣()
        Else
            HttpHelper.Protocol = a.fn.큓큵()
        End If
        HttpHelper.Server = gstrInteractiveIPSetting & a.fn.큪큗()
        HttpHelper.Servlet = URL
        HttpHelper.CompressData = gblnHTTPCompressedSetting
        HttpHelper.OrderNumberForCancel = sOrderNumber
        HttpHelper.isOrderBook = isOrderBook
        ' As in 큕, the last two array slots are overwritten in place with the thick-client and
        ' login key pairs.
        ParamsArr(ParamsArr.Length - 1) = gobjSessionConnParameters.ThickClientParameter
        ValuesArr(ValuesArr.Length - 1) = gobjSessionConnParameters.ThickClientValue
        ParamsArr(ParamsArr.Length - 2) = gobjSessionConnParameters.LoginKeyName
        If gobjSessionConnParameters.LoginKeyValue Is Nothing Then
            ValuesArr(ValuesArr.Length - 2) = a.fn.퀈()
        Else
            ValuesArr(ValuesArr.Length - 2) = gobjSessionConnParameters.LoginKeyValue
        End If
        HttpHelper.setValues(ParamsArr, ValuesArr)

        Try
            ' Callback and error handling match the 큕 overload: a.fn.퀈() at once on the threaded
            ' path, and error strings on failure.
            If Not Callback Is Nothing Then
                If Not isOrderBook Then
                    AddHandler HttpHelper.OnHTTPResponseCompleted, DirectCast(Callback, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                    HttpHelper.sendThread()
                    Return a.fn.퀈()
                Else
                    AddHandler HttpHelper.OnHTTPOrderResponseCompleted, DirectCast(Callback, HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder)
                    HttpHelper.sendThread()
                    Return a.fn.퀈()
                End If
            Else
                Return HttpHelper.send
            End If

        Catch ex As Exception
            If UCase(ex.Message).IndexOf(a.fn.큪퀇()) > -1 Then
                Return a.fn.큪퀋()
            Else
                Return a.fn.큞큀() & ex.Message & a.fn.퀟퀱()
            End If
        End Try
    End Function

    ''' <summary>
    ''' This overload uses the module field gobjSessionHTTPHelper instead of a local helper, so overlapping calls share
    ''' one request object. Hashtable.Add throws if the table already holds the thick-client or
    ''' login key. Passing the same table twice therefore fails before the Try.
    ''' </summary>
    Public Function 큕(ByVal URL As String, ByVal ParamsArr As Hashtable, Optional ByVal secure As Boolean = False) As String
        ' Dim with an upper bound of 1 makes two-element arrays. Only index 0 is filled, so each
        ' added value is a String array whose second entry is Nothing.
        Dim ValueArr(1) As String
        Dim ValuesStr(1) As String
        gobjSessionHTTPHelper = New HTTPRequestHelper.HTTPHelper
        gobjSessionHTTPHelper.Method = a.fn.퀟큟()
        gobjSessionHTTPHelper.TimeOut = gintHTTPTimeOutSetting
        gobjSessionHTTPHelper.IsExpect100Continue = 퀎퀖
        If gobjSessionConnParameters.PROXYSERVER IsNot Nothing Then
            gobjSessionHTTPHelper.ProxyServer = gobjSessionConnParameters.PROXYSERVER
            gobjSessionHTTPHelper.ProxyPort = gobjSessionConnParameters.PROXYPORT
        End If
        ' Unlike the other overloads, credentials are applied whenever PROXYUSER is set and
        ' differs from a.fn.퀈(), whether or not a proxy server is configured.
        If gobjSessionConnParameters.PROXYUSER IsNot Nothing AndAlso gobjSessionConnParameters.PROXYUSER <> a.fn.퀈() Then
            gobjSessionHTTPHelper.ProxyUserId = gobjSessionConnParameters.PROXYUSER
            gobjSessionHTTPHelper.ProxyUserPassword = gobjSessionConnParameters.PROXYPASSWORD
        End If
        secure = IsServletInSecureList(URL)
        If secure OrElse gblnUseSecureHTTPSetting = True Then
            gobjSessionHTTPHelper.Protocol = a.fn.큓큣()
        Else
            gobjSessionHTTPHelper.Protocol = a.fn.큓큵()
        End If
        gobjSessionHTTPHelper.Server = gobjSessionConnParameters.SERVER
        gobjSessionHTTPHelper.Servlet = URL
        ValuesStr(0) = gobjSessionConnParameters.ThickClientValue
        ' The entries go straight into the caller's Hashtable, so they remain there after the
        ' call.
        ParamsArr.Add(gobjSessionConnParameters.ThickClientParameter, ValuesStr)

        If gobjSessionConnParameters.LoginKeyValue Is Nothing Then
            ValueArr(0) = a.fn.퀈()
        Else
            ValueArr(0) = gobjSessionConnParameters.LoginKeyValue
        End If
        gobjSessionHTTPHelper.CompressData = gblnHTTPCompressedSetting
        ParamsArr.Add(gobjSessionConnParameters.LoginKeyName, ValueArr)
        gobjSessionHTTPHelper.setValues(ParamsArr)
        Try
            ' This overload always sends synchronously; it has no callback path.
            Return gobjSessionHTTPHelper.send
        Catch ex As Exception
            If UCase(ex.Message).IndexOf(a.fn.큪퀇()) > -1 Then
                Return a.fn.큪퀋()
            Else
                ' Generic errors end with a.fn.큄() here, rather than the a.fn.퀟퀱() used by the
                ' array overloads.
                Return a.fn.큞큀() & ex.Message & a.fn.큄()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Uploads the file at sLoc to URL and sends the parameters as form fields; request setup
    ''' matches the synchronous 큕 overload.
    ''' </summary>
    Public Function 큕(ByVal URL As String, ByVal ParamsArr() As String, ByVal ValuesArr() As String, ByVal sLoc As String, Optional ByVal secure As Boolean = False) As String

        Dim HttpHelper As HTTPRequestHelper.HTTPHelper

        If ParamsArr.Length <> ValuesArr.Length Then
            Return a.fn.퀟퀻()
        End If
        HttpHelper = New HTTPRequestHelper.HTTPHelper
        HttpHelper.Method = a.fn.퀟큟()
        HttpHelper.TimeOut = gintHTTPTimeOutSetting
        HttpHelper.IsExpect100Continue = 퀎퀖
        If gobjSessionConnParameters.PROXYSERVER IsNot Nothing Then
            HttpHelper.ProxyServer = gobjSessionConnParameters.PROXYSERVER
            HttpHelper.ProxyPort = gobjSessionConnParameters.PROXYPORT
            If gobjSessionConnParameters.PROXYUSER IsNot Nothing Then
                HttpHelper.ProxyUserId = gobjSessionConnParameters.PROXYUSER
                HttpHelper.ProxyUserPassword = gobjSessionConnParameters.PROXYPASSWORD
            End If
        End If
        secure = IsServletInSecureList(URL)
        If secure OrElse gblnUseSecureHTTPSetting = True Then
            HttpHelper.Protocol = a.fn.큓큣()
        Else
            HttpHelper.Protocol = a.fn.큓큵()
        End If
        HttpHelper.Server = gobjSessionConnParameters.SERVER
        HttpHelper.Servlet = URL
        HttpHelper.CompressData = gblnHTTPCompressedSetting

        ' The caller's last two array slots are replaced in place by the thick-client and login
        ' key pairs before both the helper and the form fields use them.
        ParamsArr(ParamsArr.Length - 1) = gobjSessionConnParameters.ThickClientParameter
        ValuesArr(ValuesArr.Length - 1) = gobjSessionConnParameters.ThickClientValue
        ParamsArr(ParamsArr.Length - 2) = gobjSessionConnParameters.LoginKeyName
        If gobjSessionConnParameters.LoginKeyValue Is Nothing Then
            ValuesArr(ValuesArr.Length - 2) = a.fn.퀈()
        Else
            ValuesArr(ValuesArr.Length - 2) = gobjSessionConnParameters.LoginKeyValue
        End If
        HttpHelper.setValues(ParamsArr, ValuesArr)

        Try
            ' The form collection is built from the arrays after the login and thick-client slots
            ' were filled, so those pairs travel with the upload too. NameValueCollection.Add
            ' keeps repeated names and joins their values when they are read by key.
            Dim FSIO As NameValueCollection = New NameValueCollection()
            Dim i As Integer = 0
            For i = 0 To ParamsArr.Length - 1
                FSIO.Add(ParamsArr(i), ValuesArr(i))
            Next
            ' Failures while building the collection or uploading go through the same error-string
            ' mapping as the other overloads.
            Return HttpHelper.UploadFile(sLoc, URL, FSIO)
        Catch ex As Exception
            If UCase(ex.Message).IndexOf(a.fn.큪퀇()) > -1 Then
                Return a.fn.큪퀋()
            Else
                Return a.fn.큞큀() & ex.Message & a.fn.퀟퀱()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Sends href to the broadcast servlet as a fixed set of five name-value pairs through a fresh
    ''' DataForStocks object; nothing is returned to the caller.
    ''' </summary>
    Public Sub 큓(ByVal href As String)
        Dim ValuesArrayList As New ArrayList
        Dim ParamsArrayList As New ArrayList
        Dim Lo_DataForStocks As DataForStocks.GetDataForStocks
        ' A blank href sends nothing. An href of Nothing throws here, because there is no Try.
        If href.Trim.Length > 0 Then

            Lo_DataForStocks = GetNewDataForStocksObject()
            ' Each Params add is paired with the next Values add, so both lists stay in the same
            ' order and ToArray yields matching String arrays.
            ParamsArrayList.Add(a.fn.퀈퀢())
            ValuesArrayList.Add(a.fn.퀈퀊())
            ParamsArrayList.Add(a.fn.큞큌())
            ValuesArrayList.Add(a.fn.큈())
            ParamsArrayList.Add(a.fn.큞큉())
            ValuesArrayList.Add(href)
            ' Unlike the 큕 overloads, LoginKeyValue is added as it is, even when it is Nothing.
            ParamsArrayList.Add(gobjSessionConnParameters.LoginKeyName)
            ValuesArrayList.Add(gobjSessionConnParameters.LoginKeyValue)
            ParamsArrayList.Add(gobjSessionConnParameters.ThickClientParameter)
            ValuesArrayList.Add(gobjSessionConnParameters.ThickClientValue)
            ' Passes False and Nothing as the last two arguments, and whatever GetDataFromServer
            ' returns is discarded.
            Lo_DataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, ParamsArrayList.ToArray(GetType(String)), ValuesArrayList.ToArray(GetType(String)), False, Nothing)
        End If
    End Sub
End Module
End Namespace
