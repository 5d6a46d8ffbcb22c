' Lets the user fetch a masters archive and a screens archive over FTP or HTTP, or run a partial
' masters update, and unpacks the archives into the application's startup directory.
' btnDownLoad_Click starts a background task for the chosen option. The FTP path creates one
' clsFTP per file, and that object's events drive the progress handlers and ChangeDownloadStatus,
' which retries a failed file over HTTP. The counters mintCountOfDwds and mintIsDownloadComplete
' are shared by these methods and decide whether the form closes or re-enables its buttons. The
' file names and server settings must be set, through SetDownloadParameters or the properties,
' before a download starts.
Imports System
Imports System.Data.OleDb
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports GUI.Constants
Imports Constants
Imports Utilities
Imports Infrastructure
Imports DataForStocks
Imports CommonDialog
Imports System.Net


Partial Public Class frmDeltaDownload

#Region "CLass Level Variables"

   ''' <summary>
   ''' Serves as the remote file name, the local relative path that is written, and the archive
   ''' UnZip opens by default; it is also compared case-insensitively with the file name carried by
   ''' each FTP event to route progress to the masters controls.
   ''' </summary>
   Private mstrMastersFileName As String
   Private mstrScreensFileName As String
   ''' <summary>
   ''' Both masters fields and both screens fields below are built from the same constant plus
   ''' gstrReleaseDate, so each pair starts out equal and the rename in DownloadFilesUsingHTTP only
   ''' runs if one name of a pair is changed.
   ''' </summary>
   Private mstrDbMastersNewFileName As String = Constants.General.DATABASE_MASTERS & gstrReleaseDate
   Private mstrDbScreensNewFileName As String = Constants.General.DATABASE_SCREENS & gstrReleaseDate
   Private mstrScreensNewFileName As String = Constants.General.DATABASE_SCREENS & gstrReleaseDate
   Private mstrMastersNewFileName As String = Constants.General.DATABASE_MASTERS & gstrReleaseDate
   Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
   ''' <summary>
   ''' Overrides the archive that UnZip opens; Nothing means the masters file. It is set only around
   ''' the screens extraction and reset in a Finally block.
   ''' </summary>
   Private mstrUnZipFileName As String = Nothing

   ''' <summary>
   ''' Connection settings read directly by the FTP and HTTP paths; the proxy user and password
   ''' default to empty, which skips proxy credentials.
   ''' </summary>
   Private mstrHttpScriptFileLocation As String
   Private mstrProxyPassword As String = ""
   Private mstrProxyUser As String = ""
   Private mstrFtpServer As String
   Private mstrFtpPath As String
   Private mstrFtpUserName As String
   Private mstrFtpPassword As String

   ''' <summary>
   ''' Number of FTP downloads started in the current run (0, 1 or 2), set by the parameterless
   ''' DownloadScripts before each download begins.
   ''' </summary>
   Private mintCountOfDwds As Integer = 0
   ''' <summary>
   ''' Number of FTP downloads that have reported an end through ChangeDownloadStatus; it is
   ''' compared with mintCountOfDwds to decide when to offer a retry.
   ''' </summary>
   Private mintIsDownloadComplete As Integer = 0
   ''' <summary>
   ''' Success flags for each file from the FTP run, including an HTTP retry that succeeded for
   ''' masters; the form closes itself only when every started file is flagged.
   ''' </summary>
   Private mblnIsMstrsDwldComplete As Boolean = False
   Private mblnIsScrnsDwldComplete As Boolean = False
   ''' <summary>
   ''' Holds the live clsFTP objects under the MASTERS_FILE and SCREEN_FILE keys so DisposeObject
   ''' can release them; Hashtable.Add throws on a duplicate key, so the table is cleared at the
   ''' start of each FTP run.
   ''' </summary>
   Private mhtbFtpInstances As New Hashtable()
   ''' <summary>
   ''' Public flag set by the Cancel button so the caller can tell a user cancel from a normal
   ''' close.
   ''' </summary>
   Public mblnIsCancelDwdMastersClicked As Boolean = False

   ''' <summary>
   ''' Selects which option button the public DownloadScripts overload checks before simulating a
   ''' click.
   ''' </summary>
   Public Enum DOWNLOAD_TYPE
      Ftp = 0
      Http = 1
      [Partial] = 2
   End Enum

#End Region

#Region " Constructors "

   ''' <summary>
   ''' Parameterless constructor used by the designer; it leaves mobjGetDataForStocks as Nothing.
   ''' </summary>
   Private Sub New()

      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

   ''' <summary>
   ''' Keeps the caller's GetDataForStocks object, which PartialDwdFile later passes to
   ''' Engine.UpdateMasters.
   ''' </summary>
   Public Sub New(ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks)

      MyBase.New()

      mobjGetDataForStocks = pobjGetDataForStocks
      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
#End Region

