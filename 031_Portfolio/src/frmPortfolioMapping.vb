' Shows one account's arbitrage portfolios in a picker. Choosing one fills the upper list with
' that portfolio's transactions. It fills the lower list with cash and future prices for the
' tokens read from the portfolio's detail lines. Load fills the picker and selects the first
' entry, which raises the selection event that does all the fetching.
Imports CommonDialog

''' <summary>
''' The arbitrage portfolios of an account and how they map: for the portfolio chosen, its
''' transactions against the other portfolios (ArbitrageTransaction.List) and the cash and future
''' prices of its lines' tokens (ArbitrageTransaction.GetListOfCashAndFuturePrice).
''' </summary>
Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Field position passed to getField to read each detail line's token.
    ''' </summary>
    Private Const TOKEN_FIELD As Integer = 6
    Private WithEvents cboPortfolios As New GUI.cmpCombobox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly lstTransactions As New InheritedList.InheritedList With {.Dock = DockStyle.Fill}
    Private ReadOnly lstPrices As New InheritedList.InheritedList With {.Dock = DockStyle.Bottom, .Height = 140}

    Public ReadOnly Property AccountNo As String

    Public Sub New(ByVal pstrAccountNo As String)
        MyBase.New()
        AccountNo = pstrAccountNo
        Text = "Portfolio Mapping " & pstrAccountNo
        ClientSize = New Size(640, 420)
        ' The Fill list is added first because docking lays out the last-added controls first: the
        ' combo takes the top, the price list the bottom, and this list the rest.
        Controls.Add(lstTransactions)
        Controls.Add(lstPrices)
        Controls.Add(cboPortfolios)
    End Sub

    Private Sub frmPortfolioMapping_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ArbitragePortfolio.ListShared(cboPortfolios, Nothing, Nothing)
            ' Moving the selection from none to 0 raises SelectedIndexChanged, which loads the
            ' first portfolio; with no items nothing is loaded.
            If cboPortfolios.Items.Count > 0 Then cboPortfolios.SelectedIndex = 0
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        End Try
    End Sub

    Private Sub cboPortfolios_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPortfolios.SelectedIndexChanged
        Dim lobjPortfolio As ArbitragePortfolio = TryCast(cboPortfolios.SelectedItem, ArbitragePortfolio)
        If lobjPortfolio Is Nothing Then Return
        Try
            Cursor = Cursors.WaitCursor
            ' Transactions are shown before the details are fetched, so a failure further down
            ' leaves them updated while the price list keeps its earlier content.
            lstTransactions.SetMessage(ArbitrageTransaction.List(CStr(lobjPortfolio.ID)))
            Dim lobjDetails As RecordSplitter.RecordHelper = ArbitragePortfolioDetails.ListPortfolioDetails(CStr(lobjPortfolio.ID))
            Dim lobjTokens As New List(Of String)
            For lintRow As Integer = Global.Constants.General.ROW_DATA_START To lobjDetails.records.Length - 1
                lobjTokens.Add(lobjDetails.getField(lintRow, TOKEN_FIELD))
            Next
            ' Tokens are joined by commas, e.g. 101 and 205 give 101,205; with no data rows the
            ' request carries no tokens.
            lstPrices.SetMessage(ArbitrageTransaction.GetListOfCashAndFuturePrice(String.Join(",", lobjTokens)))
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Stop)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
