Partial Public Class frmNewMW

    ''' <summary>
    ''' A value of the selected row: its token, exchange id and market id from the row's key, its
    ''' exchange and market names from those ids, any other field by its name from the row.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim larrKeys As String() = getCurrentKeys()
        If larrKeys Is Nothing OrElse larrKeys(0) Is Nothing OrElse pstrName Is Nothing Then Return Nothing
        Dim larrKey As String() = larrKeys(0).Split(Constants.General.KEY_SEPERATOR_CHR)
        Select Case pstrName.Trim.ToUpper
            Case "TOKEN" : Return larrKey(0)
            Case "EXCHANGEID" : Return larrKey(1)
            Case "MARKETID" : Return larrKey(2)
            Case "EXCHANGE" : Return ZALRORO.DataHandler.objDataHandler.GetExchangeString(larrKey(1))
            Case "MARKET" : Return ZALRORO.DataHandler.objDataHandler.GetMarketString(larrKey(2))
        End Select
        Dim lobjRow As Object = mainWindow.dataGridViewInVM.SelectedItem
        Dim lobjProperty As Reflection.PropertyInfo = lobjRow.GetType().GetProperty(pstrName.Trim, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        Return If(lobjProperty Is Nothing, Nothing, lobjProperty.GetValue(lobjRow))
    End Function

    ''' <summary>
    ''' The keys the market watch window gets go to the main window's key map, as Ctrl+W does from
    ''' ProcessCmdKey.
    ''' </summary>
    Private Sub frmNewMW_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Not e.Handled Then frmMDI.CallKeyMappedFunction(e)
    End Sub

    ''' <summary>The keys of the hosted grid take the same way as the window's own.</summary>
    Friend Sub KeyDownMW(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
        Dim lintKey As Keys = CType(System.Windows.Input.KeyInterop.VirtualKeyFromKey(e.Key), Keys)
        Dim lobjModifiers As System.Windows.Input.ModifierKeys = System.Windows.Input.Keyboard.Modifiers
        If lobjModifiers.HasFlag(System.Windows.Input.ModifierKeys.Control) Then lintKey = lintKey Or Keys.Control
        If lobjModifiers.HasFlag(System.Windows.Input.ModifierKeys.Shift) Then lintKey = lintKey Or Keys.Shift
        If lobjModifiers.HasFlag(System.Windows.Input.ModifierKeys.Alt) Then lintKey = lintKey Or Keys.Alt
        Dim lobjArgs As New KeyEventArgs(lintKey)
        frmNewMW_KeyDown(Me, lobjArgs)
        e.Handled = lobjArgs.Handled
    End Sub

End Class
