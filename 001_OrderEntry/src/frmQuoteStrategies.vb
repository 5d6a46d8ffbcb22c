''' <summary>
''' The window of the quote strategies (the spread legs that the automatic quote entry works). The
''' main window opens it and relays its ForceFullOrderSent replies; the broadcast subscription
''' keeps the tokens in TokenColl open while it is loaded. Nothing in the program registers a
''' strategy with it, so its list starts, and stays, empty.
''' </summary>
Public Class frmQuoteStrategies
    Inherits GUI.cmpForm

    ''' <summary>The tokens of the strategies' legs, which the market watch must not unsubscribe.</summary>
    Public Shared TokenColl As New ArrayList

    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    Friend WithEvents lvwStrategies As ListView

    Public Sub New()
        lvwStrategies = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        lvwStrategies.Columns.Add("Strategy", 160)
        lvwStrategies.Columns.Add("Token", 120)
        lvwStrategies.Columns.Add("Status", 100)
        Controls.Add(lvwStrategies)
        lvwStrategies.BringToFront()
        Name = "frmQuoteStrategies"
        MyText = "Quote Strategies"
        ClientSize = New Size(420, 260)
    End Sub

End Class
