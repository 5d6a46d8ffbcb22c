' Shows incoming broadcast messages as one formatted line each in a capped rich-text log.
' MessageArrived parses each raw record, turns its exchange and segment codes into display strings
' through gobjUtilityEMS, and appends the result while holding a lock on the log control. Closing
' the form only hides it, so the same instance keeps receiving messages and keeps its history.
' Menu items save the log to a file and open it, copy it to the clipboard, or change the form's
' opacity.
Imports System.Text
Imports System.Drawing.Color
Imports RecordSplitter.RecordHelper
Imports Infrastructure
Imports CommonDialog

Public Class frmMessages
    Inherits GUI.cmpForm
    ''' <summary>The log keeps the last MaxLineCount messages, one a line.</summary>
    Private Const MaxLineCount As Integer = 1000
    ''' <summary>
    ''' Appended after each formatted message so that every message ends its own line in the log.
    ''' </summary>
    Private Const BroadCastSeparator As String = vbCrLf

    Private mFontBold As Font

    ''' <summary>
    ''' Field positions read from the record, in declared order from 0 to 4;
    ''' GetFormattedBroadCastMsg uses Time, Exchange, Segment and Message, and never reads
    ''' MessageIdentifier.
    ''' </summary>
    Enum MessageStruct
        MessageIdentifier
        Time
        Exchange
        Segment
        Message
    End Enum

    Private Sub frmMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mFontBold = New Font(Font, FontStyle.Bold)
        ' The form opens half transparent; the two transparency menu items step this value by 0.1.
        Opacity = 0.5
        ctlMessages.MaxLineCount = MaxLineCount
    End Sub

    Private Sub frmMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close and hiding instead keeps the form alive, so later MessageArrived
        ' calls still reach the log.
        e.Cancel = True
        Me.Hide()
    End Sub

    Public Sub MessageArrived(ByVal pstrMessage As String)
        ' Callers that lock the same control are serialized, so their appended lines cannot
        ' interleave.
        SyncLock ctlMessages
            Dim sMsgFormatted As String

            If ctlMessages.SelectionFont.ToString <> mFontBold.ToString Then
            End If

            sMsgFormatted = GetFormattedBroadCastMsg(pstrMessage)
            ctlMessages.AddLineToRichTextBox(sMsgFormatted & BroadCastSeparator)
        End SyncLock

    End Sub

    ''' <summary>
    ''' Builds "[Time][Exchange][Segment]:Message"; for fields time T, exchange code E, segment S
    ''' and text M, the result is "[T][name of E][name of S]:M", with the names coming from
    ''' GetExchangeString and GetMarketString.
    ''' </summary>
    Public Function GetFormattedBroadCastMsg(ByVal pstrMessage As String) As String
        Dim RecordHelper As RecordSplitter.RecordHelper
        Dim sbMsg As StringBuilder
        Dim sExchangeCode As String
        Dim sSegment As String


        sbMsg = New StringBuilder
        RecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

        sExchangeCode = RecordHelper.getField(0, MessageStruct.Exchange)
        sSegment = RecordHelper.getField(0, MessageStruct.Segment)

        sExchangeCode = gobjUtilityEMS.GetExchangeString(sExchangeCode)
        sSegment = gobjUtilityEMS.GetMarketString(sSegment)


        sbMsg.Append("[")
        sbMsg.Append(RecordHelper.getField(0, MessageStruct.Time))
        sbMsg.Append("][")
        sbMsg.Append(sExchangeCode)
        sbMsg.Append("][")
        sbMsg.Append(sSegment)
        sbMsg.Append("]:")
        sbMsg.Append(RecordHelper.getField(0, MessageStruct.Message))

        Return sbMsg.ToString
    End Function

    Private Sub frmMessages_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ctlMessages.Width = Me.Width
    End Sub

    Private Sub mntSaveToText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToText.Click
        Dim saveDilg As SaveFileDialog
        Dim strFile As String

        saveDilg = New SaveFileDialog
        Try
            saveDilg.AddExtension = True
            saveDilg.DefaultExt = ".txt"
            saveDilg.Filter = "RTF files (*.rtf)|*.rtf|Text files (*.txt)|*.txt"
            saveDilg.InitialDirectory = Application.StartupPath
            ' Cancel leaves without saving; if the dialog setup throws, the error is logged and
            ' the save block still runs.
            If saveDilg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Ok clicked
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception raised - mntSaveToText_Click, " & ex.Message)

        End Try
        Try
            If saveDilg.CheckPathExists Then
                If saveDilg.CheckFileExists Then
                End If
                Me.Cursor = Cursors.WaitCursor
                strFile = saveDilg.FileName
                ' The lines are written as plain text whichever filter was chosen.
                System.IO.File.WriteAllLines(strFile, ctlMessages.Lines)
                Me.Cursor = Cursors.Default
                MyMessage.Show("File Successfully Saved To Path " & strFile, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

                Me.Cursor = Cursors.WaitCursor
                ' Mid is 1-based, so starting at Length - 2 takes the last three characters; for
                ' "log.rtf" (length 7) it reads from position 5 and gets "RTF". Files with other
                ' extensions are saved but not opened.
                If Mid(strFile, strFile.Length - 2, 3).ToUpper = "RTF".ToUpper Then
                    Try
                        ' If launching minimized throws, the file is launched again with normal
                        ' focus.
                        Shell(Chr(34) & strFile, AppWinStyle.MinimizedFocus)

                    Catch exp As Exception
                        Shell(Chr(34) & strFile, AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(strFile, strFile.Length - 2, 3).ToUpper = "TXT".ToUpper Then
                    Shell(Chr(34) & strFile, AppWinStyle.NormalFocus)
                End If
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Unable to save file. " & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' Resets the cursor on every path out of the save block.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        Try
            Clipboard.SetDataObject(ctlMessages.Text, True)
        Catch ex As Exception
            Logger.WriteLog("Error in coping text")
        End Try
    End Sub

    Private Sub frmMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub mntIncreaseTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntIncreaseTransparent.Click
        If Me.Opacity < 1 Then
            ' Raises opacity only while it is below 1, so steps from 0.5 end at full opacity.
            Me.Opacity = Me.Opacity + 0.1
        End If
    End Sub

    Private Sub mntDecreaseTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDecreaseTransparent.Click
        If Me.Opacity > 0.4 Then
            ' Lowers opacity only while it is above 0.4, which sets the floor for how transparent
            ' the form can become.
            Me.Opacity = Me.Opacity - 0.1
        End If
    End Sub

    Private Sub mntShowPreviousMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntShowPreviousMessages.Click
        gfrmMDIMain.OpenAdminUserAlertMessages(Nothing)
    End Sub

    ''' <summary>
    ''' Both the form and the log control share this handler, so the title is cleared whenever the
    ''' pointer is over either one.
    ''' </summary>
    Private Sub frmMessages_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlMessages.MouseEnter, Me.MouseEnter
        Me.Text = ""
    End Sub

    Private Sub frmMessages_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlMessages.MouseLeave, Me.MouseLeave
        Me.Text = "Trade Messages"
    End Sub

End Class
