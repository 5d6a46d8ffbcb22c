Imports System.ComponentModel
Imports Constants
Imports RecordSplitter
Imports Utilities
Imports Utilities.UtilitiesHelper

''' <summary>
''' The rest of the contract search: the state and texts its other parts share, the searches that
''' SearchContracts and FindScrip start (each fills the contracts list through the Add methods'
''' table), the pick that OK hands on, and the helpers of the reserve-active and repo searches.
''' </summary>
Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

#Region "Shared state"
    Private Const NULLSTR As String = ""
    ''' <summary>Joins the parts of a key of the expiry-date tables.</summary>
    Private Const SEARCH_RESULTS_SEPARATOR As String = General.SCRIP_DETAILS_KEY_SEPARATOR
    ''' <summary>The choices of the close-price box and the values the symbol look-up takes for them.</summary>
    Private Const MSG_ALL_CATEGORY As String = "All"
    Private Const MSG_REGULAR_TRADING As String = "Regular Trading"
    Private Const CONST_ALL_VALUE As String = General.ALL_OPTION_VALUE
    Private Const CLOSING_PRICE As String = "CLOSING_PRICE"
    ''' <summary>The search screen's frame in a stack trace.</summary>
    Private Const CONST_GET_SEARCH_SCREEN As String = "frmSearchContracts"

    ''' <summary>The table the Add methods write: titles on the first line, rows from the fifth.</summary>
    Private mstrBuilder As Text.StringBuilder
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    Private mblnSearchInProgress As Boolean
    Private mobjSelectedContracts As ScriptCollection
    Private mobjScriptDetailsScip As UtilityScript = UtilityScript.GetInstance
    Private objUtilityScripWhereData As UtilityScript = UtilityScript.GetInstance
    Private mSymbolnameFromQuickSearchScreen As Boolean
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>The reply the reserve-active search builds on its worker, shown when it completes.</summary>
    Private mStrResponse As Text.StringBuilder
    Private mBgwCopyScripsFromCache As BackgroundWorker
    Private mBusyWithCache As Boolean
    Private miStackExchange As Integer
    Private miStackMarketSegment As Integer
    Private mClosePressed As Boolean
    Private mUnhidden As Boolean

    ''' <summary>The search of the basket screens: exchange, market, id, instrument, symbol, expiry and what each adds.</summary>
    Private Class BasketSearchArgs
        Public Id1, Id2, Id3, Id4, Id5, Id6, Id7, Id8, Id9, Id10, Id11 As Object
    End Class
#End Region

