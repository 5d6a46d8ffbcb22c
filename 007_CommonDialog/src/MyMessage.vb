' Shows a modal custom message dialog through a family of Shared Show overloads and returns the
' result of the button the user chose. Each overload copies its arguments into a fresh
' MyDialogInfo, leaves the rest at that class's defaults, and calls _ShowCustomDialog. That method
' builds a CustomDialogWindow and fills the caption, instruction, details and footer, hiding any
' part with no content. It lets _AddButtons pick the visible buttons and the Enter and Escape
' buttons, then blocks in ShowDialog and returns CustomDialogResult. The shorter overloads replace
' a Title or MessageHeading equal to PG_ErrorImages.String_Empty with the Shared MY_TITLE, which
' is state common to every call.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports Infrastructure
Public Class MyMessage
  ''' <summary>
  ''' Shared, so one value serves every dialog; the overloads of five or fewer arguments put it in
  ''' place of an empty Title or MessageHeading. Until a caller assigns it, it is Nothing, and that
  ''' fallback then yields Nothing.
  ''' </summary>
  Public Shared MY_TITLE As String

  ''' <summary>
  ''' The modes that the rights-and-limits editor is opened in, from its add and edit buttons; it
  ''' compares them with the upper-cased mode.
  ''' </summary>
  Public Const BUTTON_ADD As String = "ADD"
  Public Const BUTTON_EDIT As String = "EDIT"
  Public Const BUTTON_ADD_ALL As String = "ADD_ALL"
  Public Const BUTTON_EDIT_ALL As String = "EDIT_ALL"

  Public Sub New()
    MyBase.New()

    ' Under OnExplicitShutdown the WPF application no longer ends when its last window closes, so
    ' closing a dialog shown with no other window open does not end the program. It then has to
    ' call Shutdown itself. This runs only when an instance is constructed, never from the Shared
    ' Show calls, and needs Application.Current to exist. Mono has no WPF: loading it fails there,
    ' and there is no WPF application to set.
    Try
      ' Only FileNotFoundException is caught; any other exception from setting the mode reaches
      ' the caller of New.
      _SetWpfShutdownMode()
    Catch ex As IO.FileNotFoundException
    End Try
  End Sub

  ''' <summary>
  ''' Because the WPF reference sits in this separate method, a missing WPF assembly fails when this
  ''' method is compiled at its call, inside the Try of New, rather than when New itself is
  ''' compiled.
  ''' </summary>
  Private Shared Sub _SetWpfShutdownMode()
    System.Windows.Application.Current.ShutdownMode = System.Windows.ShutdownMode.OnExplicitShutdown
  End Sub

  ''' <summary>
  ''' Builds one window per call, configures it from p_DialogInfo, blocks until the user closes it
  ''' and returns the window's CustomDialogResult; every Show overload ends here. Nothing is shown
  ''' if mapping an icon or the buttons throws, because those steps run before ShowDialog.
  ''' </summary>
  Private Shared Function _ShowCustomDialog(ByVal p_DialogInfo As MyDialogInfo) As CustomDialogResults
    ' The delay goes to the constructor; what it does to the buttons is decided inside
    ' CustomDialogWindow.
    Dim objCustomDialogWindow As New CustomDialogWindow(p_DialogInfo.ButtonsDisabledDelay)
    objCustomDialogWindow._lblCaption.Text = p_DialogInfo.Caption

    ' FooterText needs a non-Nothing string because its Length is read. Empty hides the label and
    ' the image whatever FooterIcon holds. For example, FooterText "Saved" with FooterIcon None
    ' shows the label and hides only the image.
    If p_DialogInfo.FooterText.Length > 0 Then
      objCustomDialogWindow._lblFooter.Text = p_DialogInfo.FooterText
      If p_DialogInfo.FooterIcon = CustomDialogIcons.None Then
        objCustomDialogWindow._imgFooter.Visible = False
      Else
        ' Reached only for an icon other than None, so _GetCustomDialogIcon never hands Nothing to
        ' IconImage.
        Dim uriImage As Uri = _GetCustomDialogIcon(p_DialogInfo.FooterIcon)
        objCustomDialogWindow._imgFooter.Image = CustomDialogWindow.IconImage(uriImage)
      End If
    Else
      objCustomDialogWindow._lblFooter.Visible = False
      objCustomDialogWindow._imgFooter.Visible = False
    End If

    ' None hides the image. Any other value is mapped to a relative resource Uri and turned into
    ' an image by CustomDialogWindow.IconImage.
    If p_DialogInfo.InstructionIcon = CustomDialogIcons.None Then
      objCustomDialogWindow._Imginstruction.Visible = False

    Else

      Dim uriImage As Uri = _GetCustomDialogIcon(p_DialogInfo.InstructionIcon)
      objCustomDialogWindow._Imginstruction.Image = CustomDialogWindow.IconImage(uriImage)
    End If

    ' Text and heading are set even when empty, unlike the footer and details, which are hidden
    ' instead.
    objCustomDialogWindow._lblInstruction.Text = p_DialogInfo.InstructionText
    objCustomDialogWindow._lblInstructionHeading.Text = p_DialogInfo.InstructionHeading

    ' AdditionalDetailsText also needs a non-Nothing string here; empty hides the whole expander
    ' rather than showing an empty box.
    If p_DialogInfo.AdditionalDetailsText.Length > 0 Then
      objCustomDialogWindow._txtAdditionalDetails.Text = p_DialogInfo.AdditionalDetailsText
    Else
      objCustomDialogWindow._expAdditionalDetails.Visible = False
    End If

    ' set button visibility and focus-properties based on rules
    _AddButtons(objCustomDialogWindow, p_DialogInfo)
    objCustomDialogWindow.ShowInTaskbar = False
    ' ShowDialog blocks this thread until the window closes, so the caller gets a result only
    ' after the user has answered.
    objCustomDialogWindow.ShowDialog()
    _RemoveButtons()
    ' Read from the window object after it has closed, so the value reflects how the user ended
    ' the dialog.
    Return objCustomDialogWindow.CustomDialogResult
  End Function

  ''' <summary>
  ''' Maps each handled icon to a relative Uri named by a PG_ErrorImages member, with Stop using
  ''' IconError. None returns Nothing, which is why both callers test for None first. Any other
  ''' value throws ArgumentOutOfRangeException, with NameNotDefined as the parameter name, the
  ''' value's text as the actual value and EnumNotDefined as the message.
  ''' </summary>
  Private Shared Function _GetCustomDialogIcon(ByVal p_CustomDialogIcon As CustomDialogIcons) As Uri
    Select Case p_CustomDialogIcon
      Case CustomDialogIcons.Information
        Return New Uri(PG_ErrorImages.IconInfo, UriKind.Relative)
      Case CustomDialogIcons.None
        Return Nothing
      Case CustomDialogIcons.Question
        Return New Uri(PG_ErrorImages.IconQuestion, UriKind.Relative)
      Case CustomDialogIcons.Shield
        Return New Uri(PG_ErrorImages.IconShield, UriKind.Relative)
      Case CustomDialogIcons.Stop
        Return New Uri(PG_ErrorImages.IconError, UriKind.Relative)
      Case CustomDialogIcons.Warning
        Return New Uri(PG_ErrorImages.IconWarning, UriKind.Relative)
      Case Else
        Throw New ArgumentOutOfRangeException(PG_ErrorImages.NameNotDefined, _
          p_CustomDialogIcon.ToString, PG_ErrorImages.EnumNotDefined)
    End Select
  End Function

  Private Shared Sub _RemoveButtons()

  End Sub

  ' set buttons specific to dialog box
  Private Shared Sub _AddButtons(ByVal p_dlg As CustomDialogWindow, _
                      ByVal p_DialogInfo As MyDialogInfo)
    ' Each case only hides buttons; the ones it leaves alone keep whatever visibility
    ' CustomDialogWindow gave them. OKCancel leaves OK and Cancel, YesNo leaves Yes and No, and
    ' YesNoCancel leaves Yes, No and Cancel.
    Select Case p_DialogInfo.Buttons
      Case CustomDialogButtons.OK
        p_dlg._btnCancel.Visible = False
        p_dlg._btnNo.Visible = False
        p_dlg._btnYes.Visible = False

      Case CustomDialogButtons.OKCancel

        p_dlg._btnNo.Visible = False
        p_dlg._btnYes.Visible = False

      Case CustomDialogButtons.YesNo
        p_dlg._btnOK.Visible = False
        p_dlg._btnCancel.Visible = False
      Case CustomDialogButtons.YesNoCancel
        p_dlg._btnOK.Visible = False
      ' An undefined Buttons value throws before the default button is handled, so neither
      ' AcceptButton nor CancelButton is set.
      Case Else
        Throw New ArgumentOutOfRangeException(PG_ErrorImages.NameNotDefined, _
          p_DialogInfo.Buttons.ToString, PG_ErrorImages.EnumNotDefined)
    End Select

    ' set default button here, need to set AcceptButton, CancelButton
    ' based on which button is default
    Select Case p_DialogInfo.DefaultButton
      ' AcceptButton answers Enter, and CancelButton answers Escape (a hidden button does not).
      ' The Cancel case sets only AcceptButton, so no button answers Escape then. In every other
      ' case Cancel is the CancelButton.
      Case CustomDialogResults.Cancel
        p_dlg.AcceptButton = p_dlg._btnCancel
      Case CustomDialogResults.No
        p_dlg.AcceptButton = p_dlg._btnNo
        p_dlg.CancelButton = p_dlg._btnCancel
      ' No AcceptButton is set, so Enter picks no button. Every overload without a DefaultButton
      ' argument lands here.
      Case CustomDialogResults.None
        p_dlg.CancelButton = p_dlg._btnCancel
      ' This Select does not check DefaultButton against Buttons: with Buttons YesNo and
      ' DefaultButton OK, AcceptButton becomes the hidden OK button.
      Case CustomDialogResults.OK
        p_dlg.AcceptButton = p_dlg._btnOK
        p_dlg.CancelButton = p_dlg._btnCancel
      ' With Buttons YesNo and DefaultButton Yes, Enter answers Yes while CancelButton is the
      ' hidden Cancel button, so Escape chooses nothing.
      Case CustomDialogResults.Yes
        p_dlg.AcceptButton = p_dlg._btnYes
        p_dlg.CancelButton = p_dlg._btnCancel


      ' Any value outside these five cases throws after button visibility has already been set.
      Case Else
        Throw New ArgumentOutOfRangeException(PG_ErrorImages.NameNotDefined, _
          p_DialogInfo.DefaultButton.ToString, PG_ErrorImages.EnumNotDefined)

    End Select

  End Sub

  ''' <summary>
  ''' Takes every setting. Title and MessageHeading are used exactly as passed, with no MY_TITLE
  ''' fallback, as in every overload of seven or more arguments.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                        ByVal Title As String, _
                                        ByVal MessageHeading As String, _
                                        ByVal DetailMessageText As String, _
                                        ByVal Buttons As CustomDialogButtons, _
                                        ByVal Icon As CustomDialogIcons, _
                                        ByVal FooterText As String, _
                                        ByVal FooterIcon As CustomDialogIcons, _
                                        ByVal ButtonsDisabledDelay As Integer, _
                                        ByVal DefaultButton As CustomDialogResults) _
                                       As CustomDialogResults
    ' The None start value is always replaced by the dialog's result.
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Buttons = Buttons
    ' Only this overload and the one ending in ButtonsDisabledDelay set the delay; elsewhere it
    ' stays 0.
    objDialogInfo.ButtonsDisabledDelay = ButtonsDisabledDelay
    objDialogInfo.Caption = Title
    objDialogInfo.DefaultButton = DefaultButton
    objDialogInfo.FooterIcon = FooterIcon
    objDialogInfo.FooterText = FooterText
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' Same as the full overload but without a delay, which stays 0.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                        ByVal Title As String, _
                                        ByVal MessageHeading As String, _
                                        ByVal DetailMessageText As String, _
                                        ByVal Buttons As CustomDialogButtons, _
                                        ByVal Icon As CustomDialogIcons, _
                                        ByVal FooterText As String, _
                                        ByVal FooterIcon As CustomDialogIcons, _
                                        ByVal DefaultButton As CustomDialogResults) _
                                       As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Buttons = Buttons
    objDialogInfo.Caption = Title
    objDialogInfo.DefaultButton = DefaultButton
    objDialogInfo.FooterIcon = FooterIcon
    objDialogInfo.FooterText = FooterText
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' No footer arguments, so FooterText stays empty and the whole footer is hidden.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                          ByVal Title As String, _
                                          ByVal MessageHeading As String, _
                                          ByVal DetailMessageText As String, _
                                          ByVal Buttons As CustomDialogButtons, _
                                          ByVal Icon As CustomDialogIcons, _
                                          ByVal DefaultButton As CustomDialogResults) _
                                         As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Buttons = Buttons
    objDialogInfo.Caption = Title
    objDialogInfo.DefaultButton = DefaultButton
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' Without a DefaultButton argument, DefaultButton stays None.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                        ByVal Title As String, _
                                        ByVal MessageHeading As String, _
                                        ByVal DetailMessageText As String, _
                                        ByVal Buttons As CustomDialogButtons, _
                                        ByVal Icon As CustomDialogIcons, _
                                        ByVal FooterText As String, _
                                        ByVal FooterIcon As CustomDialogIcons, _
                                        ByVal ButtonsDisabledDelay As Integer) _
                                       As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Buttons = Buttons
    objDialogInfo.ButtonsDisabledDelay = ButtonsDisabledDelay
    objDialogInfo.Caption = Title
    objDialogInfo.FooterIcon = FooterIcon
    objDialogInfo.FooterText = FooterText
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' Without delay or DefaultButton, those keep their defaults of 0 and None.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                          ByVal Title As String, _
                                          ByVal MessageHeading As String, _
                                          ByVal DetailMessageText As String, _
                                          ByVal Buttons As CustomDialogButtons, _
                                          ByVal Icon As CustomDialogIcons, _
                                          ByVal FooterText As String, _
                                          ByVal FooterIcon As CustomDialogIcons) _
                                         As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Buttons = Buttons
    objDialogInfo.Caption = Title
    objDialogInfo.FooterIcon = FooterIcon
    objDialogInfo.FooterText = FooterText
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' First of the short overloads that fall back to MY_TITLE. DetailMessageText is absent, so the
  ''' details expander is hidden.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                           ByVal Title As String, _
                                           ByVal MessageHeading As String, _
                                           ByVal Buttons As CustomDialogButtons, _
                                           ByVal Icon As CustomDialogIcons) _
                                          As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.Buttons = Buttons
    ' Title and MessageHeading are ByVal, so replacing them here changes only the local copies.
    ' For example, a Title equal to PG_ErrorImages.String_Empty with the heading "Saved" gives the
    ' caption MY_TITLE and the heading "Saved".
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' No Buttons argument, so Buttons stays OK and only the OK button is shown.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                       ByVal Title As String, _
                                       ByVal MessageHeading As String, _
                                       ByVal DetailMessageText As String, _
                                       ByVal Icon As CustomDialogIcons) _
                                     As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function


  ''' <summary>
  ''' Icon only: an OK button, with no details and no footer.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                         ByVal Title As String, _
                                         ByVal MessageHeading As String, _
                                         ByVal Icon As CustomDialogIcons) As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionIcon = Icon
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)

    Return objDialogResult
  End Function

  ''' <summary>
  ''' No icon argument, so InstructionIcon stays None and the instruction image is hidden.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                      ByVal Title As String, _
                                      ByVal MessageHeading As String, _
                                      ByVal DetailMessageText As String, _
                                      ByVal Buttons As CustomDialogButtons) As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.Buttons = Buttons
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' Details with the OK button and no icon.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                        ByVal Title As String, _
                                        ByVal MessageHeading As String, _
                                        ByVal DetailMessageText As String) As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.AdditionalDetailsText = DetailMessageText
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

  ''' <summary>
  ''' Smallest overload: caption, heading and text, with every other setting at its MyDialogInfo
  ''' default. This gives a single OK button and no icons, details or footer.
  ''' </summary>
  Public Overloads Shared Function Show(ByVal MessageText As String, _
                                           ByVal Title As String, _
                                           ByVal MessageHeading As String) As CustomDialogResults
    Dim objDialogResult As CustomDialogResults = CustomDialogResults.None
    Dim objDialogInfo As New MyDialogInfo
    If Title = PG_ErrorImages.String_Empty Then
      Title = MY_TITLE
    End If
    If MessageHeading = PG_ErrorImages.String_Empty Then
      MessageHeading = MY_TITLE
    End If
    objDialogInfo.Caption = Title
    objDialogInfo.InstructionHeading = MessageHeading
    objDialogInfo.InstructionText = MessageText
    objDialogResult = _ShowCustomDialog(objDialogInfo)
    Return objDialogResult
  End Function

End Class
