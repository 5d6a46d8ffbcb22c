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

End Class
