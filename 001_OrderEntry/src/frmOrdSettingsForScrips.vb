' Maintains per-scrip default order values (disclosed quantity, quantity, price and protection
' percentage) and shows them in a list view keyed by a hidden scrip token. On load it fills the
' exchange and market combos, then builds the grid from a Hashtable of saved settings. That
' Hashtable comes from DefaultOrderSettings when mblnIsNSEFO or mblnIsNSECD is set, otherwise from
' DefaultOrderSettingsSqlite. The same flag pair picks mobjInteractive or
' gobjGetMarketWatchHistoryDetails.ScriptDetails for every scrip lookup. Selecting a row loads it
' into the editors and locks them, and Add and Edit unlock them. Save goes through HandlePreview:
' it resolves the scrip, validates the values with ScripValidationSuccess, then calls the
' SaveDefaultSettings overload for an equity security or a contract, which writes the store and
' replaces the grid row.
Imports CommonDialog
Imports Constants.General
Imports Utilities

Public Class frmOrdSettingsForScrips
    Const strEQUITY As String = "EQ"
    ''' <summary>
    ''' Snapshot of the current selection, written only by GetScriptandMarketAndExchangeInformation.
    ''' For an equity market the contract fields are blanked, and for other markets the series is
    ''' blanked.
    ''' </summary>
    Dim mstrExchangeOnClose As String = String.Empty
    Dim mstrMarketOnClose As String = String.Empty
    Dim mstrSymbolOnClose As String = String.Empty
    Dim mstrSeriesOnClose As String = String.Empty
    Dim mstrInstrumentNameOnClose As String = String.Empty
    Dim mstrExpiryDateOnClose As String = String.Empty
    ''' <summary>
    ''' Expiry date in the long form returned by GetLongExpiryDateForScript. It is set to 0 for
    ''' equity, and it keeps its previous value when the selector's expiry text is blank.
    ''' </summary>
    Dim mlngExpiryDateLONGOnClose As Long
    Dim mstrStrikePriceOnClose As String = String.Empty
    Dim mstrOptionTypeOnClose As String = String.Empty
    ''' <summary>
    ''' Holds the Hashtable of the store chosen by the exchange flags. Its keys are token strings
    ''' and its values are DefaultOrderSettings.structOrdValues. Row selection and deletion both
    ''' read it, and BindOrdersettingsGrid re-reads it after each delete.
    ''' </summary>
    Dim mhtScripWiseOrdSett As Hashtable

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Unlocks only the four value boxes, so an edit keeps the scrip already loaded by
    ''' SetScripInformation. Save then re-resolves that scrip from the selectors.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EnableDisableSelectionSection(True)
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' The panels are hidden before the combos are filled, so only the market selection handler
    ''' decides which of them reappear.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        pnlSeries.Visible = False
        pnlContract.Visible = False
        FillExchangeMarketAndExpiryDate()

        ' If the contract panel became visible while the combos were filled, its first instrument
        ' is preselected. Otherwise the series box and its close snapshot are blanked and focus
        ' goes to the exchange combo.
        If pnlContract.Visible Then
            ctlContractSelector.SelectFirstInstrumentName()
        Else
            txtSeries.Text = C_NOTHING
            mstrSeriesOnClose = C_NOTHING
            cboExchange.Select()
        End If

        ' A disabled exchange combo keeps whatever it holds. Setting the text can select a
        ' matching item and so raise FillDerivativeScripWise.
        If cboExchange.Enabled Then
            cboExchange.Text = C_NSECM
        End If

        ' The numeric key filter is attached in code here, once per load. The protection
        ' percentage also gets a range check on KeyUp.
        AddHandler txtDefaultDQ.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrc.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtPer.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' The grid is bound last because selecting its first row overwrites the exchange and
        ' market set above and locks the selectors.
        BindOrdersettingsGrid()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. LoadColumnMSOD clears the columns and items, then one row is
    ''' added per Hashtable value in the table's own enumeration order. The ten values per row line
    ''' up with the ten columns made by LoadColumnMSOD, with the token first. Any exception is
    ''' swallowed, so a failure partway leaves a partial grid.
    ''' </summary>
    Private Sub BindOrdersettingsGrid()
        Dim ordColnAmt As Short
        Try
            LoadColumnMSOD()
            ' Both stores are read through the DefaultOrderSettings.structOrdValues loop below, so
            ' a value of any other type fails the cast and ends the bind through the empty Catch.
            If mblnIsNSEFO OrElse mblnIsNSECD Then
                mhtScripWiseOrdSett = DefaultOrderSettings.mobjScripWiseOrdSett
            Else
                mhtScripWiseOrdSett = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett
            End If

            If Not mhtScripWiseOrdSett Is Nothing Then
                If mhtScripWiseOrdSett.Count > 0 Then
                    For Each objOrdSettScripWise As DefaultOrderSettings.structOrdValues In mhtScripWiseOrdSett.Values
                        lvwSearchedContracts.Items.Add(objOrdSettScripWise.token)
                        ' Index of the row just added. CShort caps it at 32767, and a larger count
                        ' throws and stops the bind.
                        ordColnAmt = CShort(lvwSearchedContracts.Items.Count - 1)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.symbol)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.series)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.scripname)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.instName)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.dispexpdt)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.DQ)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.QTY)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.PRICE)
                        lvwSearchedContracts.Items.Item(ordColnAmt).SubItems.Add(objOrdSettScripWise.PROTPER)
                    Next
                    ' Selecting row 0 raises lvwSearchedContracts_SelectedIndexChanged, which
                    ' fills the editors and locks them. With no saved settings, nothing is
                    ' selected and the editors stay as they were.
                    lvwSearchedContracts.Items(0).Selected = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the combo untouched when the global details object or its EMS is Nothing.
    ''' </summary>
    Private Sub FillExchangeCombo()
        Dim objEMS As Utilities.UtilitiesHelper.UtilityEMS
        If gobjGetMarketWatchHistoryDetails IsNot Nothing Then
            If gobjGetMarketWatchHistoryDetails.EMS IsNot Nothing Then
                objEMS = gobjGetMarketWatchHistoryDetails.EMS
                objEMS.FillExchangeCombo(cboExchange, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guard as FillExchangeCombo, applied to the market combo.
    ''' </summary>
    Private Sub FillMarketCombo()
        Dim objEMS As Utilities.UtilitiesHelper.UtilityEMS
        If gobjGetMarketWatchHistoryDetails IsNot Nothing Then
            If gobjGetMarketWatchHistoryDetails.EMS IsNot Nothing Then
                objEMS = gobjGetMarketWatchHistoryDetails.EMS
                objEMS.FillMarketCombo(cboMarket, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the exchange and market combos are filled here. Expiry dates are loaded later by
    ''' HandleValueChanged once a market is chosen.
    ''' </summary>
    Private Sub FillExchangeMarketAndExpiryDate()
        FillExchangeCombo()
        FillMarketCombo()
    End Sub

    ''' <summary>
    ''' Restores the scrip selection from a stored token of at least three '^'-separated parts:
    ''' token, exchange id and market id. For example "12345^1^2" gives token "12345", exchange "1"
    ''' and market "2". A token with fewer parts, or with non-numeric ids, throws inside the Try and
    ''' leaves the controls unchanged.
    ''' </summary>
    Private Sub SetScripInformation(ByVal strToken As String, ByVal objDefOrder As DefaultOrderSettings.structOrdValues)
        Try
            Dim arrCol() As String
            arrCol = strToken.Split("^"c)
            Dim strToken1 As String
            Dim strEXchId As String
            Dim strMarketId As String
            strToken1 = arrCol(0)
            strEXchId = arrCol(1)
            strMarketId = arrCol(2)
            ' Equity scrips are found by the stored symbol and series. Every other market is
            ' looked up by the numeric token, exchange and market.
            If (strMarketId = MKT_EQUITY_VALUE) Then
                Dim objScrip As Utilities.SecurityBase
                If mblnIsNSECD OrElse mblnIsNSEFO Then
                    objScrip = DirectCast(mobjInteractive.GetScript(CInt(strEXchId), CInt(strMarketId), objDefOrder.symbol, objDefOrder.series), Utilities.SecurityBase)
                Else
                    objScrip = DirectCast(gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScript(CInt(strEXchId), CInt(strMarketId), objDefOrder.symbol, objDefOrder.series), Utilities.SecurityBase)
                End If

                ' If the lookup returns Nothing, the combos and text boxes keep the previous scrip
                ' while the value boxes already show the new row's values.
                If Not objScrip Is Nothing Then
                    cboExchange.Text = gobjGetMarketWatchHistoryDetails.EMS.GetExchangeString(strEXchId)
                    cboMarket.Text = gobjGetMarketWatchHistoryDetails.EMS.GetMarketString(strMarketId)
                    txtCompanyName.Text = objScrip.CompanyName
                    txtSymbol.Text = objScrip.Symbol
                    txtSeries.Text = objScrip.Series
                End If
            Else
                Dim objScrip As Utilities.ContractBase
                If mblnIsNSEFO OrElse mblnIsNSECD Then
                    objScrip = DirectCast(mobjInteractive.GetScript(CInt(strEXchId), CInt(strToken1), CInt(strMarketId)), Utilities.ContractBase)
                Else
                    objScrip = DirectCast(ScriptDetails.GetScript(CInt(strEXchId), CInt(strToken1), CInt(strMarketId)), Utilities.ContractBase)
                End If

                If Not objScrip Is Nothing Then
                    cboExchange.Text = gobjGetMarketWatchHistoryDetails.EMS.GetExchangeString(strEXchId)
                    cboMarket.Text = gobjGetMarketWatchHistoryDetails.EMS.GetMarketString(strMarketId)
                    ' Fills the contract selector field by field. The strike price is passed as
                    ' text because the selector's DisplayStrikePrice is set from a string.
                    ctlContractSelector.InstrumentName = objScrip.InstrumentName
                    ctlContractSelector.Symbol = objScrip.Symbol
                    ctlContractSelector.ExpiryDate = objScrip.DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = CType(objScrip.DisplayStrikePrice, String)
                    ctlContractSelector.OptionType = objScrip.OptionType
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the scrip currently chosen in the selectors and, if it exists and the values pass
    ''' ScripValidationSuccess, saves it. The market text is compared trimmed and
    ''' case-insensitively. Equity uses symbol and series, while derivative, currency, commodities
    ''' and SLB use the contract selector. Any other market text, or a missing global details
    ''' object, ends with no save and no message.
    ''' </summary>
    Private Sub HandlePreview()
        Dim blnIsScriptExists As Boolean = False

        If cboMarket.Text.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            If mblnIsNSECD OrElse mblnIsNSEFO Then
                ' Existence is checked before the blank-symbol test, and both must pass before the
                ' scrip object is fetched.
                blnIsScriptExists = mobjInteractive.ValidateScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)
                If blnIsScriptExists AndAlso txtSymbol.Text.Trim.Length > 0 Then
                    Dim objScrip As Utilities.SecurityBase
                    objScrip = DirectCast(mobjInteractive.GetScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(MKT_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text), Utilities.SecurityBase)
                    If Not objScrip Is Nothing Then
                        If ScripValidationSuccess(objScrip) Then
                            SaveDefaultSettings(objScrip)
                        End If
                    Else
                        ' Reached when validation passed but the fetch returned Nothing. Focus
                        ' returns to the symbol box so the user can correct it.
                        MyMessage.Show(ConstScripCodeErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                        txtSymbol.Select()
                    End If
                Else
                    MyMessage.Show(ConstScripCodeErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                    txtSymbol.Select()
                End If
            Else
                ' On the non-FO/CD equity path, a missing details object or ScriptDetails ends the
                ' save silently.
                If Not gobjGetMarketWatchHistoryDetails Is Nothing Then
                    If Not gobjGetMarketWatchHistoryDetails.ScriptDetails Is Nothing Then
                        blnIsScriptExists = gobjGetMarketWatchHistoryDetails.ScriptDetails.ValidateScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text, Nothing)
                        If blnIsScriptExists AndAlso txtSymbol.Text.Trim.Length > 0 Then
                            Dim objScrip As Utilities.SecurityBase
                            objScrip = DirectCast(gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(MKT_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text), Utilities.SecurityBase)
                            If Not objScrip Is Nothing Then
                                If ScripValidationSuccess(objScrip) Then
                                    SaveDefaultSettings(objScrip)
                                End If
                            Else
                                MyMessage.Show(ConstScripCodeErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                                txtSymbol.Select()
                            End If
                        Else
                            MyMessage.Show(ConstScripCodeErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                            txtSymbol.Select()
                        End If
                    End If
                End If
            End If

        ElseIf cboMarket.Text.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_CURRENCY.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_COMMODITIES.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_SLB.ToUpper Then
            ' Contract markets validate through the selector first and only then build the
            ' ContractBase from it, so a selector that fails validation never reaches the save.
            If Not gobjGetMarketWatchHistoryDetails Is Nothing Then
                blnIsScriptExists = UtilityValidateScript(ctlContractSelector, CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text)))
                If blnIsScriptExists Then
                    Dim objScrip As Utilities.ContractBase
                    objScrip = UtilityFillScript(ctlContractSelector, CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)))
                    If Not objScrip Is Nothing Then
                        If ScripValidationSuccess(objScrip) Then
                            SaveDefaultSettings(objScrip)
                        End If
                    Else
                        ' A distinct instrument message is shown when the contract passed
                        ' validation but could not be built.
                        MyMessage.Show(ConstInstrumentErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                        cboExchange.Select()
                    End If
                Else
                    MyMessage.Show(ConstScripCodeErr, DoMsg, Me.Text, CustomDialogIcons.Information)
                    cboExchange.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the four value boxes before a save. At least one box must be non-blank, each
    ''' non-blank box is checked on its own and blank boxes are skipped. The protection percentage
    ''' is not checked here; only its key filter and KeyUp range check apply. Returns False after
    ''' showing the first failing message.
    ''' </summary>
    Private Function ScripValidationSuccess(ByVal objScrip As Utilities.IScript) As Boolean
        ' All four boxes blank means there is nothing to save, so focus goes to the disclosed
        ' quantity box.
        If txtDefaultDQ.Text.Trim.Length = 0 AndAlso txtDefaultQty.Text.Trim.Length = 0 AndAlso txtDefaultPrc.Text.Trim.Length = 0 AndAlso txtDefaultProtPer.Text.Trim.Length = 0 Then
            MyMessage.Show(ConstEmptyDefSett, DoMsg, Me.Text, CustomDialogIcons.Information)
            txtDefaultDQ.Select()
            Return False
        End If
        'validate
        If txtDefaultPrc.Text.Trim.Length > 0 Then
            ' Passes only when the validator returns exactly C_CorrectString. Any other returned
            ' text is treated as a failure.
            If UtilityValidateChar.ValidatePrice(txtDefaultPrc.Text, 9999999999.0, 0, 4, False) = C_CorrectString Then
            Else
                MyMessage.Show(ConstInvalidPrice, DoMsg, Me.Text, CustomDialogIcons.Information)
                cboExchange.Focus()
                Return False
            End If
        End If

        If txtDefaultQty.Text.Trim.Length > 0 Then
            ' Quantity follows the same exact-match rule with ValidateVolume.
            If UtilityValidateChar.ValidateVolume(txtDefaultQty.Text, 9999999999, 1, 0, False) = C_CorrectString Then
            Else
                MyMessage.Show(ConstInvalidQty, DoMsg, Me.Text, CustomDialogIcons.Information)
                cboExchange.Focus()
                Return False
            End If
        End If

        If txtDefaultDQ.Text.Trim.Length > 0 Then
            ' The disclosed quantity result is trimmed before the comparison, unlike the price and
            ' quantity results.
            Dim strMsgQty As String = UtilityValidateChar.ValidateVolume(txtDefaultDQ.Text, 9999999999, 0, 0, True)
            If strMsgQty.Trim = C_CorrectString Then
            Else
                MyMessage.Show(ConstMStxtDefaultDisclosedQty, DoMsg, Me.Text, CustomDialogIcons.Information)
                Return False
            End If

            ' The disclosed quantity must be a whole multiple of the lot. For example, DQ 250 with
            ' a board lot of 100 gives 250 Mod 100 = 50, so it is rejected with a message ending
            ' in 100, while DQ 300 gives 0 and passes. The left side is a Double, so a lot of 0
            ' gives NaN, which never equals 0 and so fails.
            If GetContractDetails.GetMarketId(cboMarket.Text) = MKT_EQUITY_VALUE Then
                If CDbl(txtDefaultDQ.Text) Mod objScrip.BoardLotQuantity = 0 Then

                Else
                    MyMessage.Show(mstrOrdererroronsettings & objScrip.BoardLotQuantity, DoMsg, Me.Text, CustomDialogIcons.Information)
                    Return False
                End If
            Else
                ' MCX, and ZALVITRO commodities, take any DQ with no lot check.
                If cboExchange.Text = EX_MCX OrElse (cboExchange.Text = EX_ZALVITRO AndAlso GetContractDetails.GetMarketId(cboMarket.Text) = MKT_COMMODITIES_VALUE) Then

                ElseIf cboExchange.Text = EX_NSE AndAlso (GetContractDetails.GetMarketId(cboMarket.Text) = MKT_COMMODITIES_VALUE OrElse GetContractDetails.GetMarketId(cboMarket.Text) = MKT_CURRENCY_VALUE) Then
                    ' The lot is fixed at 1, so any whole number passes. A fractional entry such
                    ' as 2.5 leaves 0.5 and is rejected.
                    Dim intLotSize As Integer = 1
                    If CDbl(txtDefaultDQ.Text) Mod intLotSize = 0 Then

                    Else
                        MyMessage.Show(mstrOrdererroronsettings & intLotSize, DoMsg, Me.Text, CustomDialogIcons.Information)
                        Return False
                    End If
                Else
                    ' Other contract markets use the contract's own board lot. This needs objScrip
                    ' to be a ContractBase, which is what HandlePreview passes for non-equity
                    ' markets.
                    If CDbl(txtDefaultDQ.Text) Mod CType(objScrip, Utilities.ContractBase).BoardLotQuantity = 0 Then

                    Else
                        MyMessage.Show(mstrOrdererroronsettings & CType(objScrip, Utilities.ContractBase).BoardLotQuantity, DoMsg, Me.Text, CustomDialogIcons.Information)

                        Return False

                    End If
                End If
            End If

            ' ValidateDQ returns text, and only the exact string "True" is accepted. It runs only
            ' when a quantity is given, and both fields go through CLng.
            If txtDefaultQty.Text.Trim.Length > 0 AndAlso OrderEntry.CashOrderEntry.ValidateDQ(CLng(txtDefaultQty.Text), CLng(txtDefaultDQ.Text)) <> "True" Then
                MyMessage.Show(mstrDiscQtyGRTQty, DoMsg, Me.Text, CustomDialogIcons.Information)

                Return False

            End If

        End If
        ' Reached only when every non-blank value passed its checks.
        Return True
    End Function

    ''' <summary>
    ''' Saves an equity security's values to the store chosen by the exchange flags, then refreshes
    ''' its grid row. The store receives the raw box text. The row is rebuilt from the form's boxes
    ''' rather than re-read from the store.
    ''' </summary>
    Private Sub SaveDefaultSettings(ByVal objScrip As Utilities.SecurityBase)
        ' On an empty grid the columns are rebuilt first. LoadColumnMSOD clears the items too, but
        ' there are none to lose.
        If lvwSearchedContracts.Items.Count = 0 Then
            LoadColumnMSOD()
        End If

        If mblnIsNSEFO OrElse mblnIsNSECD Then
            ' OpenTable is called only while mblnIsTblExists is False, before the first write.
            If Not DefaultOrderSettings.mblnIsTblExists Then
                DefaultOrderSettings.OpenTable(gobjOrderDBFoCd, GetClientDetails.UserId)
            End If
            DefaultOrderSettings.saveOrderSettings(gobjOrderDBFoCd, objScrip, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        Else
            If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                DefaultOrderSettingsSqlite.OpenTable(gobjOrderDBOtherExchanges, GetClientDetails.UserId)
            End If
            DefaultOrderSettingsSqlite.saveOrderSettings(gobjOrderDBOtherExchanges, objScrip, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        End If
        Dim blnSymbolExist As Boolean = False
        ' The row key joins Id, ExchangeId and MarketId with strVerticalBar. An existing row with
        ' the same key is found by this exact text.
        Dim strToken As String = CStr(objScrip.Id) & strVerticalBar & CStr(objScrip.ExchangeId) & strVerticalBar & CStr(objScrip.MarketId)
        Dim intIndx As Int16
        If lvwSearchedContracts.Items.Count > 0 Then
            For intCntr As Int16 = 0 To CShort(lvwSearchedContracts.Items.Count - 1)
                If lvwSearchedContracts.Items.Item(intCntr).SubItems(0).Text = strToken Then
                    'If symbol EXist remove and add. cuz scripremoval should be handeled Somewhere
                    blnSymbolExist = True
                    intIndx = intCntr
                    Exit For
                End If
            Next
        End If
        ' A matching row is removed and the new one appended, so an edited scrip moves to the
        ' bottom of the grid instead of staying in place.
        If blnSymbolExist Then
            lvwSearchedContracts.Items.RemoveAt(intIndx)
        End If
        lvwSearchedContracts.Items.Add(strToken)
        Dim intLastIndx As Int16 = CShort(lvwSearchedContracts.Items.Count - 1)
        ' Against the columns from LoadColumnMSOD: symbol, series, scrip name in the company
        ' column, C_TIME0 in the instrument column, "0" in the expiry column, then DQ, quantity,
        ' price and protection percentage.
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.Symbol)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.Series)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.Name)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(C_TIME0)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add("0")
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultDQ.Text)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultQty.Text)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultPrc.Text)
        lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultProtPer.Text)
    End Sub

    ''' <summary>
    ''' Contract counterpart of the equity save. It writes to the flag-chosen store, then replaces
    ''' any row with the same Id, ExchangeId and MarketId key by a new row at the end. Unlike the
    ''' equity overload, everything runs inside a Try with an empty Catch, so a failing store write
    ''' also skips the grid update silently.
    ''' </summary>
    Private Sub SaveDefaultSettings(ByVal objScrip As Utilities.ContractBase)
        Dim objLvwlist As ListViewItem
        Dim strToken As String
        Dim intIndx As Int16
        Dim blnSymbolExist As Boolean
        Try
            If mblnIsNSEFO OrElse mblnIsNSECD Then
                If Not DefaultOrderSettings.mblnIsTblExists Then
                    DefaultOrderSettings.OpenTable(gobjOrderDBFoCd, GetClientDetails.UserId)
                End If
                DefaultOrderSettings.saveOrderSettings(gobjOrderDBFoCd, objScrip, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            Else
                If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                    DefaultOrderSettingsSqlite.OpenTable(gobjOrderDBOtherExchanges, GetClientDetails.UserId)
                End If
                DefaultOrderSettingsSqlite.saveOrderSettings(gobjOrderDBOtherExchanges, objScrip, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            End If
            If lvwSearchedContracts.Items.Count = 0 Then
                LoadColumnMSOD()
            End If
            ' BeginUpdate suspends redrawing while the row is removed and re-added. EndUpdate at
            ' the end repaints once.
            lvwSearchedContracts.BeginUpdate()
            objLvwlist = New ListViewItem
            strToken = CStr(objScrip.Id) & strVerticalBar & CStr(objScrip.ExchangeId) & strVerticalBar & CStr(objScrip.MarketId)
            blnSymbolExist = False
            If lvwSearchedContracts.Items.Count > 0 Then
                For intCntr As Int16 = 0 To CShort(lvwSearchedContracts.Items.Count - 1)
                    If lvwSearchedContracts.Items.Item(intCntr).SubItems(0).Text = strToken Then
                        'If symbol EXist remove and add. cuz scripremoval should be handeled Somewhere
                        blnSymbolExist = True
                        intIndx = intCntr
                        Exit For
                    End If
                Next
            End If

            If blnSymbolExist Then
                lvwSearchedContracts.Items.RemoveAt(intIndx)
            End If
            objLvwlist.Text = strToken
            lvwSearchedContracts.Items.Add(objLvwlist)
            Dim intLastIndx As Int16 = CShort(lvwSearchedContracts.Items.Count - 1)

            ' Against the column layout: symbol, C_TIME0 in the series column, "0" in the company
            ' column, then instrument name, display expiry and the four value boxes.
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.Symbol)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(C_TIME0)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add("0")
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.InstrumentName)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(objScrip.DisplayExpiryDate)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultDQ.Text)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultQty.Text)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultPrc.Text)
            lvwSearchedContracts.Items.Item(intLastIndx).SubItems.Add(txtDefaultProtPer.Text)
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs when the market changes. It works out the exchange and market ids, which stay 0 when a
    ''' combo is blank or the EMS is missing, and then shows either the equity panels or the
    ''' contract panel. It also reloads the symbol, company and expiry choices from mobjInteractive
    ''' or ScriptDetails according to the exchange flags.
    ''' </summary>
    Private Sub HandleValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim stricexists As Boolean = False
        Dim iccheesi As Integer
        Dim iccheesib As Integer
        If gobjGetMarketWatchHistoryDetails IsNot Nothing Then
            If gobjGetMarketWatchHistoryDetails.EMS IsNot Nothing Then
                If Not cboExchange.Text.Trim() = C_NOTHING Then
                    iccheesi = CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange))
                End If
                If Not cboMarket.Text.Trim() = C_NOTHING Then
                    iccheesib = CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket))
                End If
            End If
        End If

        ' Equity shows the symbol, company and series panels. The series panel is enabled here and
        ' never disabled in this handler.
        If cboMarket.Text.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            stricexists = True
            pnlSeries.Enabled = True

        ElseIf cboMarket.Text.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_CURRENCY.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then
            stricexists = False
        End If


        pnlSymbol.Visible = stricexists
        pnlCompanyName.Visible = stricexists
        pnlSeries.Visible = stricexists
        pnlContract.Visible = Not stricexists
        If mblnIsNSECD OrElse mblnIsNSEFO Then
            ' Symbol choices are reloaded for every market, and the SLB branch below depends on
            ' them.
            txtSymbol.Choices = mobjInteractive.GetScriptSymbols(iccheesi, iccheesib, Nothing)
            If Not stricexists Then
                ctlContractSelector.SetExchangeMarket(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text), gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.ExpiryDates = mobjInteractive.FetchScriptExpiryDates(iccheesi, gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            Else
                txtCompanyName.Choices = mobjInteractive.GetScriptCompanyName(iccheesi, iccheesib)
            End If
        Else
            If Not gobjGetMarketWatchHistoryDetails Is Nothing Then
                If Not gobjGetMarketWatchHistoryDetails.ScriptDetails Is Nothing Then
                    txtSymbol.Choices = gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScriptSymbols(iccheesi, iccheesib)
                    If Not stricexists Then
                        ctlContractSelector.SetExchangeMarket(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text), gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text))
                        ' For SLB the first instrument is selected before the expiry list is
                        ' fetched, because that fetch uses the selector's instrument name and the
                        ' first symbol choice.
                        If cboMarket.Text.Trim.ToUpper = MKT_SLB.ToUpper Then
                            ctlContractSelector.SelectFirstInstrumentName()
                            ctlContractSelector.ExpiryDates = gobjGetMarketWatchHistoryDetails.ScriptDetails.GetExpiryDates(iccheesi, iccheesib, CType(txtSymbol.Choices.GetValue(0), String), ctlContractSelector.InstrumentName)
                        Else
                            ' Other contract markets load expiry dates by exchange and market
                            ' first, then select the first instrument.
                            ctlContractSelector.ExpiryDates = gobjGetMarketWatchHistoryDetails.ScriptDetails.FetchScriptExpiryDates(iccheesi, gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text))
                            ctlContractSelector.SelectFirstInstrumentName()
                        End If
                    Else
                        txtCompanyName.Choices = gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScriptCompanyName(iccheesi, iccheesib)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs when the exchange changes. It clears the symbol and company choices, then hands both
    ''' combos to EMS.OnExchangesChanged to update the market combo.
    ''' </summary>
    Private Sub FillDerivativeScripWise(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        txtSymbol.Choices = Nothing
        txtCompanyName.Choices = Nothing
        If gobjGetMarketWatchHistoryDetails IsNot Nothing AndAlso gobjGetMarketWatchHistoryDetails.EMS IsNot Nothing Then
            Dim intExchange As Integer

            If Not cboExchange.Text.Trim() = C_NOTHING Then
                intExchange = CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange))
            End If
            gobjGetMarketWatchHistoryDetails.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
            ' A disabled market combo that already holds text cannot raise its own change event
            ' from the user, so the panels and choice lists are refreshed by calling
            ' HandleValueChanged directly.
            If Not cboMarket.Text.Trim = C_NOTHING AndAlso Not cboMarket.Enabled Then
                HandleValueChanged(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current exchange, market and scrip selection into the on-close fields. For equity
    ''' it takes symbol and series; for other markets it takes the contract selector's fields.
    ''' </summary>
    Private Sub GetScriptandMarketAndExchangeInformation()
        mstrExchangeOnClose = cboExchange.Text
        mstrMarketOnClose = cboMarket.Text
        If mstrMarketOnClose.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            mstrSymbolOnClose = txtSymbol.Text
            mstrSeriesOnClose = txtSeries.Text
            mstrInstrumentNameOnClose = C_NOTHING
            mstrExpiryDateOnClose = C_NOTHING
            mlngExpiryDateLONGOnClose = 0
            mstrStrikePriceOnClose = C_NOTHING
            mstrOptionTypeOnClose = C_NOTHING
        Else
            mstrSymbolOnClose = ctlContractSelector.Symbol
            mstrSeriesOnClose = C_NOTHING
            mstrInstrumentNameOnClose = ctlContractSelector.InstrumentName
            mstrExpiryDateOnClose = ctlContractSelector.ExpiryDate
            ' The long expiry is looked up only for a non-blank expiry. A blank one leaves the
            ' earlier value in mlngExpiryDateLONGOnClose.
            If mstrExpiryDateOnClose.Trim <> C_NOTHING Then
                If mblnIsNSECD OrElse mblnIsNSEFO Then
                    mlngExpiryDateLONGOnClose = CLng(mobjInteractive.GetLongExpiryDateForScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(mstrExchangeOnClose)), ctlContractSelector.ExpiryDate, gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(mstrMarketOnClose)))
                Else
                    mlngExpiryDateLONGOnClose = CLng(gobjGetMarketWatchHistoryDetails.ScriptDetails.GetLongExpiryDateForScript(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(mstrExchangeOnClose)), ctlContractSelector.ExpiryDate, gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(mstrMarketOnClose)))
                End If
            End If
            mstrStrikePriceOnClose = ctlContractSelector.DisplayStrikePrice
            mstrOptionTypeOnClose = ctlContractSelector.OptionType
        End If

    End Sub

    ''' <summary>
    ''' Copies a contract into the selector and does nothing for Nothing. The option type is written
    ''' both to OptionType and SetOptionType.
    ''' </summary>
    Private Sub SetNFOScriptInformation(ByVal objContract As Utilities.ContractBase)
        If objContract Is Nothing = False Then
            ctlContractSelector.InstrumentName = objContract.InstrumentName
            ctlContractSelector.Symbol = objContract.Symbol
            ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
            ctlContractSelector.DisplayStrikePrice = CType(objContract.DisplayStrikePrice, String)
            ctlContractSelector.OptionType = objContract.OptionType
            ctlContractSelector.SetOptionType = objContract.OptionType
        End If
    End Sub

    ''' <summary>
    ''' Every save, whether from Add or Edit, goes through HandlePreview. The button states are not
    ''' changed afterwards.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        HandlePreview()
    End Sub

    ''' <summary>
    ''' Resets the grid to ten columns in a fixed order, which both bind and save rely on. Clear
    ''' removes columns as well as items, so calling this on a filled grid empties it.
    ''' </summary>
    Private Sub LoadColumnMSOD()
        Try
            lvwSearchedContracts.BeginUpdate()
            lvwSearchedContracts.Clear()
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True
                ' The token column has width 0, so it is hidden, but SubItems(0) still holds the
                ' key used for matching, selection and delete.
                .Columns.Add(C_TOKEN, 0, HorizontalAlignment.Right)
                .Columns.Add(C_SYMBOL, 100, HorizontalAlignment.Left)
                .Columns.Add(C_SERIES, 100, HorizontalAlignment.Left)
                .Columns.Add(C_COMPANY_NAME, 100, HorizontalAlignment.Center)
                .Columns.Add(C_Order_Settiings_Scrips_Grid_column, 100, HorizontalAlignment.Left)
                .Columns.Add(C_Expiry_Date, 100, HorizontalAlignment.Left)
                .Columns.Add(C_DQ, 100, HorizontalAlignment.Right)
                .Columns.Add(C_QTY, 100, HorizontalAlignment.Right)
                .Columns.Add(C_PRICE, 100, HorizontalAlignment.Right)
                .Columns.Add(C_PROTPER, 100, HorizontalAlignment.Right)
            End With
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected row into the form. The hidden token is looked up in mhtScripWiseOrdSett,
    ''' the four value boxes are filled, the scrip selectors are restored, and everything is locked
    ''' with only Edit available. Rows whose token is not a key, and deselection, leave the form as
    ''' it was.
    ''' </summary>
    Private Sub lvwSearchedContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.SelectedIndexChanged
        Dim mobjOrdForScripToBeEdited As DefaultOrderSettings.structOrdValues
        Dim mstrScripToken As String

        If (lvwSearchedContracts.SelectedItems.Count > 0) Then
            If mhtScripWiseOrdSett IsNot Nothing Then
                Try
                    mstrScripToken = lvwSearchedContracts.SelectedItems.Item(0).SubItems(0).Text
                    If mhtScripWiseOrdSett.ContainsKey(mstrScripToken) Then
                        mobjOrdForScripToBeEdited = CType(mhtScripWiseOrdSett.Item(mstrScripToken), DefaultOrderSettings.structOrdValues)
                        txtDefaultDQ.Text = mobjOrdForScripToBeEdited.DQ
                        txtDefaultQty.Text = mobjOrdForScripToBeEdited.QTY
                        txtDefaultPrc.Text = mobjOrdForScripToBeEdited.PRICE

                        txtDefaultProtPer.Text = mobjOrdForScripToBeEdited.PROTPER
                        SetScripInformation(mobjOrdForScripToBeEdited.token, mobjOrdForScripToBeEdited)
                        btnEdit.Enabled = True
                        btnSave.Enabled = False

                        EnableDisableSelectionSection(False)
                        EnableDisableMktExchSymSel(False)
                    End If

                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the scrip selection controls: exchange, market, symbol, company, series and
    ''' contract selector.
    ''' </summary>
    Private Sub EnableDisableMktExchSymSel(ByVal blnStatus As Boolean)
        cboExchange.Enabled = blnStatus
        cboMarket.Enabled = blnStatus
        txtSymbol.Enabled = blnStatus
        txtCompanyName.Enabled = blnStatus
        txtSeries.Enabled = blnStatus
        ctlContractSelector.Enabled = blnStatus
    End Sub

    ''' <summary>
    ''' Locks or unlocks only the four default value boxes.
    ''' </summary>
    Private Sub EnableDisableSelectionSection(ByVal blnStatus As Boolean)
        txtDefaultDQ.Enabled = blnStatus
        txtDefaultQty.Enabled = blnStatus
        txtDefaultPrc.Enabled = blnStatus
        txtDefaultProtPer.Enabled = blnStatus
    End Sub

    ''' <summary>
    ''' A form-level KeyDown sees keys pressed in child controls only when KeyPreview is set on the
    ''' form.
    ''' </summary>
    Private Sub frmOrdSettingsForScrips_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens everything for a new entry. Only the value boxes are cleared, so the last scrip
    ''' selection stays as a starting point.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableDisableMktExchSymSel(True)
        EnableDisableSelectionSection(True)
        CLearValues()
        btnEdit.Enabled = False
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Blanks the four value boxes and leaves the scrip selectors alone.
    ''' </summary>
    Private Sub CLearValues()
        txtDefaultDQ.Text = C_NOTHING
        txtDefaultQty.Text = C_NOTHING
        txtDefaultPrc.Text = C_NOTHING
        txtDefaultProtPer.Text = C_NOTHING
    End Sub

    ''' <summary>
    ''' Deletes the first selected row's settings from the flag-chosen store by its hidden token,
    ''' then rebinds the grid from mhtScripWiseOrdSett. The delete needs that Hashtable to be
    ''' non-Nothing even though it writes to the store. Any exception is swallowed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strScripToken As String
        Try
            If lvwSearchedContracts.SelectedItems.Count > 0 Then
                If mhtScripWiseOrdSett IsNot Nothing Then
                    strScripToken = lvwSearchedContracts.SelectedItems.Item(0).SubItems(0).Text
                    If strScripToken IsNot Nothing Then
                        If strScripToken.Length > 0 Then
                            If mblnIsNSEFO OrElse mblnIsNSECD Then
                                If Not DefaultOrderSettings.mblnIsTblExists Then
                                    DefaultOrderSettings.OpenTable(gobjOrderDBFoCd, GetClientDetails.UserId)
                                End If
                                DefaultOrderSettings.deleteOrdsetttingForScrip(gobjOrderDBFoCd, strScripToken)
                                ' When rows remain, the rebind selects row 0 and loads it. When
                                ' none remain, the form is reopened for a fresh entry.
                                BindOrdersettingsGrid()

                                If lvwSearchedContracts.Items.Count = 0 Then
                                    EnableDisableMktExchSymSel(True)
                                    EnableDisableSelectionSection(True)
                                    CLearValues()
                                    btnSave.Enabled = True
                                End If
                            Else
                                If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                                    DefaultOrderSettingsSqlite.OpenTable(gobjOrderDBOtherExchanges, GetClientDetails.UserId)
                                End If
                                DefaultOrderSettingsSqlite.deleteOrdsetttingForScrip(gobjOrderDBOtherExchanges, strScripToken)
                                BindOrdersettingsGrid()

                                If lvwSearchedContracts.Items.Count = 0 Then
                                    EnableDisableMktExchSymSel(True)
                                    EnableDisableSelectionSection(True)
                                    CLearValues()
                                    btnSave.Enabled = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checked on every key release. Typing "100" is accepted, but adding another "0" makes "1000",
    ''' which is over 100, so the box is cleared with a message. Non-numeric text is skipped.
    ''' </summary>
    Private Sub TxtDefaultProtPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtPer.KeyUp

        If IsNumeric(txtDefaultProtPer.Text) Then
            If CDbl(txtDefaultProtPer.Text) > 100 Then
                MyMessage.Show(mstrProtectionpercentage, DoMsg, Me.Text, CustomDialogIcons.Information)
                txtDefaultProtPer.Text = C_NOTHING
                txtDefaultProtPer.Select()
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the company changes, the symbol is set to the first symbol returned for that company,
    ''' and a blank company clears the symbol. If no symbol is found, the symbol box keeps its text.
    ''' </summary>
    Private Sub cmbsymoncoa(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.SelectedIndexChanged
        If txtCompanyName.Text.Trim().Length = 0 Then
            txtSymbol.Text = C_NOTHING
        Else
            Dim iccheesi As Integer = CInt(GetContractDetails.GetExchangeId(cboExchange.Text))
            Dim iccheesia As Integer = CInt(GetContractDetails.GetMarketId(cboMarket.Text))
            Dim strChoices() As String
            If Not (mblnIsNSECD OrElse mblnIsNSEFO) Then
                strChoices = gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScriptSymbols(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text)), Nothing, txtCompanyName.Text)
            Else
                strChoices = mobjInteractive.GetScriptSymbols(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text)), Nothing, txtCompanyName.Text)
            End If
            If strChoices IsNot Nothing Then
                If strChoices.Length > 0 Then
                    txtSymbol.Text = strChoices(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing does not raise SelectedIndexChanged, so emptying the company box by keyboard clears
    ''' the symbol through this call.
    ''' </summary>
    Private Sub cmbsymoncoakeyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyName.KeyUp

        If txtCompanyName.Text.Trim = C_NOTHING Then

            cmbsymoncoa(sender, Nothing)

        End If
    End Sub


    ''' <summary>
    ''' A typed symbol never raises SelectedIndexChanged, so leaving a non-blank symbol box runs the
    ''' same company lookup.
    ''' </summary>
    Private Sub cmbcmponsym(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            cmbcmponsymlost(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' When the symbol changes, the matching company names are fetched, and a blank symbol clears
    ''' the company. Only in the equity market is the company box set to the first match.
    ''' </summary>
    Private Sub cmbcmponsymlost(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        If txtSymbol.Text.Trim.Length = 0 Then
            txtCompanyName.Text = C_NOTHING
        Else
            Dim iccheesi As Integer = CInt(GetContractDetails.GetExchangeId(cboExchange.Text))
            Dim iccheesia As Integer = CInt(GetContractDetails.GetMarketId(cboMarket.Text))
            Dim strChoices() As String
            If Not (mblnIsNSEFO OrElse mblnIsNSECD) Then
                strChoices = gobjGetMarketWatchHistoryDetails.ScriptDetails.GetScriptCompanyName(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text)), txtSymbol.Text.Trim())
            Else
                strChoices = mobjInteractive.GetScriptCompanyName(CInt(gobjGetMarketWatchHistoryDetails.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjGetMarketWatchHistoryDetails.EMS.GetMarketId(cboMarket.Text)), txtSymbol.Text.Trim())
            End If
            If iccheesia = MKT_EQUITY_VALUE Then
                ' The text of the current call stack is searched for C_COMBO_SELECTED. When that
                ' text appears in the stack, the company box is left as it is.
                Dim st As New StackTrace
                If st.ToString.Trim.IndexOf(C_COMBO_SELECTED) = -1 Then
                    If strChoices IsNot Nothing Then
                        If strChoices.Length > 0 Then
                            txtCompanyName.Text = strChoices(0)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
