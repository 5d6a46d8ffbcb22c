' Builds the program's message box window and reports which button closed it. The constructor lays
' out every control once, and the caller fills the labels, pictures and button visibility before
' showing the window. Each button's click handler, made in NewButton, stores that button's result
' and closes the window. OnLoad runs when the window is shown: it copies the caption into the
' title bar and, for a positive delay, starts a one-shot timer that re-enables the buttons.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The window of the program's message box, filled and shown by MyMessage: the caption as its
''' title, an icon beside a bold heading and the message, an optional details box and footer, and
''' the buttons that MyMessage leaves visible. The button pressed becomes CustomDialogResult and
''' closes the window; closing it otherwise leaves None. For a ButtonsDisabledDelay above 0 the
''' buttons stay disabled for that many milliseconds after the window opens.
''' </summary>
Friend Class CustomDialogWindow
    Inherits Form

    Friend ReadOnly _lblCaption As New Label()
    Friend ReadOnly _Imginstruction As New PictureBox()
    Friend ReadOnly _lblInstructionHeading As New Label()
    Friend ReadOnly _lblInstruction As New Label()
    Friend ReadOnly _expAdditionalDetails As New GroupBox()
    Friend ReadOnly _txtAdditionalDetails As New TextBox()
    Friend ReadOnly _imgFooter As New PictureBox()
    Friend ReadOnly _lblFooter As New Label()
    ''' <summary>
    ''' VB runs these initializers inside the constructor before its body, so NewButton may already
    ''' use the instance.
    ''' </summary>
    Friend ReadOnly _btnOK As Button = NewButton("&OK", CustomDialogResults.OK)
    Friend ReadOnly _btnYes As Button = NewButton("&Yes", CustomDialogResults.Yes)
    Friend ReadOnly _btnNo As Button = NewButton("&No", CustomDialogResults.No)
    Friend ReadOnly _btnCancel As Button = NewButton("Cancel", CustomDialogResults.Cancel)

    ''' <summary>
    ''' Milliseconds. 0 or a negative value leaves the buttons enabled from the start.
    ''' </summary>
    Private ReadOnly mintButtonsDisabledDelay As Integer

    Public Property CustomDialogResult As CustomDialogResults = CustomDialogResults.None

    Public Sub New(ByVal pintButtonsDisabledDelay As Integer)
        mintButtonsDisabledDelay = pintButtonsDisabledDelay
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Padding = New Padding(10)

        _lblInstructionHeading.Font = New Font(Font, FontStyle.Bold)
        For Each lobjLabel As Label In New Label() {_lblInstructionHeading, _lblInstruction, _lblFooter}
            lobjLabel.AutoSize = True
            ' A height of 0 means no height limit, so text wraps at 360 pixels and the label grows
            ' downward.
            lobjLabel.MaximumSize = New Size(360, 0)
            lobjLabel.Margin = New Padding(3, 3, 3, 6)
        Next
        For Each lobjImage As PictureBox In New PictureBox() {_Imginstruction, _imgFooter}
            lobjImage.SizeMode = PictureBoxSizeMode.AutoSize
        Next
        _txtAdditionalDetails.Multiline = True
        _txtAdditionalDetails.ReadOnly = True
        _txtAdditionalDetails.ScrollBars = ScrollBars.Vertical
        _txtAdditionalDetails.Dock = DockStyle.Fill
        _expAdditionalDetails.Text = "Details"
        _expAdditionalDetails.Size = New Size(380, 100)
        _expAdditionalDetails.Controls.Add(_txtAdditionalDetails)

        Dim lobjButtons As New FlowLayoutPanel()
        ' With right-to-left flow the first control added sits rightmost, so the AddRange order
        ' below shows OK, Yes, No, Cancel from left to right.
        lobjButtons.FlowDirection = FlowDirection.RightToLeft
        lobjButtons.AutoSize = True
        lobjButtons.Dock = DockStyle.Fill
        lobjButtons.Controls.AddRange(New Control() {_btnCancel, _btnNo, _btnYes, _btnOK})

        Dim lobjLayout As New TableLayoutPanel()
        lobjLayout.AutoSize = True
        lobjLayout.ColumnCount = 2
        lobjLayout.Dock = DockStyle.Fill
        ' Grid: the icon spans rows 0 and 1 in column 0, beside the heading and message. Details,
        ' footer and buttons take rows 2, 3 and 4, with details and buttons spanning both columns.
        lobjLayout.Controls.Add(_Imginstruction, 0, 0)
        lobjLayout.SetRowSpan(_Imginstruction, 2)
        lobjLayout.Controls.Add(_lblInstructionHeading, 1, 0)
        lobjLayout.Controls.Add(_lblInstruction, 1, 1)
        lobjLayout.Controls.Add(_expAdditionalDetails, 0, 2)
        lobjLayout.SetColumnSpan(_expAdditionalDetails, 2)
        lobjLayout.Controls.Add(_imgFooter, 0, 3)
        lobjLayout.Controls.Add(_lblFooter, 1, 3)
        lobjLayout.Controls.Add(lobjButtons, 0, 4)
        lobjLayout.SetColumnSpan(lobjButtons, 2)
        Controls.Add(lobjLayout)
    End Sub

    ''' <summary>
    ''' The picture of an icon that MyMessage names through PG_ErrorImages: the system's own icon
    ''' of that kind.
    ''' </summary>
    Friend Shared Function IconImage(ByVal pobjIcon As Uri) As Image
        ' pobjIcon must not be Nothing. Any string not matched below, including an information
        ' icon, gets the Information icon.
        Select Case pobjIcon.OriginalString
            Case PG_ErrorImages.IconQuestion
                Return SystemIcons.Question.ToBitmap()
            Case PG_ErrorImages.IconShield
                Return SystemIcons.Shield.ToBitmap()
            Case PG_ErrorImages.IconError
                Return SystemIcons.Error.ToBitmap()
            Case PG_ErrorImages.IconWarning
                Return SystemIcons.Warning.ToBitmap()
            Case Else
                Return SystemIcons.Information.ToBitmap()
        End Select
    End Function

    Private Function NewButton(ByVal pstrText As String, ByVal penmResult As CustomDialogResults) As Button
        Dim lobjButton As New Button()
        lobjButton.Text = pstrText
        lobjButton.AutoSize = True
        AddHandler lobjButton.Click, Sub(sender, e)
                                         ' Each lambda captures its own penmResult, so the window
                                         ' keeps the result of the button actually pressed.
                                         CustomDialogResult = penmResult
                                         Close()
                                     End Sub
        Return lobjButton
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The title is read only here, so the caption must be set before the window is shown.
        ' _lblCaption is never placed in the layout and only carries this text.
        Text = _lblCaption.Text
        If mintButtonsDisabledDelay > 0 Then
            SetButtonsEnabled(False)
            ' A Windows Forms timer ticks on the UI thread, so the buttons can be enabled from its
            ' handler. Disposing it in the first tick makes it fire once. With a delay of 1500,
            ' the buttons become usable about 1.5 seconds after load.
            Dim lobjTimer As New Timer()
            lobjTimer.Interval = mintButtonsDisabledDelay
            AddHandler lobjTimer.Tick, Sub(sender, args)
                                           lobjTimer.Dispose()
                                           SetButtonsEnabled(True)
                                       End Sub
            lobjTimer.Start()
        End If
        ' The base call comes last, so Load event handlers already see the buttons disabled.
        MyBase.OnLoad(e)
    End Sub

    Private Sub SetButtonsEnabled(ByVal pblnEnabled As Boolean)
        ' Only Enabled changes, so a button hidden by the caller stays hidden.
        For Each lobjButton As Button In New Button() {_btnOK, _btnYes, _btnNo, _btnCancel}
            lobjButton.Enabled = pblnEnabled
        Next
    End Sub

End Class
