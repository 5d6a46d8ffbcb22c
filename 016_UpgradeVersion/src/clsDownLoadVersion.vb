' Downloads a fixed zip package over FTP, writes it to disk, extracts it into the application's
' startup folder, and then runs follow-up steps driven by a text configuration file.
' downloadFileTroughFtp first asks the server for the file size, then streams the file into memory
' while raising progress events, and passes the bytes to SaveDownloadedData, which writes the zip
' and calls UnZip. UnZip runs UnzipFile, ReadConfigurationFile, DeleteUserFolders and
' RunBatchFiles in that order, because the last two read the shared flags and batch list that the
' configuration step fills. All status reporting goes through shared events, so a handler is
' attached to the class rather than to an instance.
Option Explicit On
Option Strict Off

Imports System.Net
Imports System.IO
Imports System.Threading

Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Windows.Forms

''' <summary>
''' The zip name in FILE_VERSION is used both as the remote file name under the server root and as
''' the local file name, resolved against the current directory.
''' </summary>
Public Class clsDownLoadVersion

    '* Each time you add a file, please make sure you updated this file for obvious reasons ;).
    '//---------------------------------------------------------------------------------
    Public Const FILE_VERSION As String = "Application_Version4.zip"

    '//---------------------------------------------------------------------------------
    Dim mstrFtpServer As String
    Dim mstrFtpUserName As String
    Dim mstrFtpPassword As String

#Region "Variables"

    Private Const mstrFTPDirectory As String = "Application_Version4"

    Private Const CHILKAT_FILE As String = "ICSharpCode.SharpZipLib.dll"
    ''' <summary>
    ''' Set only by ReadConfigurationFile from an UPDATEDB line, and kept from the previous run when
    ''' the configuration file is absent or has no such line.
    ''' </summary>
    Private Shared mblnUpdate_DBFolders As Boolean

    ''' <summary>
    ''' Set to False at the start of each download and to True by UnZip once UnzipFile returns;
    ''' DeleteUserFolders acts only when it is True.
    ''' </summary>
    Private Shared mblnSuccessFullDownload As Boolean

    ''' <summary>
    ''' Created only when the configuration file exists, so a run without that file reuses the list
    ''' from an earlier run, or Nothing if there was none.
    ''' </summary>
    Private Shared mobjBatchFilesToRun As ArrayList

#End Region
    ''' <summary>
    ''' Copies gstrFtpServer, gstrFtpUserName and gstrFtpPassword into instance fields, so later
    ''' changes to those values do not affect an instance already created.
    ''' </summary>
    Sub New()
        mstrFtpServer = gstrFtpServer
        mstrFtpUserName = gstrFtpUserName
        mstrFtpPassword = gstrFtpPassword
    End Sub

#Region "Events"

    Public Shared Event EInitialize()
    Public Shared Event EShowDownLoadRate(ByVal pstrDownloadRate As Integer,
                                          ByVal pstrBtyesRecvd As String)
    Public Shared Event EShowDownLoadStatus(ByVal pblnStatus As Boolean,
                                            ByVal pstrMsg As String)
    Public Shared Event EShowIndividualFileDownload(ByVal pintFileCount As Short)

    Public Shared Event EshowIndividualFileDownloadProgrs(ByVal pintFileCount As Short)

