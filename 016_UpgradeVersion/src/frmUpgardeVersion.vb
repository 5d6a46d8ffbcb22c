' Runs the upgrade window. A button click starts the FTP download of clsDownLoadVersion on a
' worker thread, and that object's events report progress back to the form. Each event handler
' calls itself again on the UI thread through Invoke before it touches the label or the progress
' bar. When the FTP attempt reports failure, the form falls back to fetching and unzipping the
' package over HTTP, after first backing up the install folder through startUp. Success on either
' path ends in a prompt to restart the main program, and closing the form aborts any running
' download thread.
Imports System.IO

Public Class frmUpgardeVersion
    ''' <summary>
    ''' Created in Load, where its events are also wired, so the handlers exist before any download
    ''' can start.
    ''' </summary>
    Private mobjDownLoadVersion As clsDownLoadVersion
    ''' <summary>
    ''' At most one worker runs at a time, because CloseThread clears it before a new one starts and
    ''' when the form closes.
    ''' </summary>
    Private mobjDownloadThread As Threading.Thread

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmUpgardeVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjDownLoadVersion = New clsDownLoadVersion

        ' Handlers are attached before the button can start a download, so no progress event is
        ' missed.
        AddHandler mobjDownLoadVersion.EInitialize, AddressOf InitializeDownload
        AddHandler mobjDownLoadVersion.EShowDownLoadRate, AddressOf ShowDownLoadRate
        AddHandler mobjDownLoadVersion.EShowDownLoadStatus, AddressOf ShowDownLoadStatus
        AddHandler mobjDownLoadVersion.EShowIndividualFileDownload, AddressOf ShowIndividualFileDownload
        AddHandler mobjDownLoadVersion.EshowIndividualFileDownloadProgrs, AddressOf showIndividualFileDownloadProgrs

        ' The picture is optional. The source bitmap is scaled to the panel's size and only the
        ' copy is kept, so disposing the file-backed original at End Using releases the file.
        If File.Exists(Application.StartupPath & "\Login.JPG") = True Then
            Using bmpLogin As New Bitmap(Application.StartupPath & "\Login.JPG")
                Me.pnlImage.BackgroundImage = New Bitmap(bmpLogin, pnlImage.DisplayRectangle.Width, pnlImage.DisplayRectangle.Height)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The download thread raises this first. It shows the label and the bar with an initializing
    ''' text.
    ''' </summary>
    Private Sub InitializeDownload()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf InitializeDownload))
            Return
        End If
        Control.CheckForIllegalCrossThreadCalls = False
        Me.lblDownLoadRate.Visible = True
        lblDownLoadRate.Text = "Initializing...."
        prgDownloadRate.Visible = True
    End Sub
    Public Delegate Sub del_StatusDownloadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
    Public Delegate Sub del_StatusDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)

    ''' <summary>
    ''' The percent goes straight into the bar's Value, so it relies on the bar's range covering it;
    ''' for example, 40 on a 0–100 bar fills two fifths. DoEvents lets the label repaint between
    ''' rapid updates.
    ''' </summary>
    Private Sub ShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
        If Me.InvokeRequired Then
            Me.Invoke(New del_StatusDownloadRate(AddressOf ShowDownLoadRate), pstrDownloadRate, pstrBtyesRecvd)
        Else
            lblDownLoadRate.Text = "Application_Version4.zip : " & pstrDownloadRate & "% completed. Bytes Received " & pstrBtyesRecvd
            prgDownloadRate.Value = pstrDownloadRate
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' This is the final result of the FTP attempt. False starts the HTTP fallback right here on
    ''' the UI thread, True with the message CLOSE only closes the form, and any other True message
    ''' counts as a finished upgrade and offers a restart.
    ''' </summary>
    Private Sub ShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)
        If Me.InvokeRequired Then
            Me.Invoke(New del_StatusDownloadStatus(AddressOf ShowDownLoadStatus), pblnStatus, pstrMsg)
        Else
            prgDownloadRate.Visible = False

            btndownload.Enabled = True
            If pblnStatus = False Then
                lblDownLoadRate.Text = "Downloading Application Version using HTTP...."
                Application.DoEvents()
                If HTTPDownload() Then
                    lblDownLoadRate.ForeColor = Color.Blue
                    lblDownLoadRate.Text = "Successfully Upgarded version"
                    ReStartFasTradeApplication()
                Else
                    lblDownLoadRate.ForeColor = Color.Red
                    lblDownLoadRate.Text = "Error Occured While Downloading"
                End If
            Else
                If pstrMsg <> "CLOSE" Then
                    lblDownLoadRate.ForeColor = Color.Blue
                    lblDownLoadRate.Text = "Successfully Upgarded version"
                    ReStartFasTradeApplication()
                Else
                    Me.Close()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only OK restarts. The main executable is started from the current directory and the form
    ''' closes; if the start fails, the error is traced and the form stays open.
    ''' </summary>
    Private Sub ReStartFasTradeApplication()
        If MessageBox.Show("Application is upgraded successfully." + vbCrLf + "Do you want to restart application ?", _
                            "Upgrade Version", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Try
                Process.Start("MiteVia.exe")
                Me.Close()
            Catch ex As Exception
                Trace.WriteLine("Error while restarting the FasTrade Application." & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Switches the bar from percent to a file count when the package could not be unzipped; for
    ''' example, 12 files gives the range 0–12.
    ''' </summary>
    Private Sub ShowIndividualFileDownload(ByVal pintFileCount As Int16)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Int16)(AddressOf ShowIndividualFileDownload), pintFileCount)
            Return
        End If
        Control.CheckForIllegalCrossThreadCalls = False
        Try
            lblDownLoadRate.Text = "Unable to UnZip.Downloading Individual files......"
            prgDownloadRate.Minimum = 0
            prgDownloadRate.Value = 0
            prgDownloadRate.Maximum = pintFileCount
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets the number of files done so far, so with 12 files and 3 done the bar shows a quarter.
    ''' An out-of-range count is swallowed by the empty catch.
    ''' </summary>
    Private Sub showIndividualFileDownloadProgrs(ByVal pintFileCount As Int16)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Int16)(AddressOf showIndividualFileDownloadProgrs), pintFileCount)
            Return
        End If
        Control.CheckForIllegalCrossThreadCalls = False
        Try
            prgDownloadRate.Value = pintFileCount
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the package was fetched, written and unzipped; every failure path
    ''' shows or traces a message and returns False. The button and the cursor are restored on each
    ''' exit path.
    ''' </summary>
    Private Function HTTPDownload(Optional ByVal pblnCalledFromFTP As Boolean = False, Optional ByVal pstrProcessName As String = Nothing) As Boolean

        Dim objWebClient As Net.WebClient
        Dim objProxy As Net.WebProxy
        Dim objNetCredentials As Net.NetworkCredential
        Dim blnTemp As Boolean = True
        Try
            btndownload.Enabled = False
            Cursor = Cursors.WaitCursor
            ' Without a URL, nothing is backed up or deleted.
            If gstrHttpDownloadUrl Is Nothing OrElse gstrHttpDownloadUrl.Trim() = "" Then
                blnTemp = False
                MessageBox.Show("Http Location not set.", gstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor = Cursors.Default
                Return False
            End If
            objWebClient = New Net.WebClient
            objProxy = Net.WebProxy.GetDefaultProxy()
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls13
            ' Proxy credentials are applied only when the system proxy has an address and a proxy
            ' user was given; otherwise the client keeps its default settings.
            If Not objProxy Is Nothing Then
                If Not objProxy.Address Is Nothing Then
                    If (Not gstrProxyUser Is Nothing) AndAlso gstrProxyUser.Trim().Length > 0 Then
                        objNetCredentials = New Net.NetworkCredential(gstrProxyUser, gstrProxyPassword)
                        objProxy.Credentials = objNetCredentials
                        objWebClient.Credentials = objNetCredentials
                        objWebClient.Proxy = objProxy
                    End If
                End If
            End If
            ' The backup is made before the old package is removed and the new one unzipped, so
            ' RollBackVersion can restore the prior files. If the backup throws, the outer catch
            ' returns False.
            startUp.CreateBackUpFolder()
            If (File.Exists("Application_Version4.zip")) Then
                File.SetAttributes("Application_Version4.zip", FileAttributes.Normal)
                File.Delete("Application_Version4.zip")
            End If
            Try
                Dim oReqParams As New System.Collections.Specialized.NameValueCollection()
                Dim abytExecutable As Byte()
                ' UploadValues posts an empty form to the URL and returns the response body, which
                ' is written out as the package.
                abytExecutable = objWebClient.UploadValues(gstrHttpDownloadUrl + "/Application_Version4.zip", oReqParams)
                File.WriteAllBytes("Application_Version4.zip", abytExecutable)
                ' Attributes are reset to Normal so a read-only flag cannot block the unzip.
                If (File.Exists("Application_Version4.zip")) Then
                    If (File.Exists("Application_Version4.zip")) Then
                        File.SetAttributes("Application_Version4.zip", FileAttributes.Normal)
                    End If
                    If (File.Exists("Application_Version4.zip")) Then
                        File.SetAttributes("Application_Version4.zip", FileAttributes.Normal)
                    End If
                    If (File.Exists("Application_Version4.zip")) Then
                        ' An unzip that fails reports it through this result: its failure event would
                        ' start this HTTP download again.
                        RemoveHandler clsDownLoadVersion.EShowDownLoadStatus, AddressOf ShowDownLoadStatus
                        If (clsDownLoadVersion.UnZip("Application_Version4.zip", 1024)) Then
                        Else
                            blnTemp = False
                        End If
                        AddHandler clsDownLoadVersion.EShowDownLoadStatus, AddressOf ShowDownLoadStatus
                    End If
                    Cursor = Cursors.Default
                    If blnTemp Then
                        MessageBox.Show("Successfully Updated ", gstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Catch ex As Exception
                blnTemp = False
                ' WebClient puts HTTP status codes in its message text, so a message containing
                ' (404) after its first character gets the not-found text.
                If Not ex.Message Is Nothing AndAlso ex.Message.Trim().Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                    MessageBox.Show("Application_Version4.zip Not found on the server. ", gstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(ex.Message, gstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try
            ' Reached after the inner try, whether the download worked or not.
            Cursor = Cursors.Default
            btndownload.Enabled = True
        Catch ex As Exception
            blnTemp = False
            Cursor = Cursors.Default
            btndownload.Enabled = True
            Trace.WriteLine("Failed to download Application version from HTTP Dowload. Ex " & ex.Message)
        End Try
        Return blnTemp
    End Function
    Private Sub frmUpgardeVersion_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        CloseThread()
    End Sub
    ''' <summary>
    ''' Abort ends the worker mid-download, and clearing the field lets the next click start a fresh
    ''' thread.
    ''' </summary>
    Private Sub CloseThread()
        If Not mobjDownloadThread Is Nothing Then
            mobjDownloadThread.Abort()
            mobjDownloadThread = Nothing
        End If
    End Sub

    Private Sub btndownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndownload.Click
        ' Shell waits for the batch file to finish before the download starts.
        If File.Exists("ClearUnwanted.bat") = True Then
            Shell("ClearUnwanted.bat", AppWinStyle.NormalFocus, True)
        End If


        ' Grows the form to reveal the label and the bar, and resets any colour left by an earlier
        ' success or error.
        Me.Height = 192
        lblDownLoadRate.Visible = True
        prgDownloadRate.Visible = True
        lblDownLoadRate.BringToFront()
        prgDownloadRate.BringToFront()
        lblDownLoadRate.ForeColor = SystemColors.ControlText
        CloseThread()
        btndownload.Enabled = False

        ' The FTP work runs off the UI thread, and its progress comes back through the handlers
        ' wired in Load.
        mobjDownloadThread = New Threading.Thread(AddressOf mobjDownLoadVersion.downloadFileTroughFtp)
        mobjDownloadThread.Start()
    End Sub

End Class
