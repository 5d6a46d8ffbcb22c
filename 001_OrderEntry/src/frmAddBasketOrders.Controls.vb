''' <summary>
''' The controls that the screen's code works with and that no designer file of it declares, each
''' made when the screen is.
''' </summary>
Partial Public Class frmAddBasketOrders


End Class
