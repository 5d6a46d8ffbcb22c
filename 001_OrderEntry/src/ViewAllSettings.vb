' Fills a list view with the logged-in user's saved settings, one list row per table row. The Load
' handler reads the settings table into a DataTable and walks columns 1 to 30 of each row. Column
' 1 is a packed record that mappingExchangeMarket splits into exchange, market and buy/sell codes
' and turns into display text through ByRef outputs. Any error while building rows is shown in a
' message box, and rows added before the error stay in the list.
Imports RecordSplitter
Imports Finisar.SQLite
Imports System
Imports System.Data

Imports System.Windows.Forms
Public Class ViewAllSettings
    Dim mConnection As SQLiteConnection
    ''' <summary>
    ''' mappingExchangeMarket gives a code equal to ALL_VALUE the text in ALL_STR; both are public,
    ''' so other code can set them before the form loads.
    ''' </summary>
    Public ALL_VALUE As String = ""
    Public ALL_STR As String = ""

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The adapter uses mConnection, which is the connection passed to UserSettings.OpenTable
    ''' together with the logged-in user's id.
    ''' </summary>
    Private Sub ViewAllSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UserSettings.OpenTable(mConnection, gobjUtilityLoginDetails.UserId)
        Dim _selectAdapter As New SQLiteDataAdapter("", mConnection)
        Dim _selectDataTable As DataTable = New DataTable
        _selectAdapter.Fill(_selectDataTable)

        ' Clearing the list first means only rows from this fill are shown.
        ListView1.Items.Clear()
        Try
            Dim ListVwItemSelected As New ListViewItem()

            For Each selectedRow As DataRow In _selectDataTable.Rows
                Dim strExchange As String = "All"
                Dim strExchangeTbl As String = "All"
                Dim strMarket As String = "All"
                Dim strMarketTbl As String = "All"
                ' Column 0 is never read, and columns 1 to 30 must exist, or Item(I) throws and
                ' the catch block ends the fill. Each row yields the item text plus 31 subitems: 2
                ' from column 1 and one from each of columns 2 to 30.
                For I As Integer = 1 To 30
                    If (I = 1) Then
                        ' The "All" defaults above are passed ByRef, so any code that
                        ' mappingExchangeMarket does not recognise is shown as "All".
                        strExchange = selectedRow.ItemArray(I).ToString
                        mappingExchangeMarket(strExchange, strExchangeTbl, strMarket, strMarketTbl)
                        ListVwItemSelected = ListView1.Items.Add(strExchangeTbl)
                        ListVwItemSelected.SubItems.Add(strMarket)
                        ListVwItemSelected.SubItems.Add(strMarketTbl)
                    ElseIf (I = 10) Then
                        ' CDbl throws on text that is not numeric, such as an empty or DBNull
                        ' value. That exception stops the remaining rows from loading.
                        If CDbl(selectedRow.Item(10).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 9) Then
                        If CDbl(selectedRow.Item(9).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 13) Then
                        If CDbl(selectedRow.Item(13).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 14) Then
                        If CDbl(selectedRow.Item(14).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 15) Then
                        If CDbl(selectedRow.Item(15).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 16) Then
                        If CDbl(selectedRow.Item(16).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    ElseIf (I = 23) Then
                        If CDbl(selectedRow.Item(23).ToString) = 1 Then
                            ListVwItemSelected.SubItems.Add("")
                        Else
                            ListVwItemSelected.SubItems.Add("")
                        End If
                    Else
                        ' Columns without special handling are shown as their raw text.
                        ListVwItemSelected.SubItems.Add(selectedRow.Item(I).ToString)
                    End If
                Next
            Next
        Catch ex As Exception
            ' The message shows only the exception text. Rows and subitems added before the
            ' failure stay in the list.
            ShowMessage(Me, ex.Message, gstrMyTitle, Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Turns one packed record into display names by filling the caller's ByRef strings. Select
    ''' Case uses the first Case that matches, and an unmatched code leaves the caller's value
    ''' unchanged.
    ''' </summary>
    Private Function mappingExchangeMarket(ByVal strText As String, ByRef strExchangeTbl As String, ByRef strMarket As String, ByRef strMarketTbl As String) As Boolean

        ' RecordHelper splits strText; fields 0, 1 and 2 of record 0 hold the exchange, market and
        ' buy/sell codes.
        Dim objRecordHelper As RecordHelper = New RecordHelper(strText)
        Dim strExchange As String = CStr(objRecordHelper.getField(0, 0))
        Dim strMarket1 As String = CStr(objRecordHelper.getField(0, 1))
        Dim strBuySell As String = CStr(objRecordHelper.getField(0, 2))

        Select Case strExchange
            Case ALL_VALUE : strExchangeTbl = ALL_STR
            Case Constants.General.EX_ZALVITRO_VALUE : strExchangeTbl = Constants.General.EX_ZALVITRO
            Case Constants.General.EX_NSE_VALUE : strExchangeTbl = Constants.General.EX_NSE
            Case Constants.General.EX_NCDEX_VALUE : strExchangeTbl = Constants.General.EX_NCDEX
            Case Constants.General.EX_NMCE_VALUE : strExchangeTbl = Constants.General.EX_NMCE
            Case Constants.General.EX_MCX_VALUE : strExchangeTbl = Constants.General.EX_MCX
            Case Constants.General.EX_DGCX_VALUE : strExchangeTbl = Constants.General.EX_DGCX
            Case Constants.General.EX_USE_VALUE : strExchangeTbl = Constants.General.EX_USE
            Case Constants.General.EX_BSEINX_VALUE : strExchangeTbl = Constants.General.EX_BSEINX
        End Select

        ' The result goes to the ByRef strMarket, while strMarket1 holds the raw code read from
        ' the record.
        Select Case strMarket1
            Case Constants.General.MKT_EQUITY_VALUE : strMarket = Constants.General.MKT_EQUITY
            Case Constants.General.MKT_DERIVATIVE_VALUE : strMarket = Constants.General.MKT_DERIVATIVE
            Case Constants.General.MKT_COMMODITIES_VALUE : strMarket = Constants.General.MKT_COMMODITIES
            Case Constants.General.MKT_CURRENCY_VALUE : strMarket = Constants.General.MKT_CURRENCY
            Case Constants.General.MKT_EGR_VALUE : strMarket = Constants.General.MKT_EGR
            Case Constants.General.MKT_SLB_VALUE : strMarket = Constants.General.MKT_SLB
            Case Constants.General.MKT_OFS_VALUE : strMarket = Constants.General.MKT_OFS
            Case Constants.General.MKT_DEBT_VALUE : strMarket = Constants.General.MKT_DEBT
            Case Constants.General.MKT_REPO_VALUE : strMarket = Constants.General.MKT_REPO
            Case Constants.General.MKT_ITP_VALUE : strMarket = Constants.General.MKT_ITP
            Case ALL_VALUE : strMarket = Me.ALL_STR
        End Select

        ' The buy/sell text goes into strMarketTbl, which the caller shows as the third column.
        Select Case strBuySell
            Case Constants.General.BUY_VALUE : strMarketTbl = Constants.General.BUY
            Case Constants.General.SELL_VALUE : strMarketTbl = Constants.General.SELL
            Case ALL_VALUE : strMarketTbl = Me.ALL_STR
        End Select


        ' The function returns True on every path, so callers cannot use the result to detect an
        ' unmapped code.
        Return True

    End Function

End Class
