''' <summary>
''' The message box of the screens: the text under the title, over the window it belongs to, with
''' the buttons and icon asked for; the heading (the asking window's caption) is not repeated. A
''' failure is logged as well as shown.
''' </summary>
Public Module ShowMessages

    ''' <summary>A failure of the screen: written to the log and shown under the title.</summary>
    Public Sub HandleException(ByVal pstrTitle As String, ByVal pstrWhere As String, ByVal pobjError As Exception)
        Infrastructure.Logger.WriteLog(pstrWhere & ": " & pobjError.Message)
        MessageBox.Show(pobjError.Message, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub ShowErrorMessage(ByVal pstrTitle As String, ByVal pstrMessage As String, ByVal pobjError As Exception)
        Infrastructure.Logger.WriteLog(pstrMessage & " " & pobjError.Message)
        MessageBox.Show(pstrMessage & " " & pobjError.Message, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Module

''' <summary>
''' The screens' message box beside the main window's (one module, so that the calls meet one
''' set of overloads).
''' </summary>
Partial Public Module Settings

    Public Function ShowMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrText, pstrTitle, pobjButtons, pobjIcon)
    End Function

    Public Function ShowMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrText, pstrTitle, MessageBoxButtons.OK, pobjIcon)
    End Function

    Public Function ShowMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrText, pstrTitle, pobjButtons, pobjIcon)
    End Function

End Module
