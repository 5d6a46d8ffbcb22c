''' <summary>
''' What the set-connection window reads under its own names: the connection profile in use and
''' the session's connection values (modMDI's globals, filled at the start from the same files),
''' the title of its messages and the format of its minutes and seconds.
''' </summary>
Partial Public Class frmSetConnection

    ''' <summary>The format of the lock and time-out boxes: whole minutes and seconds.</summary>
    Private Const QuestionMarkChar As String = "0"

    Private NotInheritable Class SaveLoadIniFiles
        Public Const QuestionMarkChar As String = frmSetConnection.QuestionMarkChar
    End Class

    Private ReadOnly Property CustomDialogMessageBox As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    ''' <summary>The connection profile in use (CurrentConnSettings.txt).</summary>
    Private ReadOnly Property ConnectionString As String
        Get
            Return gstrCurrSettingsFile
        End Get
    End Property

    Private ReadOnly Property CompType As String
        Get
            Return SocketCompressionType
        End Get
    End Property

    Private ReadOnly Property frmMain As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Private ReadOnly Property g_ProxySettings As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property

    Private Property IsCombinedMBP As Boolean
        Get
            Return gblnCombinedMBP
        End Get
        Set(ByVal value As Boolean)
            gblnCombinedMBP = value
        End Set
    End Property

    Private Property g_LockTimeOut As Long
        Get
            Return glngLockInterval
        End Get
        Set(ByVal value As Long)
            glngLockInterval = value
        End Set
    End Property

    Private Property g_HttpTimeOut As Integer
        Get
            Return gintHTTPTimeOut
        End Get
        Set(ByVal value As Integer)
            gintHTTPTimeOut = value
        End Set
    End Property

    Private Property g_FTPServer As String
        Get
            Return gstrFtpServer
        End Get
        Set(ByVal value As String)
            gstrFtpServer = value
        End Set
    End Property

    Private Property g_FTPUSER As String
        Get
            Return gstrFtpUserName
        End Get
        Set(ByVal value As String)
            gstrFtpUserName = value
        End Set
    End Property

    Private Property g_FTPPASSWORD As String
        Get
            Return gstrFtpPassword
        End Get
        Set(ByVal value As String)
            gstrFtpPassword = value
        End Set
    End Property

    ''' <summary>The saved ports file (broadcast and interactive addresses) is read into the session.</summary>
    Private Sub SaveQMSettings()
        ReadPortsInGlobalVar()
    End Sub

    ''' <summary>The saved settings file is read into the session, which makes its request object anew.</summary>
    Private Sub SaveDataForStocksSettings()
        ReadSettingsInGlobalVars()
    End Sub

End Class
