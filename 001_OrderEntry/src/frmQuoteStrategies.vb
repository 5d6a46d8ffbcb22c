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

    ''' <summary>
    ''' The main window's refresh of the user group: each record updates the row of its strategy (its
    ''' first field), or adds one, with the record's fields in the list's columns.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        For lintRecord As Integer = 0 To pobjRecordHelper.numberOfRecords() - 1
            Dim lstrFields() As String = pobjRecordHelper.getRecord(lintRecord)
            If lstrFields Is Nothing OrElse lstrFields.Length = 0 Then Continue For
            Dim lobjItem As ListViewItem = lvwStrategies.Items(lstrFields(0))
            If lobjItem Is Nothing Then lobjItem = lvwStrategies.Items.Add(lstrFields(0), lstrFields(0), -1)
            For lintColumn As Integer = 1 To Math.Min(lstrFields.Length, lvwStrategies.Columns.Count) - 1
                If lobjItem.SubItems.Count <= lintColumn Then lobjItem.SubItems.Add(lstrFields(lintColumn)) Else lobjItem.SubItems(lintColumn).Text = lstrFields(lintColumn)
            Next
        Next
    End Sub

End Class
