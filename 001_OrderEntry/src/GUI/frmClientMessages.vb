' Shows a log of client messages where the user types a message for a client id, posts it to the
' back office and adds the confirmed line to the log; other code can add incoming lines through
' AddMessages. A send fills two parallel arrays of field names and values indexed by
' MessageParameters. The server reply is read as a record whose first field is a status code. The
' log can be printed page by page, with the next start line kept in a field between PrintPage
' calls, or saved as a text file and opened in Notepad. Closing the form clears the shared
' gfrmClientMessages reference.
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports GUI
Imports Constants
Imports Constants.General
Imports Constants.AlertsConstants
Imports Constants.UserAlertMessageBean
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure


Namespace GUI
Public Class frmClientMessages
  Inherits GUI.cmpForm
  ''' <summary>An empty text, no message type, and the colon between sender and text in the log.</summary>
  Private Const gstrEMPTY_STRING As String = ""
  Private Const gstrNULL As String = ""
  Private Const gstrColon As String = ": "

    ''' <summary>
    ''' Each member is the slot index used in both mstrFields and mstrValues, so a field name and
    ''' its value share the same position.
    ''' </summary>
    Public Enum MessageParameters
        [UserName]
        [Message]
        [MessageType]
        SIZE
    End Enum


#Region " Windows Form Designer generated code "

#Region "Declarations"

  Dim mstrFields(5) As String
  Dim mstrValues(5) As String
  ''' <summary>
  ''' Holds the last log line built for a successfully sent message.
  ''' </summary>
  Dim mstrLastMessage As String
  ''' <summary>
  ''' Index of the first log line for the next printed page; it persists across PrintPage calls and
  ''' goes back to 0 after the last page.
  ''' </summary>
  Dim mintPrintStartLine As Integer

#End Region


#End Region