#Region " Properties "

   Public Property ScreensFileName() As String
      Get
         Return mstrScreensFileName
      End Get
      Set(ByVal value As String)
         mstrScreensFileName = value
      End Set
   End Property
   Public Property MastersFileName() As String
      Get
         Return mstrMastersFileName
      End Get
      Set(ByVal value As String)
         mstrMastersFileName = value
      End Set
   End Property
   Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
      Get
         Return mobjGetDataForStocks
      End Get
      Set(ByVal value As DataForStocks.GetDataForStocks)
         mobjGetDataForStocks = value
      End Set
   End Property
   Public Property HttpScriptFileLocation() As String
      Get
         Return mstrHttpScriptFileLocation
      End Get
      Set(ByVal value As String)
         mstrHttpScriptFileLocation = value
      End Set
   End Property
   Public Property ProxyPassword() As String
      Get
         Return mstrProxyPassword
      End Get
      Set(ByVal Value As String)
         mstrProxyPassword = Value
      End Set
   End Property

   Public Property ProxyUser() As String
      Get
         Return mstrProxyUser
      End Get
      Set(ByVal Value As String)
         mstrProxyUser = Value
      End Set
   End Property


   Public Property FtpServer() As String
      Get
         Return mstrFtpServer
      End Get
      Set(ByVal Value As String)
         mstrFtpServer = Value
      End Set
   End Property
   Public Property FtpPath() As String
      Get
         Return mstrFtpPath
      End Get
      Set(ByVal value As String)
         mstrFtpPath = value
      End Set
   End Property
   Public Property FtpUserName() As String
      Get
         Return mstrFtpUserName
      End Get
      Set(ByVal value As String)
         mstrFtpUserName = value
      End Set
   End Property
   Public Property FtpPassword() As String
      Get
         Return mstrFtpPassword
      End Get
      Set(ByVal value As String)
         mstrFtpPassword = value
      End Set
   End Property

   ''' <summary>
   ''' Sets all nine download settings at once; the FTP and HTTP paths read the fields, not the
   ''' controls, so this or the matching properties must run before a download.
   ''' </summary>
   Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, _
                                    ByVal pstrFtpScreensFileName As String, _
                                    ByVal pstrFtpServer As String, _
                                    ByVal pstrFtpPath As String, _
                                    ByVal pstrFtpUserName As String, _
                                    ByVal pstrFtpPassword As String, _
                                    ByVal pstrHttpScriptFileLocation As String, _
                                    ByVal pstrProxyPassword As String, ByVal pstrProxyUser As String)
      ' Set Properties
      mstrMastersFileName = pstrFtpMastersFileName
      mstrScreensFileName = pstrFtpScreensFileName
      mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
      mstrProxyPassword = pstrProxyPassword
      mstrProxyUser = pstrProxyUser
      mstrFtpServer = pstrFtpServer
      mstrFtpPath = pstrFtpPath
      mstrFtpUserName = pstrFtpUserName
      mstrFtpPassword = pstrFtpPassword


   End Sub
#End Region

