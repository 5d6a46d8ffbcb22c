' Fills a futures and options order entry control from the selected contract and binds participant
' codes for the current sub-user. setForeGroundColor copies the row in objBuySellRowData into the
' order object objExchanges. It then derives the default quantity, trigger price and price text
' from the exchange, market, order type, order preferences, contract info and cached quotes.
' setSelectedBackOfficeID raises the back-office change while a guard flag is set, then filters
' the shared clsBusinessLogic.dtServerCPCodes table to fill ddcCPCode. SetParticipantCode queries
' a per-user OleDb database by back office id, and ReceiveQuantityChange lets a partner control
' push a quantity into txtQuantity.
Imports System.Drawing
Imports System.Windows.Forms.Form
Imports Utilities
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "DllImports"

#End Region

    ''' <summary>
    ''' Object which is used in future and option control to access business 
    ''' logic methods
    ''' </summary>
    ''' <remarks></remarks>
    Private mclsBusinessLogic As Utilities.BusinessLogic

    ''' <summary>
    ''' Order object shared by both routines here. setForeGroundColor writes the contract fields
    ''' into it, and every later step reads its Mode, ExchangeID, MarketID, Token, ContractInfo and
    ''' OrderPrefSettings back.
    ''' </summary>
    Private objExchanges As OrderEntry.DerivativesOrderEntry

    ''' <summary>
    ''' boolean Variable to allow refresh only for first time.
    ''' </summary>
    ''' <remarks></remarks>
    Private mblnIsToExecuteBackOfficeId As Boolean

    ''' <summary>
    ''' This method copies the selected contract into the order entry object and
    ''' sets the default quantity and price of a new order.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setForeGroundColor()
        ' Mode 2 leaves the form exactly as it is, because the return comes before even
        ' DoubleBuffered is set; setSelectedBackOfficeID likewise keeps the participant code list
        ' disabled in that mode.
        If (objExchanges.Mode = 2) Then Return
        'Controls contain text such as "Order type" and "Validity", which was drawn twice in remote sessions, so DoubleBuffered is used.
        DoubleBuffered = True

        ' The exchange is taken from the combo box text rather than from the row, so the on-screen
        ' selection decides which exchange the order object carries.
        objExchanges.InstrumentName = objBuySellRowData.InstrumentName

        objExchanges.Exchange = CType(ddcExchange, ComboBox).Text

        ' This comparison must run before Symbol is overwritten below; the quantity and trigger
        ' boxes are reset only when a different symbol is chosen, so picking the same contract
        ' again keeps what the user typed.
        If (objExchanges.Symbol <> objBuySellRowData.Symbol) Then
            If (clsBusinessLogic.AllowRecordSplit) Then
                CType(txtQuantity, TextBox).Text = UIConstants.GetQuantity
            Else
                CType(txtQuantity, TextBox).Text = UIConstants.GetLot
            End If

            ' The trigger box is cleared for every contract except those on the exchange and
            ' market matching EX_NSE_VALUE and MKT_DERIVATIVE_VALUE.
            If ((objExchanges.ExchangeID <> Constants.General.EX_NSE_VALUE) OrElse (objExchanges.MarketID <> Constants.General.MKT_DERIVATIVE_VALUE)) Then
                CType(txtTriggerPrice, TextBox).Text = UIConstants.GetQuantity
            End If

        End If

        objExchanges.Symbol = objBuySellRowData.Symbol
        ' The previous contract's token is dropped here; the quote lookups further down use
        ' objExchanges.Token, so they depend on what SetScriptInfoDetails leaves in it.
        objExchanges.Token = -1
        objExchanges.Market = objBuySellRowData.MarketId

        objExchanges.ExpiryDate = objBuySellRowData.ExpiryDate
        objExchanges.StrikePrice = objBuySellRowData.DisplayStrikePrice
        objExchanges.OptionType = objBuySellRowData.OptionType
        objExchanges.Price = UIConstants.GetPrice
        objExchanges.TriggerPrice = UIConstants.GetPrice

        ' For stop-loss order types the trigger placeholder follows the market. Currency uses the
        ' currency future format. For commodities on the ZALVITRO or NSE exchange ids,
        ' ContractInfo.DecimalLocator 1 to 4 chooses the format. A locator outside 1 to 4 leaves
        ' the box unchanged, and every other case uses GetPrice.
        If ((CType(cmbOrderType, ComboBox).Text = Constants.General.ORDER_TYPE_SL) OrElse (CType(cmbOrderType, ComboBox).Text = Constants.General.ORDER_TYPE_SLM)) Then
            If (mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                CType(txtTrigPrice, TextBox).Text = UIConstants.GetCurrencyFuturePrice
            Else
                If mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    If (clsBusinessLogic.CPCodes.GetExchangeId(CType(ddcExchange, ComboBox).Text) = Constants.General.EX_ZALVITRO_VALUE OrElse clsBusinessLogic.CPCodes.GetExchangeId(CType(ddcExchange, ComboBox).Text) = Constants.General.EX_NSE_VALUE) Then
                        If Not objExchanges.ContractInfo Is Nothing Then
                            If objExchanges.ContractInfo.DecimalLocator = 1 Then
                                CType(txtTrigPrice, TextBox).Text = UIConstants.GetOptCommPrice
                            ElseIf objExchanges.ContractInfo.DecimalLocator = 2 Then
                                CType(txtTrigPrice, TextBox).Text = UIConstants.GetPrice
                            ElseIf objExchanges.ContractInfo.DecimalLocator = 3 Then
                                CType(txtTrigPrice, TextBox).Text = UIConstants.GetDerCurrPrice
                            ElseIf objExchanges.ContractInfo.DecimalLocator = 4 Then
                                CType(txtTrigPrice, TextBox).Text = UIConstants.GetCurrencyFuturePrice
                            End If
                        Else
                            CType(txtTrigPrice, TextBox).Text = UIConstants.GetPrice
                        End If
                    Else
                        CType(txtTrigPrice, TextBox).Text = UIConstants.GetPrice
                    End If
                Else
                    CType(txtTrigPrice, TextBox).Text = UIConstants.GetPrice
                End If
            End If
        End If

        ' SetScriptInfoDetails and setDisplayDetails run after all the fields above are copied,
        ' and the controls are enabled only when order entry as a whole is not disabled.
        objExchanges.SetScriptInfoDetails()
        setDisplayDetails()
        If Not clsBusinessLogic.IsOrderEntryDisabled Then enableControls(True)

        'The quantity is set according to the latest quotes available in the hash table,
        'e.g. ask quantity in case of a buy order and vice versa. If no quotes are available
        'the default quantity of the contract is used.
        Dim lngQuantity As Integer = 1

        ' Without ContractInfo the quantity stays at 1. For example, an NCDEX contract with a
        ' board lot of 10 takes 10 here and keeps it through the next check, because NCDEX is not
        ' in that check's exchange list.
        If Not objExchanges.ContractInfo Is Nothing Then

            ' MCX and ZALVITRO commodities default to 1, and NCDEX to its board lot. NSE commodities
            ' uses the trading lot, and every other exchange uses the board lot.
            If ((objExchanges.Exchange = Constants.General.EX_MCX) OrElse (objExchanges.Exchange = Constants.General.EX_NCDEX) _
                OrElse (objExchanges.Exchange = Constants.General.EX_ZALVITRO AndAlso objExchanges.Market = Constants.General.MKT_COMMODITIES)) Then

                If objExchanges.Exchange = Constants.General.EX_NCDEX Then
                    lngQuantity = objExchanges.ContractInfo.BoardLotQuantity
                Else
                    lngQuantity = 1
                End If
            Else
                If objExchanges.Exchange = Constants.General.EX_NSE AndAlso objExchanges.Market = Constants.General.MKT_COMMODITIES Then
                    lngQuantity = objExchanges.ContractInfo.TradingLot
                Else
                    lngQuantity = objExchanges.ContractInfo.BoardLotQuantity
                End If
            End If
        End If

        ' This forces the quantity back to 1 when the exchange is MCX, DGCX, NSE, ZALVITRO or USE and
        ' the market is currency or commodities, and for MCX commodities. Every other contract keeps
        ' the quantity found above; for example, an NSE derivatives contract keeps its board lot.
        If Not (((mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) <> Constants.General.EX_MCX_VALUE) AndAlso (mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) <> Constants.General.EX_DGCX_VALUE) AndAlso (mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) <> Constants.General.EX_NSE_VALUE) AndAlso (mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) <> Constants.General.EX_ZALVITRO_VALUE) AndAlso (mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) <> clsBusinessLogic.CPCodes.GetExchangeId(Constants.General.EX_USE))) OrElse ((mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) <> Constants.General.MKT_CURRENCY_VALUE) AndAlso (mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) <> Constants.General.MKT_COMMODITIES_VALUE))) OrElse ((mclsBusinessLogic.EMS.GetExchangeId(CType(ddcExchange, ComboBox).Text) = Constants.General.EX_MCX_VALUE) AndAlso (mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) = Constants.General.MKT_COMMODITIES_VALUE)) Then
            ' Example: an MCX commodities contract first gets 1 above, and this line keeps it at
            ' 1; an NSE commodities contract with trading lot 5 gets 5 above, then this line sets
            ' it back to 1.
            lngQuantity = 1
        End If

        ' Mode 1 derives fresh defaults for quantity and price; any other mode reaching this point
        ' copies the existing order's Volume into the quantity box instead.
        If objExchanges.Mode = 1 Then

            ' When record split is allowed, the quantity box is left at the GetQuantity
            ' placeholder and no default is derived.
            If clsBusinessLogic.AllowRecordSplit Then
                CType(txtQuantity, TextBox).Text = UIConstants.GetQuantity
            Else
                If Not objExchanges.ContractInfo Is Nothing Then
                    CType(txtQuantity, TextBox).Text = UIConstants.GetQuantity
                    ' When the contract does not use its own default order settings,
                    ' OrderPrefSettings(17) chooses the quantity source: live quotes, the
                    ' derivative watch, a default multiplier, or the lot found above.
                    If objExchanges.ContractInfo.IsDefaultOrdSettings = False Then
                        If (objExchanges.OrderPrefSettings(17) = Constants.General.PickfromMktWatch) Then
                            ' A buy takes the best ask quantity and a sell the best bid, because
                            ' that is the size available on the opposite side; a cached quantity
                            ' of zero or less falls back to the lot.
                            If (objExchanges.BuySellIndicator = Constants.General.BUY) Then
                                If clsBusinessLogic.FetchQuotes.GetAskQtyFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) > 0 Then
                                    CType(txtQuantity, TextBox).Text = clsBusinessLogic.FetchQuotes.GetAskQtyFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID)
                                Else
                                    CType(txtQuantity, TextBox).Text = CStr(lngQuantity)
                                End If
                            Else
                                If clsBusinessLogic.FetchQuotes.GetBidQtyFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) > 0 Then
                                    CType(txtQuantity, TextBox).Text = clsBusinessLogic.FetchQuotes.GetBidQtyFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID)
                                Else
                                    CType(txtQuantity, TextBox).Text = CStr(lngQuantity)
                                End If
                            End If
                        ElseIf (objExchanges.OrderPrefSettings(17) = Constants.General.PickfromDervMktWatch) Then
                            CType(txtQuantity, TextBox).Text = CStr(lngQuantity)
                        ElseIf (objExchanges.OrderPrefSettings(17) = Constants.General.PickfromDefSet) Then
                            'A default quantity that is zero or empty is treated as no default value
                            If (objExchanges.OrderPrefSettings(18).Trim() <> UIConstants.GetQuantity() AndAlso CDbl(objExchanges.OrderPrefSettings(18)) > 0) Then
                                Dim lngDefQuantity As Integer = CInt(objExchanges.OrderPrefSettings(18))
                                CType(txtQuantity, TextBox).Text = CStr(lngDefQuantity * lngQuantity)
                            Else
                                CType(txtQuantity, TextBox).Text = CStr(lngQuantity)
                            End If
                        Else
                            CType(txtQuantity, TextBox).Text = CStr(lngQuantity)
                        End If
                    Else
                        ' With contract-level default settings, a non-numeric defaultQTY leaves
                        ' the GetQuantity placeholder written just above.
                        If IsNumeric(objExchanges.ContractInfo.defaultQTY) Then
                            CType(txtQuantity, TextBox).Text = objExchanges.ContractInfo.defaultQTY
                        End If
                    End If
                End If
            End If

            ' Default prices are filled only for limit and stop-loss orders; the order type text
            ' is trimmed and upper-cased on both sides so case differences still match.
            If (CType(cmbOrderType, ComboBox).Text.Trim().ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper OrElse CType(cmbOrderType, ComboBox).Text.Trim().ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper) Then
                Dim dblDefPrice As Double = 0.0
                ' A buy is priced from the cached ask and a sell from the cached bid. A price of
                ' zero or below is still accepted when the contract's NegativeFlag equals
                ' UIConstants.GetN().
                If (objExchanges.BuySellIndicator = Constants.General.BUY.ToUpper) Then
                    If (clsBusinessLogic.FetchQuotes.GetAskPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) > 0 OrElse (clsBusinessLogic.FetchQuotes.GetAskPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) <= 0 AndAlso ((objExchanges.ContractInfo IsNot Nothing AndAlso objExchanges.ContractInfo.NegativeFlag = UIConstants.GetN())))) Then
                        dblDefPrice = clsBusinessLogic.FetchQuotes.GetAskPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID)
                    End If
                Else
                    If (clsBusinessLogic.FetchQuotes.GetBidPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) > 0 OrElse (clsBusinessLogic.FetchQuotes.GetBidPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID) <= 0 AndAlso ((objExchanges.ContractInfo IsNot Nothing AndAlso objExchanges.ContractInfo.NegativeFlag = UIConstants.GetN())))) Then
                        dblDefPrice = clsBusinessLogic.FetchQuotes.GetBidPriceFromHash(objExchanges.Token, objExchanges.ExchangeID, objExchanges.MarketID)
                    End If
                End If
                ' A numeric defaultPrice from the contract's own settings replaces the quote price
                ' found above, so it takes priority over live quotes.
                If Not objExchanges.ContractInfo Is Nothing AndAlso objExchanges.ContractInfo.IsDefaultOrdSettings Then
                    If ((CType(cmbOrderType, ComboBox).Text <> Constants.General.ORDER_TYPE_MKT) AndAlso (CType(cmbOrderType, ComboBox).Text <> Constants.General.ORDER_TYPE_SLM)) Then
                        If IsNumeric(objExchanges.ContractInfo.defaultPrice) Then
                            dblDefPrice = CDbl(objExchanges.ContractInfo.defaultPrice)
                        End If
                    End If
                End If
                ' The fallback order is a positive quote or default price, then
                ' objExchanges.Price, which was set to GetPrice earlier in this method, then a
                ' placeholder formatted the same way as the trigger price.
                If dblDefPrice > 0 Then
                    CType(txtPrice, TextBox).Text = dblDefPrice
                ElseIf (IsNumeric(objExchanges.Price) AndAlso CDbl(objExchanges.Price) > 0) OrElse (CDbl(objExchanges.Price) < 0 AndAlso (objExchanges.ContractInfo IsNot Nothing) AndAlso (objExchanges.ContractInfo.NegativeFlag = UIConstants.GetN())) Then
                    CType(txtPrice, TextBox).Text = objExchanges.Price
                Else
                    If objExchanges.MarketID = Constants.General.MKT_CURRENCY_VALUE Then
                        CType(txtPrice, TextBox).Text = UIConstants.GetCurrencyFuturePrice
                    Else
                        If mclsBusinessLogic.EMS.GetMarketId(objExchanges.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                            If (clsBusinessLogic.CPCodes.GetExchangeId(CType(ddcExchange, ComboBox).Text) = Constants.General.EX_ZALVITRO_VALUE OrElse clsBusinessLogic.CPCodes.GetExchangeId(CType(ddcExchange, ComboBox).Text) = Constants.General.EX_NSE_VALUE) Then
                                If Not objExchanges.ContractInfo Is Nothing Then
                                    If objExchanges.ContractInfo.DecimalLocator = 1 Then
                                        CType(txtPrice, TextBox).Text = UIConstants.GetOptCommPrice
                                    ElseIf objExchanges.ContractInfo.DecimalLocator = 2 Then
                                        CType(txtPrice, TextBox).Text = UIConstants.GetPrice
                                    ElseIf objExchanges.ContractInfo.DecimalLocator = 3 Then
                                        CType(txtPrice, TextBox).Text = UIConstants.GetDerCurrPrice
                                    ElseIf objExchanges.ContractInfo.DecimalLocator = 4 Then
                                        CType(txtPrice, TextBox).Text = UIConstants.GetCurrencyFuturePrice
                                    End If
                                Else
                                    CType(txtPrice, TextBox).Text = UIConstants.GetPrice
                                End If
                            Else
                                CType(txtPrice, TextBox).Text = UIConstants.GetPrice
                            End If
                        Else
                            CType(txtPrice, TextBox).Text = UIConstants.GetPrice
                        End If
                    End If
                End If


                ' After the price box is filled, the at-market check box is cleared and disabled
                ' for contracts whose NegativeFlag equals UIConstants.GetN(), when the condition
                ' on the price text holds.
                If Not (CType(txtPrice, TextBox).Text.Trim.Length <> 0 AndAlso (CType(txtPrice, TextBox).Text.Trim <> UIConstants.GetRate)) OrElse (CType(txtPrice, TextBox).Text.Trim.Length > 0 OrElse CType(txtPrice, TextBox).Text.Trim <> UIConstants.GetZeroValue AndAlso Math.Abs(CDbl(CType(txtPrice, TextBox).Text.Trim)) = 0) Then
                    If (Not (objExchanges.ContractInfo) Is Nothing AndAlso (objExchanges.ContractInfo.NegativeFlag = UIConstants.GetN())) Then
                        chkbxAtMarket.Text = UIConstants.GetQuantity
                        chkbxAtMarket.Enabled = False
                    End If
                End If
            End If
        Else
            'For revise order
            CType(txtQuantity, TextBox).Text = objExchanges.Volume
        End If

    End Sub

    ''' <summary>
    ''' This method is used to set the Selected BackOffice Participant Code
    ''' </summary>
    Private Sub setSelectedBackOfficeID()
        'When the screen is opened for this mode, mblnIsToExecuteBackOfficeId is set to True so that the
        'back office change is handled; otherwise the raised event is ignored.
        If objExchanges.Mode = 3 Then
            ' The flag is raised only for the duration of the event, so a handler that checks
            ' mblnIsToExecuteBackOfficeId acts on this raise and ignores changes raised elsewhere.
            mblnIsToExecuteBackOfficeId = True
            RaiseEvent BackOfficeIdChanged(Me, objUserDetailRowDetails.SubUserBackOfficeId)
            mblnIsToExecuteBackOfficeId = False
        End If

        'Swap Buy/Sell in Order Entry Button should not affect internal bid ask flag
        Dim IsInternal As Boolean = False
        ' OrderPrefSettings(23) holds the internal flag as text; an empty value means not
        ' internal, and a non-empty value is converted with CType to Boolean.
        If Not String.IsNullOrEmpty(objExchanges.OrderPrefSettings(23).Trim) Then
            IsInternal = CType(objExchanges.OrderPrefSettings(23).Trim(), Boolean)
        End If
        If IsInternal Then
            'Set the value of the internal code
            If String.IsNullOrWhiteSpace(objUserDetailRowDetails.SubUserDetail) = False Then
                ' For internal orders the sub-user detail is stored in OrderPrefSettings(24), but
                ' only when it has visible text, so a blank detail keeps the previous value.
                objExchanges.OrderPrefSettings(24) = objUserDetailRowDetails.SubUserDetail
            End If
        End If

        If Not clsBusinessLogic.dtServerCPCodes Is Nothing Then

            If Not clsBusinessLogic.CPCodes.dtInternalCPCodes Is Nothing Then
                ' This replaces the shared server table for every later caller, not only for this
                ' control, whenever an internal code table has been loaded.
                clsBusinessLogic.dtServerCPCodes = clsBusinessLogic.CPCodes.dtInternalCPCodes
            End If

            If (objExchanges.Mode <> 2) Then
                CType(ddcCPCode, Control).Enabled = True
            End If

            If Not clsBusinessLogic.dtServerCPCodes Is Nothing Then
                Dim drCPCodes() As DataRow
                ' Each filter is assembled from column-name constants, AND_OP and the current ids,
                ' so a row must match exchange, market and back office id. External codes match on
                ' the sub-user back office column, and internal codes match on the internal back
                ' office column.
                drCPCodes = clsBusinessLogic.dtServerCPCodes.Select(Constants.General.EXCHANGE_ID_DB & objExchanges.ExchangeID & Constants.General.AND_OP & Constants.General.MARKET_ID_DB & objExchanges.MarketID & Constants.General.AND_OP & Constants.General.SUB_USER_BACKOFFICE_ID_DB & objUserDetailRowDetails.SubUserBackOfficeId & Constants.General.QUOTE_SINGLE)
                Dim cpCodeText As String = UIConstants.GetEmptyDesc()
                Dim drInternalCPCodes() As DataRow
                drInternalCPCodes = clsBusinessLogic.dtServerCPCodes.Select(Constants.General.EXCHANGE_ID_DB & objExchanges.ExchangeID & Constants.General.AND_OP & Constants.General.MARKET_ID_DB & objExchanges.MarketID & Constants.General.AND_OP & Constants.General.INTERNAL_BACKOFFICE_ID_DB & objUserDetailRowDetails.SubUserBackOfficeId & Constants.General.QUOTE_SINGLE)

                ' Clone copies only the schema, so the internal-code table starts empty and
                ' receives just the filtered rows.
                Dim dtCPCodes As DataTable = clsBusinessLogic.dtServerCPCodes.Clone()
                For Each drCPCode As DataRow In drInternalCPCodes
                    dtCPCodes.ImportRow(drCPCode)
                Next

                Dim dtSortedCPCodes As DataTable = clsBusinessLogic.dtServerCPCodes.Clone()
                Dim drSortedCPCodes() As DataRow = Nothing
                ' The blank first row lets the list show an empty choice when the client has no
                ' internal code assigned.
                dtSortedCPCodes.Rows.Add(UIConstants.GetEmptyDesc())
                'Below DataTable populated from CP coming from Exchange found by subuser
                For Each dr As DataRow In drCPCodes
                    dtSortedCPCodes.ImportRow(dr)
                Next

                ' The DataSource is cleared before rebinding so the combo box releases the
                ' previous binding before the new table and display or value members are applied.
                CType(ddcCPCode, ComboBox).DataSource = Nothing

                'Internal CP Code is parent cp code and external CP Code is a child.
                'Child code should be displayed either with its parent internal code assigned to the client or blank if no internal code is assigned to the client.
                Dim DTExtereanlCodeBinding As BindingSource = New BindingSource(dtSortedCPCodes, Nothing)
                CType(ddcCPCode, ComboBox).DataSource = DTExtereanlCodeBinding
                CType(ddcCPCode, ComboBox).DisplayMember = Constants.General.CP_CODE_DB
                CType(ddcCPCode, ComboBox).ValueMember = Constants.General.CP_CODE_DB

                ' Only the first matching internal code is used as the selection; if there is
                ' none, cpCodeText stays at GetEmptyDesc and is selected only when that differs
                ' from GetEmptyFld.
                If dtCPCodes.Rows.Count > 0 Then
                    cpCodeText = CType(dtCPCodes.Rows(0).Item(Constants.General.CP_CODE_DB), String)
                End If

                If cpCodeText <> UIConstants.GetEmptyFld() Then
                    CType(ddcCPCode, ComboBox).SelectedValue = cpCodeText
                End If
            ElseIf Not objUserDetailRowDetails.SubUserDetail = UIConstants.GetEmptyFld Then
                ' Bind the participant codes only when the sub broker has a participant code for the exchange and market.
                CType(ddcCPCode, ComboBox).DataSource = clsBusinessLogic.dtServerCPCodes
                CType(ddcCPCode, ComboBox).DisplayMember = clsBusinessLogic.dtServerCPCodes.Columns(Constants.General.CP_CODE_DB).ToString()
                CType(ddcCPCode, ComboBox).ValueMember = clsBusinessLogic.dtServerCPCodes.Columns(Constants.General.CP_CODE_DB).ToString()
            End If
        End If
    End Sub


    ''' <summary>
    ''' This Method will Be called from Design Time Place Holder
    ''' </summary>
    ''' <param name="strExID">Exchange ID As in Scrips File</param>
    ''' <param name="strMktID">Market ID As in Scrips File</param>
    ''' <remarks>This method will set participant code in particular order and market combination</remarks>
    Public Sub SetParticipantCode(ByVal strUSBackofficeID As String, ByVal strExID As String, ByVal strMktID As String)
        ' The database lives in a per-user folder built from the startup path, USERS_PATH_VALUE
        ' and the user id, so each login reads its own file.
        Dim mstrFilePath As String = Application.StartupPath & Constants.General.USERS_PATH_VALUE & objUserDetailRowDetails.UserId.ToString()
        Dim dtFillDataGrid As OleDb.OleDbConnection = Nothing
        Dim drFillDataGrid As OleDb.OleDbDataReader = Nothing
        Dim odaFillDataGrid As OleDb.OleDbDataAdapter = Nothing
        Dim dtServerCPCodes As DataTable

        Dim strSelectQuery As String

        dtServerCPCodes = New DataTable

        Try
            dtFillDataGrid = New OleDb.OleDbConnection(Constants.General.PROVIDER_CONNECTION & mstrFilePath & Constants.General.FOLDER_USERS_DB)
            dtFillDataGrid.Open()

            ' The back office id is trimmed and upper-cased, and each single quote is doubled, so
            ' an id such as O'NEIL stays inside the quoted literal that QUOTE_SINGLE closes.
            strSelectQuery = Constants.General.PARTICIPANT_CODE_QUERY & strUSBackofficeID.Trim.ToUpper.Replace("'", "''") & Constants.General.QUOTE_SINGLE

            odaFillDataGrid = New OleDb.OleDbDataAdapter(strSelectQuery, dtFillDataGrid)
            ' Fill runs the query over the open connection, and the matching rows go into the
            ' local dtServerCPCodes table, which is separate from the shared clsBusinessLogic
            ' table.
            odaFillDataGrid.Fill(dtServerCPCodes)

            dtFillDataGrid.Close()

        Catch ex As Exception
            ' The two-argument MessageBox.Show puts the fixed error text in the body and the
            ' exception message in the caption bar; the method then returns without rethrowing.
            MessageBox.Show(Constants.General.ERR_FETCH_CPCODES, ex.Message)
        Finally
            ' Closing here covers the failure path, where the Close inside the Try was skipped;
            ' calling Close again on an already closed OleDb connection does not throw.
            If Not dtFillDataGrid Is Nothing Then
                dtFillDataGrid.Close()
                dtFillDataGrid = Nothing
            End If
        End Try
    End Sub
#Region "Interface Implimentation Region"

    ''' <summary>
    ''' Raised when Qunaity Deatils Change and Price control is 
    ''' set to visible false than the quantity is transferred to 
    ''' price control through this event
    ''' </summary>
    ''' <remarks></remarks>
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged

    ''' <summary>
    ''' This Event Will Be Called By Price Control if it is set to visible false
    ''' </summary>
    ''' <param name="pstrQuantity"></param>
    ''' <remarks></remarks>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        ' The quantity text is written as received, with no parsing or range check at this point.
        CType(txtQuantity, TextBox).Text = pstrQuantity
    End Sub

#End Region

End Class
End Namespace
