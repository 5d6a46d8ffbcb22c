' Downloads a remote file over FTP into memory, writes it to disk and extracts its zip entries
' into the application's startup folder, reporting progress and outcome through events. One
' download path uses the host, user and file set through the constructor or properties, pumps the
' UI message loop and raises events. The other takes everything as arguments, also reports to an
' optional BackgroundWorker, and falls back to HTTPDownload when any FTP step throws. Both ask for
' the file size with one request, stream the file with a second request in 1024-byte chunks into
' RemoteFileContents, then call ProcessFTPResponse, which writes the file and calls UnZip. Zip and
' DownloadAnyFileTypeViaHTTP are shared helpers that use no instance state.
Imports System.IO.File
Imports CommonDialog
Imports GUI
Imports GUI.Constants
Imports Constants
Imports Infrastructure
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.IO
Imports DataForStocks
Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Threading
Imports System.Configuration
Imports System.Net
Imports System.Windows.Forms
''' <summary>
''' RemoteFileContents is reset at the start of each download and read by ProcessFTPResponse, so one
''' instance should run one download at a time.
''' </summary>
Public Class clsFTP
    Implements IDisposable


    Private _remoteHost As String
    Private _RemotePath As String
    Private _RemoteUser As String
    Private _RemotePass As String
    Private _RemoteFileName As String
    Private _ApplicationPath As String
    Private _MessageString As String
    ''' <summary>
    ''' The constructor replaces a port of zero or below with 21, but the RemotePort setter stores
    ''' any value as given.
    ''' </summary>
    Private _RemotePort As Integer
    Private _iBytes As Integer
    Private _iHandle As Socket
    Private _iRetValue As Integer
    Private _bConnected As Boolean
    Private _sMessage As String
    Private _sMsg As String
    Public Const BLOCK_SIZE As Integer = 512
    ''' <summary>
    ''' VB array bounds are inclusive, so this buffer holds BLOCK_SIZE + 1 = 513 bytes.
    ''' </summary>
    Dim Buffer(BLOCK_SIZE) As [Byte]
    Dim ASCII As Encoding = Encoding.ASCII
    Public flag_bool As Boolean
    Private _httpRemoteFileLocation As String

    ''' <summary>
    ''' Set only by ReadSecureFTPFlag from the SecureFTP application setting; False until that
    ''' succeeds.
    ''' </summary>
    Dim m_bSecureFTP As Boolean

    Dim thrDownload As Thread
    ''' <summary>
    ''' Holds the whole downloaded file. It is assigned only after the stream ends, so a failure
    ''' mid-transfer leaves the empty array set at the start of the download.
    ''' </summary>
    Dim RemoteFileContents As Byte()
    Dim objGetDataForStocks As GetDataForStocks = Nothing
    ''' <summary>
    ''' Both proxy values stay empty unless SetDownloadParameters is called, and HTTPDownload then
    ''' adds no proxy credentials.
    ''' </summary>
    Dim mstrProxyPassword As String = String.Empty
    Dim mstrProxyUser As String = String.Empty


    ''' <summary>
    ''' AppSettingsReader throws when the key is missing or its value can't be read as a Boolean;
    ''' the error is logged and m_bSecureFTP keeps its previous value.
    ''' </summary>
    Public Sub ReadSecureFTPFlag()
        Try
            Dim APReader As New AppSettingsReader
            m_bSecureFTP = APReader.GetValue("SecureFTP", GetType(System.Boolean))
        Catch ex As Exception
            Logger.WriteLog(L10N.Downloads.strFailRdSecureFTPFlg + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves every setting Nothing, so the properties must be set before GetFTPFile; otherwise the
    ''' Contains call on a Nothing host throws and the catch reports it as a failed download.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal sRemoteHost As String, _
                ByVal sRemotePath As String, _
                ByVal sRemoteUser As String, _
                ByVal sRemotePassword As String, _
                ByVal iRemotePort As Integer, _
                ByVal sRemoteFileName As String, _
                ByVal sAppPath As String)

        _remoteHost = sRemoteHost
        _RemotePath = sRemotePath
        _RemoteUser = sRemoteUser
        _RemotePass = sRemotePassword
        _MessageString = String.Empty
        ' Example: 0 or -5 gives port 21, while 2121 is kept.
        If iRemotePort > 0 Then
            _RemotePort = iRemotePort
        Else
            _RemotePort = 21
        End If
        _bConnected = False
        _RemoteFileName = sRemoteFileName
        _ApplicationPath = sAppPath
        ' The flag is read once, at construction; later config changes are not seen by this
        ' instance.
        ReadSecureFTPFlag()

    End Sub

    ''' <summary>
    ''' downloadFileTroughFtp writes back through this setter when it adds the FTP prefix, so after
    ''' a call the getter returns the prefixed host.
    ''' </summary>
    Public Property RemoteHostFTPServer() As String
        Get
            Return _remoteHost
        End Get
        Set(ByVal Value As String)
            _remoteHost = Value
        End Set
    End Property

    Public Property RemotePort() As Integer
        Get
            Return _RemotePort
        End Get
        Set(ByVal Value As Integer)
            _RemotePort = Value
        End Set
    End Property

    Public Property RemotePath() As String
        Get
            Return _RemotePath
        End Get
        Set(ByVal Value As String)
            _RemotePath = Value
        End Set
    End Property

    Public Property RemotePassword() As String
        Get
            Return _RemotePass
        End Get
        Set(ByVal Value As String)
            _RemotePass = Value
        End Set
    End Property

    Public Property RemoteUser() As String
        Get
            Return _RemoteUser
        End Get
        Set(ByVal Value As String)
            _RemoteUser = Value
        End Set
    End Property

    Public Property RemoteFileName() As String
        Get
            Return _RemoteFileName
        End Get
        Set(ByVal Value As String)
            _RemoteFileName = Value
        End Set
    End Property

    Public Property ApplicationPath() As String
        Get
            Return _ApplicationPath
        End Get
        Set(ByVal Value As String)
            _ApplicationPath = Value
        End Set
    End Property

    Public Property MessageString() As String
        Get
            Return _MessageString
        End Get
        Set(ByVal Value As String)
            _MessageString = Value
        End Set
    End Property

