''' <summary>
''' A form whose constructor only builds its designer components, plus a field-only record holding a
''' script, a quantity and two order-side strings.
''' </summary>
Public Class BOWSplashScreen
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

Public Class BasketOrderInfo
    Public lobjIScript As Utilities.IScript
    Public lintQty As Integer
    Public lstrBuySell As String
    Public lstrIntraDel As String
End Class
