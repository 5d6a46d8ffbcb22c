' Hosts a trading-rights list control and pairs it with a new frmTradingRights form, linking the
' two both ways. When this form closes, it raises two events so that the list control and the
' paired form each learn that their parent is closing.
Imports a
Imports System.ComponentModel

Partial Public Class frmListTradingRights
    Inherits GUI.cmpForm
    Public Event FormClosing1()
    Public Event FormClosing2()
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeListTradingRights()
    End Sub
    Private Sub InitializeListTradingRights()
        ctlListTradingRights.GetParentForm = Me 'in order for the cancel button to close properly
        ctlListTradingRights.IsMdiChild = True
        ctlListTradingRights.ProfileVisible = fn.Constants.showProfiles
        ' Each instance of this form creates its own paired form.
        Dim TradingRightsForm As New frmTradingRights
        AddHandler FormClosing1, AddressOf ctlListTradingRights.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf TradingRightsForm.ParentFormClosing
        ctlListTradingRights.CalledForm = TradingRightsForm
        ' The paired form and the list control each hold a reference to the other.
        TradingRightsForm.ListTradingRights = ctlListTradingRights
        ctlListTradingRights.TradingRights = TradingRightsForm.TradingRightsControl
        ctlListTradingRights.TradingRights.ProfileVisible = fn.Constants.showProfiles
        ctlListTradingRights.setThemeColors(gintFontR, gintFontG, gintFontB)
    End Sub
    Private Sub frmListTradingRights_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The list control is told first, then the paired form.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()

    End Sub

End Class
