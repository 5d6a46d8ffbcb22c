' Loads and stores one connection profile's settings as KEY=VALUE text lines under the
' application's start-up folder. GetFileName maps a profile name to its file. ReadSettings
' overlays the file's values on the property defaults, and SaveSettings writes every property
' back. ToInteger and ToBoolean turn the text read into values, falling back to a default or
' False, and YesNo writes booleans as YESNO_Y or YESNO_N. A new instance holds the defaults until
' ReadSettings runs, and a later ReadSettings only overwrites keys that are present in the file.
Imports System.IO
Imports Infrastructure
Imports Constants.General

''' <summary>
''' The connection settings of one profile (LAN, INTERNET, LEASED LINE, DR LEASED LINE, DR
''' INTERNET): the application server, the proxy, the FTP server, the lock and logout intervals and
''' the transport options. They are kept as KEY=VALUE lines in a file of the start-up folder, one
''' file per profile, beside the ports file of the same profile.
''' </summary>
Public Class ConnSettings

    ''' <summary>
    ''' Milliseconds: the terminal locks after 30 minutes and logs out after 8 hours without use.
    ''' </summary>
    Public Const DEFAULT_LOCK_INTERVAL As Long = 1800000
    Public Const DEFAULT_LOGOUT_INTERVAL As Long = 28800000

    Public Property Server As String = ""
    Public Property ProxyServer As String = ""
    ''' <summary>
    ''' ProxyPort starts at 80 and ProxySocksPort at 0, and each keeps that value when the file
    ''' lacks the key or its value is not a whole number.
    ''' </summary>
    Public Property ProxyPort As Integer = 80
    Public Property ProxySocksPort As Integer
    Public Property ProxyUser As String = ""
    Public Property ProxyPassword As String = ""
    Public Property VSATUser As Boolean
    Public Property FtpServer As String = ""
    Public Property FtpUserName As String = ""
    Public Property FtpPassword As String = ""
    Public Property FtpPath As String = ""
    Public Property FtpMastersFileName As String = ""
    Public Property FtpScreensFileName As String = ""
    Public Property FtpCommoditiesFileName As String = ""
    ''' <summary>
    ''' LockInterval and LogOutTime are in milliseconds, so a file value of 900000 sets a 15-minute
    ''' lock.
    ''' </summary>
    Public Property LockInterval As Long = DEFAULT_LOCK_INTERVAL
    Public Property LogOutTime As Long = DEFAULT_LOGOUT_INTERVAL
    Public Property HTTPTimeOut As Integer = HTTP_TIMEOUT_MIN
    Public Property HTTPCompressed As Boolean
    Public Property UseSecureHTTP As Boolean
    Public Property SocketCompression As String = ""
    Public Property CombinedMBP As Boolean
    Public Property Multicast As Boolean
    Public Property OrdInteractiveResp As Boolean

    ''' <summary>
    ''' The settings file of a profile; an unknown profile uses the LAN file.
    ''' </summary>
    Public Shared Function GetFileName(ByVal pstrProfile As String) As String
        ' Only these four texts pick their own files; any other name, an empty one included, gives
        ' settings.txt.
        Select Case pstrProfile
            Case "INTERNET"
                Return "Isettings.txt"
            Case "LEASED LINE"
                Return "Lsettings.txt"
            Case "DR LEASED LINE"
                Return "DRsettings.txt"
            Case "DR INTERNET"
                Return "DRIsettings.txt"
            Case Else
                Return "settings.txt"
        End Select
    End Function

    ''' <summary>
    ''' Reads the profile's file. A missing file or key leaves the default; keys are matched
    ''' without regard to case.
    ''' </summary>
    Public Sub ReadSettings(ByVal pstrProfile As String)
        Dim strFile As String = Path.Combine(Application.StartupPath, GetFileName(pstrProfile))
        If Not File.Exists(strFile) Then
            Logger.WriteLog("ConnSettings: settings file not found " & strFile)
            Exit Sub
        End If
        ' Each line is split at its first '=': "ProxyPort = 8080" gives the key PROXYPORT and the
        ' value 8080, while "ProxyPassword=a=b" keeps "a=b" as the value.
        For Each strLine As String In File.ReadAllLines(strFile)
            Dim intAt As Integer = strLine.IndexOf("="c)
            ' IndexOf gives -1 for a line without '=' and 0 for a line that starts with one, so
            ' both are skipped, along with blank lines.
            If intAt <= 0 Then Continue For
            Dim strValue As String = strLine.Substring(intAt + 1).Trim()
            ' Unknown keys fall through the Select and are ignored. A key that appears twice takes
            ' the value of its last line, because each line overwrites the property.
            Select Case strLine.Substring(0, intAt).Trim().ToUpperInvariant()
                Case "SERVER" : Server = strValue
                Case "PROXYSERVER" : ProxyServer = strValue
                ' A value that does not parse keeps the current value, which is either the default
                ' or a value an earlier line set, so "PROXYPORT=abc" leaves 80.
                Case "PROXYPORT" : ProxyPort = ToInteger(strValue, ProxyPort)
                Case "PROXYSOCKSPORT" : ProxySocksPort = ToInteger(strValue, ProxySocksPort)
                Case "PROXYUSER" : ProxyUser = strValue
                Case "PROXYPASSWORD" : ProxyPassword = strValue
                ' Any text that is not one of ToBoolean's true forms gives False, so
                ' "VSATUSER=false" switches the flag off.
                Case "VSATUSER" : VSATUser = ToBoolean(strValue)
                Case "FTPSERVER" : FtpServer = strValue
                Case "FTPUSERNAME" : FtpUserName = strValue
                Case "FTPPASSWORD" : FtpPassword = strValue
                Case "FTPPATH" : FtpPath = strValue
                Case "FTPMASTERSFILENAME" : FtpMastersFileName = strValue
                Case "FTPSCREENSFILENAME" : FtpScreensFileName = strValue
                Case "FTPCOMMODITIESFILENAME" : FtpCommoditiesFileName = strValue
                Case "LOCKINTERVAL" : LockInterval = ToInteger(strValue, LockInterval)
                Case "LOGOUTTIME" : LogOutTime = ToInteger(strValue, LogOutTime)
                Case "HTTPTIMEOUT" : HTTPTimeOut = CInt(ToInteger(strValue, HTTPTimeOut))
                Case "HTTPCOMPRESSED" : HTTPCompressed = ToBoolean(strValue)
                Case "USESECUREHTTP" : UseSecureHTTP = ToBoolean(strValue)
                Case "SOCKETCOMPRESSION" : SocketCompression = strValue
                Case "COMBINEDMBP" : CombinedMBP = ToBoolean(strValue)
                Case "MULTICAST" : Multicast = ToBoolean(strValue)
                Case "ORDINTERACTIVERESP" : OrdInteractiveResp = ToBoolean(strValue)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes every setting to the profile's file, replacing it.
    ''' </summary>
    Public Sub SaveSettings(ByVal pstrProfile As String)
        ' The list holds all 23 keys that ReadSettings knows, defaults included, in a fixed order.
        Dim arrLines() As String = {
            "SERVER=" & Server, "PROXYSERVER=" & ProxyServer, "PROXYPORT=" & ProxyPort, "PROXYSOCKSPORT=" & ProxySocksPort,
            "PROXYUSER=" & ProxyUser, "PROXYPASSWORD=" & ProxyPassword, "VSATUSER=" & YesNo(VSATUser),
            "FTPSERVER=" & FtpServer, "FTPUSERNAME=" & FtpUserName, "FTPPASSWORD=" & FtpPassword, "FTPPATH=" & FtpPath,
            "FTPMASTERSFILENAME=" & FtpMastersFileName, "FTPSCREENSFILENAME=" & FtpScreensFileName, "FTPCOMMODITIESFILENAME=" & FtpCommoditiesFileName,
            "LOCKINTERVAL=" & LockInterval, "LOGOUTTIME=" & LogOutTime, "HTTPTIMEOUT=" & HTTPTimeOut,
            "HTTPCOMPRESSED=" & YesNo(HTTPCompressed), "USESECUREHTTP=" & YesNo(UseSecureHTTP), "SOCKETCOMPRESSION=" & SocketCompression,
            "COMBINEDMBP=" & YesNo(CombinedMBP), "MULTICAST=" & YesNo(Multicast), "ORDINTERACTIVERESP=" & YesNo(OrdInteractiveResp)}
        ' WriteAllLines replaces the whole file, so any line the program does not know, such as a
        ' hand-added note, is lost on save.
        File.WriteAllLines(Path.Combine(Application.StartupPath, GetFileName(pstrProfile)), arrLines)
    End Sub

    ''' <summary>
    ''' This returns the parsed Long, or the default when the text is not a whole number: "1e3"
    ''' gives the default, while "-5" gives -5.
    ''' </summary>
    Private Shared Function ToInteger(ByVal pstrValue As String, ByVal plngDefault As Long) As Long
        Dim lngValue As Long
        If Long.TryParse(pstrValue, lngValue) Then Return lngValue
        Return plngDefault
    End Function

    ''' <summary>
    ''' The value is uppercased before the comparison, so "true", "True" and "TRUE" all give True.
    ''' </summary>
    Private Shared Function ToBoolean(ByVal pstrValue As String) As Boolean
        Select Case pstrValue.Trim().ToUpperInvariant()
            Case YESNO_Y, "TRUE", "1"
                Return True
            Case Else
                Return False
        End Select
    End Function

    Private Shared Function YesNo(ByVal pblnValue As Boolean) As String
        If pblnValue Then Return YESNO_Y
        Return YESNO_N
    End Function

End Class
