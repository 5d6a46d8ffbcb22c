' Drives a contract search form for baskets: exchange and market choices decide which controls
' show, and which contract lists are loaded from either the business-logic script details or
' SQLite-backed helpers. IBasketManagement_OnExchangeCombo is the hub. It reads the two combos,
' sets visibility through UpdateControlsToggleContractType, then loads choices through
' IBasketManagement_AddContracts or IBasketManagement_AddRepoContracts. The outer-class entry
' points run AddContracts on the UI thread, then hand a BasketSearchArgs to the BackgroundWorker
' created in Load, so Load must run before them. btnOK_Click raises the selection events with
' mScripts after doPopulateResult.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports CommonDialog
Imports GUI
Imports ExpiryDateControl
Imports ContractSelector

Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Read by btnOK_Click right after doPopulateResult and cleared once the selection events are
    ''' raised, so each OK press starts from an empty collection.
    ''' </summary>
    Private mScripts As Utilities.ScriptCollection
    ''' <summary>
    ''' Handed unchanged to every SearchEventArgs this form raises, on OK and on the interface clear
    ''' alike.
    ''' </summary>
    Private mCallBack As Object
    ''' <summary>
    ''' Assigned only in Load, and only when mblIsScriptFetchFromSQLite is true.
    ''' </summary>
    Private oSqlConn As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Chooses the contract data source: when true, Load creates the SQLite helpers, and
    ''' AddContracts fetches expiry dates and instrument names through mobjUtilityScritSql instead
    ''' of BusinessLogic.ScriptDetails.
    ''' </summary>
    Private mblIsScriptFetchFromSQLite As Boolean
    ''' <summary>
    ''' addScripts appends to this builder without creating or clearing it, so it must already
    ''' exist, and records pile up across calls until another part of the class resets it.
    ''' </summary>
    Private sb As System.Text.StringBuilder
    ''' <summary>
    ''' Passed with mScripts and mCallBack into each SearchEventArgs.
    ''' </summary>
    Private m_script_set_id As String
    ''' <summary>
    ''' Shared setters store into shared fields, so one assignment serves every instance of the
    ''' form.
    ''' </summary>
    Public Shared WriteOnly Property ZALVITRO_EQ_Symbols() As String()
        Set(ByVal value As String())
            mobjZALVITRO_EQ_Symbols = value
        End Set
    End Property
    ''' <summary>
    ''' IBasketManagement_AddContracts binds this array to cmbSearch for ZALVITRO equity; until it
    ''' is set, cmbSearch gets Nothing.
    ''' </summary>
    Public Shared WriteOnly Property ZALVITRO_EQ_CompanyNames() As String()
        Set(ByVal value As String())
            mobjZALVITRO_EQ_CompanyNames = value
        End Set
    End Property
    Public Shared WriteOnly Property NSE_EQ_Symbols() As String()
        Set(ByVal value As String())
            mobjNSE_EQ_Symbols = value
        End Set
    End Property
    ''' <summary>
    ''' Used by AddContracts for equity on every exchange other than ZALVITRO.
    ''' </summary>
    Public Shared WriteOnly Property NSE_EQ_CompanyNames() As String()
        Set(ByVal value As String())
            mobjNSE_EQ_CompanyNames = value
        End Set
    End Property
    ''' <summary>
    ''' Load calls EMS on this at once, so it must be assigned before any instance is shown, or Load
    ''' raises a NullReferenceException.
    ''' </summary>
    Public Shared Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As Utilities.BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property
    ''' <summary>
    ''' Order matters here: combos are filled before SetContractType and the OFS removal, and the
    ''' BackgroundWorker must exist before any outer-class entry point calls RunWorkerAsync.
    ''' </summary>
    Private Sub frmSearchContracts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set exchanges combo
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        'Set markets combo
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        SetContractType()
        ' Removing an item that is not in the list does nothing, so this is harmless when EMS did
        ' not add OFS.
        cboMarket.Items.Remove(Constants.General.MKT_OFS)
        Me.AcceptButton = btnOK
        cboChainCode.Text = Constants.General.CHAIN_CODE_ALL
        Call ToggleSlbParameters()
        '
        mobjBackGroundWorker = New BackgroundWorker
        ' Progress reporting is switched on so the ProgressChanged handler wired below can receive
        ' updates from DoWork.
        mobjBackGroundWorker.WorkerReportsProgress = True
        AddHandler mobjBackGroundWorker.DoWork, AddressOf backgroundWorker_DoWork
        AddHandler mobjBackGroundWorker.ProgressChanged, AddressOf backgroundWorker_ProgressChanged
        AddHandler mobjBackGroundWorker.RunWorkerCompleted, AddressOf backgroundWorker_RunWorkerCompleted
        gridSearchResults.ScreenId = 1007
        cboExchange.Focus()
        ' The SQLite helpers are fetched only here, so mobjUtilityScritSql stays unset when the
        ' flag is false, and AddContracts then never reaches it.
        If (mblIsScriptFetchFromSQLite) Then
            mobjUtilityScritSql = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
            mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
            oSqlConn = Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection
        End If

        ucRepoContractSelector.blnIsSearchContracts = True

    End Sub

    ''' <summary>
    ''' Picks the first contract type when there is any; with an empty list the combo's enabled
    ''' state and selection are left as they were.
    ''' </summary>
    Public Sub SetContractType()
        If cboContractType.Items.Count > 0 Then
            cboContractType.Enabled = True
            cboContractType.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the lists that depend on the chosen exchange and market. First the equity company
    ''' names, then the expiry table from mobjUtilityScip keyed by the combos, then for non-equity
    ''' the instrument names, expiry dates, option types, and ZALVITRO or SLB extras. The guards
    ''' read the combos' text, while the later branches use the integer arguments.
    ''' </summary>
    Private Sub IBasketManagement_AddContracts(ByVal exchangeId As Integer, ByVal marketId As Integer)
        ' Double buffering is turned on before the many combo rebinds below.
        Me.DoubleBuffered = True
        ' Any exchange other than ZALVITRO gets the NSE company names. Until the shared setters have
        ' run, cmbSearch receives Nothing.
        If (marketId = Constants.General.MKT_EQUITY_VALUE) Then
            If (exchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                cmbSearch.ChoiceswithBlank = mobjZALVITRO_EQ_CompanyNames
            Else
                cmbSearch.ChoiceswithBlank = mobjNSE_EQ_CompanyNames
            End If
        End If

        ' AndAlso short-circuits, so each id is compared with zero only after it proved non-empty
        ' and numeric; a blank or non-numeric combo skips the expiry table lookup without a
        ' conversion error.
        If (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text).Trim.Length > 0 AndAlso IsNumeric(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)) AndAlso mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) > 0) AndAlso (mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text).Trim.Length > 0 AndAlso IsNumeric(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)) AndAlso mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) > 0) Then
            If (mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing) Then
                Dim mintTableIndex As Integer
                mintTableIndex = 0
                ' ZALVITRO derivative, commodities and currency, and NSE derivative and currency, look
                ' up a table key that starts with the contract type. The key joins contract type,
                ' exchange id, market id and the trimmed, upper-cased instrument name with
                ' SCRIP_DETAILS_KEY_SEPARATOR. Other pairs use only the last three parts.
                If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso (mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_DERIVATIVE_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_COMMODITIES_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_CURRENCY_VALUE))) OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE AndAlso (mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_DERIVATIVE_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_CURRENCY_VALUE)) Then
                    ' For example, contract type "X", exchange id 1, market id 2 and instrument
                    ' text " futidx " give "X<sep>1<sep>2<sep>FUTIDX", where <sep> is
                    ' SCRIP_DETAILS_KEY_SEPARATOR.
                    mintTableIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboContractType.Text & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & cboInstrumentName.Text.Trim.ToUpper)
                Else
                    mintTableIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & cboInstrumentName.Text.Trim.ToUpper)
                End If

                ' Retries with the key without the contract type when the first lookup returns -1.
                ' For the other exchange and market pairs this repeats the same key.
                If (mintTableIndex < 0) Then
                    mintTableIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text) & Constants.General.SCRIP_DETAILS_KEY_SEPARATOR & cboInstrumentName.Text.Trim.ToUpper)
                End If
                If (mintTableIndex >= 0) Then
                    ' The old source is cleared and DisplayMember set before the new table is
                    ' bound, and Text is cleared afterwards so that no expiry starts out selected.
                    cboExpiryDate.DataSource = Nothing
                    cboExpiryDate.Text = Nothing
                    cboExpiryDate.DisplayMember = Constants.General.COLUMN_NAME_EXPIRY_DATE
                    cboExpiryDate.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintTableIndex)
                    cboExpiryDate.Text = Nothing
                    cboExpiryDate.Update()
                Else
                    ' With no matching table, both the expiry combo and ucExpiryDate are emptied,
                    ' so expiries from the previous instrument do not linger.
                    cboExpiryDate.DataSource = Nothing
                    cboExpiryDate.Text = Nothing
                    ucExpiryDate.ExpiryDates = Nothing
                End If
            End If
        End If
        cboUnderlying.Items.Clear()
        ' Equity leaves here: instrument names, expiry dates and option types are not reloaded,
        ' and only cboUnderlying has been cleared.
        If (marketId <> Constants.General.MKT_EQUITY_VALUE) Then
            cboInstrumentName.Items.Clear()
            If (mblIsScriptFetchFromSQLite = False) Then
                ' The two branches call the same member names on different sources. The arguments
                ' are converted with CStr for expiry dates but kept as integers for instrument
                ' names, and the trailing 0 is passed through as is.
                ucExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(CStr(exchangeId), CStr(marketId))
                cboInstrumentName.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(exchangeId, marketId, 0))
            Else
                ucExpiryDate.ExpiryDates = mobjUtilityScritSql.FetchScriptExpiryDates(CStr(exchangeId), CStr(marketId))
                cboInstrumentName.Items.AddRange(mobjUtilityScritSql.FetchInstrumentNames(exchangeId, marketId, 0))
            End If
            ' The option types are filled after the instrument list is rebuilt, using whatever
            ' text cboInstrumentName shows at that moment.
            mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, CStr(exchangeId), cboInstrumentName.Text, True, False, False)
            ' This is the same exchange and market pair for which UpdateControlsToggleContractType
            ' shows cboUnderlying.
            If exchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (marketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse marketId = Constants.General.MKT_CURRENCY_VALUE) Then
                Call FillMarketsOnZALVITRO()
            End If
            'slb on zalvitro
            If marketId = Constants.General.MKT_SLB_VALUE Then
                Call FillSlbSettlementTypes()
                Call FillSlbRepoExpiryDates()
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Loads the repo selector's five choice lists for the pair, fetching the UtilityScript
    ''' instance each call rather than depending on Load. Symbols and settlement types are requested
    ''' with ALL_OPTION_VALUE as the filter.
    ''' </summary>
    Private Sub IBasketManagement_AddRepoContracts(ByVal exchangeId As Integer, ByVal marketId As Integer)
        mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ucRepoContractSelector.SymbolChoice = mobjUtilityScript.GetScriptRepoSymbols(exchangeId, marketId, Constants.General.ALL_OPTION_VALUE)
        ucRepoContractSelector.SetSettlementType = mobjUtilityScript.GetScriptRepoSettlementTypes(exchangeId, marketId, Constants.General.ALL_OPTION_VALUE)
        ucRepoContractSelector.SetRepoType = mobjUtilityScript.GetScriptRepoTypes(exchangeId, marketId)
        ucRepoContractSelector.SetRepoTenure = mobjUtilityScript.GetScriptRepoTenures(exchangeId, marketId)
        ucRepoContractSelector.SetExpiryDates = mobjUtilityScript.GetScriptRepoExpiryDates(exchangeId, marketId)
    End Sub
    ''' <summary>
    ''' Takes the ids as strings, as IBasketManagement_OnExchangeCombo converts them with CStr. It
    ''' only toggles visibility, enabled state and sizes, and loads no data apart from clearing
    ''' cboUnderlyingIndex in the equity branch.
    ''' </summary>
    Private Sub UpdateControlsToggleContractType(ByVal ExchangeID As String, ByVal MarketID As String)
        If MarketID = Constants.General.MKT_EQUITY Then
            cboUnderlyingIndex.Items.Clear()
            lblTitleUnderLyingindex.Enabled = False
            cboUnderlyingIndex.Enabled = False
            lblTitleExpiryDate.Enabled = False

            ' In the equity branch the chain code is forced back to CHAIN_CODE_ALL and locked, so
            ' a chain filter from a derivative search is not carried over.
            cboChainCode.Text = Constants.General.CHAIN_CODE_ALL
            cboChainCode.Enabled = False

            cmbSearch.Enabled = True


            ' Equity searches use series in place of expiry date and option type.
            cmbSeries.Visible = True
            lblTitleExpiryDate.Visible = False
            cboExpiryDate.Visible = False
            lblOptionType.Visible = False
            cboOptionType.Visible = False

            ' Maturity date is offered only for ZALVITRO equity.
            If ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                lblMaturityDate.Visible = True
                cboMaturityDate.Visible = True
                cboMaturityDate.Enabled = True
            Else
                lblMaturityDate.Visible = False
                cboMaturityDate.Visible = False
                cboMaturityDate.Enabled = False
            End If
            ' Every branch gives the instrument combo the same 250 by 21 size.
            Me.cboInstrumentName.Size = New Point(250, 21)
            cboSymbol.Visible = False
            lblSymbol.Visible = False
            lblTitleOptionType.Visible = False
            cboOptionType.Visible = False
        Else
            ' Same exchange and market pair as FillMarketsOnZALVITRO in AddContracts, so the underlying
            ' box shows only when it gets filled.
            If ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso (MarketID = Constants.General.MKT_DERIVATIVE_VALUE OrElse MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                cboUnderlying.Visible = True
                lblUnderlying.Visible = True
            Else
                cboUnderlying.Visible = False
                lblUnderlying.Visible = False
            End If

            cboUnderlyingIndex.Enabled = True
            lblTitleExpiryDate.Enabled = True
            lblTitleUnderLyingindex.Enabled = True
            cmbSearch.Enabled = True
            cboChainCode.Enabled = True

            ' The non-equity branch hides series and maturity date and shows expiry; option type
            ' stays hidden in both branches.
            cmbSeries.Visible = False
            lblTitleExpiryDate.Visible = True
            cboExpiryDate.Visible = True
            lblMaturityDate.Visible = False
            cboMaturityDate.Visible = False
            lblTitleOptionType.Visible = False
            cboOptionType.Visible = False

            ' Symbol and repo type show only for ZALVITRO SLB.
            If ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso MarketID = Constants.General.MKT_SLB_VALUE Then
                Me.cboInstrumentName.Size = New Point(250, 21)
                cboSymbol.Visible = True
                lblSymbol.Visible = True
                lblRepoType.Visible = True
                cboRepoType.Visible = True
            Else
                Me.cboInstrumentName.Size = New Point(250, 21)
                cboSymbol.Visible = False
                lblSymbol.Visible = False
                lblRepoType.Visible = False
                cboRepoType.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' A contract type change only clears the toggle parameters; exchange and market lists are
    ''' rebuilt only by their own handlers.
    ''' </summary>
    Private Sub cboContractType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ClearToggleParameters()

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Without a grid selection only the "not made" message appears. With a selection that
        ' yields no scripts, the "required" message appears, and the form stays open in both
        ' cases.
        If (gridSearchResults.SelectedItems.Count > 0) Then
            Me.Cursor = Cursors.WaitCursor
            doPopulateResult()
            If mScripts.Count > 0 Then
                Dim objEventArgs As SearchEventArgs
                objEventArgs = New SearchEventArgs(mScripts, mCallBack, m_script_set_id)
                ' Both events get the same args object. The form closes afterwards only when
                ' gblnAlreadyAddedAdvSearch is false, otherwise it stays open for further
                ' selections.
                RaiseEvent SelectionFinished(Me, objEventArgs)
                RaiseEvent SelectionFinishedOnInterface(Me, objEventArgs)
                mScripts.Clear()
                If Not gblnAlreadyAddedAdvSearch Then
                    Me.Close()
                End If
            Else
                MyMessage.Show(GUI.Constants.MSG_SEARCH_SELECTION_REQUIRED, GUI.Constants.MSG_HEADER_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.SelectionRequired)
            End If
            ' The expiry text returns to ALL_OPTION and the cursor is restored whether or not
            ' scripts were found.
            cboExpiryDate.Text = Constants.General.ALL_OPTION
            Me.Cursor = Cursors.Default

        Else
            MyMessage.Show(GUI.Constants.MSG_SEARCH_SELECTION_NOT_MADE, GUI.Constants.MSG_HEADER_TITLE, GUI.Constants.MY_TITLE, CustomDialogIcons.SelectionRequired)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Clear()
    End Sub
    'To clear the Contract Selector
    Private Sub btnClear_ClickFromInterface(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objInterfaceEventArgs As SearchEventArgs
        objInterfaceEventArgs = New SearchEventArgs(Nothing, mCallBack, m_script_set_id)
        RaiseEvent SelectionFinished(Me, objInterfaceEventArgs)
        RaiseEvent SelectionFinishedOnInterface(Me, objInterfaceEventArgs)
        txtSearch.Text = Constants.General.ALL_OPTION
        Me.Close()
    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both combos are refilled from EMS before filtering, so removals made under an earlier
        ' contract type do not add up.
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)

        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)

        ' Under CONTRACT_ALL, NSX and NASDAQ are removed before SelectedIndex is set to 0, so the
        ' first remaining exchange is chosen. Setting index 0 raises ArgumentOutOfRangeException
        ' if the combo is empty.
        If (cboContractType.Text.Trim = Constants.General.CONTRACT_ALL) Then
            cboExchange.Items.Remove(Constants.General.EX_NSX)
            cboExchange.Items.Remove(Constants.General.EX_NASDAQ)
        End If
        cboExchange.SelectedIndex = 0
        ' Under CONTRACT_ALL this market list is kept identical to the one in
        ' cboMarket_SelectedIndexChanged; the two must be changed together.
        If (cboContractType.Text.Trim = Constants.General.CONTRACT_ALL) Then
            cboMarket.Items.Remove(Constants.General.MKT_EQUITY)
            cboMarket.Items.Remove(Constants.General.MKT_SLB)
            cboMarket.Items.Remove(Constants.General.MKT_DEBT)
            cboMarket.Items.Remove(Constants.General.MKT_REPO)
            cboMarket.Items.Remove(Constants.General.MKT_ITP)
            cboMarket.Items.Remove(Constants.General.MKT_RFQ)
            cboMarket.Items.Remove(Constants.General.MKT_COMMODITIES)
        End If
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' OFS is removed right after EMS updates the combos, matching the removal in Load.
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)

        cboMarket.Items.Remove(Constants.General.MKT_OFS)
        ' The series source depends on the exchange id text read through EMS, not on the market.
        If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE Then
            ' The old source is released before the new one is bound. ZALVITRO always offers only
            ' SERIES_DEFAULT, while other exchanges keep the previous series if mobjUtilityScip is
            ' Nothing.
            Me.cmbSeries.DataSource = Nothing
            Me.cmbSeries.DataSource = New String() {Constants.General.SERIES_DEFAULT}
        Else
            If (mobjUtilityScip IsNot Nothing) Then
                Me.cmbSeries.DataSource = Nothing
                Me.cmbSeries.DataSource = mobjUtilityScip.GetDistinctSeries(False)
            End If
        End If

        If (cboContractType.Text.Trim = Constants.General.CONTRACT_ALL) Then
            cboMarket.Items.Remove(Constants.General.MKT_EQUITY)
            cboMarket.Items.Remove(Constants.General.MKT_SLB)
            cboMarket.Items.Remove(Constants.General.MKT_DEBT)
            cboMarket.Items.Remove(Constants.General.MKT_REPO)
            cboMarket.Items.Remove(Constants.General.MKT_ITP)
            cboMarket.Items.Remove(Constants.General.MKT_RFQ)
            cboMarket.Items.Remove(Constants.General.MKT_COMMODITIES)
        End If

    End Sub
    ''' <summary>
    ''' CInt raises InvalidCastException when either combo's text does not resolve to a numeric id,
    ''' unlike the guarded check in AddContracts, so both combos must hold valid entries first.
    ''' </summary>
    Private Sub IBasketManagement_OnExchangeCombo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lngExchangeId As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lngMarketId As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        ' The weekly option shows only for ZALVITRO derivatives, and not with CONTRACT_ALL.
        If (cboContractType.Text.Trim <> Constants.General.CONTRACT_ALL AndAlso lngExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lngMarketId = Constants.General.MKT_DERIVATIVE_VALUE) Then
            chkWeekly.Visible = True
        Else
            chkWeekly.Visible = False
        End If
        ' Visibility is set before any data load, so AddContracts and the repo selector fill
        ' controls already in their final state.
        UpdateControlsToggleContractType(CStr(lngExchangeId), CStr(lngMarketId))

        ' Every market except repo uses the normal search controls and AddContracts. Repo swaps
        ' them for ucRepoContractSelector, whose exchange and market are set before its lists are
        ' loaded.
        If lngMarketId <> Constants.General.MKT_REPO_VALUE Then
            cblBrokerBox.Visible = True
            lblInstrumentName.Visible = True
            Me.cboInstrumentName.Visible = True
            If (lngMarketId = Constants.General.MKT_EQUITY_VALUE) Then
                lblScriptName.Visible = True
                cmbSearch.Visible = True
            Else
                lblScriptName.Visible = False
                cmbSearch.Visible = False
            End If
            btnClear.Visible = True
            Me.btnOK.Visible = True
            ucRepoContractSelector.Visible = False
            Call IBasketManagement_AddContracts(lngExchangeId, lngMarketId)
        Else
            cblBrokerBox.Visible = False
            lblInstrumentName.Visible = False
            Me.cboInstrumentName.Visible = False
            lblScriptName.Visible = False
            cmbSearch.Visible = False
            btnClear.Visible = False
            Me.btnOK.Visible = False
            ucRepoContractSelector.Visible = True
            ' Cleared here after Load set it to true, so the selector is no longer in
            ' search-contracts mode once repo is chosen.
            ucRepoContractSelector.blnIsSearchContracts = False
            ucRepoContractSelector.SuspendLayout()
            ' ResumeLayout without arguments performs any pending layout after the visibility
            ' changes above.
            ucRepoContractSelector.ResumeLayout()
            ucRepoContractSelector.SetExchangeMarket(CStr(lngExchangeId), CStr(lngMarketId))
            Call IBasketManagement_AddRepoContracts(lngExchangeId, lngMarketId)
        End If
        ' The search text and expiry text are reset after every exchange or market change,
        ' whichever branch ran.
        txtSearch.Text = Constants.General.ALL_OPTION
        cboExpiryDate.Text = Nothing
    End Sub

    ''' <summary>
    ''' Fills Id1 to Id7, with Id7 taken from cbGroup's text. AddContracts runs synchronously first,
    ''' so the combos are loaded before the worker starts. RunWorkerAsync raises
    ''' InvalidOperationException if an earlier search is still running. Unlike the repo and SLB
    ''' variants, this one leaves the cursor alone.
    ''' </summary>
    Private Sub IBasketManagement_AddContractsFromOuterClass(ByVal exchangeId As Integer, ByVal marketId As Integer, ByVal id As String, ByVal instrumentName As String, Optional ByVal symbol As String = "", Optional ByVal strExpiry As String = "")
        Dim objSearchArgs As BasketSearchArgs
        objSearchArgs = New BasketSearchArgs()
        objSearchArgs.Id1 = exchangeId
        objSearchArgs.Id2 = marketId
        objSearchArgs.Id3 = id
        objSearchArgs.Id4 = instrumentName
        objSearchArgs.Id5 = symbol
        objSearchArgs.Id6 = strExpiry
        objSearchArgs.Id7 = cbGroup.Text
        IBasketManagement_AddContracts(exchangeId, marketId)
        Me.Invalidate()
        If Not objSearchArgs Is Nothing Then
            Me.mobjBackGroundWorker.RunWorkerAsync(objSearchArgs)
        End If
    End Sub
    ''' <summary>
    ''' Id7 to Id11 carry the repo fields here, whereas the plain entry point puts the group text in
    ''' Id7, so a slot's meaning depends on the entry point.
    ''' </summary>
    Private Sub IBasketManagement_RepoAddContractsFromOuterClass(ByVal exchangeId As Integer, ByVal marketId As Integer, ByVal id As String, ByVal instrumentName As String, ByVal symbol As String, ByVal strExpiry As String, Optional ByVal settlementtype As String = Nothing, Optional ByVal repotype As String = Nothing, Optional ByVal tenure As String = Nothing, Optional ByVal repoexpirydate As String = Nothing, Optional ByVal Series As String = Nothing)
        Dim objSearchArgs As BasketSearchArgs
        objSearchArgs = New BasketSearchArgs()
        objSearchArgs.Id1 = exchangeId
        objSearchArgs.Id2 = marketId
        objSearchArgs.Id3 = id
        objSearchArgs.Id4 = instrumentName
        objSearchArgs.Id5 = symbol
        objSearchArgs.Id6 = strExpiry
        objSearchArgs.Id7 = settlementtype
        objSearchArgs.Id8 = repotype
        objSearchArgs.Id9 = tenure
        objSearchArgs.Id10 = repoexpirydate
        objSearchArgs.Id11 = Series

        Try
            Me.Cursor = Cursors.WaitCursor
            ' With a non-positive exchange or market id no lookup or search starts.
            If (exchangeId > 0 AndAlso marketId > 0) Then
                IBasketManagement_AddContracts(exchangeId, marketId)
                Me.Invalidate()

                If Not objSearchArgs Is Nothing Then
                    Me.mobjBackGroundWorker.RunWorkerAsync(objSearchArgs)
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every field is taken from the contract selector. Id3 holds its symbol, Id5 the maturity date
    ''' and Id6 the security type, a layout that differs from the other two entry points. Id4, Id10
    ''' and Id11 are left unset.
    ''' </summary>
    Private Sub IBasketManagement_SlbAddContractsFromOuterClass(ByVal exchangeId As Integer, ByVal marketId As Integer, ByVal id As String, ByVal contractSelector As ContractSelector.REPOContractSelector)
        Dim objSearchArgs As BasketSearchArgs

        objSearchArgs = New BasketSearchArgs With {.Id1 = exchangeId, _
        .Id2 = marketId, _
        .Id3 = contractSelector.Symbol, _
        .Id5 = contractSelector.MaturityDate, _
        .Id6 = contractSelector.SecurityType, _
        .Id7 = contractSelector.SettlementType, _
        .Id8 = contractSelector.RepoType, _
        .Id9 = contractSelector.RepoTenure _
        }

        Try
            Me.Cursor = Cursors.WaitCursor
            If (exchangeId > 0 AndAlso marketId > 0) Then
                IBasketManagement_AddContracts(exchangeId, marketId)
                Me.Invalidate()

                If Not objSearchArgs Is Nothing Then
                    Me.mobjBackGroundWorker.RunWorkerAsync(objSearchArgs)
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one record per contract to sb, ten fields each, in this order: Id, Token,
    ''' InstrumentName, Symbol, Name, DisplayExpiryDate, DisplayStrikePrice, OptionType, Group and
    ''' SCFIELD3. Fields are separated by SCRIP_DETAILS_KEY_SEPARATOR, and each record ends with
    ''' SCRIP_DETAILS_NEW_RECORD. A Nothing or empty collection appends nothing.
    ''' </summary>
    Private Sub addScripts(ByVal m_exchangeId As Integer, ByVal objScripts As Utilities.ScriptCollection, ByVal countOfScripts As Integer)
        Dim objScripDetails As Utilities.ContractBase
        If objScripts Is Nothing = False AndAlso objScripts.Count > 0 Then
            For intCountOfScripsFetched As Integer = 0 To objScripts.Count - 1
                objScripDetails = objScripts.Item(intCountOfScripsFetched)
                ' Id is written as is. Every later field that is null, empty or whitespace becomes
                ' ALL_OPTION_VALUE, so each record keeps ten fields. For example, Id 5 with a
                ' blank Token starts "5<sep>" followed by ALL_OPTION_VALUE and another <sep>.
                sb.Append(objScripDetails.Id) : sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.Token) = False) Then
                    sb.Append(objScripDetails.Token)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.InstrumentName) = False) Then
                    sb.Append(objScripDetails.InstrumentName)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.Symbol) = False) Then
                    sb.Append(objScripDetails.Symbol)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.Name) = False) Then
                    sb.Append(objScripDetails.Name)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.DisplayExpiryDate) = False) Then
                    sb.Append(objScripDetails.DisplayExpiryDate)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)

                If (String.IsNullOrWhiteSpace(objScripDetails.DisplayStrikePrice) = False) Then
                    sb.Append(objScripDetails.DisplayStrikePrice)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.OptionType) = False) Then
                    sb.Append(objScripDetails.OptionType)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.Group) = False) Then
                    sb.Append(objScripDetails.Group)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                sb.Append(Constants.General.SCRIP_DETAILS_KEY_SEPARATOR)
                If (String.IsNullOrWhiteSpace(objScripDetails.SCFIELD3) = False) Then
                    sb.Append(objScripDetails.SCFIELD3)
                Else
                    sb.Append(Constants.General.ALL_OPTION_VALUE)
                End If
                ' The record marker is appended after the last field with no trailing separator,
                ' so a reader must split records before splitting fields.
                sb.Append(Constants.General.SCRIP_DETAILS_NEW_RECORD)
            Next
        End If
    End Sub
End Class