#Region " Event Handlers "


   ''' <summary>
   ''' The second assignment to optFtp.Visible overrides the first, so the FTP option is hidden on
   ''' load whatever DownloadCheck.ShowFtpDownload returns; only the HTTP option follows its check.
   ''' </summary>
   Private Sub frmDeltaDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      optFtp.Visible = DownloadCheck.ShowFtpDownload
      optHttp.Visible = DownloadCheck.ShowHttpDownload
      optPartial.Visible = False
      optFtp.Visible = False

      CmpGroupBox1.Visible = False
      grpDownload.Visible = False
      Invalidate()

   End Sub

   Private Sub btnDownLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click

      ' At least one file must be ticked; otherwise an error box is shown and no task is started.
      If chkMasters.Checked OrElse Me.chkScreens.Checked Then
         lblMstrsDownloadStatus.Text = String.Empty
         lblScreensDownloadStatus.Text = String.Empty
         If _
             optFtp.Checked Then
            ' The task only calls DownloadScripts, which marshals itself back to the UI thread, so
            ' the FTP objects are created and wired there.
            Task.Factory.StartNew(Sub()
                                     Me.DownloadScripts()
                                  End Sub)
         ElseIf optHttp.Checked Then
            ' The HTTP work is pushed back to the UI thread with a blocking Invoke. An empty
            ' return means every selected file succeeded, and setting DialogResult then ends a
            ' ShowDialog call.
            Task.Factory.StartNew(Sub()
               Control.CheckForIllegalCrossThreadCalls = False
               Me.Invoke(New Action(Sub()
                  If DownloadFilesUsingHTTP(False) = String.Empty Then Me.DialogResult = DialogResult.OK
               End Sub))
            End Sub)
         ElseIf optPartial.Checked Then
            ' Partial update runs on the task thread itself, without marshalling.
            Task.Factory.StartNew(Sub()
                                     Me.PartialDwdFile()
                                  End Sub)
         End If
      Else
         Call CommonDialog.MyMessage.Show("Please check the file[s] to download.", String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.error)
         Exit Sub
      End If
   End Sub

   ''' <summary>
   ''' When called from a worker thread, posts itself to the UI thread and polls every 5 ms until
   ''' that call is done; EndInvoke rethrows any exception raised on the UI side.
   ''' </summary>
   Private Sub DownloadScripts()
      If InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New FtpDownloadsDelegate(AddressOf DownloadScripts))
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         Dim strCancel As String = String.Empty
         Try
            ' Counters and the instance table are reset so a retry starts from zero and the fixed
            ' hashtable keys can be added again.
            mintCountOfDwds = 0
            mintIsDownloadComplete = 0
            mhtbFtpInstances.Clear()
            ' Only enabled boxes count; ChangeDownloadStatus disables a box after its file
            ' succeeds, so a retry skips files already fetched. The counter is raised before the
            ' download starts so ChangeDownloadStatus knows how many ends to expect.
            If chkMasters.Enabled AndAlso chkMasters.Checked Then
               mintCountOfDwds += 1
               Me.DownLoadFilesUsingFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrMastersFileName, strCancel)
            End If
            If chkScreens.Enabled AndAlso chkScreens.Checked Then
               mintCountOfDwds += 1
               Me.DownLoadScreensUsingFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrScreensFileName, strCancel)
            End If
         Catch ex As Exception
            ' Any failure while starting the downloads only resets the cursor; no message is
            ' shown.
            Me.Cursor = Cursors.Default
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Returns an empty string on success, or the masters error text, the screens error text, or
   ''' both joined with a space. When blnIsCancel is True, pstrisCancel selects one file ("MASTER"
   ''' or "SCREEN") regardless of the check boxes, which is how ChangeDownloadStatus retries a
   ''' failed FTP file; in that case pstrisCancel must not be Nothing, or Trim throws into the outer
   ''' Catch.
   ''' </summary>
   Private Function DownloadFilesUsingHTTP(Optional ByVal blnIsCancel As Boolean = False, Optional ByVal pstrisCancel As String = Nothing) As String
      Dim web As WebClient
      Dim proxy As System.Net.WebProxy
      Dim networkCredential As System.Net.NetworkCredential
      Dim blnResult As Boolean = True
      Dim strMsg As String = String.Empty

      Try
         btnDownload.Enabled = False
         Cursor = Cursors.WaitCursor
         ' With no URL configured, both error texts are returned at once, so callers treat both
         ' files as failed.
         If _
             mstrHttpScriptFileLocation Is Nothing _
             OrElse mstrHttpScriptFileLocation.Trim() = String.Empty Then
            blnResult = False
            Call CommonDialog.MyMessage.Show( _
               "To download files using Http protocol,you must set the path of files in " _
                & "[Download URL] text box of Tools.INI.", _
                String.Empty, GUI.Constants.MY_TITLE, _
                CommonDialog.CustomDialogIcons.exclamation)
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            Return "Error occured while downloding Master file. Error occured while downloding Screens file."
         End If

         web = New WebClient()

      ' Proxy credentials are attached only when the default proxy has an address and a non-blank
      ' user is set; otherwise the WebClient keeps its own proxy and credential defaults.
      proxy = System.Net.WebProxy.GetDefaultProxy()


      If Not proxy Is Nothing Then
         If Not proxy.Address Is Nothing Then
            If Not mstrProxyUser Is Nothing Then
               If mstrProxyUser.Trim().Length > 0 Then
                  networkCredential = New NetworkCredential(mstrProxyUser, mstrProxyPassword)
                  proxy.Credentials = networkCredential
                  web.Credentials = networkCredential
                  web.Proxy = proxy
               End If
            End If
         End If
      End If

         ' Example: a normal click with masters ticked passes the first half; a retry with
         ' pstrisCancel " master " becomes "MASTER" after Trim and ToUpper and passes the second
         ' half.
         If (chkMasters.Checked AndAlso Not blnIsCancel) OrElse (blnIsCancel AndAlso pstrisCancel.Trim().ToUpper() = "MASTER") Then
            ' The old local copy is made normal before deletion because File.Delete fails on a
            ' read-only file.
            If IO.File.Exists(mstrMastersFileName) Then
               File.SetAttributes(mstrMastersFileName, FileAttributes.Normal)
               File.Delete(mstrMastersFileName)
            End If
            Try
               Dim nvValues As New Collections.Specialized.NameValueCollection()
               ' Posts an empty form to the URL of the file and writes the response body as the
               ' archive; an HTTP error status surfaces as an exception whose message includes the
               ' code.
               Dim byteResult As Byte() = web.UploadValues(mstrHttpScriptFileLocation & "/" & mstrMastersFileName, nvValues)
               System.IO.File.WriteAllBytes(mstrMastersFileName, byteResult)

            If IO.File.Exists(mstrMastersFileName) Then
               If File.Exists(mstrMastersFileName) Then File.SetAttributes(mstrMastersFileName, FileAttributes.Normal)
               If File.Exists(mstrDbMastersNewFileName) Then File.SetAttributes(mstrDbMastersNewFileName, FileAttributes.Normal)
               If File.Exists(mstrMastersNewFileName) Then File.SetAttributes(mstrMastersNewFileName, FileAttributes.Normal)
               ' The database file is renamed only when it exists and its name differs from the
               ' target; an existing target is deleted first because File.Move fails when the
               ' destination exists.
               If File.Exists(mstrDbMastersNewFileName) AndAlso Not String.Equals(mstrDbMastersNewFileName, mstrMastersNewFileName, StringComparison.OrdinalIgnoreCase) Then
                  If File.Exists(mstrMastersNewFileName) Then File.Delete(mstrMastersNewFileName)
                  Try
                     ' A rename failure returns the masters error at once, so the screens branch
                     ' is not attempted in this call.
                     File.Move(mstrDbMastersNewFileName, mstrMastersNewFileName)
                  Catch ex As Exception
                     CommonDialog.MyMessage.Show("Error occured while renaming the file.", _
                                                 String.Empty, Me.Text, CommonDialog.CustomDialogIcons.exclamation)
                     Me.Cursor = Cursors.Default
                     btnDownload.Enabled = True
                     Return "Error occured while downloding Master file."
                  End Try
               End If

               ' mstrUnZipFileName is Nothing here, so UnZip opens the masters archive; a failed
               ' extraction is kept in blnResult for the returned message.
               If File.Exists(mstrMastersFileName) Then
                  If Not UnZip() Then blnResult = False
               End If
               Me.Cursor = Cursors.Default
               Windows.Forms.MessageBox.Show( _
                  "Files successfully downloaded to current application directory." _
                  , "Masters Download")
               CloseForm()
            End If
         Catch ex As Exception
            blnResult = False
            ' IndexOf must be above zero, so "404" has to appear after the first character; for
            ' example "The remote server returned an error: (404) Not Found." matches and gets the
            ' not-found message.
            If Not ex.Message Is Nothing AndAlso ex.Message.Trim().Length > 0 _
             AndAlso ex.Message.IndexOf("404") > 0 Then
               CommonDialog.MyMessage.Show(mstrMastersFileName & _
                   " does not exists on the specified URL.", _
                   String.Empty, GUI.Constants.MY_TITLE, _
                   CommonDialog.CustomDialogIcons.exclamation)
            Else
               CommonDialog.MyMessage.Show(ex.Message, _
                                           String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.exclamation)
            End If
            ' Moves the renamed file back to its database name when that name is free, restoring
            ' the state before the rename.
            If Not File.Exists(mstrDbMastersNewFileName) Then
               If File.Exists(mstrMastersNewFileName) Then File.Move(mstrMastersNewFileName, mstrDbMastersNewFileName)
            End If
         End Try
            Me.Cursor = Cursors.Default
         End If
         If Not blnResult Then
            strMsg = "Error occured while downloding Master file."
            ' Reset so the screens result is judged on its own and a masters failure does not add
            ' the screens error text.
            blnResult = True
         End If

         Me.Cursor = Cursors.WaitCursor
         If (chkScreens.Checked AndAlso Not blnIsCancel) OrElse (blnIsCancel AndAlso pstrisCancel.Trim().ToUpper() = "SCREEN") Then

            If IO.File.Exists(mstrScreensFileName) Then
               File.SetAttributes(mstrScreensFileName, FileAttributes.Normal)
               File.Delete(mstrScreensFileName)
            End If
            Try
               ' Unlike masters, the screens archive is fetched with a plain GET through
               ' DownloadFile.
               web.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrScreensFileName, mstrScreensFileName)

               If IO.File.Exists(mstrScreensFileName) Then
                  If File.Exists(mstrScreensFileName) Then File.SetAttributes(mstrScreensFileName, FileAttributes.Normal)
                  If File.Exists(mstrDbScreensNewFileName) Then File.SetAttributes(mstrDbScreensNewFileName, FileAttributes.Normal)
                  If File.Exists(mstrScreensNewFileName) Then File.SetAttributes(mstrScreensNewFileName, FileAttributes.Normal)
                  If File.Exists(mstrDbScreensNewFileName) AndAlso Not String.Equals(mstrDbScreensNewFileName, mstrScreensNewFileName, StringComparison.OrdinalIgnoreCase) Then
                     If File.Exists(mstrScreensNewFileName) Then File.Delete(mstrScreensNewFileName)
                     File.Move(mstrDbScreensNewFileName, mstrScreensNewFileName)
                  End If

                  If File.Exists(mstrScreensFileName) Then
                     ' Points UnZip at the screens archive; the Finally block restores Nothing so
                     ' later UnZip calls default to masters again.
                     mstrUnZipFileName = mstrScreensFileName
                     Try
                        If Not UnZip() Then blnResult = False
                     Finally
                        mstrUnZipFileName = Nothing
                     End Try
                  End If

                  Me.Cursor = Cursors.Default
                  CommonDialog.MyMessage.Show( _
                     "Files successfully downloaded to current application directory." _
                     , String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.exclamation)
               End If
            Catch ex As Exception
               blnResult = False
               If Not ex.Message Is Nothing AndAlso ex.Message.Trim().Length > 0 _
                AndAlso ex.Message.IndexOf("404") > 0 Then
                  CommonDialog.MyMessage.Show(mstrScreensFileName & _
                      " does not exists on the specified URL.", _
                      String.Empty, GUI.Constants.MY_TITLE, _
                      CommonDialog.CustomDialogIcons.exclamation)
               Else
                  CommonDialog.MyMessage.Show(ex.Message, _
                                           String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.exclamation)
               End If

               If Not File.Exists(mstrDbScreensNewFileName) Then
                  If File.Exists(mstrScreensNewFileName) Then File.Move(mstrScreensNewFileName, mstrDbScreensNewFileName)
               End If
            End Try
            ' Appended with a leading space; if both fail, the result is the masters text followed
            ' by the screens text.
            If Not blnResult Then strMsg &= " Error occured while downloding Screens file."
         End If
         Me.Cursor = Cursors.Default
         btnDownload.Enabled = True
      Catch ex As Exception
         Me.Cursor = Cursors.Default
         btnDownload.Enabled = True
         ' An unexpected failure with no message collected yet reports both files as failed.
         If strMsg = String.Empty Then strMsg = "Error occured while downloding Master file. Error occured while downloding Screens file."
         CommonDialog.MyMessage.Show("Download Error: " & ex.Message, String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.error)
      End Try

      Return strMsg
   End Function

   ''' <summary>
   ''' Extracts every entry of the archive into the startup directory and returns False if any entry
   ''' fails or would land outside that directory; a bad entry is logged and skipped rather than
   ''' stopping the extraction.
   ''' </summary>
   Public Function UnZip() As Boolean
      Dim objOutputStream As FileStream = Nothing

      Dim objFstrmIn As New FileStream(If(mstrUnZipFileName, mstrMastersFileName), FileMode.Open, FileAccess.Read)
      Dim objZipIn As New ZipInputStream(objFstrmIn)
      Dim intFileSize As Integer
      Dim bufferToWriteIn(1023) As Byte
      Dim objZipEntry As ZipEntry
      ' The trailing separator keeps the prefix check from accepting a sibling folder. Example:
      ' with base "C:\App\", an entry named "..\x.dat" resolves to "C:\x.dat", fails StartsWith,
      ' and is logged instead of written.
      Dim strBaseDir As String = Path.GetFullPath(Windows.Forms.Application.StartupPath)
      Dim strTargetPath As String
      If Not strBaseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
         strBaseDir &= Path.DirectorySeparatorChar
      End If

      UnZip = True
      Try

         'Read all files
         objZipEntry = objZipIn.GetNextEntry()
         While Not objZipEntry Is Nothing
            Try
               ' Create file on disk.

               strTargetPath = Path.GetFullPath(Windows.Forms.Application.StartupPath + MY_SEPARATOR + _
                                                    objZipEntry.Name)
               If Not strTargetPath.StartsWith(strBaseDir, StringComparison.OrdinalIgnoreCase) Then
                  Logger.WriteLog("Error in reading the file[" & objZipEntry.Name)
                  UnZip = False
               Else
                  ' FileMode.Create overwrites any existing file of the same name.
                  objOutputStream = New FileStream(strTargetPath, FileMode.Create, FileAccess.Write)

                  ' Read the file.
                  Do
                     ' Read returns 0 at the end of the current entry, ending the loop; the last
                     ' Write then writes zero bytes.
                     intFileSize = objZipIn.Read(bufferToWriteIn, 0, bufferToWriteIn.Length)
                     objOutputStream.Write(bufferToWriteIn, 0, intFileSize)
                  Loop While intFileSize > 0
                  objOutputStream.Close()
               End If

               ' Advancing inside the Try means that if GetNextEntry throws, the Catch below logs
               ' against the same entry and tries to advance again.
               objZipEntry = objZipIn.GetNextEntry()
            Catch exReadForFiles As Exception
               Logger.WriteLog("Error in reading the file[" & objZipEntry.Name)
               UnZip = False
               If Not objOutputStream Is Nothing Then objOutputStream.Close()
               ' If advancing fails here too, the exception reaches the outer Catch and ends the
               ' loop with False.
               objZipEntry = objZipIn.GetNextEntry()
            End Try
         End While
      Catch exRead As Exception
         Logger.WriteLog("Error in fetching the objOutputStream.GetNextEntry()." + exRead.Message)
         UnZip = False
      Finally
         'cleanup
         objZipIn.Close()
         ' The output stream may already be closed by the loop; closing a FileStream again has no
         ' effect.
         If Not objOutputStream Is Nothing Then objOutputStream.Close()
         objFstrmIn.Close()
      End Try

   End Function


   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   ''Download partial file from database
   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   Public Function DownloadScripts(ByVal pblnMasters As Boolean, ByVal pblnScreens As Boolean, Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp) As Boolean
      ' If ftp option has been chosen to download Setups and masters to update database
      ' Try to download from server.

      If pintDownloadType = DOWNLOAD_TYPE.Ftp Then
         ' The option that is checked decides which branch btnDownLoad_Click takes, and the check
         ' boxes set below decide which files are fetched.
         optFtp.Checked = True
      ElseIf pintDownloadType = DOWNLOAD_TYPE.Http Then
         optHttp.Checked = True
      ElseIf pintDownloadType = DOWNLOAD_TYPE.Partial Then
         optPartial.Checked = True
      End If
      chkMasters.Checked = pblnMasters
      chkScreens.Checked = pblnScreens


      ' The handler only starts background tasks, so this returns False at once; results arrive
      ' through the form's own handlers and its DialogResult.
      Call btnDownLoad_Click(Me, New System.EventArgs())
      Return False
   End Function

   ''' <summary>
   ''' Creates the masters clsFTP with the startup directory as its local target, registers it for
   ''' disposal, wires its events to this form's handlers and starts the transfer. A second call
   ''' without clearing the table throws on the duplicate key, and that is logged here.
   ''' </summary>
   Private Sub DownLoadFilesUsingFTP(ByVal pstrFtpServer As String, ByVal pstrFtpUserName As String, _
                                     ByVal pstrFtpPassword As String, ByVal pstrFtpPath As String, _
                                     ByVal pstrFtpFileName As String, ByRef pstrCancel As String)
      Try

         Dim objClsFtp As New clsFTP(pstrFtpServer, pstrFtpPath, pstrFtpUserName, pstrFtpPassword, 0, pstrFtpFileName, System.Windows.Forms.Application.StartupPath)
         mhtbFtpInstances.Add(MASTERS_FILE, objClsFtp)
         AddHandler objClsFtp.EInitialize, AddressOf Me.Downloading
         AddHandler objClsFtp.EShowDownLoadRate, AddressOf Me.InstantaneousDownloadRate
         AddHandler objClsFtp.EShowDownLoadStatus, AddressOf Me.ChangeDownloadStatus
         AddHandler objClsFtp.EDisableAbortDownload, AddressOf Me.CancelFTPDownload
         ' Only the masters transfer also routes DownloadRunning to Downloading; the screens
         ' transfer wires four events.
         AddHandler objClsFtp.DownloadRunning, AddressOf Me.Downloading


         objClsFtp.GetFTPFile()
      Catch ex As Exception
         Logger.WriteLog("DownLoadFilesUsingFTP Error: " + ex.Message)
      End Try
   End Sub

   ''' <summary>
   ''' Same sequence as DownLoadFilesUsingFTP for the screens file, stored under SCREEN_FILE.
   ''' </summary>
   Private Sub DownLoadScreensUsingFTP(ByVal pstrFtpServer As String, _
                                     ByVal pstrFtpUserName As String, _
                                     ByVal pstrFtpPassword As String, ByVal pstrFtpPath As String, _
                                     ByVal pstrFtpFileName As String, ByRef pstrCancel As String)
      Dim objClsFtp As clsFTP = Nothing
      Try

         If Not objClsFtp Is Nothing Then
            objClsFtp.Dispose()
            objClsFtp = Nothing
         End If
         objClsFtp = New clsFTP(pstrFtpServer, pstrFtpPath, pstrFtpUserName, pstrFtpPassword, 0, pstrFtpFileName, System.Windows.Forms.Application.StartupPath)
         mhtbFtpInstances.Add(SCREEN_FILE, objClsFtp)
         AddHandler objClsFtp.EInitialize, AddressOf Me.Downloading
         AddHandler objClsFtp.EShowDownLoadRate, AddressOf Me.InstantaneousDownloadRate
         AddHandler objClsFtp.EShowDownLoadStatus, AddressOf Me.ChangeDownloadStatus
         AddHandler objClsFtp.EDisableAbortDownload, AddressOf Me.CancelFTPDownload
         objClsFtp.GetFTPFile()
      Catch ex As Exception
         Logger.WriteLog("DownLoadFilesUsingFTP Error: " + ex.Message)
      End Try
   End Sub

   ''' <summary>
   ''' Delegate types used by the handlers below to re-post themselves to the UI thread.
   ''' </summary>
   Private Delegate Sub FtpDownloadsDelegate()

   Private Delegate Sub FileStartedDelegate(ByVal pstrFile As String)
   ''' <summary>
   ''' Switches the layout for the file that started, matched case-insensitively against
   ''' MastersFileName or ScreensFileName; any other name only hides the download button.
   ''' </summary>
   Private Sub Downloading(ByVal pstrFile As String)
      Dim strFile As String
      If InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New FileStartedDelegate(AddressOf Downloading), pstrFile)
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         btnDownload.Visible = False
         strFile = UCase(pstrFile)
         If strFile = UCase(Me.MastersFileName) Then
            ' Fixed height and panel positions place each file's progress row in its own slot
            ' below the options.
            Me.Height = 250
            lblMstrsDownloadStatus.Visible = False
            pnlMastersDownload.Location = New System.Drawing.Point(6, 153)
            pnlMastersDownload.Visible = True
            Me.lblMastersDownload.Visible = True
            Me.pbarMastersDownload.Visible = True
            Me.lblMastersDownload.Text = "Downloading starts..."
         ElseIf strFile = UCase(Me.ScreensFileName) Then
            Me.Height = 250
            lblScreensDownloadStatus.Visible = False
            pnlScreensDownload.Location = New System.Drawing.Point(6, 185)
            pnlScreensDownload.Visible = True
            lblScreensDownload.Visible = True
            pbarScreensDownload.Visible = True
            lblScreensDownload.Text = "Downloading starts..."
         End If
      End If
   End Sub

   Private Delegate Sub ProgressDelegate(ByVal pintPercentage As Integer, ByVal pstrDwnLoadRate As String, ByVal pstrFile As String)
   ''' <summary>
   ''' pintPercentage is written straight to ProgressBar.Value, which throws for values outside its
   ''' Minimum to Maximum range; on a worker thread that exception comes back through EndInvoke.
   ''' </summary>
   Private Sub InstantaneousDownloadRate(ByVal pintPercentage As Integer, ByVal pstrDwnLoadRate As String, ByVal pstrFile As String)
      Dim strFile As String
      If InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New ProgressDelegate(AddressOf InstantaneousDownloadRate), _
                                                  pintPercentage, pstrDwnLoadRate, pstrFile)
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         strFile = UCase(pstrFile)
         If strFile = UCase(Me.MastersFileName) Then
            Me.lblMastersDownload.Text = "Downloading..." & CStr(pintPercentage) & "%  at speed " & pstrDwnLoadRate
            Me.pbarMastersDownload.Value = pintPercentage
         ElseIf strFile = UCase(Me.ScreensFileName) Then
            Me.lblScreensDownload.Text = "Downloading..." & CStr(pintPercentage) & "%  at speed " & pstrDwnLoadRate
            Me.pbarScreensDownload.Value = pintPercentage
         End If
      End If
   End Sub

   Private Delegate Sub FinishedDelegate(ByVal pblnDeleted As Boolean, ByVal pstrDeletedMessage As String, ByVal pstrFile As String)
   ''' <summary>
   ''' Handles the end of one FTP transfer; pblnDeleted True means that file succeeded. A failed
   ''' file is retried over HTTP, then the counters decide whether to close the form, offer a retry,
   ''' or keep waiting for the other file.
   ''' </summary>
   Private Sub ChangeDownloadStatus(ByVal pblnDeleted As Boolean, ByVal pstrDeletedMessage As String, ByVal pstrFile As String)
      If InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New FinishedDelegate(AddressOf ChangeDownloadStatus), pblnDeleted, pstrDeletedMessage, pstrFile)
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         Dim strFile As String
         Dim strErrorMsg As String = ""
         Try
            strFile = UCase(pstrFile)
            If strFile = UCase(Me.MastersFileName) Then
               pnlMastersDownload.Visible = False
               lblMstrsDownloadStatus.Visible = True
               lblMstrsDownloadStatus.Location = New System.Drawing.Point(47, 160)
               If Not pblnDeleted Then
                  strErrorMsg = DownloadFilesUsingHTTP(True, "MASTER")
                  ' Only the masters error text marks failure here; when it is absent the HTTP
                  ' retry counts as success for the completion flag.
                  If strErrorMsg.IndexOf("Error occured while downloding Master file.") > -1 Then
                     lblMstrsDownloadStatus.ForeColor = Color.Red
                     lblMstrsDownloadStatus.Text = "Error occur during downloading Master file"
                  Else
                     pblnDeleted = True
                  End If
               Else
                  ' Disabling the box makes the next FTP run skip this file.
                  chkMasters.Enabled = False
                  lblMstrsDownloadStatus.ForeColor = Color.Blue
                  lblMstrsDownloadStatus.Text = "Database Masters has been downloaded."
               End If
               mblnIsMstrsDwldComplete = pblnDeleted
               mintIsDownloadComplete += 1
            ElseIf strFile = UCase(Me.ScreensFileName) Then
               pnlScreensDownload.Visible = False
               lblScreensDownloadStatus.Visible = True
               lblScreensDownloadStatus.Location = New System.Drawing.Point(47, 190)
               If Not pblnDeleted Then
                  strErrorMsg = DownloadFilesUsingHTTP(True, "SCREEN")
                  ' Any occurrence of "error", in any case, in the returned text marks the screens
                  ' retry as failed.
                  If strErrorMsg.IndexOf("error", StringComparison.OrdinalIgnoreCase) > -1 Then
                     lblScreensDownloadStatus.ForeColor = Color.Red
                     lblScreensDownloadStatus.Text = "Error occur during downloading Screens file"
                  End If
               Else
                  chkScreens.Enabled = False
                  lblScreensDownloadStatus.ForeColor = Color.Blue
                  lblScreensDownloadStatus.Text = "Downloading completed."
               End If
               mblnIsScrnsDwldComplete = pblnDeleted
               mintIsDownloadComplete += 1
            End If
            ' Example with both files: masters succeeds and screens fails; after the first report
            ' only Cancel is re-enabled, and after the second mintIsDownloadComplete is 2 with one
            ' flag False, so Download reappears for a retry.
            If mintCountOfDwds = 2 Then
               If (mblnIsMstrsDwldComplete AndAlso mblnIsScrnsDwldComplete) Then
                  Me.Close()
               ElseIf mintIsDownloadComplete = 2 Then
                  btnDownload.Enabled = True
                  btnDownload.Visible = True
                  btnCancel.Enabled = True
               Else
                  btnCancel.Enabled = True
               End If
            End If
            ' With a single file, success closes the form and failure brings the Download button
            ' back.
            If mintCountOfDwds = 1 Then
               If pblnDeleted Then
                  Me.Close()
               ElseIf mintIsDownloadComplete = 1 Then
                  btnDownload.Enabled = True
                  btnDownload.Visible = True
                  btnCancel.Enabled = True
               End If
            End If

         Catch ex As Exception
            ' Layout or retry failures are only logged, so the buttons may stay in their current
            ' state.
            Logger.WriteLog("Error while changing download status for file " & pstrFile & " .Error: " & ex.Message.ToString())
         End Try


      End If
   End Sub

   Private Delegate Sub DisableAbortDelegate()
   ''' <summary>
   ''' Raised by clsFTP to stop the user from cancelling; the Cancel button stays disabled until
   ''' ChangeDownloadStatus enables it again.
   ''' </summary>
   Private Sub CancelFTPDownload()
      If InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New DisableAbortDelegate(AddressOf CancelFTPDownload))
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         btnCancel.Enabled = False
      End If
   End Sub

   ''' <summary>
   ''' The flag is set before Close so it is already visible while the Closing handler disposes the
   ''' FTP objects.
   ''' </summary>
   Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      mblnIsCancelDwdMastersClicked = True
      Me.Close()
   End Sub
   ' Close the actual window i.e For Masters download Screens Database Masters Both
   Private Sub frmDeltaDownload_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
      DisposeObject()
   End Sub

   ''' <summary>
   ''' Disposes every registered clsFTP and empties the table; exceptions are swallowed so closing
   ''' the form goes on regardless.
   ''' </summary>
   Private Sub DisposeObject()
      Try
         If (Not mhtbFtpInstances Is Nothing And Not mhtbFtpInstances.Count = 0) Then
            For Each strInstaneName As String In mhtbFtpInstances.Keys
               CType(mhtbFtpInstances.Item(strInstaneName), clsFTP).Dispose()
            Next
         End If

         mhtbFtpInstances.Clear()
      Catch ex As Exception

      End Try
   End Sub
