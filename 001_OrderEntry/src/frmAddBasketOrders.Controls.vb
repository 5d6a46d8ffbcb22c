''' <summary>
''' The controls that the screen's code works with and that no designer file of it declares, each
''' made when the screen is.
''' </summary>
Partial Public Class frmAddBasketOrders

    Friend WithEvents CheckBoxForeColorBlue As New GUI.cmpCheckbox
    Friend WithEvents CheckBoxForeColorGreen As New GUI.cmpCheckbox
    Friend WithEvents CheckBoxForeColorRed As New GUI.cmpCheckbox

End Class