#Region "Methods"
  ''' <summary>
  ''' Re-evaluates after every key release so Send is enabled only while the message box holds text.
  ''' </summary>
  Private Sub txtMessage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
    If (Microsoft.VisualBasic.Len(txtMessage.Text) > 0) Then
      btnSend.Enabled = True
    Else
      btnSend.Enabled = False
    End If
    e.Handled = False
  End Sub
  ''' <summary>
  ''' Enter sends directly, even when Send is disabled, which is why btnSend_Click checks for an
  ''' empty message itself.
  ''' </summary>
  Private Sub txtMessage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
    e.Handled = False
    If e.KeyCode = Keys.Enter Then
      Call btnSend_Click(sender, e)
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Lets other code append a line to the log; each line is followed by the same a.fn.큞퀨() text
  ''' that sent messages get.
  ''' </summary>
  Public Sub AddMessages(ByVal pstrMessage As String)
    lstClientMessages.AddLineToRichTextBox((pstrMessage & a.fn.큞퀨()))
  End Sub
  ''' <summary>
  ''' Fills the field and value arrays, refuses an empty message, posts to the back office, and logs
  ''' the message only when the reply's status field is not positive; any exception, including a
  ''' non-numeric status, goes to HandleException.
  ''' </summary>
  Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
    Try
      mstrFields(MessageParameters.UserName) = UserAlertMessageBean.f_UserName
      mstrValues(MessageParameters.UserName) = txtClientId.Text
      mstrFields(MessageParameters.Message) = UserAlertMessageBean.f_Message
      ' Character sequences in the typed text are replaced before sending, and the a.fn.큞퀨() text
      ' becomes NewLineReplacementCharacter.
      mstrValues(MessageParameters.Message) = txtMessage.Text.Replace(a.fn.퀵퀖(), a.fn.퀵큋()).Replace(a.fn.큞퀨(), NewLineReplacementCharacter)

      mstrFields(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
      mstrValues(MessageParameters.MessageType) = gstrNULL
      ' The empty check runs after the arrays are filled, but the method returns before any server
      ' call, so nothing is sent.
      If txtMessage.Text = gstrEMPTY_STRING Then
        MyMessage.Show(MSG_ALERT_MESSAGE_EMPTY_ALERT_MESSAGE, MY_MESSAGEBOX_HEADER, Me.Text, CustomDialogIcons.Information)
        Exit Sub
      End If


      'contact backoffice
      Dim mstrResponseData As String = GetDataFromServer(URL_ADD_USER_ALERT_MESSAGE, mstrFields, mstrValues, False, Nothing, False, gstrEMPTY_STRING)
      Dim mobjHR As New RecordHelper(mstrResponseData)

      ' Field (0,0) is a status code: any value above 0 means failure, and field (0,1) then holds
      ' the text shown to the user.
      If System.Convert.ToInt16(mobjHR.getField(0, 0)) > 0 Then
        Cursor = System.Windows.Forms.Cursors.Default
        MyMessage.Show(mobjHR.getField(0, 1), MY_MESSAGEBOX_HEADER, Me.Text, CustomDialogIcons.Error)
        Exit Sub
      End If

      ' On success, field (0,1) of the reply is placed between the login id and the client id,
      ' giving a line of the form "login: reply to client: text".
      mstrLastMessage = gobjUtilityLoginDetails.UserLoginId & gstrColon & mobjHR.getField(0, 1) & " to " & txtClientId.Text & gstrColon & txtMessage.Text

      lstClientMessages.AddLineToRichTextBox((mstrLastMessage & a.fn.큞퀨()))
      txtMessage.Text = gstrEMPTY_STRING
      txtMessage.Focus()

    Catch ex As Exception
      HandleException(MY_MESSAGEBOX_HEADER, "btnSend_Click", ex)
    End Try
    Cursor = System.Windows.Forms.Cursors.Default
  End Sub
  ''' <summary>
  ''' Clears the shared form reference so it no longer points at this closing form.
  ''' </summary>
  Private Overloads Sub frmImportantMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    gfrmClientMessages = Nothing
  End Sub


  Private Sub frmImportantMessages_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
    Me.Close()
  End Sub
  Private Sub frmMsgForum_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    e.Handled = False
    If e.KeyCode = Keys.Escape Then
      Me.Close()
      e.Handled = True
    End If
  End Sub
  ''' <summary>
  ''' Every key event on the log is marked handled, both here and in KeyPress below.
  ''' </summary>
  Private Sub message_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClientMessages.KeyDown
    e.Handled = True
  End Sub
  Private Sub message_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstClientMessages.KeyPress
    e.Handled = True
  End Sub

  ''' <summary>
  ''' The dialog and the document share mobjPrintDocument, so printer choices made here apply to the
  ''' Print call.
  ''' </summary>
  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    mobjPrintDialog.Document = mobjPrintDocument
    If (mobjPrintDialog.ShowDialog = DialogResult.OK) Then
      mobjPrintDocument.Print()
    End If
  End Sub
  Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
    Dim newY As Single = 0.0
    Dim intY As Single = 0.0
    Dim intLinesOnEachPage As Integer = 0
    Dim intLeft As Single = e.MarginBounds.Left
    Dim intTop As Single = e.MarginBounds.Top
    Dim objCurrentLine As String = Nothing
    Dim objPrintFont As Font = lstClientMessages.Font
    Dim objSolidBrush As New SolidBrush(Drawing.Color.Black)
    Dim arrLineCriteria(1) As Char : arrLineCriteria(0) = Chr(13)
    If lstClientMessages.TextLength > 0 Then
      newY = e.MarginBounds.Height / objPrintFont.GetHeight(e.Graphics)
      objCurrentLine = lstClientMessages.Lines(mintPrintStartLine)
      ' Is Nothing is used because in VB an empty string equals Nothing.
      While (intLinesOnEachPage < newY) And Not (objCurrentLine Is Nothing)
        intY = intTop + (intLinesOnEachPage * objPrintFont.GetHeight(e.Graphics))
        e.Graphics.DrawString(objCurrentLine, objPrintFont, objSolidBrush, intLeft, intY, New StringFormat())
        intLinesOnEachPage += 1
        ' Past the final line, the current line becomes Nothing, which ends the loop and marks the
        ' last page.
        If mintPrintStartLine + intLinesOnEachPage < lstClientMessages.Lines.Length Then
          objCurrentLine = lstClientMessages.Lines(mintPrintStartLine + intLinesOnEachPage)
        Else
          objCurrentLine = Nothing
        End If
      End While
      ' Another page is requested only when a next line exists.
      If Not objCurrentLine Is Nothing Then
        e.HasMorePages = True
        mintPrintStartLine += intLinesOnEachPage
      Else
        e.HasMorePages = False
        ' Resetting to 0 makes the next print job start from the top of the log.
        mintPrintStartLine = 0
      End If
      objSolidBrush.Dispose()
    End If
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    SaveToTextFile()

  End Sub
  ''' <summary>
  ''' Asks for a .txt file name, overwrites that file with every log line, confirms, then opens the
  ''' file in Notepad.
  ''' </summary>
  Public Sub SaveToTextFile()
    Dim objSW As System.IO.StreamWriter = Nothing
    Dim objSFD As New SaveFileDialog
    Dim mstrFileName As String
    Dim objSB As New StringBuilder

    Try
      objSFD.AddExtension = True
      objSFD.DefaultExt = ".txt"
      objSFD.Filter = "Text Files(*.txt)|*.txt"
      objSFD.InitialDirectory = Application.StartupPath
      ' A cancelled dialog ends the save with nothing written.
      If (objSFD.ShowDialog() <> DialogResult.OK) Then Exit Sub
    Catch ex As Exception
      Logger.WriteLog("Cant Show SaveDialogBox" + ex.Message)
    End Try


    Try
      If objSFD.CheckPathExists Then
        If objSFD.CheckFileExists Then
        End If
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        mstrFileName = objSFD.FileName
        ' False means the file is overwritten, not appended to.
        objSW = New System.IO.StreamWriter(mstrFileName.Trim, False)
        For j As Integer = 0 To lstClientMessages.Lines.Length - 1
          objSB.Append(lstClientMessages.Lines(j))
          objSB.Append(a.fn.큞퀨())
        Next j
        objSW.WriteLine(objSB.ToString)
        objSW.Flush()
        objSB.Remove(0, objSB.Length)
        objSB = Nothing
        objSW.Close()
        objSW = Nothing
        Cursor = System.Windows.Forms.Cursors.Default
        MyMessage.Show("Successfully saved to " + mstrFileName, MY_MESSAGEBOX_HEADER, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Mid is 1-based, so this reads the last three characters; e.g. "log.txt" has length 7,
        ' and Mid from 5 for 3 gives "txt".
        If Mid(mstrFileName, mstrFileName.Length - 2, 3).ToUpper = "TXT".ToUpper Then
          Try
            ' Notepad is started minimized first; only if that Shell call throws is it retried in
            ' a normal window.
            Shell("Notepad.exe " & ControlChars.Quote & mstrFileName & ControlChars.Quote, AppWinStyle.MinimizedFocus)
          Catch exp As Exception
            Shell("Notepad.exe " & ControlChars.Quote & mstrFileName & ControlChars.Quote, AppWinStyle.NormalFocus)
          End Try
        ElseIf Mid(mstrFileName, mstrFileName.Length - 2, 3).ToUpper = "RTF".ToUpper Then
          Shell("Notepad.exe " & ControlChars.Quote & mstrFileName & ControlChars.Quote, AppWinStyle.NormalFocus)
        End If
        Cursor = System.Windows.Forms.Cursors.Default
      End If
    Catch exp As Exception
      Cursor = System.Windows.Forms.Cursors.Default
      MyMessage.Show("Cannot Save To File" & exp.Message, MY_MESSAGEBOX_HEADER, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
    Finally
      ' The writer is set to Nothing after a normal close, so this close only acts when an
      ' exception left it open.
      If Not objSW Is Nothing Then
        objSW.Close()
      End If
    End Try
    Cursor = System.Windows.Forms.Cursors.Default
  End Sub
#End Region

End Class
End Namespace