#End Region

#Region "Dilegates"

#Region "CloseForm"
   Private Delegate Sub CloseFormDelegate()
   ''' <summary>
   ''' Public so any thread can close the form; off the UI thread it posts itself there and waits by
   ''' polling every 5 ms.
   ''' </summary>
   Public Sub CloseForm()
      If Me.InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New CloseFormDelegate(AddressOf CloseForm))
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         Me.Close()

      End If
   End Sub
#End Region

   Private Sub EnableButton(ByVal pblnIsEnable As Boolean, ByVal pblnIsDefaultEnable As Boolean)
   End Sub

#Region "Show Message"
   Private Delegate Sub ShowMessageDelegate(ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrMyTitle As String, _
 ByVal pdmiIcons As CommonDialog.CustomDialogIcons)
   ''' <summary>
   ''' Shows a CommonDialog message from any thread, using the same post-and-poll pattern as the
   ''' other handlers.
   ''' </summary>
   Private Sub ShowMyMessage(ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrMyTitle As String, _
 ByVal pdmiIcons As CommonDialog.CustomDialogIcons)
      If Me.InvokeRequired Then
         Dim Result As IAsyncResult = BeginInvoke(New ShowMessageDelegate(AddressOf ShowMyMessage), pstrMessage, pstrCaption, pstrMyTitle, pdmiIcons)
         While Not Result.IsCompleted
            System.Threading.Thread.Sleep(5)
         End While
         EndInvoke(Result)
      Else
         CommonDialog.MyMessage.Show(pstrMessage, pstrCaption, pstrMyTitle, pdmiIcons)

      End If
   End Sub
#End Region

#End Region

   ''' <summary>
   ''' Hands the object given to the constructor to Engine.UpdateMasters and starts its update; on
   ''' failure the cursor and the Download button are restored and the error text is shown.
   ''' </summary>
   Private Sub PartialDwdFile()
      Try

         Dim objUpdateMasters As New Engine.UpdateMasters(mobjGetDataForStocks)
         objUpdateMasters.InitializeInstanceThreadProc()
      Catch ex As Exception
         Me.Cursor = Cursors.Default
         btnDownload.Enabled = True
         CommonDialog.MyMessage.Show(ex.Message, String.Empty, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.error)
      End Try
   End Sub
End Class