#Region " Delegates and Events Declaration "

    Public Event EInitialize(ByVal pstrFileName As String)
    Public Event EShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String, ByVal pstrFileName As String)
    Public Event EShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
    Public Event EDisableAbortDownload()
    Public Event Completed()
    Public Event DownloadRunning(ByVal pblnStatus As Boolean, ByVal pblnIsthroughExeption As Boolean)
#End Region

#Region " Functions Declaration"

    Public Sub GetFTPFile()
        downloadFileTroughFtp()
    End Sub


    ''' <summary>
    ''' Runs on the caller's thread and calls Application.DoEvents on every chunk, so event handlers
    ''' and other UI input can run re-entrantly during the transfer.
    ''' </summary>
    Public Sub downloadFileTroughFtp()

        RemoteFileContents = New Byte() {}
        Dim response As FtpWebResponse = Nothing
        Dim responseStream As Stream = Nothing
        Try
            ' Contains looks anywhere in the host string, not only at its start. Because the
            ' prefix is added only when absent, repeated calls don't double it.
            If Not RemoteHostFTPServer.Contains(FTP) Then
                RemoteHostFTPServer = FTP + RemoteHostFTPServer
            End If
            ' TryCast yields Nothing if the URL does not produce an FtpWebRequest; the next line
            ' then throws, and the catch reports a failed download.
            Dim req As FtpWebRequest = (TryCast(FtpWebRequest.Create(RemoteHostFTPServer + Slash + RemoteFileName), FtpWebRequest))
            req.Method = WebRequestMethods.Ftp.GetFileSize
            req.Credentials = New NetworkCredential(RemoteUser, RemotePassword)
            req.UsePassive = True
            req.UseBinary = True
            req.KeepAlive = True

            Dim fileSize As Integer
            ' CInt overflows for files larger than Integer.MaxValue bytes, which also ends in the
            ' catch.
            Using sizeResponse As WebResponse = req.GetResponse()
                fileSize = CInt(sizeResponse.ContentLength)
            End Using

            ' EInitialize is raised only after the size request succeeds, so listeners are not
            ' told to start for an unreachable file.
            RaiseEvent EInitialize(RemoteFileName)
            Dim intDownloadRateInPercent As Integer
            Dim intBytesDLsofar As Integer = 0

            ' A WebRequest cannot be sent twice, so the download needs a new request object.
            req = (TryCast(FtpWebRequest.Create(RemoteHostFTPServer + Slash + RemoteFileName), FtpWebRequest))
            req.Method = WebRequestMethods.Ftp.DownloadFile
            req.Credentials = New NetworkCredential(RemoteUser, RemotePassword)
            req.UsePassive = False
            req.UseBinary = True
            req.KeepAlive = False

            response = (TryCast(req.GetResponse(), FtpWebResponse))

            responseStream = response.GetResponseStream()
            Dim memStream As New MemoryStream
            Dim buffer As Byte() = New Byte(1023) {}
            While True
                Application.DoEvents()
                Dim bytesRead As Integer = responseStream.Read(buffer, 0, buffer.Length)

                ' Read returns 0 only at the end of the stream. Completed is raised before the
                ' contents are saved and unzipped, so handlers must not expect the extracted files
                ' yet.
                If bytesRead = 0 Then
                    RaiseEvent Completed()
                    Application.DoEvents()
                    Exit While
                End If
                memStream.Write(buffer, 0, bytesRead)
                intBytesDLsofar = intBytesDLsofar + bytesRead
                ' Example: 1024 of 3000 bytes gives 34.13, and CInt gives 34; CInt rounds halves
                ' to even. A reported size of 0 gives Infinity, and CInt then throws into the
                ' catch.
                Dim percentage As Double = CDbl(intBytesDLsofar) * 100 / fileSize
                intDownloadRateInPercent = CInt(percentage)
                RaiseEvent EShowDownLoadRate(intDownloadRateInPercent, String.Empty, RemoteFileName)
            End While
            RemoteFileContents = memStream.ToArray()

            ' The Finally block closes the response objects again on every path, including errors.
            responseStream.Close()
            memStream.Close()
            response.Close()

            ' The remote file name is used as a relative local path, so the file lands in the
            ' process's current directory.
            ProcessFTPResponse(RemoteFileName)
        Catch Exe As Exception
            ' Any failure in sizing, transfer or writing the file is reduced to one status event;
            ' the exception text is not logged.
            RaiseEvent EShowDownLoadStatus(False, L10N.Downloads.strFileFailedDwnldFromFTPsite, RemoteFileName)
        Finally
            If responseStream IsNot Nothing Then responseStream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Try
            GC.SuppressFinalize(Me)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' worker may be Nothing. If it is given, it must allow progress reports: otherwise
    ''' ReportProgress throws inside the Try, and control goes to the HTTP fallback.
    ''' </summary>
    Public Sub downloadFileTroughFtp(ByVal FTPAddress As String, _
                                     ByVal filename As String, _
                                     ByVal username As String, _
                                     ByVal password As String, _
                                     ByVal worker As BackgroundWorker, _
                                     ByVal HttpFileLocation As String)

        RemoteFileContents = New Byte() {}
        Dim response As FtpWebResponse = Nothing
        Dim responseStream As Stream = Nothing

        Try

            ' VB names are case-insensitive, so ftp is the same constant as FTP. Only the local
            ' parameter is changed here, not RemoteHostFTPServer.
            If Not FTPAddress.Contains(ftp) Then
                FTPAddress = ftp + FTPAddress
            End If


            Dim req As FtpWebRequest = TryCast(FtpWebRequest.Create(FTPAddress + Slash + filename), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.GetFileSize
            req.Credentials = New NetworkCredential(username, password)
            req.UsePassive = True
            req.UseBinary = True
            req.KeepAlive = True

            Dim fileSize As Integer
            Using sizeResponse As WebResponse = req.GetResponse()
                fileSize = CInt(sizeResponse.ContentLength)
            End Using

            Dim intDownloadRateInPercent As Integer
            Dim intBytesDLsofar As Integer = 0

            ' A fresh request is needed because the size request above has already been sent.
            req = TryCast(FtpWebRequest.Create(FTPAddress + Slash + filename), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.DownloadFile
            req.Credentials = New NetworkCredential(username, password)

            req.UsePassive = False
            req.UseBinary = True
            req.KeepAlive = False

            response = TryCast(req.GetResponse(), FtpWebResponse)

            responseStream = response.GetResponseStream()
            Dim memStream As New MemoryStream
            Dim buffer As Byte() = New Byte(1023) {}

            While True
                Dim bytesRead As Integer = responseStream.Read(buffer, 0, buffer.Length)

                ' Completion is reported as 100 to both the event and the worker; this overload
                ' passes empty file names in its events.
                If bytesRead = 0 Then
                    If worker IsNot Nothing Then worker.ReportProgress(100)
                    RaiseEvent EShowDownLoadRate(100, String.Empty, String.Empty)
                    Exit While
                End If
                memStream.Write(buffer, 0, bytesRead)
                intBytesDLsofar = intBytesDLsofar + bytesRead
                ' Same arithmetic as the other overload: 512 of 2048 bytes gives 25.
                Dim percentage As Double = CDbl(intBytesDLsofar) * 100 / fileSize
                intDownloadRateInPercent = CInt(percentage)
                RaiseEvent EShowDownLoadRate(intDownloadRateInPercent, String.Empty, String.Empty)
                If worker IsNot Nothing Then worker.ReportProgress(intDownloadRateInPercent)
            End While
            RemoteFileContents = memStream.ToArray()

            responseStream.Close()
            memStream.Close()
            response.Close()

            ProcessFTPResponse(filename)
        Catch Exe As Exception
            ' -1 tells listeners that FTP failed before the HTTP fallback starts reporting its own
            ' progress.
            RaiseEvent EShowDownLoadRate(-1, String.Empty, String.Empty)
            If worker IsNot Nothing Then worker.ReportProgress(-1)
            ' The fallback reuses the same file name under the HTTP location given by the caller.
            HTTPDownload(filename, HttpFileLocation, worker)
        Finally
            If responseStream IsNot Nothing Then responseStream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
        username = String.Empty
        password = String.Empty
    End Sub

    ''' <summary>
    ''' Shows an error dialog and writes nothing when no bytes were received. Otherwise it writes
    ''' the bytes with FileMode.Create, which overwrites an existing file, then extracts them.
    ''' </summary>
    Private Sub ProcessFTPResponse(ByVal strFileName As String)
        If RemoteFileContents Is Nothing OrElse RemoteFileContents.Length = 0 Then
            MyMessage.Show(L10N.Downloads.strFtpFailStocksDnld, MY_TITLE, GUI.Constants.OK, CustomDialogIcons.Error)
        Else
            ' Lets pending UI messages run before the blocking write and unzip.
            System.Windows.Forms.Application.DoEvents()

            Dim fileDest As New System.IO.FileStream(strFileName, System.IO.FileMode.Create)

            fileDest.Write(RemoteFileContents, 0, RemoteFileContents.Length)
            fileDest.Close()

            ' UnZip places entries under the startup folder, so an empty destination is passed.
            UnZip(strFileName, String.Empty, 1024)
        End If
    End Sub

    ''' <summary>
    ''' Writes a single-entry archive whose entry is named after the source's file name. BufferSize
    ''' - 1 as the upper bound gives exactly BufferSize bytes (1024 gives indices 0 to 1023).
    ''' </summary>
    Public Shared Sub Zip(ByVal SrcFile As String, ByVal DstFile As String, ByVal BufferSize As Integer)
        Dim fs As New System.IO.FileStream(SrcFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim ofs As New System.IO.FileStream(DstFile, IO.FileMode.Create, IO.FileAccess.Write)
        Dim ZipStream As New ZipOutputStream(ofs)
        Dim Buffer(BufferSize - 1) As Byte
        Dim ZipEntry As New ZipEntry(Path.GetFileName(SrcFile))
        ZipStream.PutNextEntry(ZipEntry)
        Dim sizeRead As Integer
        Do
            sizeRead = fs.Read(Buffer, 0, Buffer.Length)
            ' The last pass writes zero bytes, which adds nothing, and the loop then stops.
            ZipStream.Write(Buffer, 0, sizeRead)
        Loop While sizeRead > 0
        ZipStream.Close()
        ofs.Close()
        fs.Close()
    End Sub

    'Uncompress
    Public Sub UnZip(ByVal SrcFile As String, _
                     ByVal DstFile As String, _
                     ByVal BufferSize As Integer)

        ' Extracts every entry under Application.StartupPath. A failure to open SrcFile here
        ' happens before the Try and goes back to the caller.
        Dim fs As New System.IO.FileStream(SrcFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim ZipStream As New ZipInputStream(fs)
        Dim ofs As FileStream = Nothing

        Try
            Dim sizeRead As Integer
            Dim ZipEntry As ZipEntry


            ' From here on, every exit raises DownloadRunning(False, x), with x True on failure
            ' and False on success.
            RaiseEvent DownloadRunning(True, False)

            Dim Buffer(BufferSize - 1) As Byte
            ' The base folder is normalized to end with exactly one separator, so the prefix test
            ' can't match a sibling folder: with base C:\App\, C:\AppX\f.dat does not match.
            Dim strBaseFolder As String = Path.GetFullPath(Application.StartupPath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar
            ZipEntry = ZipStream.GetNextEntry
            Do Until ZipEntry Is Nothing


                Try
                    ' GetFullPath collapses '..' segments before the test: an entry named
                    ' ..\Other\x.dat resolves to C:\Other\x.dat and is rejected.
                    Dim strEntryPath As String = Path.GetFullPath(Application.StartupPath + Backslash + ZipEntry.Name)
                    If Not strEntryPath.StartsWith(strBaseFolder, StringComparison.OrdinalIgnoreCase) Then
                        ' The throw goes to the inner catch, which stops at this entry; entries
                        ' already extracted stay on disk.
                        Throw New IOException(ZipEntry.Name)
                    End If
                    ' FileMode.Create overwrites any existing file with the same name.
                    ofs = New FileStream(strEntryPath, IO.FileMode.Create, IO.FileAccess.Write)
                    Do
                        ' ZipInputStream.Read returns 0 at the end of the current entry, not of
                        ' the archive.
                        sizeRead = ZipStream.Read(Buffer, 0, Buffer.Length)
                        ofs.Write(Buffer, 0, sizeRead)
                    Loop While sizeRead > 0
                    ofs.Close()

                    ' Moving to the next entry is inside the Try, so a bad entry header is also
                    ' handled by the per-entry catch.
                    ZipEntry = ZipStream.GetNextEntry
                Catch exp As Exception
                    RaiseEvent DownloadRunning(False, True)
                    RaiseEvent EShowDownLoadStatus(False, L10N.Downloads.strDwnldFailedfNew, SrcFile)
                    Logger.WriteLog(L10N.Downloads.strCantZipFile + ZipEntry.Name)
                    ' Exit Sub still runs the Finally block, which closes the open streams.
                    Exit Sub
                End Try

            Loop

            If Not ZipStream Is Nothing Then
                ZipStream.Close()
            End If

            If Not ofs Is Nothing Then
                ofs.Close()
            End If
            If Not fs Is Nothing Then
                fs.Close()
            End If

            ' Resets the data file's attributes to Normal if it exists, then refreshes a FileInfo
            ' for it before reporting success.
            If IO.File.Exists(Application.StartupPath + DataZipFileName) Then
                IO.File.SetAttributes(Application.StartupPath + DataZipFileName, FileAttributes.Normal)
            End If
            Dim objFileNew As New FileInfo(Application.StartupPath + DataZipFileName)
            objFileNew.Refresh()
            ' The success event carries the archive name passed in as SrcFile.
            RaiseEvent EShowDownLoadStatus(True, L10N.Downloads.strNewStockSuccess, SrcFile)
            RaiseEvent DownloadRunning(False, False)

        Catch ex As Exception
            RaiseEvent DownloadRunning(False, True)
            RaiseEvent EShowDownLoadStatus(False, L10N.Downloads.strDwnldFailedfNew, SrcFile)
            Logger.WriteLog(L10N.Downloads.strUnZipFailed + ex.Message)

        Finally
            If Not ZipStream Is Nothing Then
                ZipStream.Close()
            End If

            If Not ofs Is Nothing Then
                ofs.Close()
            End If
            If Not fs Is Nothing Then
                fs.Close()
            End If

        End Try


    End Sub

    ''' <summary>
    ''' The stored credentials are used by HTTPDownload only when the user is non-blank and the
    ''' system default proxy has an address.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrProxyPassword As String, _
                               ByVal pstrProxyUser As String)


        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser

    End Sub

    ''' <summary>
    ''' HTTP fallback: downloads the HTTP location + Slash + file name to a local file of the same
    ''' name, then extracts it with UnZip.
    ''' </summary>
    Public Sub HTTPDownload(ByVal mstrFtpMastersFileName As String, ByVal mstrHttpScriptFileLocation As String, ByVal worker As BackgroundWorker)
        Dim blnStatus As Boolean = True

        Dim strMessage As String = String.Empty
        Try
            ' A Nothing or blank location shows a dialog and returns without raising events, so a
            ' worker last saw the -1 from the FTP path.
            If (mstrHttpScriptFileLocation Is Nothing) OrElse _
                                                        (mstrHttpScriptFileLocation.Trim() = String.Empty) Then
                blnStatus = False
                MyMessage.Show(L10N.Downloads.strHTTPSiteLocEmpty, MY_TITLE, MY_TITLE, CustomDialogIcons.Error)
                Exit Sub

            End If

            Dim objWebClient As New WebClient

            Dim defaultProxy As WebProxy = WebProxy.GetDefaultProxy
            ' Proxy credentials are attached only when all three checks pass; otherwise WebClient
            ' keeps its default proxy handling.
            If defaultProxy IsNot Nothing Then
                If defaultProxy.Address IsNot Nothing Then
                    If mstrProxyUser IsNot Nothing AndAlso mstrProxyUser.Trim.Length > 0 Then
                        Dim credentials As New NetworkCredential(mstrProxyUser, mstrProxyPassword)
                        defaultProxy.Credentials = credentials
                        objWebClient.Credentials = credentials
                        objWebClient.Proxy = defaultProxy
                    End If
                End If
            End If

            ' The old local copy is deleted first, so the later File.Exists check shows only what
            ' this download wrote.
            If File.Exists(mstrFtpMastersFileName) Then
                File.SetAttributes(mstrFtpMastersFileName, FileAttributes.Normal)
                File.Delete(mstrFtpMastersFileName)
            End If
            Try
                objWebClient.DownloadFile(mstrHttpScriptFileLocation + Slash + mstrFtpMastersFileName, mstrFtpMastersFileName)

                If File.Exists(mstrFtpMastersFileName) Then
                    If File.Exists(mstrFtpMastersFileName) Then
                        File.SetAttributes(mstrFtpMastersFileName, FileAttributes.Normal)
                    End If
                    UnZip(mstrFtpMastersFileName, String.Empty, 1024)
                    Logger.WriteLog(L10N.Downloads.strHTTPDownloadSuccess)
                    If worker IsNot Nothing Then worker.ReportProgress(100)
                    RaiseEvent EShowDownLoadRate(100, String.Empty, String.Empty)
                End If
            Catch exe As Exception
                Logger.WriteLog(L10N.Downloads.strFailedConFTPUsingHTTP)
                RaiseEvent EShowDownLoadRate(0, String.Empty, String.Empty)
                If worker IsNot Nothing Then worker.ReportProgress(0)
                RaiseEvent EShowDownLoadStatus(False, L10N.Downloads.strDwnldFailed, mstrFtpMastersFileName)
            End Try

            If blnStatus = False Then
                strMessage = L10N.Downloads.strHTTPSiteLocEmpty
                blnStatus = True
            End If

        Catch Exe As Exception
            RaiseEvent EShowDownLoadRate(100, String.Empty, String.Empty)
            If worker IsNot Nothing Then worker.ReportProgress(0)
            RaiseEvent EShowDownLoadStatus(False, L10N.Downloads.strFtpSiteDeadDnldFailed, mstrFtpMastersFileName)
            Logger.WriteLog(L10N.Downloads.strFailedcnctNewStcks + Exe.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False for a blank location or any exception, and True otherwise. It does not delete
    ''' an existing copy, extract the file or raise events; WebClient.DownloadFile overwrites the
    ''' local file.
    ''' </summary>
    Public Shared Function DownloadAnyFileTypeViaHTTP(ByVal pstrFtpMastersFileName As String, _
                                                ByVal mstrHttpFileLocation As String, _
                                                ByVal pstrProxyUser As String, _
                                                ByVal pstrProxyPassword As String) As Boolean

        Dim strMessage As String = String.Empty
        Try
            If (mstrHttpFileLocation Is Nothing) OrElse (mstrHttpFileLocation.Trim() = String.Empty) Then
                MyMessage.Show(L10N.Downloads.strHTTPSiteLocEmpty, MY_TITLE, MY_TITLE, CustomDialogIcons.Error)
                Return False
            End If

            Dim objWebClient As New WebClient

            Dim defaultProxy As WebProxy = WebProxy.GetDefaultProxy
            If defaultProxy IsNot Nothing Then
                If defaultProxy.Address IsNot Nothing Then
                    ' Credentials are attached only for a non-blank proxy user while the system
                    ' default proxy has an address.
                    If pstrProxyUser IsNot Nothing AndAlso pstrProxyUser.Trim.Length > 0 Then
                        Dim credentials As New NetworkCredential(pstrProxyUser, pstrProxyPassword)
                        defaultProxy.Credentials = credentials
                        objWebClient.Credentials = credentials
                    End If
                End If
            End If

            Try
                objWebClient.DownloadFile(mstrHttpFileLocation + Slash + pstrFtpMastersFileName, pstrFtpMastersFileName)

                If File.Exists(pstrFtpMastersFileName) Then
                    If File.Exists(pstrFtpMastersFileName) Then
                        File.SetAttributes(pstrFtpMastersFileName, FileAttributes.Normal)
                    End If
                    Logger.WriteLog(L10N.Downloads.strFileDownloaded + pstrFtpMastersFileName)
                End If
            Catch fileExp As Exception
                Logger.WriteLog(L10N.Downloads.strFailedConFTPUsingHTTP)
                Return False
            End Try
            Return True
        Catch Exe As Exception
            Logger.WriteLog(L10N.Downloads.strFailedToDownload + pstrFtpMastersFileName + L10N.Downloads.strErrorDetails + Exe.Message)
            Return False
        End Try
    End Function

#End Region

End Class
