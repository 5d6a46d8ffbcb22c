''' <summary>
''' The cash market's exchange limits. Its first tab holds the trading member limit window
''' (frmExchTrdMemLimtMod), which views and sets a member's limit on the server; the main window
''' takes the streak-sector tab away for the equity exchanges. Nothing in the program says what
''' that tab holds, so it stands empty.
''' </summary>
Public Class frmCMExchangeLimit
    Inherits GUI.cmpForm

    Friend WithEvents tbControl As TabControl
    Friend WithEvents tbpTradingMember As TabPage
    Friend WithEvents tbpStreakSector As TabPage
    Private mfrmTradingMember As frmExchTrdMemLimtMod

    Public Sub New()
        tbControl = New TabControl With {.Dock = DockStyle.Fill}
        tbpTradingMember = New TabPage("Trading Member")
        tbpStreakSector = New TabPage("Streak Sector")
        tbControl.TabPages.AddRange(New TabPage() {tbpTradingMember, tbpStreakSector})
        Controls.Add(tbControl)
        tbControl.BringToFront()
        mfrmTradingMember = New frmExchTrdMemLimtMod With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .Dock = DockStyle.Fill}
        mfrmTradingMember.setParentForm = Me
        tbpTradingMember.Controls.Add(mfrmTradingMember)
        mfrmTradingMember.Show()
        Name = "frmCMExchangeLimit"
        MyText = "Exchange Limit"
        ClientSize = New Size(560, 380)
    End Sub

End Class
