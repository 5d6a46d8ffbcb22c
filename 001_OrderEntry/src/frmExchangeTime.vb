''' <summary>
''' The exchange time window that the Exchange Time menu opens: it shows the ExchangeTime clock.
''' </summary>
Public Class frmExchangeTime
    Inherits GUI.cmpForm

    Friend WithEvents ctlExchangeTime As ExchangeTime

    Public Sub New()
        ctlExchangeTime = New ExchangeTime()
        ctlExchangeTime.Dock = DockStyle.Fill
        Name = "frmExchangeTime"
        Text = "Exchange Time"
        ClientSize = ctlExchangeTime.Size
        Controls.Add(ctlExchangeTime)
    End Sub
End Class
