' Runs the trading-rights user control's load and its chain of selection combos. On load it
' fetches singleton helpers, fills the exchange, segment, market, category and product combos, and
' shows or hides the rights detail group. The category, exchange and market handlers refill each
' other's combos through the shared mobjUtilityEMS helper. They then reset either the contract
' selector cntProfileTargetScript or the plain scrip text box, depending on whether the market is
' equity/EGR, repo or another kind. ShowScriptSearch opens a security search form, which answers
' through ReceiveSelectedScript; that method fills the selector or the scrip and group fields,
' then closes the search form and detaches itself. The helpers must be assigned in
' TradingRights_Load before any combo handler runs, because the handlers call them directly.
Imports GUI
Imports Utilities
Imports RecordSplitter
Imports CommonDialog
Imports ContractSelector
Imports DataForStocks
Imports Utilities.UtilitiesHelper

Partial Public Class TradingRights
    Inherits cmpUserControl

    ''' <summary>
    ''' Stock-data singleton, assigned in TradingRights_Load.
    ''' </summary>
    Private mobjGetData As GetDataForStocks
    ''' <summary>
    ''' Product combo SelectedIndex as it was after the last segment change; the segment handler
    ''' compares against it to skip repeat work.
    ''' </summary>
    Private mintPrevIndex As Integer
#Region "Member variables"
    '---------------Member Variables--------------------

    Private mlngSequence As Long
    ''' <summary>
    ''' When True, the market handler's final branch keeps the scrip text instead of blanking it.
    ''' </summary>
    Private mblnCopyText As Boolean
    ''' <summary>
    ''' Search forms whose SelectionFinished handlers Close detaches.
    ''' </summary>
    Private mobjUserSearch As Search.frmUserSearch
    Private mobjProfileSearch As Search.frmProfileSearch

    ''' <summary>
    ''' Host form: its MdiParent owns the security search, it is made visible again when a script
    ''' arrives, and its cursor is reset after searching.
    ''' </summary>
    Private mobjParentForm As Form
    ''' <summary>
    ''' When set, the profile search click closes the host and re-shows this form, and the segment
    ''' handler applies its product-based enabling.
    ''' </summary>
    Private mobjWFOForm As Form

    Private mobjUtilityEMS As UtilityEMS
    Private mobjConnParameters As UtilityConnParameters
    ''' <summary>
    ''' Decides in TradingRights_Load whether grpTradingRightsDetail shows; False also forces the
    ''' CNC product and locks the product combo.
    ''' </summary>
    Private mblnShowTradingRights As Boolean

    ''' <summary>
    ''' Product names offered by populateComboProd; it reads Length, so the array must be assigned
    ''' before that method runs.
    ''' </summary>
    Private mstrTradingPermVisibleProduct() As String

    ''' <summary>
    ''' Read by OnParentChanged to decide whether cmdOK becomes or stops being the parent form's
    ''' AcceptButton.
    ''' </summary>
    Private mblnOKAcceptButtonFlag As Boolean
    ''' <summary>
    ''' Read by OnParentChanged to decide whether cmdClose becomes or stops being the parent form's
    ''' CancelButton.
    ''' </summary>
    Private mblnCancelCancelbuttonFlag As Boolean

    ''' <summary>
    ''' Security search form; ReceiveSelectedScript detaches from its SelectionFinished event after
    ''' each selection.
    ''' </summary>
    Private mobjSecuritySearch As Search.frmSearchContracts

#End Region

    ''' <summary>
    ''' Equity and EGR markets search by the plain scrip text and group. Every other market searches
    ''' by the contract selector's symbol, instrument name, option type and expiry date instead.
    ''' </summary>
    Private Sub ShowScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE OrElse pintMarketId = Constants.General.MKT_EGR_VALUE Then
                OpenScriptSearch(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSecuritySearch, Me, mobjParentForm.MdiParent, "", Me.txtProfileTargetScrip.Text, UtilitiesConstants.EMPTY_STRING, UtilitiesConstants.EMPTY_STRING, UtilitiesConstants.EMPTY_STRING, Me.cmbProfileTargetGroup.Text, True)
            Else
                OpenScriptSearch(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSecuritySearch, Me, mobjParentForm.MdiParent, "", cntProfileTargetScript.Symbol, cntProfileTargetScript.InstrumentName, cntProfileTargetScript.OptionType, cntProfileTargetScript.ExpiryDate, UtilitiesConstants.EMPTY_STRING, True)
            End If
        Catch exe As Exception
            mobjParentForm.Parent.Cursor = System.Windows.Forms.Cursors.Default
            ' A failure to open the search is shown as an error dialog titled with the host form's
            ' text rather than rethrown.
            MyMessage.Show(exe.Message, UtilitiesConstants.EMPTY_STRING, mobjParentForm.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' Reset again after the Try, so the cursor returns to default whether or not the search
        ' opened.
        mobjParentForm.Parent.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Only the first script in the returned collection is used. A market id at or above the
    ''' derivative value, other than EGR, fills the contract selector; every other market fills the
    ''' scrip text box and the group combo.
    ''' </summary>
    Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        ''''''''' Recieving SelectedScripts from Search Form''''''''''''''''''''''
        Dim objScriptCollection As ScriptCollection
        Dim objScriptAdd As IScript

        Try
            If Not e Is Nothing Then
                If Not e.Script Is Nothing Then
                    ' The CType throws if Script is not a ScriptCollection; the error is shown in
                    ' a dialog and the cleanup below still runs.
                    objScriptCollection = CType(e.Script, ScriptCollection)
                    If objScriptCollection.Count > 0 Then
                        objScriptAdd = objScriptCollection.Item(0)
                        ' EGR is excluded explicitly because it must take the plain-scrip path
                        ' even though its id passes the derivative comparison test.
                        If objScriptAdd.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE AndAlso objScriptAdd.MarketId <> Constants.General.MKT_EGR_VALUE Then
                            Dim objContractBase As ContractBase
                            objContractBase = CType(objScriptAdd, ContractBase)
                            cntProfileTargetScript.SetExchangeMarket(CType(objContractBase.ExchangeId, String), CType(objContractBase.MarketId, String), UtilitiesConstants.EMPTY_STRING)
                            cntProfileTargetScript.InstrumentName = objContractBase.InstrumentName
                            cntProfileTargetScript.Symbol = objContractBase.Symbol
                            cntProfileTargetScript.ExpiryDate = CType(objContractBase.DisplayExpiryDate, String)
                            ' The multiple-strike list is switched on and filled only for a
                            ' positive strike; the display strike price is assigned afterwards in
                            ' both cases.
                            If objContractBase.DisplayStrikePrice > 0 Then
                                cntProfileTargetScript.ShowMultipleStrikePrice = True
                                cntProfileTargetScript.SetStrikePrices()
                            End If
                            cntProfileTargetScript.DisplayStrikePrice = CType(objContractBase.DisplayStrikePrice, String)
                            cntProfileTargetScript.OptionType = objContractBase.OptionType
                        Else
                            txtProfileTargetScrip.Text = objScriptAdd.Symbol
                            ' The group comes from a different type per case: BSEEGR for ZALVITRO
                            ' EGR, ZALVITROSecurity for other ZALVITRO markets, and the series of
                            ' SecurityBase for every other exchange.
                            If objScriptAdd.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                If objScriptAdd.MarketId <> Constants.General.MKT_EGR_VALUE Then
                                    cmbProfileTargetGroup.Text = CType(objScriptAdd, ZALVITROSecurity).Group
                                Else
                                    cmbProfileTargetGroup.Text = CType(objScriptAdd, BSEEGR).Group
                                End If
                            Else
                                cmbProfileTargetGroup.Text = CType(objScriptAdd, SecurityBase).Series
                            End If
                        End If
                    End If
                End If
            End If
        Catch exe As Exception
            mobjParentForm.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(exe.Message, UtilitiesConstants.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' A late-bound Close on the sender, so whatever raised SelectionFinished is expected to
        ' expose a Close method.
        If (Not sender Is Nothing) Then
            sender.close()
        End If

        If (Not mobjParentForm Is Nothing) Then
            mobjParentForm.Visible = True
        End If

        mobjParentForm.Cursor = System.Windows.Forms.Cursors.Default

        ' Detaching after every selection means the handler has to be attached again before
        ' another search result can be received here.
        RemoveHandler mobjSecuritySearch.SelectionFinished, AddressOf ReceiveSelectedScript
    End Sub

    ''' <summary>
    ''' CreateControl forces the contract selector and its children to be created before LoadScript
    ''' and CopyTextFromProfileTarget work on it. The BOID and bank account boxes are then blanked.
    ''' </summary>
    Private Sub MyBase_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.cntProfileTargetScript.CreateControl()
        Dim objContractSelector As ContractSelector.ContractSelector = Me.cntProfileTargetScript
        LoadScript(objContractSelector)
        CopyTextFromProfileTarget(objContractSelector)
        Me.txtProfileOldBOID.Text = UtilitiesConstants.EMPTY_STRING
        Me.txtProfileNewBOID.Text = UtilitiesConstants.EMPTY_STRING
        Me.txtProfileOldBankAcNo.Text = UtilitiesConstants.EMPTY_STRING
        Me.txtProfileNewBankAcNo.Text = UtilitiesConstants.EMPTY_STRING

    End Sub

    ''' <summary>
    ''' Nothing beyond enabling the target product combo happens in the designer. At run time the
    ''' singletons are fetched first because FillCombos does nothing when mobjUtilityEMS is Nothing.
    ''' </summary>
    Private Sub TradingRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CType(Me.cmbProfileTargetProduct, Control).Enabled = True
        If Not IsDesignMode() Then
            mobjUtilityEMS = UtilityEMS.GetInstance()
            mobjConnParameters = UtilityConnParameters.GetInstance()
            mobjUtilityScript = UtilityScript.GetInstance()
            mobjGetData = GetDataForStocks.GetInstance()
            ' FillCombos sits outside the Try, so its exceptions are not logged or shown here.
            FillCombos()
            Try
                cmbProfileTarPanNos()
                Me.grpTradingRightsDetail.Visible = mblnShowTradingRights
                If mblnShowTradingRights = False Then
                    Dim hndI As Integer
                    ' Selects the first product item equal to CNC. If none matches, the selection
                    ' stays as it was, but the combo is still disabled.
                    For hndI = 0 To cmbProfileProduct.Items.Count - 1
                        If cmbProfileProduct.Items.Item(hndI) = Constants.General.PRODUCT_TYPE_CNC Then
                            cmbProfileProduct.SelectedIndex = hndI
                            Exit For
                        End If
                    Next
                    CType(Me.cmbProfileProduct, Control).Enabled = False
                Else
                    CType(Me.cmbProfileProduct, Control).Enabled = True
                End If
            Catch exe As Exception
                ' Errors from the PAN fill or visibility setup are logged and also shown to the
                ' user.
                Infrastructure.Logger.WriteLog("Error in TradingRights_Load: " & exe.Message)
                MyMessage.Show(exe.Message, UtilitiesConstants.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies the text of all top-level controls first. It then either closes the host and re-shows
    ''' the workflow form when that form's base type matches TYPE_FORM, or hides the rights in the
    ''' list control when no workflow form is set.
    ''' </summary>
    Private Sub cmdProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cntrl As System.Windows.Forms.Control.ControlCollection

        cntrl = Me.Controls
        CopyTextFromProfileTarget(cntrl)

        If Not mobjWFOForm Is Nothing Then
            mobjParentForm.Close()
            If mobjWFOForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                mobjWFOForm.Visible = True
            End If
        ElseIf Not mobjListTradingRights Is Nothing Then
            mobjListTradingRights.ShowTradingRights = False
        End If
        CType(Me.cmbProfileTargetProduct, Control).Enabled = True
    End Sub

    ''' <summary>
    ''' Turns the profile BOID, old trader id, bank account and product controls on or off together.
    ''' </summary>
    Private Sub EnableDisableForProfile(ByVal mblnEnableDisableFlag As Boolean)
        Me.txtProfileTarOldBOID.Enabled = mblnEnableDisableFlag
        Me.txtProfileTarNewBOID.Enabled = mblnEnableDisableFlag
        Me.txtProfileTargetOldTraderId.Enabled = mblnEnableDisableFlag
        Me.txtProfileTarNewBankAcNo.Enabled = mblnEnableDisableFlag
        Me.txtProfileTarOldBankAcNo.Enabled = mblnEnableDisableFlag
        Me.cmbProfileProduct.Enabled = mblnEnableDisableFlag
    End Sub

    ''' <summary>
    ''' Maps an account type code to combo text: 1 gives generic and 2 gives private, and any other
    ''' number leaves the text unchanged. The string parameter is compared with numbers, so VB
    ''' converts it, and a non-numeric string throws InvalidCastException.
    ''' </summary>
    Private Shared Sub AccountTypeMapping(ByRef pobjCmbControl As cmpCombobox, ByVal plngAcType As String)
        If plngAcType = 1 Then
            pobjCmbControl.Text = Constants.General.ACCOUNT_GENERIC
        ElseIf plngAcType = 2 Then
            pobjCmbControl.Text = Constants.General.ACCOUNT_PRIVATE
        End If

    End Sub

    ''' <summary>
    ''' Inverse of AccountTypeMapping: generic gives "1", private gives "2", and any other text
    ''' gives an empty string.
    ''' </summary>
    Private Shared Function AccountTypeReverseMapping(ByRef pcmbAcTypeControl As ComboBox) As String
        Dim strAcType As String = UtilitiesConstants.EMPTY_STRING

        If pcmbAcTypeControl.Text = Constants.General.ACCOUNT_GENERIC Then
            strAcType = CType(1, String)
        ElseIf pcmbAcTypeControl.Text = Constants.General.ACCOUNT_PRIVATE Then
            strAcType = CType(2, String)
        End If
        Return strAcType

    End Function

    ''' <summary>
    ''' Leaves generic at index 0 and private at index 1.
    ''' </summary>
    Private Shared Sub populateComboForAccount(ByRef pobjCmbControl As cmpCombobox)
        pobjCmbControl.Items.Clear()
        pobjCmbControl.Items.Add(Constants.General.ACCOUNT_GENERIC)
        pobjCmbControl.Items.Add(Constants.General.ACCOUNT_PRIVATE)
    End Sub

    ''' <summary>
    ''' Adds each visible product not already listed. MTF and PTST are added only when the market
    ''' combo reads equity or pintMarketId is the equity id; with the default 0, only the combo text
    ''' decides. For example, with {CNC, MTF} and a derivative market, only CNC is added.
    ''' </summary>
    Private Sub populateComboProd(Optional ByVal pintMarketId As Integer = 0)
        Dim intProduct As Integer
        For intProduct = 0 To CType(mstrTradingPermVisibleProduct.Length, Integer) - 1
            If Not Me.cmbProfileTargetProduct.Items.Contains(CType(mstrTradingPermVisibleProduct.GetValue(intProduct), String)) Then
                If CType(mstrTradingPermVisibleProduct.GetValue(intProduct), String) = Constants.General.PRODUCT_TYPE_MTF _
                OrElse CType(mstrTradingPermVisibleProduct.GetValue(intProduct), String) = Constants.General.PRODUCT_TYPE_PTST Then
                    If Me.cmbProfileTargetMarket.Text = Constants.General.MKT_EQUITY _
                    OrElse pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Me.cmbProfileTargetProduct.Items.Add(CType(mstrTradingPermVisibleProduct.GetValue(intProduct), String))
                    End If
                Else
                    Me.cmbProfileTargetProduct.Items.Add(CType(mstrTradingPermVisibleProduct.GetValue(intProduct), String))
                End If
            End If
        Next
        ' Setting index 0 on an empty combo throws ArgumentOutOfRangeException, so at least one
        ' product must end up listed.
        Me.cmbProfileTargetProduct.SelectedIndex = 0
    End Sub

    Private Sub FillCombos()
        If Not (mobjUtilityEMS Is Nothing) Then
            ' Exchange, segment and market combos are refilled before the category list so the
            ' exchange cascade below sees current items.
            mobjUtilityEMS.FillExchangeCombo(CType(cmbProfileTargetExchange, ComboBox), True)
            mobjUtilityEMS.FillSegmentCombo(CType(cmbProfileTargetSegment, ComboBox), True, False)
            mobjUtilityEMS.FillMarketCombo(CType(cmbProfileTargetMarket, ComboBox), True)
            Me.cmbProfileTargetCategory.Items.Clear()
            Me.cmbProfileTargetCategory.Items.Add(Constants.General.CTGRY_All)
            Me.cmbProfileTargetCategory.Items.Add(Constants.General.CTGRY_SECURITIES)
            Me.cmbProfileTargetCategory.Items.Add(Constants.General.CTGRY_COMMODITIES)
            ' Category starts on All; Sorted is then turned off so the added order is kept.
            Me.cmbProfileTargetCategory.SelectedIndex = 0
            Me.cmbProfileTargetCategory.Sorted = False
            ' Securities is offered only if ZALVITRO, NSE or the USE exchange is valid, and
            ' Commodities only if MCX, NMCE or NCDEX is valid.
            If Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) _
            AndAlso Not mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then
                Me.cmbProfileTargetCategory.Items.Remove(Constants.General.CTGRY_SECURITIES)
            End If
            If Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) _
                AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) Then
                Me.cmbProfileTargetCategory.Items.Remove(Constants.General.CTGRY_COMMODITIES)
            End If
            ' The same rights list box is first filled per exchange and then with the trading
            ' rights themselves.
            Dim lstTradingRights As ListBox = Me.lstRights
            FillCombosTOExchange(CType(cmbProfileTargetExchange, cmpCombobox), CType(cmbProfileTargetMarket, cmpCombobox), CType(cmbProfileTargetSegment, cmpCombobox), lstTradingRights)
            FillTradingRights(lstTradingRights)

            UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
            ' The profile product combo receives the generic/private account items before
            ' SelectDefaultProduct picks a selection. The target product combo is filled last.
            Dim cmbProduct As cmpCombobox = Me.cmbProfileProduct
            populateComboForAccount(cmbProduct)
            SelectDefaultProduct(cmbProduct)
            Call populateComboProd()

        End If
    End Sub

    ''' <summary>
    ''' Acts only when a workflow form is set and mlngSequence is zero; both operands of And are
    ''' always evaluated. It returns early when the product index matches the one seen last time.
    ''' </summary>
    Private Sub cmbProfileTargetSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not (mobjWFOForm Is Nothing) And mlngSequence = 0 Then
            If Me.mintPrevIndex = Me.cmbProfileProduct.SelectedIndex Then Exit Sub
            Call EnableDisableForProfile(True)
            txtProfileTarOldBOID.Text = UtilitiesConstants.EMPTY_STRING
            txtProfileTarNewBOID.Text = UtilitiesConstants.EMPTY_STRING
            txtProfileTarNewBankAcNo.Text = UtilitiesConstants.EMPTY_STRING
            ' CNC enables the BOID, fetch, OTR and old trader id controls and disables bank
            ' account and expiry. NRML does the reverse. Other products keep the all-enabled state
            ' from EnableDisableForProfile.
            If Me.cmbProfileProduct.Text = Constants.General.PRODUCT_TYPE_CNC Then
                txtProfileTarOldBOID.Enabled = True
                txtProfileTarNewBOID.Enabled = True
                Me.cmdProfileTarFetchBOID.Enabled = True
                Me.cmdOTR.Enabled = True
                Me.txtProfileTargetOldTraderId.Enabled = True
                Me.txtProfileTarNewBankAcNo.Enabled = False
                Me.txtProfileTarOldBankAcNo.Enabled = False
                Me.dtpProfileTarExpiry.Enabled = False
            ElseIf Me.cmbProfileProduct.Text = Constants.General.PRODUCT_TYPE_NRML Then
                Me.txtProfileTarNewBankAcNo.Enabled = True
                Me.txtProfileTarOldBankAcNo.Enabled = True
                Me.dtpProfileTarExpiry.Enabled = True
                txtProfileTarOldBOID.Enabled = False
                txtProfileTarNewBOID.Enabled = False
                Me.cmdProfileTarFetchBOID.Enabled = False
                Me.cmdOTR.Enabled = False
                Me.txtProfileTargetOldTraderId.Enabled = False
            End If
        End If
        ' Recorded even when the outer condition fails, so the next change compares against the
        ' latest index.
        mintPrevIndex = Me.cmbProfileProduct.SelectedIndex
    End Sub

    ''' <summary>
    ''' Claims or releases the parent form's Accept and Cancel buttons from the two flags whenever
    ''' this control is re-parented. A button already set to something else is left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        'Make cmdOK and cmdClose the AcceptButton and CancelButton of the parent form when the flags are set
        If Me.ParentForm Is Nothing = False Then
            If Me.ParentForm.AcceptButton Is Nothing = True Then
                If mblnOKAcceptButtonFlag = True Then
                    Me.ParentForm.AcceptButton = cmdOK
                End If
            Else
                ' Buttons are matched by window handle; reading Handle creates the handle of both
                ' buttons if it does not yet exist.
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.cmdOK.Handle.ToInt32 Then
                    If mblnOKAcceptButtonFlag = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If

            End If
            If Me.ParentForm.CancelButton Is Nothing = True Then
                If mblnCancelCancelbuttonFlag = True Then
                    Me.ParentForm.CancelButton = Me.cmdClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.cmdClose.Handle.ToInt32 Then
                    If mblnCancelCancelbuttonFlag = False Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)

    End Sub

#Region "Change Exchange"

    ''' <summary>
    ''' Copies the master check state to every enabled check box in grpLoader; disabled boxes keep
    ''' their state.
    ''' </summary>
    Private Sub CheckaTrRtsAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As Control
        For Each ctrl In Me.grpLoader.Controls
            ' Matched by full type name against TYPE_CHECK_BOX, so check box subclasses are not
            ' affected.
            If ctrl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(ctrl, System.Windows.Forms.CheckBox).Enabled = True Then
                    CType(ctrl, System.Windows.Forms.CheckBox).Checked = Me.ChkTradRightsAll.Checked
                End If
            End If
        Next
    End Sub



#End Region

    ''' <summary>
    ''' Re-targets the contract selector, refills the dependent combos, and reloads expiry dates for
    ''' the chosen exchange before choosing the group source.
    ''' </summary>
    Private Sub cmbProfileTargetExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Me.cntProfileTargetScript.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text.Trim), UtilitiesConstants.EMPTY_STRING)
            mobjUtilityEMS.OnExchangesChangedNEW(CType(Me.cmbProfileTargetExchange, ComboBox), CType(Me.cmbProfileTargetMarket, ComboBox), CType(Me.cmbProfileTargetSegment, ComboBox), True, CType(Me.cmbProfileTargetCategory, ComboBox), False)
            cntProfileTargetScript.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), UtilitiesConstants.EMPTY_STRING)

            If mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim) = Constants.General.EX_ZALVITRO_VALUE Then
                ' ZALVITRO offers equity-market groups, NSE offers series, and any other exchange
                ' has no group list.
                Me.cmbProfileTargetGroup.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), True, True)
                Me.lblGroup.Text = "Group"
                Me.lblGroup.AutoSize = False
            ElseIf mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim) = Constants.General.EX_NSE_VALUE Then
                Me.cmbProfileTargetGroup.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(True)
                Me.lblGroup.Text = "Series"
                Me.lblGroup.AutoSize = True
            Else
                Me.cmbProfileTargetGroup.DataSource = Nothing
                Me.lblGroup.Text = "Group/Series"
            End If

            ' The record field is named after the combo name minus its first three characters, so
            ' cmbProfileTargetGroup reads ProfileTargetGroup. IndexOf gives -1 when the value is
            ' absent, which clears the selection.
            cmbProfileTargetGroup.SelectedIndex = cmbProfileTargetGroup.Items.IndexOf(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, cmbProfileTargetGroup.Name.Substring(3)).Trim())

            ' With the All category and a real exchange chosen, market, product and segment are
            ' locked; otherwise they are unlocked.
            If Me.cmbProfileTargetCategory.Text.ToUpper = Constants.General.CTGRY_All.ToUpper AndAlso Me.cmbProfileTargetExchange.Text.Trim <> UtilityEMS.Select_Exchange Then
                Me.cmbProfileTargetMarket.Enabled = False
                Me.cmbProfileTargetProduct.Enabled = False
                Me.cmbProfileTargetSegment.Enabled = False
            Else
                Me.cmbProfileTargetMarket.Enabled = True
                Me.cmbProfileTargetProduct.Enabled = True
                Me.cmbProfileTargetSegment.Enabled = True
            End If
            ' Strike price and symbol are cleared last, so no stale contract survives an exchange
            ' change.
            cntProfileTargetScript.clear_opt_strikeprice()
            cntProfileTargetScript.clear_symbol()

        Catch exp As Exception
            ' Failures are only logged; the user sees no message.
            Infrastructure.Logger.WriteLog("Error in cmbExchange_SelectedIndexChanged: " & exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A real category refills exchange and market for it before the selector is re-targeted. A
    ''' blank or select-placeholder category restores the full exchange, market and segment lists.
    ''' </summary>
    Private Sub cmbProfileTargetCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (Me.cmbProfileTargetCategory.Text <> UtilitiesConstants.EMPTY_STRING) And (Me.cmbProfileTargetCategory.Text.Trim.ToUpper <> UtilityEMS.Select_Exchange) Then
            mobjUtilityEMS.FillCategoryExchgMktCombo(CInt(GetEnumValue(CStr(Me.cmbProfileTargetCategory.SelectedItem))), CType(Me.cmbProfileTargetExchange, ComboBox), CType(Me.cmbProfileTargetMarket, ComboBox))
            cntProfileTargetScript.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text.Trim), UtilitiesConstants.EMPTY_STRING)
            mobjUtilityEMS.OnCategoryChangedNEW(CType(Me.cmbProfileTargetCategory, ComboBox), CType(cmbProfileTargetExchange, ComboBox), CType(cmbProfileTargetMarket, ComboBox), CType(cmbProfileTargetSegment, ComboBox), True)
        Else
            mobjUtilityEMS.FillExchangeCombo(CType(cmbProfileTargetExchange, ComboBox), True)
            mobjUtilityEMS.FillMarketCombo(CType(cmbProfileTargetMarket, ComboBox), True)
            mobjUtilityEMS.FillSegmentCombo(CType(cmbProfileTargetSegment, ComboBox), True, False)
            cntProfileTargetScript.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text.Trim), UtilitiesConstants.EMPTY_STRING)
        End If
        ' Drops any empty entry the fills may have left in the exchange list.
        Me.cmbProfileTargetExchange.Items.Remove(String.Empty)
    End Sub

    ''' <summary>
    ''' Enables segment and both permission boxes, lets the helper cascade the market change, and
    ''' then picks a layout by market id.
    ''' </summary>
    Private Sub cmbProfileTargetMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.cmbProfileTargetSegment.Enabled = True
        Me.chkProdPerm.Enabled = True
        Me.dompProfTarget.Enabled = True
        mobjUtilityEMS.OnMarketChangedNEW(CType(Me.cmbProfileTargetExchange, ComboBox), CType(Me.cmbProfileTargetMarket, ComboBox), CType(Me.cmbProfileTargetSegment, ComboBox), True, Me.cmbProfileTargetCategory, False)
        ' A market id above the currency id, other than EGR, gets no product list. For example,
        ' EGR or any id up to currency gets the product list rebuilt through populateComboProd.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text)) <> Convert.ToInt32(Constants.General.MKT_EGR_VALUE) AndAlso Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) Then
            Me.cmbProfileTargetProduct.Items.Clear()
            Me.cmbProfileTargetProduct.Enabled = False
        Else
            Me.cmbProfileTargetProduct.Items.Clear()
            populateComboProd()
            Me.cmbProfileTargetProduct.Enabled = True
        End If

        Dim objContractSelector As ContractSelector.ContractSelector
        ' Equity and EGR use the plain scrip box, and the group combo stays enabled only for
        ' equity.
        If mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text) = Constants.General.MKT_EQUITY_VALUE OrElse mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text) = Constants.General.MKT_EGR_VALUE Then
            objContractSelector = Me.cntProfileTargetScript
            LoadScript(objContractSelector)
            CopyTextFromProfileTarget(objContractSelector)
            Me.cntProfileTargetScript.Enabled = False
            Me.lblProfileTargetInstName.Enabled = False
            Me.lblProfileTargetTargetScrip.Enabled = False
            Me.lblProfileTargetExpDate.Enabled = True
            Me.lblProfileTargetStrPrice.Enabled = True
            Me.txtProfileTargetScrip.Enabled = True
            If mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text) = Constants.General.MKT_EGR_VALUE Then
                Me.cmbProfileTargetGroup.Enabled = False
            Else
                Me.cmbProfileTargetGroup.Enabled = True
            End If
        ElseIf mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text) = Constants.General.MKT_REPO_VALUE Then
            objContractSelector = Me.cntProfileTargetScript
            LoadScript(objContractSelector)
            CopyTextFromProfileTarget(objContractSelector)
            Me.cntProfileTargetScript.Enabled = False
            Me.lblProfileTargetInstName.Enabled = False
            Me.lblProfileTargetTargetScrip.Enabled = False
            Me.lblProfileTargetExpDate.Enabled = False
            Me.lblProfileTargetStrPrice.Enabled = False
            Me.cmbProfileTargetSegment.Enabled = False
            Me.cmbProfileTargetSegment.Text = Constants.General.PRODUCT_REPO
            Me.chkProdPerm.Checked = False
            Me.dompProfTarget.Checked = False
            Me.chkProdPerm.Enabled = False
            Me.dompProfTarget.Enabled = False
            Me.txtProfileTargetScrip.Enabled = False
            Me.cmbProfileTargetGroup.Enabled = False
        ElseIf mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text) = 0 AndAlso mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text) Then
            objContractSelector = Me.cntProfileTargetScript
            LoadScript(objContractSelector)
            CopyTextFromProfileTarget(objContractSelector)
            Me.cntProfileTargetScript.Enabled = False
            Me.lblProfileTargetInstName.Enabled = False
            Me.lblProfileTargetTargetScrip.Enabled = False
            Me.lblProfileTargetExpDate.Enabled = False
            Me.lblProfileTargetStrPrice.Enabled = False
            Me.txtProfileTargetScrip.Enabled = False
            Me.cmbProfileTargetGroup.Enabled = False
        Else
            txtProfileTargetScrip.Enabled = False
            Me.cmbProfileTargetGroup.Enabled = False
            If Not mblnCopyText Then
                Me.txtProfileTargetScrip.Text = UtilitiesConstants.EMPTY_STRING
            End If
            Me.cmbProfileTargetGroup.Text = UtilitiesConstants.EMPTY_STRING
            Me.lblProfileTargetInstName.Enabled = True
            Me.lblProfileTargetTargetScrip.Enabled = True
            Me.cntProfileTargetScript.Enabled = True
            Me.lblProfileTargetExpDate.Enabled = False
            Me.lblProfileTargetStrPrice.Enabled = False
            ' The flag is set only while the selector is re-targeted and cleared, then reset to
            ' False.
            cntProfileTargetScript.CallFromTradingRightsControl = True
            cntProfileTargetScript.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cmbProfileTargetMarket.Text.Trim), UtilitiesConstants.EMPTY_STRING)
            cntProfileTargetScript.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cmbProfileTargetExchange.Text.Trim), UtilitiesConstants.EMPTY_STRING)
            cntProfileTargetScript.clear_opt_strikeprice()
            cntProfileTargetScript.clear_symbol()
            cntProfileTargetScript.CallFromTradingRightsControl = False
        End If
    End Sub
    ''' <summary>
    ''' Detaches both search handlers when their forms exist and clears the group combo's selected
    ''' value.
    ''' </summary>
    Public Sub Close()
        If Not mobjUserSearch Is Nothing Then
            RemoveHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectTradingUser
        End If
        If Not mobjProfileSearch Is Nothing Then
            RemoveHandler mobjProfileSearch.SelectionFinished, AddressOf ReceiveSelectTradingProfile
        End If
        CType(cmbProfileTargetGroup, ListControl).SelectedValue = UtilitiesConstants.EMPTY_STRING
    End Sub

    ''' <summary>
    ''' Positions of the keys in a valid-combination check; No_Of_Keys_To_Check equals the number of
    ''' keys listed before it, 0 through 3.
    ''' </summary>
    Public Enum ValidCombinationKeys As Integer
        User = 0
        Exchange = 1
        Segment = 2
        Group = 3
        No_Of_Keys_To_Check = 4
    End Enum

End Class