#Region "Searches"
    ''' <summary>The equity search: the securities of a symbol, series and ISIN.</summary>
    Private Sub AddContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                             ByVal pstrSeries As String, ByVal pstrGroup As String, ByVal pstrISIN As String)
        mobjScriptCollection = UtilityScript.GetInstance.GetSecurities(pintExchangeId, pintMarketId, pstrGroup, NULLSTR, pstrSymbol, NULLSTR, pstrSeries)
        PopulateOptionListView(pintExchangeId, pintMarketId)
        AddContracts(pintExchangeId, mobjScriptCollection, pintMarketId)
        ShowContracts()
    End Sub

    ''' <summary>The repo search: the contracts of a maturity date and the repo selector's symbol and security type.</summary>
    Private Sub AddContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrExpiryDate As String, _
                             ByVal pobjRepoSelector As ContractSelector.REPOContractSelector)
        mobjScriptCollection = UtilityScript.GetInstance.SearchScripts(pintExchangeId, pintMarketId, pobjRepoSelector.Symbol, _
                                                                       pobjRepoSelector.SecurityType, pstrExpiryDate)
        PopulateOptionListView(pintExchangeId, pintMarketId)
        AddContractsZALVITROEgrSlb(pintExchangeId, mobjScriptCollection, pintMarketId)
        ShowContracts()
    End Sub

    ''' <summary>
    ''' The derivative, debt and SLB search: the contracts of an instrument, option type, expiry,
    ''' symbol and strike. Company name, capacity group and call option are no columns of the masters.
    ''' </summary>
    Private Sub AddContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, _
                             ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String, _
                             ByVal pstrCompanyName As String, ByVal pstrCapacityGroup As String, ByVal pstrStrikePrice As String, _
                             ByVal pstrCallOption As String, ByVal pobjUnused As Object)
        mobjScriptCollection = UtilityScript.GetInstance.SearchScripts(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, _
                                                                       pstrExpiryDate, pstrStrikePrice, pstrOptionType)
        PopulateOptionListView(pintExchangeId, pintMarketId)
        If pintMarketId = CInt(General.MKT_DEBT_VALUE) Then
            AddContractsBSEBOND(mobjScriptCollection)
        Else
            For Each lobjContract As ContractBase In mobjScriptCollection
                ' The nine columns of the header: id, instrument, expiry, symbol, company, strike,
                ' option type, token and lot.
                mstrBuilder.Append(String.Join(GUI.Constants.COLUMN_SEPERATOR, New String() {CStr(lobjContract.Id), lobjContract.InstrumentName, _
                    lobjContract.DisplayExpiryDate, lobjContract.Symbol, lobjContract.Name, CStr(lobjContract.DisplayStrikePrice), _
                    lobjContract.OptionType, CStr(lobjContract.Token), CStr(lobjContract.BoardLotQuantity)}))
                mstrBuilder.Append(GUI.Constants.ROW_TERMINATOR)
            Next
        End If
        ShowContracts()
    End Sub

    ''' <summary>
    ''' Shows the Add methods' table in the contracts list, which reads a reply: a status record,
    ''' the column names, types, widths and positions, then the rows.
    ''' </summary>
    Private Sub ShowContracts()
        Dim lstrLines() As String = mstrBuilder.ToString.Split(New String() {GUI.Constants.ROW_TERMINATOR}, StringSplitOptions.None)
        Dim lstrTitles() As String = lstrLines(0).Substring(GUI.Constants.COLUMN_SEPERATOR.Length).Split(GUI.Constants.COLUMN_SEPERATOR.Chars(0))
        Dim lobjRows As List(Of String) = (From lstrLine In lstrLines.Skip(4) Where lstrLine.Length > 0 _
                                           Select lstrLine.Replace(GUI.Constants.COLUMN_SEPERATOR, FieldDelimiter)).ToList
        Dim lobjReply As New List(Of String) From {String.Join(FieldDelimiter, {"0", "", CStr(lobjRows.Count), CStr(lstrTitles.Length), "-1"}), _
            String.Join(FieldDelimiter, lstrTitles), String.Join(FieldDelimiter, lstrTitles.Select(Function(t) "S")), _
            String.Join(FieldDelimiter, lstrTitles.Select(Function(t) "80")), String.Join(FieldDelimiter, Enumerable.Range(0, lstrTitles.Length))}
        lobjReply.AddRange(lobjRows)
        lvwContracts.SetMessage(String.Join(RecordDelimiter, lobjReply))
    End Sub

    ''' <summary>The contracts of the chosen rows (their first cell is the contract's id), from the last search.</summary>
    Private Sub doPopulateResult()
        mScripts = New ScriptCollection
        For Each litm As ListViewItem In gridSearchResults.SelectedItems
            For Each lobjScript As IScript In mobjScriptCollection
                If CStr(lobjScript.Id) = litm.Text.Trim Then mScripts.Add(lobjScript)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The reserve-active search: the reply's scrip codes are kept, and the worker looks the
    ''' contracts of the chosen exchange, market and parts up and builds the list's reply.
    ''' </summary>
    Private Sub SearchScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSeries As String, _
                             ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String, _
                             ByVal pstrISIN As String, ByVal pstrGroup As String, ByVal pstrMarketType As String, _
                             ByVal pstrReservedFlag As String, ByVal pstrScripDetails As String)
        If mBusyWithCache Then Exit Sub
        loadReservedActiveScripsToCollection(pstrScripDetails)
        mStrResponse = New Text.StringBuilder(String.Join(RecordDelimiter, {"0||0|5|-1", "ID|TOKEN|SYMBOL|NAME|INSTRUMENT", _
                                                                           "S|S|S|S|S", "80|80|80|80|80", "0|1|2|3|4"}) & RecordDelimiter)
        mBusyWithCache = True
        mBgwCopyScripsFromCache = New BackgroundWorker
        AddHandler mBgwCopyScripsFromCache.DoWork, AddressOf BackgroundWorker_DoWork
        AddHandler mBgwCopyScripsFromCache.RunWorkerCompleted, AddressOf BackgroundWorker_RunWorkerCompleted
        Me.Cursor = Cursors.WaitCursor
        mBgwCopyScripsFromCache.RunWorkerAsync(New DoWorkCopyArgs With {.iExchange = pintExchangeId, .iMarketSegment = pintMarketId, _
            .strSeries = pstrSeries, .strOptionType = pstrOptionType, .strExpiryDate = pstrExpiryDate, .strSymbol = pstrSymbol, _
            .strGroup = pstrGroup, .strReservedFlg = pstrReservedFlag})
    End Sub

    ''' <summary>Adds the rows of the worker's contracts to its reply, each ended by the record delimiter.</summary>
    Private Sub ReportProgress(ByVal pintExchangeId As Integer, ByVal pobjScripts As ScriptCollection, ByVal pintMarketId As Integer)
        If pobjScripts Is Nothing Then Exit Sub
        For Each lobjScript As IScript In pobjScripts
            Dim lobjContract As ContractBase = TryCast(lobjScript, ContractBase)
            mStrResponse.Append(String.Join(FieldDelimiter, {CStr(lobjScript.Id), CStr(lobjScript.Token), lobjScript.Symbol, lobjScript.Name, _
                                                             If(lobjContract Is Nothing, NULLSTR, lobjContract.InstrumentName)}) & RecordDelimiter)
        Next
    End Sub

    Private Sub ReportProgressSecurities(ByVal pintExchangeId As Integer, ByVal pobjScripts As ScriptCollection, ByVal pintMarketId As Integer)
        ReportProgress(pintExchangeId, pobjScripts, pintMarketId)
    End Sub

    Private Sub ReportProgressDebt(ByVal pobjScripts As ScriptCollection)
        ReportProgress(0, pobjScripts, 0)
    End Sub

    Private Sub ReportProgressRepo(ByVal pintExchangeId As Integer, ByVal pobjScripts As ScriptCollection, ByVal pintMarketId As Integer)
        ReportProgress(pintExchangeId, pobjScripts, pintMarketId)
    End Sub

    ''' <summary>Shows the basket search's progress in the form's totals line.</summary>
    Private Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        sbarTotal.Text = CStr(e.ProgressPercentage)
    End Sub
#End Region

#Region "Toggled lists"
    ''' <summary>The call option and repo type belong to the SLB market only.</summary>
    Private Sub ToggleSlbParameters()
        Dim lblnSlb As Boolean = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = General.MKT_SLB_VALUE
        cboCallOption.Visible = lblnSlb
        lblRepoType.Visible = lblnSlb
        cboRepoType.Visible = lblnSlb
    End Sub

    ''' <summary>A new contract type starts from empty underlyings and expiry and all chain codes.</summary>
    Private Sub ClearToggleParameters()
        cboUnderlying.Items.Clear()
        cboUnderlyingIndex.Items.Clear()
        cboExpiryDate.Text = Nothing
        cboChainCode.Text = General.CHAIN_CODE_ALL
        ToggleSlbParameters()
    End Sub

    ''' <summary>The underlyings of the chosen ZALVITRO derivative or currency market: its symbols.</summary>
    Private Sub FillMarketsOnZALVITRO()
        cboUnderlying.Items.Clear()
        cboUnderlying.Items.AddRange(UtilityScript.GetInstance.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), _
                                                                                CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))))
    End Sub

    Private Sub FillSlbSettlementTypes()
        ucRepoContractSelector.SetSettlementType = UtilityScript.GetInstance.GetScriptRepoSettlementTypes( _
            CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), General.ALL_OPTION_VALUE)
    End Sub

    Private Sub FillSlbRepoExpiryDates()
        ucRepoContractSelector.SetExpiryDates = UtilityScript.GetInstance.GetScriptRepoExpiryDates( _
            CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)))
    End Sub

    Private Sub PopulateCapacityGroupBox()
        FillGroupForSearchingScripResultFromExchangeComboBox()
    End Sub
#End Region

End Class
