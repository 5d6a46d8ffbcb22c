''' <summary>
''' The message box of the screens under the name the order book and the other books call it by.
''' </summary>
Partial Public Module ShowMessages

    Public Function ShowMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return ShowMessage(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjButtons, pobjIcon)
    End Function

    Public Function ShowMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return ShowMessage(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjIcon)
    End Function

End Module
