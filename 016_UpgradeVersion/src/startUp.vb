' Entry point for the upgrade tool. It starts a fresh trace log, reads settings from one
' pipe-separated argument and optional redirected input, then either shows the upgrade form or
' restores the install folder from its backup. The public fields are shared settings that the
' form's HTTP download reads. Backup and rollback share one recursive copy routine, whose failures
' are gathered in a module flag rather than thrown.
Option Explicit

Imports System.Configuration
Imports System.IO

Module startUp
    Public gstrTitle As String = "Upgrade Version"
    Private Const DEBUG_VERSION_FILE_NAME As String = "VERSIONLOG.txt"
    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String
    Public gstrHttpDownloadUrl As String
    Public gstrProxyUser As String
    Public gstrProxyPassword As String
    ''' <summary>
    ''' True means restore from the backup instead of showing the form; it is set from the fourth
    ''' argument field.
    ''' </summary>
    Public gblnRollBack As Boolean
    ''' <summary>
    ''' Fixed at module start from the executable's folder, and used by both backup and rollback.
    ''' </summary>
    Public gstrBackUpPath As String = System.Windows.Forms.Application.StartupPath + "\" + "BackUp"
    ''' <summary>
    ''' Set by any copy error in CopyFileNDirectories and cleared only in RollBackVersion, which
    ''' reads it after the copy.
    ''' </summary>
    Private mblnCopyFailed As Boolean

    ''' <summary>
    ''' True when running under the development environment's hosting process, judged only by the
    ''' process name.
    ''' </summary>
    Private Function IsInDesignerMode() As Boolean
        Dim strName As String
        strName = Process.GetCurrentProcess().ProcessName
        If strName.Trim().ToUpper() = "UPGRADEVERSIONPLUS.VSHOST" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Removes the previous run's log so the new trace listener starts with an empty file; errors
    ''' are ignored.
    ''' </summary>
    Public Sub DeleteDebugFile()
        Try
            If File.Exists(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME) Then
                File.SetAttributes(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME, FileAttributes.Normal)
                File.Delete(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends Debug and Trace output, which share one listener collection, together with Console
    ''' output to VERSIONLOG.txt in the startup folder. AutoFlush writes after each call, so the log
    ''' survives a crash.
    ''' </summary>
    Public Sub StartDebuging()
        Dim objConfig As AppSettingsReader
        objConfig = New AppSettingsReader
        Try
            Dim oTextWriterTraceListener As TextWriterTraceListener
            oTextWriterTraceListener = New TextWriterTraceListener(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME)
            oTextWriterTraceListener.Name = DEBUG_VERSION_FILE_NAME
            Debug.Listeners.Add(oTextWriterTraceListener)
            Debug.AutoFlush = True
            Console.SetOut(oTextWriterTraceListener.Writer)
        Catch ex As Exception
        End Try
        objConfig = Nothing
    End Sub

    <STAThread()> _
    Public Sub Main(ByVal args As String())
        DeleteDebugFile()
        StartDebuging()

        ' Without arguments, every setting stays Nothing and rollback stays False, so the form
        ' opens.
        If args Is Nothing OrElse args.Length < 1 Then
        Else
            Dim strAllArgs As String()

            strAllArgs = args(0).Split("|")

            gstrFtpServer = strAllArgs(0)
            If strAllArgs.Length < 2 Then
            Else
                gstrFtpUserName = strAllArgs(1)
            End If
            If strAllArgs.Length < 3 Then
            Else
                gstrFtpPassword = strAllArgs(2)
            End If

            ' A fourth field of TRUE runs the form and FALSE runs rollback; any other text leaves
            ' the flag False.
            If strAllArgs.Length < 4 Then
            Else
                If strAllArgs(3).Trim().ToUpper() = "TRUE" Then
                    gblnRollBack = False
                ElseIf strAllArgs(3).Trim().ToUpper() = "FALSE" Then
                    gblnRollBack = True
                End If
            End If
            If strAllArgs.Length < 5 Then
            Else
                gstrHttpDownloadUrl = strAllArgs(4)
            End If
            If strAllArgs.Length < 6 Then
            Else
                gstrProxyUser = strAllArgs(5)
            End If

            If strAllArgs.Length < 7 Then
            Else
                gstrProxyPassword = strAllArgs(6)
            End If
            ' The program that starts the upgrade gives the password and the proxy password on the
            ' input, off the command line.
            If Console.IsInputRedirected Then
                ' Two lines are read. ReadLine gives Nothing at the end of input, so a missing
                ' line keeps the value from the argument.
                gstrFtpPassword = If(Console.In.ReadLine(), gstrFtpPassword)
                gstrProxyPassword = If(Console.In.ReadLine(), gstrProxyPassword)
            End If
        End If

        ' Under the development host, the fixed values replace any parsed ones and force the form
        ' path.
        If IsInDesignerMode() Then
            gstrFtpServer = "10.1.101.251"
            gstrFtpUserName = "ftpuser"
            gstrFtpPassword = "<ftp-password>"
            gstrHttpDownloadUrl = "https://updates.example/stocks/Masters"
            gstrProxyUser = "corp\proxyuser"
            gstrProxyPassword = "<proxy-password>"

            gblnRollBack = False
        End If

        If gblnRollBack = False Then
            System.Windows.Forms.Application.Run(New frmUpgardeVersion())

        Else
            RollBackVersion()
        End If
    End Sub

    ''' <summary>
    ''' Replaces any old backup with a copy of the whole startup folder. Errors are traced and
    ''' rethrown, so HTTPDownload stops before it touches the old package.
    ''' </summary>
    Public Sub CreateBackUpFolder()
        Try

            If Directory.Exists(gstrBackUpPath) Then
                Directory.Delete(gstrBackUpPath, True)
            End If

            'Create a new backup folder 
            Directory.CreateDirectory(gstrBackUpPath)
            Dim objDirectoryInfo As DirectoryInfo
            objDirectoryInfo = New DirectoryInfo(Application.StartupPath)

            CopyFileNDirectories(gstrBackUpPath, objDirectoryInfo)


        Catch ex As Exception
            Trace.WriteLine("Error in CreateBackUpFolder " & ex.Message)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the files, then the subfolders recursively, overwriting targets. Subfolders named
    ''' BackUp are skipped at every level, so the backup never copies into itself, and the GoTo
    ''' jumps to Next to go on with the following folder. A file that fails is flagged and skipped;
    ''' a failure while listing a folder flags it and ends that level.
    ''' </summary>
    Private Sub CopyFileNDirectories(ByVal pstrPath As String, ByVal pobjDirectory As DirectoryInfo)
        Try
            Dim objDirectory As DirectoryInfo
            Dim strNewDirectory As String
            Dim objFiles As FileInfo()
            Dim objEachFile As FileInfo

            objFiles = pobjDirectory.GetFiles()
            For Each objEachFile In objFiles
                Try
                    objEachFile.CopyTo(pstrPath + "\" + objEachFile.Name, True)
                Catch ex As Exception
                    mblnCopyFailed = True
                    Trace.WriteLine("Error while copying the File " & objEachFile.Name & "  to " & pstrPath & " ; beacause " & ex.Message)
                End Try
            Next

            Dim objDirectories As DirectoryInfo()
            objDirectories = pobjDirectory.GetDirectories()

            For Each objDirectory In objDirectories
                If objDirectory.Name = "BackUp" Then
                    GoTo ExitFor
                End If

                strNewDirectory = pstrPath + "\" + objDirectory.Name
                Directory.CreateDirectory(strNewDirectory)

                CopyFileNDirectories(strNewDirectory, objDirectory)
ExitFor:
            Next
        Catch ex As Exception
            mblnCopyFailed = True
            Trace.WriteLine("Error in CopyFileNDirectories " & ex.Message)

            Trace.WriteLine("Error in CopyFileNDirectories " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the backup over the startup folder, leaving files that are not in the backup in
    ''' place. The flag is cleared first so the message reflects only this copy.
    ''' </summary>
    Public Sub RollBackVersion()
        If Directory.Exists(gstrBackUpPath) Then

            mblnCopyFailed = False
            CopyFileNDirectories(Application.StartupPath, New DirectoryInfo(gstrBackUpPath))

            If mblnCopyFailed Then
                MessageBox.Show("RollBack could not be completed. Some files were not restored. ", "RollBack Version", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("RollBack Completed. Please Relogin into the Application. ", "RollBack Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            'No need to Inform user that Backup folder is not there.
            Trace.WriteLine("Failed to RollBack the Version as there is no BackUp Folder.")
        End If

    End Sub
End Module
