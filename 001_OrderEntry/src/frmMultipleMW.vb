Imports GUI

''' <summary>
''' The window of several market watches side by side, as the other windows reach it: the market
''' watch list and the order and position books look for it among the open windows, and when a
''' watch is added, renamed or deleted it lists the user's watches again.
''' </summary>
Public Class frmMultipleMW
    Inherits cmpForm

    Friend WithEvents cmbMarketWatch As New cmpCombobox

    Public Sub New()
        cmbMarketWatch.Dock = DockStyle.Top
        cmbMarketWatch.DropDownStyle = ComboBoxStyle.DropDownList
        Controls.Add(cmbMarketWatch)
    End Sub

    ''' <summary>Lists the user's normal watches (type 1), as many as the user may open.</summary>
    Public Sub FillMarketWatchCombo()
        Dim intCount As Integer
        cmbMarketWatch.Items.Clear()
        For Each objMw As ZALRORO.LocalMarketWatch.MarketWatch In Global.큕.Globals.gcolMarketWatch
            intCount += 1
            If intCount <= Global.큕.Globals.gintMarketWatchCount AndAlso CDbl(objMw.Type) = 1 Then
                cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(objMw.Id), objMw.Name))
            End If
        Next
    End Sub

End Class
