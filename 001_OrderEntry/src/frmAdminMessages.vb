' Lets an administrator compose alert messages, send them to a specific user, chosen users, groups
' or an institutional client, and keep a log of sent messages that can be saved to a text file or
' printed. Sending fills parallel parameter-name and value arrays and hands them to
' GetDataFromServer together with a callback. The server's reply arrives in AddMessageResponse,
' which either shows the returned warning or appends a log line and clears the input. The
' cmbSelect choice decides which target controls are shown, and the search dialogs write their
' selections back into txtClientId. Printing spreads the log over several PrintPage events,
' carrying its position in mintPrintLineIndex.
#Region "imports"

Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports GUI
Imports Search
Imports CommonDialog
Imports System.Drawing.Printing
Imports Constants
Imports HTTPRequestHelper

#End Region

Public Class frmAdminMessages
    Inherits cmpForm

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Members index the parameter and value arrays, so UserName through Groups occupy slots 0 to 3
    ''' and SIZE equals 4, the count of those slots.
    ''' </summary>
    Public Enum MessageParameters
        UserName
        Message
        MessageType
        Groups
        SIZE
    End Enum
#End Region
#Region "Declarations"
    Private Delegate Sub PopulationDone()
    ''' <summary>
    ''' Paired with mstrValues by index: the name at position n goes with the value at position n
    ''' when the request is built.
    ''' </summary>
    Private mstrParameters As String()
    Private mstrValues As String()
    Private mstrUserLoginId As String
    Private mstrUserString As String
    Private mstrClientId As String
    Private objGroupFinder As frmSearchGroups
    Private objUserFinder As Search.frmUserSearch
    ''' <summary>
    ''' Next index into lstMessages.Lines to print; it persists between PrintPage calls so each page
    ''' resumes where the previous one stopped.
    ''' </summary>
    Private mintPrintLineIndex As Integer

    ''' <summary>
    ''' Only read on Load, where a non-empty value selects the matching cmbSelect item, so it must
    ''' be set before the form is shown.
    ''' </summary>
    Public Property SETUSERSTRING As String
        Get
            Return mstrUserString
        End Get
        Set(ByVal value As String)
            mstrUserString = value
        End Set
    End Property

    ''' <summary>
    ''' Also read only on Load, where a non-empty value prefills txtClientId.
    ''' </summary>
    Public Property SETCLIENTID As String
        Get
            Return mstrClientId
        End Get
        Set(ByVal value As String)
            mstrClientId = value
        End Set
    End Property
#End Region

    Public Sub New()
        ' Seven slots (0 to 6); btnSend_Click fills the four slots named by MessageParameters.
        ReDim mstrParameters(6)
        ReDim mstrValues(6)
        InitializeComponent()
    End Sub

#Region "Event Handlers"
    Private Sub txtMessage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        Try
            ' The button follows whether the message has text; the Enter key calls btnSend_Click
            ' directly, so the empty check inside that method still applies.
            If Len(txtMessage.Text) > 0 Then
                btnSend.Enabled = True
            Else
                btnSend.Enabled = False
            End If
        Catch ex As Exception
            ShowErrorMessage(gstrMyTitle, "Unable to update the send button.", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            mstrParameters(MessageParameters.UserName) = UserAlertMessageBean.f_UserName
            ' The target handler writes the literal "Specific User" into txtClientId, and that
            ' text makes the user value -1 instead of a list of login IDs.
            If (txtClientId.Text = "Specific User") Then
                mstrValues(MessageParameters.UserName) = -1
            Else
                'when user delete the last Semicolon(;) then that should removed from the string
                'Otherwise sending User id as (901221;)
                mstrValues(MessageParameters.UserName) = If(txtClientId.Text.EndsWith(SEMICOLON), txtClientId.Text.Remove(txtClientId.Text.Length - 1), txtClientId.Text)
            End If
            mstrParameters(MessageParameters.Message) = UserAlertMessageBean.f_Message
            Dim strResponse As String
            ' The escape character is substituted first, then each CRLF becomes
            ' General.NewLineReplacementCharacter, so a multi-line message travels as one
            ' single-line field.
            Dim str1 As String = txtMessage.Text.Replace(escape, Escape2).Replace(vbCrLf, General.NewLineReplacementCharacter)
            mstrValues(MessageParameters.Message) = str1

            mstrParameters(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
            mstrValues(MessageParameters.MessageType) = ADMIN_MESSAGE

            mstrParameters(MessageParameters.Groups) = UserAlertMessageBean.f_Groups

            ' Only the exact text "All Group" sends AllGroups; every other choice, including
            ' Specific User and InstitutionalClient, sends SingleGroups.
            If (cmbSelect.Text = "All Group") Then
                mstrValues(MessageParameters.Groups) = AllGroups
            Else
                mstrValues(MessageParameters.Groups) = SingleGroups
            End If

            ' The arrays are already filled at this point, but an empty message shows a notice and
            ' sends nothing.
            If txtMessage.Text = EmptyString Then
                MyMessage.Show(WarningUserIDCannnotSendMsg, gstrMyTitle, Text, CustomDialogIcons.Information)
                Exit Sub
            Else
                ' The reply is handled by AddMessageResponse through this callback, which is where
                ' the log and the input box are updated.
                Dim objHTTPHelper As Object = New HTTPHelper.ResponseReturned(AddressOf AddMessageResponse)
                strResponse = GetDataFromServer(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrParameters, mstrValues, False, objHTTPHelper, False, EmptyString)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ShowErrorMessage(gstrMyTitle, SendAdminMsgFailure, ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Public Sub AddMessages(ByVal pstrMessage As String)
        lstMessages.AddLineToRichTextBox(pstrMessage & vbCrLf)
    End Sub
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        ' Enter sends the message through the same path as the button.
        If e.KeyCode = Keys.Enter Then btnSend_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each choice resets the target input: InstitutionalClient swaps txtClientId for the
    ''' back-office control, Specific User fills in the fixed text, and the group choices clear the
    ''' box and show the search button, with the note shown only for Single Group.
    ''' </summary>
    Private Sub txtType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelect.SelectedIndexChanged
        Try
            txtClientId.Visible = True
            ctlBackOfficeID.Visible = False
            If cmbSelect.Text = "Specific User" Then
                txtClientId.Text = "Specific User"
                btnSearchGroups.Visible = False
                lblNote.Visible = False
            ElseIf (cmbSelect.Text = "InstitutionalClient") Then
                txtClientId.Visible = False
                ctlBackOfficeID.Visible = True
                txtClientId.Text = EmptyString
                ctlBackOfficeID.SetTxtBackOfficeId = EmptyString
                ctlBackOfficeID.Focus()
                btnSearchGroups.Visible = False
                lblNote.Visible = False
            Else
                If (cmbSelect.Text = "Single Group") Then
                    txtClientId.Text = EmptyString
                    txtClientId.Focus()
                    btnSearchGroups.Visible = True
                    lblNote.Visible = True
                Else
                    txtClientId.Text = EmptyString
                    txtClientId.Focus()
                    btnSearchGroups.Visible = True
                    lblNote.Visible = False
                End If
            End If

        Catch ex As Exception
            ShowErrorMessage(gstrMyTitle, AdminMsgIDNotSelectedErrorMessage, ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

    Private Sub frmAdminMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clears the shared AdminMessagesForm reference when this form closes.
        AdminMessagesForm = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objStreamW As StreamWriter = Nothing
        Dim objSaveFileDialog As New SaveFileDialog
        Dim strFile As String
        Dim objTemp As New StringBuilder

        Try
            objSaveFileDialog.AddExtension = True
            objSaveFileDialog.DefaultExt = ".txt"
            objSaveFileDialog.Filter = "Text Files|*.txt"

            ' Cancelling the dialog leaves the method before any file work.
            If Not (objSaveFileDialog.ShowDialog() = DialogResult.OK) Then Exit Sub
        Catch ex As Exception
            ShowErrorMessage(gstrMyTitle, SaveFileErrormessage, ex)
        End Try

        Me.Cursor = Cursors.Default

        Try
            If (objSaveFileDialog.CheckPathExists) Then
                If (objSaveFileDialog.CheckFileExists) Then
                End If

                Me.Cursor = Cursors.WaitCursor

                strFile = objSaveFileDialog.FileName
                ' False overwrites an existing file rather than appending to it.
                objStreamW = New StreamWriter(strFile, False)
                objStreamW.WriteLine(lstMessages.Text) ' write text 

                ' For debug
                objTemp.Append(lstMessages.Text)
                objTemp.Remove(0, objTemp.Length)

                objStreamW.WriteLine(objTemp.ToString())
                objTemp.Remove(0, objTemp.Length)
                objTemp = Nothing

                objStreamW.Flush()
                objStreamW.Close()
                objStreamW = Nothing

                Me.Cursor = Cursors.Default
                MyMessage.Show(AdminMessageSuccesFullysaved + strFile, gstrMyTitle, Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ShowErrorMessage(gstrMyTitle, SaveFileErrormessage, ex)
        Finally
            ' Closes the writer when an exception stops the write; after a successful save it is
            ' already Nothing.
            If (objStreamW IsNot Nothing) Then objStreamW.Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The dialog must point at the document before it is shown so the chosen printer settings
        ' apply to it.
        mobjPrintDialog.Document = mobjPrintDocument

        If (mobjPrintDialog.ShowDialog() = DialogResult.OK) Then
            ' Reset so each new print job starts at the first log line, not where the last job
            ' ended.
            mintPrintLineIndex = 0
            mobjPrintDocument.Print()
        End If
    End Sub


    Private Sub PrintDocument_Print(ByVal pobjSender As Object, ByVal pobjPrintPageEventArgs As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        ' how many line in a page
        Dim sng_LinesPerPage As Single = 0
        ' Actual Y coordinates of the next line
        Dim sng_YPos As Single = 0
        ' track what line is been printed
        Dim int_LinesCount As Integer = 0
        ' left margin
        Dim sng_leftMargin As Single = pobjPrintPageEventArgs.MarginBounds.Left
        ' top margin
        Dim sng_topMargin As Single = pobjPrintPageEventArgs.MarginBounds.Top
        ' the value of the total line information
        Dim str_Line As String = Nothing
        ' get richtextbox font 
        Dim mobjFont As Font = lstMessages.Font
        ' it used to draw the text
        Using mobjSolidBrush As New SolidBrush(Color.Black)
        Dim mCharSearch(1) As Char
        mCharSearch(0) = vbCr

        ' see whether there is any information in the richtextbox
        If lstMessages.TextLength > 0 Then
            ' Usable page height divided by the font's line height; for example, a 900-unit margin
            ' height with an 18-unit line gives 50 lines per page.
            sng_LinesPerPage = pobjPrintPageEventArgs.MarginBounds.Height / mobjFont.GetHeight(pobjPrintPageEventArgs.Graphics)

            ' Starts at mintPrintLineIndex, which is 0 on the first page and the first unprinted
            ' line on later pages.
            str_Line = lstMessages.Lines(mintPrintLineIndex)

            ' see whether the information is end of file
            Do While int_LinesCount < sng_LinesPerPage And str_Line IsNot Nothing
                ' compute the Ypos
                sng_YPos = sng_topMargin + int_LinesCount * mobjFont.GetHeight(pobjPrintPageEventArgs.Graphics)

                ' it used to print the text
                pobjPrintPageEventArgs.Graphics.DrawString(str_Line, mobjFont, mobjSolidBrush, sng_leftMargin, sng_YPos, New StringFormat())
                ' Both counters advance together: int_LinesCount sets the position on this page,
                ' and mintPrintLineIndex tracks progress through the whole log.
                int_LinesCount += 1
                mintPrintLineIndex += 1

                ' check the last end of line
                If mintPrintLineIndex < lstMessages.Lines.Length Then
                    str_Line = lstMessages.Lines(mintPrintLineIndex)
                Else
                    str_Line = Nothing
                End If
            Loop

            ' if it has more information, more page to print
            If Not str_Line Is Nothing Then
                ' Setting this raises PrintPage again for the next page; with 120 lines and 50 per
                ' page the job prints 50, 50 and 20 lines. An empty log leaves it at its default,
                ' so nothing is printed.
                pobjPrintPageEventArgs.HasMorePages = True
            Else
                pobjPrintPageEventArgs.HasMorePages = False
            End If

        End If
        End Using
    End Sub

    Private Sub lstMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstMessages.KeyDown
        ' Swallowing keystrokes keeps the log from being edited by typing; entries are added only
        ' through code.
        e.Handled = True
    End Sub

    Private Sub lstMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstMessages.KeyPress
        Try
            e.Handled = True
            e = EventArgs.Empty
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnSearchGroups_Click(sender As Object, e As EventArgs) Handles btnSearchGroups.Click
        ' Single Group opens the user search and All Group opens the group search; any other
        ' choice opens nothing.
        If (cmbSelect.Text = "Single Group") Then
            objUserFinder = New frmUserSearch
            AddHandler objUserFinder.SelectionFinished, AddressOf AppendClientIDs
            objUserFinder.ShowDialog()
        ElseIf (cmbSelect.Text = "All Group") Then
            objGroupFinder = New frmSearchGroups
            AddHandler objGroupFinder.SelectedGroups, AddressOf AppendGroups
            objGroupFinder.ShowDialog()
        End If
    End Sub
    Private Sub AppendClientIDs(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim intUserCount As Integer = e.Users.Count
        For i As Integer = 1 To intUserCount
            ' Each login ID is followed by a semicolon, so users 901221 and 901222 produce
            ' "901221;901222;"; btnSend_Click removes the final semicolon before sending.
            txtClientId.Text &= CType(e.Users.Item(i), SearchedUser).LoginId & SEMICOLON
        Next
        If (objUserFinder IsNot Nothing) Then
            ' Detaches from this dialog instance, since every button click creates a new dialog
            ' and attaches a new handler.
            RemoveHandler objUserFinder.SelectionFinished, AddressOf AppendClientIDs
        End If
        objUserFinder.Close()
    End Sub
    Private Sub AppendGroups(ByVal strGroups As String)
        ' A result equal to ALL_GROUP leaves txtClientId unchanged; any other result replaces its
        ' text.
        If strGroups <> ALL_GROUP Then
            txtClientId.Text = EmptyString
            txtClientId.Text = strGroups
        End If
        If (objGroupFinder IsNot Nothing) Then
            RemoveHandler objGroupFinder.SelectedGroups, AddressOf AppendGroups
        End If
    End Sub
    ''' <summary>
    ''' Applies the preset target and client ID supplied through the two properties, then passes the
    ''' logged-in user details to the back-office control.
    ''' </summary>
    Private Sub SetParameters(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            If (Not String.IsNullOrEmpty(mstrUserString)) Then
                cmbSelect.SelectedItem = mstrUserString
            End If
            If (Not String.IsNullOrEmpty(mstrClientId)) Then
                txtClientId.Text = mstrClientId
            End If
            ctlBackOfficeID.LoginDetails = LoggedUserDetails
            SetBackOfficeID(Me, 8.25D)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub AddMessageResponse(ByVal strResponse As String)
        ' The reply is parsed as records: field (0,0) is a status code and field (0,1) holds
        ' either the warning text or a value shown in the log line.
        Dim Result As New RecordSplitter.RecordHelper(strResponse)
        ' A positive status is treated as a failure and shows the server's text; zero or less
        ' counts as success.
        If Convert.ToInt16(Result.getField(0, 0)) > 0 Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(Result.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Warning)
        Else
            ' The log line combines the sender's login ID, the returned value and the message
            ' text, read before the input box is cleared.
            mstrUserLoginId = LoggedUserDetails.UserLoginId & MessageReceived & Result.getField(0, 1) & MessageReceivedAppend & txtMessage.Text
            lstMessages.AddLineToRichTextBox(mstrUserLoginId & vbCrLf)
            txtMessage.Text = EmptyString
            txtMessage.Focus()
        End If
    End Sub

    Private Sub ctlBackOfficeID_BackOfficeIdChanged() Handles ctlBackOfficeID.BackOfficeIdChanged
        ' Keeps txtClientId in step with the back-office control while it is hidden, because
        ' btnSend_Click reads the target from txtClientId.
        txtClientId.Text = ctlBackOfficeID.SubUserLoginId
    End Sub
End Class
