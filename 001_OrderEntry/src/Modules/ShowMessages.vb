''' <summary>
''' The message box of the screens: the text under the title, over the window it belongs to, with
''' the buttons and icon asked for; the heading (the asking window's caption) is not repeated.
''' </summary>
Public Module ShowMessages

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