#End Region

    ''' <summary>
    ''' Holds the whole downloaded file; it is reset to an empty array before each download so
    ''' SaveDownloadedData can tell that nothing arrived.
    ''' </summary>
    Private downloadedData() As Byte

    Public Sub downloadFileTroughFtp()

        Thread.Sleep(2000)

        Dim blnStatus As Boolean = True

        mblnSuccessFullDownload = False
        ReDim downloadedData(-1)

        Dim ftpResponse As FtpWebResponse = Nothing
        Dim dataStream As Stream = Nothing
        Try
            Application.DoEvents()
            If mstrFtpServer.Contains("//") = False Then
                mstrFtpServer = ("ftp://" & mstrFtpServer)
            End If
            Dim ftpRequest As FtpWebRequest = TryCast(WebRequest.Create(mstrFtpServer + "/" & FILE_VERSION), FtpWebRequest)
            RaiseEvent EInitialize()

            ' The SIZE request supplies the total byte count used as the denominator for the
            ' progress percentage below.
            ftpRequest.Method = "SIZE"
            ftpRequest.Credentials = New NetworkCredential(mstrFtpUserName, mstrFtpPassword)
            ftpRequest.UsePassive = True
            ftpRequest.UseBinary = True
            ftpRequest.KeepAlive = True
            Dim intFileSize As Integer
            Using sizeResponse As WebResponse = ftpRequest.GetResponse()
                intFileSize = CInt(sizeResponse.ContentLength)
            End Using
            ' A zero or negative size stops the download before the local zip is deleted or any
            ' data is fetched.
            If intFileSize <= 0 Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                System.Diagnostics.Debug.WriteLine("Version Download Error : Unable to Unlock Component")
                Return
            End If
            CreateBackUpFolder()

            If (System.IO.File.Exists(FILE_VERSION)) Then
                System.IO.File.SetAttributes(FILE_VERSION, FileAttributes.Normal)
                System.IO.File.Delete(FILE_VERSION)
            End If
            Dim ByteCount As Integer = 0
            ' A request object serves one call only, so a new one is built for the actual
            ' download.
            ftpRequest = TryCast(WebRequest.Create(mstrFtpServer + "/" & FILE_VERSION), FtpWebRequest)
            ftpRequest.Method = WebRequestMethods.Ftp.DownloadFile
            ftpRequest.Credentials = New NetworkCredential(mstrFtpUserName, mstrFtpPassword)
            ftpRequest.UsePassive = False
            ftpRequest.UseBinary = True
            ftpRequest.KeepAlive = False

            ftpResponse = TryCast(ftpRequest.GetResponse(), FtpWebResponse)
            dataStream = ftpResponse.GetResponseStream()

            Dim ms As New MemoryStream()
            ' Reply(4096) declares indices 0 to 4096, so each read asks for up to 4097 bytes.
            Dim Reply(4096) As Byte
            Do While True

                Application.DoEvents()

                Dim bytesRead As Integer = dataStream.Read(Reply, 0, Reply.Length)
                If bytesRead = 0 Then
                    RaiseEvent EShowDownLoadRate(100, CStr(ByteCount))
                    Exit Do
                End If

                ms.Write(Reply, 0, bytesRead)
                ByteCount += bytesRead

                ' The division yields a Double that is rounded when stored in the Integer; for
                ' example 3000 of 8000 bytes gives 37.5, stored as 38.
                Dim percent As Integer = (CLng(ByteCount) * 100 / intFileSize)
                RaiseEvent EShowDownLoadRate(percent, CStr(ByteCount))
            Loop
            downloadedData = ms.ToArray()
            dataStream.Close()
            ms.Close()
            ftpResponse.Close()

            ' Writing and extracting happen only after the full file is in memory and the FTP
            ' stream is closed.
            SaveDownloadedData(FILE_VERSION)

        Catch ex As Exception
            blnStatus = False
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
            System.Diagnostics.Debug.WriteLine("Error in DownloadFileThroughFTP Application_Version4.zip " & ex.Message.ToString())
        Finally
            If Not dataStream Is Nothing Then dataStream.Close()
            If Not ftpResponse Is Nothing Then ftpResponse.Close()
        End Try
        ' UnZip handles its own errors, so "CLOSE" is raised even after an unzip failure, as long
        ' as no exception reached the catch in this method.
        If blnStatus Then
            RaiseEvent EShowDownLoadStatus(True, "CLOSE")
        End If
    End Sub

    Private Sub SaveDownloadedData(ByVal sFilename As String)
        ' An empty array here means the read loop ended with no bytes received.
        If downloadedData Is Nothing OrElse downloadedData.Length = 0 Then
            MessageBox.Show("No File was Downloaded Yet!")
            Return
        Else
            Application.DoEvents()

            Dim downloadStream As New FileStream(sFilename, FileMode.Create)
            downloadStream.Write(downloadedData, 0, downloadedData.Length)
            downloadStream.Flush()
            downloadStream.Close()

            ' The buffer size of 1024 sets how many bytes each read from the zip stream copies to
            ' an extracted file.
            If UnZip(sFilename, 1024) Then
                RaiseEvent EShowDownLoadStatus(True, "downlod Successfully")
            End If

        End If
    End Sub

