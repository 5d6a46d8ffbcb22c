' Shows the executed-order summary in a list view, with a search control that supplies the filter
' values. The write-only properties preset the search control, and Load configures the list, wires
' its events and runs the first FindOrderSummary. A column move or resize either re-runs that
' search or refreshes the cached column positions, depending on the global id-filter flags.
' FindTrades moves itself onto the UI thread and then picks a repository, combined
' order-and-tradebook, or web-server load. Much of the behaviour follows shared GlobalVariable
' flags, which this form both reads and sets.
Imports GUI
Imports Utilities
Imports Utilities.UtilitiesModule
Imports MainUI
Imports SearchControl
Imports InitialMargin
Imports RecordSplitter
Imports ExtendedListView
Imports LoginBackOfficeIdControl
Imports Infrastructure

Partial Public Class frmOrderExecutionSummary
    Inherits cmpForm
    Implements IBaseForm

    Friend WithEvents pnlSearchDetail As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents pnlSeach As GUI.cmpPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnEditorder As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents sbpExecutedQty As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnResetFilters As GUI.cmpButton

    ''User define control
    Private m_arrColumnHeader() As String
    ''' <summary>
    ''' Filter values read by CheckForFilter, by index: 0 exchange, 2 symbol, 3 expiry, 4 strike
    ''' price, 5 segment, 6 market, 7 option type.
    ''' </summary>
    Private m_arrStrFilter() As String
    ''' <summary>
    ''' These fields hold the list view's column positions, which MyColumnresize reads again after
    ''' each column move or resize.
    ''' </summary>
    Private m_shtInstrumentType As Short
    Private m_shtExchange As Short
    Private m_shtMarket As Short
    Private m_shtExpiryDate As Short
    Private m_shtStrikePrice As Short
    Private m_shtProduct As Short
    Private m_shtOrderType As Short
    Private m_shtQuantity As Short
    Private m_shtTransactionType As Short
    Private m_shtBuySell As Short
    Private m_shtTriggerPrice As Short
    Private m_shtAccount As Short
    Private m_shtSeries As Short
    Private m_shtStatus As Short
    Private m_shtOrderId As Short
    Private m_shtUserId As Short
    Private m_shtRemarks As Short
    Private m_shtPrice As Short
    Private m_shtpriority As Short

    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ' Setting the symbol also makes the search control show the symbol field, so a caller
            ' needs only this one assignment.
            ctlSearchControl.SelectedSymbol = value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ' As with SetSymbol, assigning the series also turns on its display in the search
            ' control.
            ctlSearchControl.SelectedSeries = value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ' The instrument value goes to SelectedInstrumentName, while the visible field turned
            ' on is the instrument type.
            ctlSearchControl.SelectedInstrumentName = value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    Private Sub ColumnResizePositionComplete()
        'To avoid calling MWTradesFromRepository when id filters is on
        'Since it is already called in the FindOrderSummary
        If GlobalVariable.gblnIdfilter OrElse GlobalVariable.gblnIdfilterReceived Then
            FindOrderSummary(False)
        Else
            MyColumnresize()
        End If
    End Sub

    Private Sub MyColumnresize()
        Try
            ' Each index is found by column name rather than by position, so the cache stays
            ' correct after the user reorders columns.
            Dim lstvorderbooksummary As InheritedList.InheritedVirtualListfast
            lstvorderbooksummary = lstListView
            m_shtInstrumentType = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strInstrumentTypeEOS))
            m_shtExchange = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strExchangeEOS))
            m_shtMarket = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strMarketEOS))
            m_shtExpiryDate = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strExpiryDateEOS))
            m_shtStrikePrice = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strStrikePriceEOS))
            m_shtProduct = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strProductEOS))
            m_shtOrderType = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strOrderTypeEOS))
            m_shtQuantity = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strQtyEOS))
            m_shtTransactionType = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strTransactionTypeEOS))
            m_shtBuySell = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strBuySellEOS))
            m_shtTriggerPrice = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strTriggerPriceEOS))
            m_shtAccount = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strAccountEOS))
            m_shtSeries = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strSeriesEOS))
            m_shtStatus = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strStatusEOS))
            m_shtOrderId = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strOrderIdEOS))
            m_shtUserId = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.struseridEOS))
            m_shtRemarks = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strRemarksEOS))
            m_shtPrice = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strPriceEOS))
            m_shtpriority = CShort(lstvorderbooksummary.GetColumnIndex(ExchangeColumns.strpriorityEOS))

            lstvorderbooksummary = Nothing

            'If error occurs, it enters to an infinite loop
        Catch ex As Exception
            ' A failure is only logged, so the cached indexes keep whatever values they had before
            ' the call.
            Logger.WriteLog("MyColumnresize : " & ex.Message)
        End Try
    End Sub

    Private Sub frmOrderExecutionSummary_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Activating the form clears the shared order code, and clears the account only when the
        ' global flag asks for it.
        GlobalVariable.gstrOrderCode = String.Empty
        If GlobalVariable.gblnClearAccountOnActivate Then
            ctlSearchControl.SelectedAccount = String.Empty
        End If
        lstListView.Focus()
        ' If the list has rows but nothing is selected, row 0 is selected so keyboard actions have
        ' a target.
        If lstListView.GetItemCount > 0 AndAlso lstListView.SelectedItems.Count = 0 Then
            lstListView.SetFocusNSelection(0, True)
        End If
        ' Delete All visibility is reset on every activation, so a change to the global flag shows
        ' up the next time the form gains focus.
        If Not GlobalVariable.gblnShowDeleteAll Then
            btnDeleteAll.Visible = False
        Else
            btnDeleteAll.Visible = True
        End If
    End Sub

    Public Function GetCurrentKey() As String
        Dim selectedItemCount As Integer
        Dim lsItem As System.Windows.Forms.ListViewItem = Nothing
        Dim lstSelectedItem As System.Collections.IList
        Dim strCurrentKey As String = String.Empty
        Dim intExchange As Short = CShort(-999)
        Dim intMaketId As Short = CShort(-999)
        Dim intSymbol As Short = CShort(-999)
        Dim intToken As Short = CShort(-999)


        ' The four positions start at -999, and the key is built only when none of them still
        ' equals -999 after lookup.
        intExchange = CShort(lstListView.GetColumnIndex(ExchangeColumns.strExchangeEOS))
        intMaketId = CShort(lstListView.GetColumnIndex(ExchangeColumns.strMarketEOS))
        intSymbol = CShort(lstListView.GetColumnIndex(ExchangeColumns.strSymbolEOS))
        ' The token column is checked for presence, but its value does not go into the key.
        intToken = CShort(lstListView.GetColumnIndex(Constants.SearchConstants.PARAMSYMBOL))

        If Not intToken = CShort(-999) AndAlso Not intExchange = CShort(-999) AndAlso Not intMaketId = CShort(-999) AndAlso Not intSymbol = CShort(-999) Then
            selectedItemCount = lstListView.SelectedItems.Count
            If lstListView.SelectedItems.Count > 0 Then
                lsItem = CType(lstListView.SelectedItems(0), System.Windows.Forms.ListViewItem)
            End If

            lstSelectedItem = lstListView.SelectedItems
            If lstSelectedItem.Count > 0 Then
                ' The key has the form symbol, separator, exchange id, separator, market id, built
                ' from the first selected row. With no selection it stays empty.
                strCurrentKey = lsItem.SubItems(CInt(intSymbol)).Text.Trim
                strCurrentKey &= Constants.SearchConstants.Seperator
                strCurrentKey &= MainUI.UtilityExchangeMarket.GetExchangeId(lsItem.SubItems(CInt(intExchange)).Text.Trim)
                strCurrentKey &= Constants.SearchConstants.Seperator
                Dim szMarketId As String = lsItem.SubItems(CInt(intMaketId)).Text.Trim
                ' The equity-derivatives label is swapped for the futures label before the market
                ' id lookup, so both labels give the same id.
                If szMarketId = Constants.General.MKT_LABEL_EQUITY_DERIVATIVES Then szMarketId = Constants.General.MKT_LABEL_FUTURES
                strCurrentKey &= MainUI.UtilityExchangeMarket.GetMarketId(szMarketId)
            End If
        End If

        Return strCurrentKey
    End Function

    Private Sub txtOrderNumber_Validated(ByVal eventsender As System.Object, ByVal eventargs As System.EventArgs)

    End Sub

    Private Sub frmOrderExecutionSummary_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs)

        ''Added to keep Listview Open in case of Trade & Order Summary as it is related to Open Floating TradeBook
        If Not GlobalVariable.FormsCollection Is Nothing Then
            ' Removing the form from the shared collection stops later lookups from finding a
            ' closed form.
            GlobalVariable.FormsCollection.Remove(Me)
        End If
        GlobalVariable.blnOrderBookChildForm = False
    End Sub

    Private Sub frmOrderExecutionSummary_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        ' Added to avoid KeyDown Event in  Floating form
        If eventArgs.KeyCode = Keys.Escape OrElse eventArgs.KeyCode = Keys.Delete Then
            ' Delete also enters this branch but nothing handles it, so it does nothing here.
            ' Escape acts only when the form has no multi-form owner.
            If eventArgs.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                ' Under a cross id filter, Escape leaves the form open and only sets the summary
                ' flag. Otherwise filters are cleared before the form closes.
                If Not GlobalVariable.gblnCrossIdfilter Then
                    lstListView.ResetColumnFiltering()
                    Me.Close()
                    If Not FormsCollection Is Nothing Then
                        TradeSummary(True)
                    End If
                Else
                    gblnOrderExecSummary = True
                End If
            End If
        Else

            'Trade and order summary works as hotkey, so avoid that.
            If Not eventArgs.KeyCode = Keys.Up AndAlso Not eventArgs.KeyCode = Keys.Down AndAlso Not eventArgs.KeyCode = Keys.Left AndAlso Not eventArgs.KeyCode = Keys.Right Then
                ' Any non-arrow key marks the key as handled and clears the order code, so arrows
                ' can still move through the list.
                gblnKeyHandled = True
                GlobalVariable.gstrOrderCode = String.Empty
            End If

            If eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Tab Then
                gblnOrderExecSummary = True
            ElseIf eventArgs.KeyCode = Keys.F5 Then
                ' F5 closes any popup first. Focus then goes to the search control's exchange
                ' field for a floating form, or to the form itself when docked.
                ClosePopupWindow(dockmanger, GlobalVariable.blnOrderBookChildForm)
                If GlobalVariable.blnOrderBookChildForm Then
                    'If form is float focus should be on ctl search control
                    ctlSearchControl.setFocusOnExchange()
                Else
                    MyBase.Activate()
                End If
            ElseIf eventArgs.Modifiers = Keys.Control AndAlso eventArgs.KeyCode = Keys.F Then
                lstListView.BeginUpdate()

                If lstListView.Filtered = False Then
                    lstListView.Filtered = True
                    lstListView.setTimeOut = GlobalVariable.blnFilterTimer
                    ' ResetListSelection is attached only while filtering is on and detached when
                    ' it is turned off, so it never receives ItemsChanged for an unfiltered list.
                    AddHandler lstListView.ItemsChanged, AddressOf ResetListSelection
                Else
                    lstListView.Filtered = False
                    lstListView.setTimeOut = GlobalVariable.blnFilterTimer
                    RemoveHandler lstListView.ItemsChanged, AddressOf ResetListSelection

                End If

                ' BeginUpdate and EndUpdate bracket the toggle so the list redraws once, and
                ' Invalidate(True) also repaints child controls.
                lstListView.EndUpdate()
                lstListView.Invalidate(True)
                If lstListView.Filtered = True Then
                    ' After filtering is switched on, the selection is reset at once instead of
                    ' waiting for the first ItemsChanged.
                    ResetListSelection(lstListView.handleForTab, 4631UI, 0, 0)
                End If
            ElseIf eventArgs.Alt AndAlso eventArgs.KeyCode = Keys.Menu Then

            Else
                If eventArgs.Shift = False AndAlso eventArgs.Control = False Then
                    objKeys.CallKeyMappedFunction(eventArgs)
                End If
            End If
        End If
    End Sub

    Private Sub frmOrderExecutionSummary_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            lstListView.MultiSelect = True
            lstListView.HideSelection = True

            ' Entry 0 of the header array is set to the user login id parameter name.
            Me.m_arrColumnHeader(CShort(0)) = Constants.UserConstants.PARAMUSERLOGINID

            lstListView.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ExecutedOrderSummary

            ctlSearchControl.LoginDetails = LoginDetails

            CtrlGotFocus(ctlSearchControl)

            ctlSearchControl.Focus()
            GetIDListColumn()
            sbarStatusStrip.Visible = True

            ' The fetch setting is computed from the logged-in user's id and back-office id, so
            ' LoginDetails must already be set.
            lstListView.FetchNSaveToZALRORO = FetchNSaveToZALRORO(LoginDetails.UserId, LoginDetails.UserBackOfficeId)

            'This property will be used to check form closing
            lstListView.RetainListViewEvenAfterClosingForm = True

            lstListView.MaxIdColumnName = ExchangeColumns.strMaxIDEOS

            ' The order-number box accepts only digits through the shared numeric key handler.
            AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            SetTabCtl(Me, pnlSearch, Constants.TabHeadingConstants.OrderExecutionSummary, 3, pnlSearchDetail, dockmanger)

            ClosePopupWindow(dockmanger, GlobalVariable.blnOrderBookChildForm)

            ' Each handler is removed before it is added, so running Load again cannot leave
            ' duplicate subscriptions.
            RemoveHandler EditOrderEvent, AddressOf objKeys.EditOrder
            AddHandler EditOrderEvent, AddressOf objKeys.EditOrder

            'Trade book column setting > column name is not appear in correct order.
            RemoveHandler lstListView.ColumnResizePositionComplete, AddressOf ColumnResizePositionComplete
            AddHandler lstListView.ColumnResizePositionComplete, AddressOf ColumnResizePositionComplete
            ' The first search runs last, after the column-resize handler is attached, so column
            ' changes made by the search reach ColumnResizePositionComplete.
            FindOrderSummary(True)

        Catch ex As Exception
            ' Both the message and the stack trace are logged. Any setup step after the failing
            ' one is skipped.
            Logger.WriteLog("frmOrderExecutionSummary_Load : " & ex.Message)
            Logger.WriteLog("frmOrderExecutionSummary_Load : " & ex.StackTrace)
        End Try

    End Sub

    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            ' The prefix is applied only when requested and when it is not blank after trimming,
            ' so an existing account value is never overwritten with blanks.
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If
    End Sub


    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)

        ' Off the UI thread, the call is posted back with the same arguments through BeginInvoke
        ' and returns at once, so the caller cannot assume the load has finished.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_FindTrades(AddressOf FindTrades), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
        Else

            ' The prefix is set before the account is read, so the account check below sees the
            ' prefixed value.
            SetPrefix(pblnSetPrefix)

            Dim pszAccountNumber As String = ctlSearchControl.SelectedAccount()
            ' Accounts that fail the display-only check go to the web-server path. Other accounts
            ' load from the repository when no record helper is given.
            If Not IsDisplayonlySelectedAcc(LoginDetails.UserId, pszAccountNumber) Then
                If pobjRecordHelper Is Nothing Then
                    ' Without a record helper, the repository load runs only if values come from
                    ' the control or an order number is given. Event handlers are removed either
                    ' way.
                    If pblnGetValuesFromControl OrElse pstrOrdNum.Length > 0 Then
                        LoadWithRepositoryTrades(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrOrdNum)
                    End If
                    RemoveEventHandlers()
                Else
                    FindOrderSummaryandTradebook(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                End If
            Else
                FindTradesFromWebServer(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
            End If

            ' The list gets focus only on calls without a record helper, and only when it has
            ' rows.
            If pobjRecordHelper Is Nothing Then
                If lstListView.GetItemCount > 0 Then
                    lstListView.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns True as soon as any branch below sets the flag, because nothing clears it again. If
    ''' an exception occurs, it is logged and the result is False.
    ''' </summary>
    Private Function CheckForFilter(ByRef pobjScriptInfo As Utilities.IScript) As Boolean
        Dim blnSatisfiesFilter As Boolean = False
        Try
            ' A Nothing script raises an exception on this line and ends in the catch, so the
            ' later Nothing checks in the branches are never reached with one.
            Dim pstrExchangeID As String = UtilityExchangeMarket.GetExchangeString(pobjScriptInfo.ExchangeId)
            Dim pstrMarketId As String = UtilityExchangeMarket.GetMarketString(pobjScriptInfo.MarketId)
            ''Added conditon pobjScriptInfo is nothing case for ZALVITRO
            If String.IsNullOrWhiteSpace(m_arrStrFilter(CShort(0))) AndAlso String.IsNullOrWhiteSpace(m_arrStrFilter(CShort(6))) AndAlso String.IsNullOrWhiteSpace(m_arrStrFilter(CShort(2))) Then
                blnSatisfiesFilter = True
            ElseIf UCase(m_arrStrFilter(CShort(0))) = Constants.General.ALL AndAlso UCase(m_arrStrFilter(CShort(6))) = Constants.General.ALL AndAlso m_arrStrFilter(CShort(2)).Trim.Length = 0 AndAlso Not pobjScriptInfo Is Nothing Then
                blnSatisfiesFilter = True
            ElseIf Not m_arrStrFilter(CShort(0)) Is Nothing AndAlso m_arrStrFilter(CShort(0)).Trim.Length > 0 AndAlso UCase(m_arrStrFilter(CShort(0))) <> Constants.General.ALL AndAlso pstrExchangeID <> m_arrStrFilter(CShort(0)).Trim.ToUpper Then
                blnSatisfiesFilter = True
            ElseIf Not m_arrStrFilter(CShort(2)) Is Nothing AndAlso m_arrStrFilter(CShort(2)).Trim.Length > 0 AndAlso Not pobjScriptInfo Is Nothing Then
                ' Commodity symbols must match the filter exactly. Other symbols only need to
                ' contain it: script "ABCD" with filter "BC" leaves the flag unset, and filter
                ' "XY" sets it.
                If pobjScriptInfo.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If pobjScriptInfo.Symbol.Trim.ToUpper() <> m_arrStrFilter(CShort(2)).Trim.ToUpper Then
                        blnSatisfiesFilter = True
                    End If
                ElseIf pobjScriptInfo.Symbol.Trim.ToUpper.IndexOf(m_arrStrFilter(CShort(2)).Trim.ToUpper) = -1 Then
                    blnSatisfiesFilter = True
                End If
            End If
            ''To filter by market
            If Not m_arrStrFilter(CShort(6)) Is Nothing AndAlso m_arrStrFilter(CShort(6)).Trim.Length > 0 AndAlso UCase(m_arrStrFilter(CShort(6))) <> Constants.General.ALL AndAlso pstrMarketId.Trim.ToUpper() <> m_arrStrFilter(CShort(6)).Trim.ToUpper Then
                blnSatisfiesFilter = True
            Else
                If pobjScriptInfo.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                    Dim objContractBase As Utilities.ContractBase
                    ' Any market id above the equity value is treated as a ContractBase here, so
                    ' such scripts must be contracts for the cast to work.
                    objContractBase = CType(pobjScriptInfo, ContractBase)

                    If Not m_arrStrFilter(CShort(3)) Is Nothing AndAlso m_arrStrFilter(CShort(3)).Trim.Length > 0 AndAlso objContractBase.DisplayExpiryDate.Trim.ToUpper() <> m_arrStrFilter(CShort(3)).Trim.ToUpper Then
                        blnSatisfiesFilter = True
                    End If


                    If Not m_arrStrFilter(CShort(5)) Is Nothing AndAlso m_arrStrFilter(CShort(5)).Trim.Length > 0 AndAlso UCase(m_arrStrFilter(CShort(5))) <> Constants.General.ALL Then
                        'Exchange id parameter solves the CURRENCY issue
                        If UtilityExchangeMarket.GetSegmentString(UtilityExchangeMarket.GetSegmentIDBasedonInstrument(objContractBase.InstrumentName, Constants.General.EQ, CStr(objContractBase.ExchangeId))).ToString.Trim.ToUpper() <> m_arrStrFilter(CShort(5)).Trim.ToUpper Then
                            blnSatisfiesFilter = True
                        End If
                    End If

                    If Not m_arrStrFilter(CShort(4)) Is Nothing AndAlso m_arrStrFilter(CShort(4)).Trim.Length > 0 Then

                        ' A non-numeric strike filter is skipped instead of being compared.
                        If IsNumeric(m_arrStrFilter(CShort(4))) Then
                            If objContractBase.DisplayStrikePrice.ToString.Trim.ToUpper() <> CDec(m_arrStrFilter(CShort(4)).Trim.ToUpper()) Then
                                blnSatisfiesFilter = True
                            End If
                        End If
                    End If

                    ' Only the first character of the contract's option type is used: option type
                    ' "PE" matches any filter starting with "P". An empty option type skips this
                    ' check.
                    If Not m_arrStrFilter(CShort(7)) Is Nothing AndAlso m_arrStrFilter(CShort(7)).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objContractBase.OptionType) AndAlso Not m_arrStrFilter(CShort(7)).Trim.StartsWith(objContractBase.OptionType.ToCharArray()(0)) Then
                        blnSatisfiesFilter = True
                    End If

                End If

            End If

            Return blnSatisfiesFilter
        Catch exException As Exception
            Logger.WriteLog("CheckForFilter : " & exException.Message)
        End Try

        Return False
    End Function

    ''Open Floating Tradebook from Trade and Order Summary
    Public Sub OpenTradeSummary(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)

        ' The key arguments are not used. The call always opens the executed order book.
        OpenExecutedOrderBook()

    End Sub

    ''' <summary>
    ''' The selected row's value in the column that the key map names, as the other books answer it.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        ' Only a FormColumnMap entry is used. Any other result from the base lookup gives Nothing
        ' without reading the list.
        Dim lobjColumn As KeyMaps.FormColumnMap = TryCast(MyBase.GetValue(pstrName, String.Empty), KeyMaps.FormColumnMap)
        If lobjColumn Is Nothing Then Return Nothing
        Return lstListView.GetSelectedValue(lobjColumn.ActualColumnName)
    End Function

End Class