#Region "Unzip Function"

    Public Shared Function UnZip(ByVal SrcFile As String,
                                 ByVal BufferSize As Integer) As Boolean
        Dim blnStatus As Boolean
        Try
            Trace.WriteLine("Attempting to Unzip")
            blnStatus = UnzipFile(SrcFile, BufferSize)
            ' UnzipFile either returns True or throws, so reaching this line means every entry was
            ' written.
            mblnSuccessFullDownload = True
            Trace.WriteLine("Unziping Completed")

            Trace.WriteLine("ReadConfiguration File")
            ReadConfigurationFile()

            Trace.WriteLine("Deleting User Folders")
            ' This must follow ReadConfigurationFile, which sets the UPDATEDB flag that
            ' DeleteUserFolders checks.
            DeleteUserFolders()

            Trace.WriteLine("Run Batch File")

            RunBatchFiles()

        Catch ex As Exception
            blnStatus = False
            RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the Application Master file")
            Trace.WriteLine("Error while unzipping." & ex.Message)

        End Try

        Return blnStatus

    End Function

    Public Shared Function UnzipFile(ByVal SrcFile As String,
                                     ByVal BufferSize As Integer) As Boolean

        ' Extraction reads the zip sequentially, entry by entry, so each entry's bytes are copied
        ' right after GetNextEntry returns it.
        Dim InputStream As FileStream = New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim ZipFile As ZipInputStream = New ZipInputStream(InputStream)

        Dim OutputStream As FileStream = Nothing
        Dim FoundException As Exception = Nothing
        Dim Result As Boolean = True

        Try
            Dim Count As Integer
            Dim Data(BufferSize - 1) As Byte

            Dim zipEntry As ZipEntry = ZipFile.GetNextEntry()
            While Not (zipEntry Is Nothing)
                ' A failing entry is logged and remembered, and the loop moves on, so later
                ' entries are still extracted; only the last such error is rethrown after the zip
                ' is closed.
                Try
                    ' Names without a slash are files placed directly in the startup folder.
                    If zipEntry.Name.Contains("/") = False Then
                        OutputStream = New FileStream(GetEntryTargetPath(zipEntry.Name), FileMode.Create, FileAccess.Write)
                        Do
                            Array.Clear(Data, 0, Data.Length - 1)
                            Count = ZipFile.Read(Data, 0, Data.Length)
                            OutputStream.Write(Data, 0, Count)
                            OutputStream.Flush()
                        Loop While Count > 0

                    Else
                        ' A name ending in a slash is a directory entry; the trailing slash is
                        ' removed before the directory is created, e.g. "data/" becomes "data".
                        If zipEntry.Name.Trim().LastIndexOf("/") = zipEntry.Name.Trim().Length - 1 Then
                            'Its a directory
                            Directory.CreateDirectory(GetEntryTargetPath(zipEntry.Name.Remove(zipEntry.Name.Length - 1, 1)))
                        Else
                            Dim dirName As String = zipEntry.Name.Replace("/", "\")
                            OutputStream = New FileStream(GetEntryTargetPath(dirName), FileMode.Create, FileAccess.Write)
                            Do
                                Array.Clear(Data, 0, Data.Length - 1)
                                Count = ZipFile.Read(Data, 0, Data.Length)
                                OutputStream.Write(Data, 0, Count)
                                OutputStream.Flush()
                            Loop While Count > 0
                        End If
                    End If
                Catch err As Exception
                    Trace.WriteLine(" Error while unzipping the file  " & zipEntry.Name)
                    FoundException = err
                Finally
                    If Not OutputStream Is Nothing Then
                        OutputStream.Close()
                        OutputStream = Nothing
                    End If
                End Try

                zipEntry = ZipFile.GetNextEntry()
            End While

        Catch err As Exception
            FoundException = err
            Result = False
        Finally

            ZipFile.Close()

            If Not OutputStream Is Nothing Then OutputStream.Close()

            InputStream.Close()
        End Try

        ' Rethrowing here lets UnZip report the failure, even though the remaining entries have
        ' already been processed.
        If Not (FoundException Is Nothing) Then
            Throw FoundException
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Resolves an entry name under the startup folder and throws if the full path falls outside
    ''' it; for example "..\x.dll" resolves to the parent folder and is rejected.
    ''' </summary>
    Private Shared Function GetEntryTargetPath(ByVal entryName As String) As String
        Dim baseDir As String = Path.GetFullPath(System.Windows.Forms.Application.StartupPath)
        ' The trailing separator keeps a sibling folder whose name merely begins with the same
        ' text from passing the prefix test.
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            baseDir &= Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(baseDir & entryName.Replace("/", "\"))
        If Not fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Zip entry is outside the application folder: " & entryName)
        End If
        Return fullPath
    End Function

#End Region

#Region "13.0 Changes"
    Private Shared mstrKeyFileName As String = "UpgradeVersionConfiguration"
    Private Shared mstrDeletSubFolderExeName As String = "DeleteSubDirectories"

    ''' <summary>
    ''' Lines before "##BATCH_FILES" are scanned for an UPDATEDB setting; for example "UpdateDB =
    ''' true" sets the flag because its upper-case form contains "TRUE". Every non-blank line after
    ''' the marker is stored upper-cased as a batch file name without extension.
    ''' </summary>
    Private Shared Sub ReadConfigurationFile()
        Dim objRdr As StreamReader = Nothing
        Dim strBuffer As String = ""
        Dim blnReadBatchFiles As Boolean
        Try
            ' The configuration file is looked up in the current directory, not in the startup
            ' folder used for extraction.
            If File.Exists(Directory.GetCurrentDirectory & "\" & mstrKeyFileName & ".txt") = True Then
                mobjBatchFilesToRun = New ArrayList
                objRdr = File.OpenText(Directory.GetCurrentDirectory & "\" & mstrKeyFileName & ".txt")

                Do While objRdr.Peek <> -1
                    strBuffer = objRdr.ReadLine

                    If strBuffer.Trim.Length > 0 Then
                        If blnReadBatchFiles = True Then
                            mobjBatchFilesToRun.Add(strBuffer.Trim.ToUpper)
                        Else
                            If strBuffer.Trim.ToUpper.StartsWith("UPDATEDB") Then
                                If strBuffer.Trim.ToUpper.IndexOf("TRUE") > -1 Then
                                    mblnUpdate_DBFolders = True
                                Else
                                    mblnUpdate_DBFolders = False
                                End If
                            ElseIf strBuffer.Trim.ToUpper = "##BATCH_FILES" Then
                                blnReadBatchFiles = True
                            End If
                        End If
                    End If
                Loop


            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error while reading the " & mstrKeyFileName & " file" & ex.Message)

        Finally
            If Not objRdr Is Nothing Then
                objRdr.Close()
                objRdr = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Each listed name is run as NAME.BAT from the startup folder, hidden, in list order; names
    ''' with no matching file are skipped. Shell does not wait, so the scripts may run at the same
    ''' time.
    ''' </summary>
    Private Shared Sub RunBatchFiles()
        Try

            If Not mobjBatchFilesToRun Is Nothing AndAlso mobjBatchFilesToRun.Count > 0 Then

                For i As Integer = 0 To mobjBatchFilesToRun.Count - 1
                    If File.Exists(Application.StartupPath & "\" & mobjBatchFilesToRun(i) & ".BAT") = True Then
                        File.SetAttributes(Application.StartupPath & "\" & mobjBatchFilesToRun(i) & ".BAT", FileAttributes.Normal)
                        Shell(Application.StartupPath & "\" & mobjBatchFilesToRun(i) & ".BAT" & "", AppWinStyle.Hide)
                    End If
                Next

            End If
        Catch ex As Exception
            Trace.WriteLine("Error in RunBatchFiles" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when the configuration asked for a database update and extraction succeeded. The
    ''' helper executable is started, and after a short pause the configuration file is deleted; the
    ''' batch list is already in memory, so RunBatchFiles still runs afterwards.
    ''' </summary>
    Private Shared Sub DeleteUserFolders()
        Try
            If mblnUpdate_DBFolders = False Then Exit Sub

            If mblnSuccessFullDownload = True Then
                If File.Exists(Directory.GetCurrentDirectory & "\" & mstrDeletSubFolderExeName & ".exe") = True Then
                    Process.Start(mstrDeletSubFolderExeName & ".exe")
                    Thread.Sleep(500)
                    File.Delete(Directory.GetCurrentDirectory & "\" & mstrKeyFileName & ".txt")
                End If
                ' The helper executable is deleted even when it was not found, in which case the
                ' configuration file is left in place.
                File.Delete(Directory.GetCurrentDirectory & "\" & mstrDeletSubFolderExeName & ".exe")
            End If

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error while Calling DeleteSubFolders or deleting the Flag File" & ex.Message)
        End Try
    End Sub


#End Region

End Class
