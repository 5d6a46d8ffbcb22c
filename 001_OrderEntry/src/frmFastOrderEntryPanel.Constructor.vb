' Sets up the fast cash order-entry form and fills its controls for a new or edited order. The
' constructor builds the designer controls, sets the pro-client default, routes HTTP order
' responses to readResponse and attaches the price TextChanged handler once.
' SetValuesToControlCash branches on CURRENT_MODE. In Edit mode it copies the back-office ID, book
' type and pro flag from objCashOrderInfo. In other modes it derives the pro flag, back-office ID,
' quantity, price and disclosed quantity from positional settings in InfoTypes and live
' market-watch depth. PopulateBackOfficeIDFromPreviousOrder keeps the entered back-office ID in
' BACKOFFICE_ID_OF_PREVIOUS_ORDER when clients are retained.
Imports 큕
Imports Infrastructure
Imports OrderEntry

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    Private objCashOrderInfo As CashOrderInfo
    Private mlngClientID As Long = 1
    ''' <summary>
    ''' Edit selects the copy-from-order path in SetValuesToControlCash; every other mode takes the
    ''' settings-driven path, and only Add falls back to the saved non-pro and pro back-office IDs.
    ''' </summary>
    Private CURRENT_MODE As BuySellCashControl.MODES
    Public mstrTempBackOfficeId As String = fn.EmptyString '3.3.2.7
    ''' <summary>
    ''' Copied from BuySellControl.RETAIN_CLIENT when the form is created, so a later change there
    ''' does not reach this instance; it gates PopulateBackOfficeIDFromPreviousOrder.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = BuySellControl.RETAIN_CLIENT
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = fn.EmptyString
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = fn.EmptyString

    Private Property CHANGED_MODE As Boolean

    Private mblnIsFromAllFavDlg As Boolean = False
    Private mblnIsFreezeQtyChanged As Boolean = False
    Private LAST_LOADED_FNO_SCRIPT_PROPERTIES As String = fn.fnoHoldings()
    Private LAST_LOADED_SCRIP_PROPERTIES As String = fn.zalroroLock()
    ''' <summary>
    ''' Settings read by position in SetValuesToControlCash: 17 picks the quantity source, 18 is the
    ''' quantity for PickfromDefSet, 19 the disclosed-quantity percentage, 22 and 25 the non-pro and
    ''' pro back-office ID fallbacks, 23 a Boolean flag, 24 the ID applied when that flag is true,
    ''' and 26 is compared with PRO. Index 26 is the highest read, so the array needs at least 27
    ''' entries.
    ''' </summary>
    Private InfoTypes() As String = New String() {fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue, fn.DefaultInfoValue}
    ''' <summary>
    ''' Kept in a field and also handed to OrderCashResponseCallbackHTTP, so both refer to the same
    ''' delegate bound to readResponse.
    ''' </summary>
    Private OnResponseReturned As HTTPRequestHelper.HTTPHelper.ResponseReturned

    Private REQUEST_CASH_ACCOUNT As String = fn.requestCASHAccount()
    Private TRADING_LIMIT_CASH As String = fn.tradeLimitCash()
    Private UTILISED_LIMIT_CASH As String = fn.utilisedLimitCash()
    Private ZALVITRO_CASH_ACCOUNT As String = fn.zalvitroCashRMSX
    Private NSE_CASH_ACCOUNT As String = fn.nseCash
    Private MCX_COMM_ACCOUNT As String = fn.mcxComm
    Private SPAN_EXPO_ACCOUNT As String = fn.spanExpo
    Private EQUITY_HOLDING_ACCOUNT As String = fn.equityHoldingLock
    Private DEFAULT_ACCOUNT As String = fn.DefaultInfoValue
    ''' <summary>
    ''' The defaults reuse other values: the cash default equals EQUITY_HOLDING_ACCOUNT, and the FNO
    ''' and MCX defaults both equal MCX_COMM_ACCOUNT.
    ''' </summary>
    Private DEFAULT_CASH_ACCOUNT As String = fn.equityHoldingLock
    Private DEFAULT_FNO_ACCOUNT As String = fn.mcxComm
    Private DEFAULT_MCX_ACCOUNT As String = fn.mcxComm
    Private DEFAULT_CDX_ACCOUNT As String = fn.cdsTrdGtd

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first so the controls exist before JoinDesignerControls,
        ' SetControlProperties and the txtPrice wiring touch them.
        JoinDesignerControls()
        PRO_CLIENT_INDICATOR = Globals.blnDefaultProIndicator
        OnResponseReturned = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf readResponse)
        OrderCashResponseCallbackHTTP = OnResponseReturned
        SetControlProperties(Me.Controls)
        ' RemoveHandler is a no-op when nothing is attached, so removing before adding leaves
        ' exactly one subscription and a price edit never runs Txt_Price_TextChanged_Handler
        ' twice.
        RemoveHandler txtPrice.TextChanged, AddressOf Txt_Price_TextChanged_Handler
        AddHandler txtPrice.TextChanged, AddressOf Txt_Price_TextChanged_Handler
    End Sub

#Region "Properties"
    Public Property ContractInfo() As Utilities.ContractBase
        Set(ByVal value As Utilities.ContractBase)
            ' Stores the contract without any check; Nothing is kept as is.
            mobjContractBase = value
        End Set
        Get
            Return mobjContractBase
        End Get
    End Property
#End Region

    Public Sub InitializeBackOfficeIDControl()
        ctlBackOfficeId.LoginDetails = Globals.oLoginDetail.LoginDetails
    End Sub

    Private Sub PopulateBackOfficeIDFromPreviousOrder()

        ' The ID is recorded only when clients are retained, the form is not editing, and the
        ' control holds a non-blank value. Otherwise the earlier BACKOFFICE_ID_OF_PREVIOUS_ORDER
        ' is left as it was, not cleared.
        If RETAIN_CLIENT Then
            If CURRENT_MODE <> BuySellCashControl.MODES.Edit Then
                If Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) Then
                    Me.BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
                End If
            End If
        End If
    End Sub

    Public Sub SetValuesToControlCash()
        Try
            If CURRENT_MODE = BuySellCashControl.MODES.Edit Then '3.3.6.1.1
                ctlBackOfficeId.SetTxtBackOfficeId = objCashOrderInfo.BackOfficeId '3.2.2.3  '3.3.6.1.1
                cboBookType.Text = objCashOrderInfo.BookType '3.2.3.2 '3.2.4.2 '3.2.8.2
                chkProClient.Checked = objCashOrderInfo.ProClientIndicator '3.3

                ' CheckedChanged fires only when Checked actually changes, so the handler is
                ' called directly to apply the pro-client state even when the value was already
                ' set.
                chkProClient_CheckedChanged(Nothing, Nothing)
            Else
                'Pro client selection
                Dim strLastSelectedClientType As String = fn.EmptyString
                If Not String.IsNullOrEmpty(Me.InfoTypes(26).Trim) Then
                    strLastSelectedClientType = Me.InfoTypes(26).Trim()
                End If
                ' Any saved client type other than PRO, including a blank one, leaves the box
                ' unchecked.
                If strLastSelectedClientType.Trim <> fn.EmptyString AndAlso strLastSelectedClientType = Constants.General.PRO Then
                    chkProClient.Checked = True
                Else
                    chkProClient.Checked = False
                End If


                If chkProClient.Checked Then
                    chkProClient_CheckedChanged(Nothing, Nothing)
                End If
                Dim blnUseLastBackOfficeID As Boolean = False
                Dim strLastUsedBackOfficeID As String = fn.EmptyString
                Dim strLastSelectedBackOfficeIDPro As String = fn.EmptyString  '3.3
                Dim strLastSelectedBackOfficeIDNonPro As String = fn.EmptyString   '3.3
                If Not String.IsNullOrEmpty(Me.InfoTypes(23).Trim) Then
                    ' The saved text is converted implicitly to Boolean, so it must hold text such
                    ' as True or False; any other text throws and ends the method in the Catch.
                    blnUseLastBackOfficeID = Me.InfoTypes(23).Trim()
                End If
                If Not String.IsNullOrEmpty(Me.InfoTypes(22).Trim) Then
                    strLastSelectedBackOfficeIDNonPro = Me.InfoTypes(22).Trim()
                End If
                If Not String.IsNullOrEmpty(Me.InfoTypes(24).Trim) Then
                    strLastUsedBackOfficeID = Me.InfoTypes(24).Trim()
                End If
                If Not String.IsNullOrEmpty(Me.InfoTypes(25).Trim) Then
                    strLastSelectedBackOfficeIDPro = Me.InfoTypes(25).Trim()
                End If
                If Not String.IsNullOrEmpty(Me.InfoTypes(22).Trim) Then
                    strLastSelectedBackOfficeIDNonPro = Me.InfoTypes(22).Trim()
                End If

                ' A pro order keeps whatever ID the control already holds. For a non-pro order,
                ' the last-used ID wins when the flag is set. For example, with the flag False in
                ' Add mode, a blank non-pro ID and a pro ID of P9, the control gets P9.
                If Not chkProClient.Checked Then
                    If blnUseLastBackOfficeID AndAlso strLastUsedBackOfficeID.Trim.Length > 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = strLastUsedBackOfficeID '3.2.2.3
                        'IF MODE IS ADD
                    ElseIf Me.CURRENT_MODE = BuySellCashControl.MODES.Add Then '3.3.5.2
                        ' In Add mode the saved non-pro ID wins over the pro ID for a non-pro
                        ' order.
                        If strLastSelectedBackOfficeIDNonPro.Trim.Length > 0 Then '3.3
                            ctlBackOfficeId.SetTxtBackOfficeId = strLastSelectedBackOfficeIDNonPro '3.3
                        ElseIf strLastSelectedBackOfficeIDPro.Trim <> fn.EmptyString Then '3.3
                            ctlBackOfficeId.SetTxtBackOfficeId = strLastSelectedBackOfficeIDPro '3.3
                        Else '3.3
                            ctlBackOfficeId.SetTxtBackOfficeId = fn.EmptyString

                        End If
                        'IF MODE IS PLACE NEW ORDER OR EXECUTE CAN BE ONE OR MICRO
                    ElseIf Me.CURRENT_MODE <> BuySellCashControl.MODES.Edit Then '3.3.5.2
                        ctlBackOfficeId.SetTxtBackOfficeId = fn.EmptyString
                    End If
                Else
                    '3 3.5.2 END
                End If

                ' The board lot is the fallback quantity everywhere below, and it stays 1 when the
                ' order carries no SecurityInfo.
                Dim lngBoardLotQuantity As Integer = 1
                'consider board lot
                If objCashOrderInfo.SecurityInfo IsNot Nothing Then
                    lngBoardLotQuantity = objCashOrderInfo.SecurityInfo.BoardLotQuantity
                End If
                Dim strLasySelectedQuantity As String = lngBoardLotQuantity
                If Not String.IsNullOrEmpty(Me.InfoTypes(17).Trim) Then
                    strLasySelectedQuantity = Me.InfoTypes(17).Trim()
                End If

                If Constants.OrderEntry.blnMakePriceQtyZero Then
                    txtQty.Text = fn.EmptyString
                Else

                    ' The saved quantity source chooses between live market depth, the derivative
                    ' contract's lot, the saved default, and otherwise the board lot.
                    If strLasySelectedQuantity = Constants.General.PickfromMktWatch Then

                        If objCashOrderInfo.BuySellIndicator = Constants.General.BUY Then
                            If Globals.CashMarketWatchControl.GetAskQtyFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID) > 0 Then
                                txtQty.Text = Globals.CashMarketWatchControl.GetAskQtyFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID)
                            Else
                                txtQty.Text = lngBoardLotQuantity
                            End If

                        Else

                            ' For a sell, any nonzero bid quantity from the market watch is used;
                            ' zero falls back to the board lot.
                            If Globals.CashMarketWatchControl.GetBidQtyFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID) Then
                                txtQty.Text = Globals.CashMarketWatchControl.GetBidQtyFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID)
                            Else
                                txtQty.Text = lngBoardLotQuantity
                            End If
                        End If

                    ElseIf strLasySelectedQuantity = Constants.General.PickfromDervMktWatch Then

                        ' Looks up the derivative contract for the same symbol and exchange and
                        ' uses its board lot, or the cash board lot when none is found.
                        Dim oFOScripDtls As Utilities.ContractBase = Globals.oLoginDetail.ScriptDetails.GetFOScriptfromEqSym(Globals._cash.GetExchangeId(objCashOrderInfo.Exchange), objCashOrderInfo.Symbol, Constants.General.MKT_DERIVATIVE_VALUE)
                        If oFOScripDtls IsNot Nothing Then
                            txtQty.Text = oFOScripDtls.BoardLotQuantity
                        Else
                            txtQty.Text = lngBoardLotQuantity

                        End If

                    ElseIf strLasySelectedQuantity = Constants.General.PickfromDefSet Then

                        Dim lngDefQty As Integer = lngBoardLotQuantity
                        If Not String.IsNullOrEmpty(Me.InfoTypes(18).Trim) Then
                            lngDefQty = CLng(Me.InfoTypes(18).Trim())
                        End If
                        ' A saved default of zero or less leaves txtQty unchanged.
                        If lngDefQty > 0 Then
                            txtQty.Text = lngDefQty
                        End If
                    Else
                        txtQty.Text = lngBoardLotQuantity
                    End If
                End If
                '3.4.3 END
                txtPrice.Text = objCashOrderInfo.Price
                ' This branch is taken for any non-MKT book type. An MKT book type gets
                ' fn.DefaultPrice.
                If cboBookType.Text.Trim.ToUpper <> Constants.General.ORDER_TYPE_MKT.ToUpper OrElse cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SLM.ToUpper Then
                    txtPrice.Text = objCashOrderInfo.Price
                    Dim valPrice As Double = 0

                    If objCashOrderInfo.BuySellIndicator = Constants.General.BUY.ToUpper Then
                        If Globals.CashMarketWatchControl.GetAskPriceFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID) > 0 Then
                            valPrice = Globals.CashMarketWatchControl.GetAskPriceFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID)
                        End If
                    Else
                        If Globals.CashMarketWatchControl.GetBidPriceFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID) > 0 Then
                            valPrice = Globals.CashMarketWatchControl.GetBidPriceFromHash(objCashOrderInfo.Token, objCashOrderInfo.ExchangeID, objCashOrderInfo.MarketID)
                        End If
                    End If

                    ' Price precedence is a nonzero numeric default price, then the live ask (buy)
                    ' or bid (sell) above zero, then the order's own positive price, then
                    ' fn.DefaultPrice. For example, with no default price and an ask of 101.5 on a
                    ' buy, txtPrice shows 101.5.
                    If objCashOrderInfo.SecurityInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(objCashOrderInfo.SecurityInfo.defaultPrice) AndAlso IsNumeric(objCashOrderInfo.SecurityInfo.defaultPrice) AndAlso CType(objCashOrderInfo.SecurityInfo.defaultPrice, Decimal) <> 0 Then
                        txtPrice.Text = objCashOrderInfo.SecurityInfo.defaultPrice
                    ElseIf valPrice > 0 Then
                        txtPrice.Text = valPrice
                    ElseIf IsNumeric(objCashOrderInfo.Price) AndAlso objCashOrderInfo.Price > 0 Then
                        txtPrice.Text = objCashOrderInfo.Price
                    Else
                        txtPrice.Text = fn.DefaultPrice
                    End If
                Else
                    txtPrice.Text = fn.DefaultPrice
                End If
                'Check Pro Client indicator and apply formula accordingly 3.5 - START

                Dim intPercentage As Integer = 0
                Dim intQty As Integer = 0
                'Get Quantity of the Script
                If IsNumeric(txtQty.Text) AndAlso CLng(txtQty.Text) > 0 Then
                    intQty = txtQty.Text
                End If

                If Not String.IsNullOrEmpty(Me.InfoTypes(19).Trim) Then
                    intPercentage = CLng(Me.InfoTypes(19).Trim())
                End If

                If intPercentage > 0 AndAlso intQty > 0 Then
                    Dim intCalculatedDisQty As Integer = 0
                    'Multiply the Qty to the Percentage
                    intCalculatedDisQty = CInt(Math.Ceiling(intQty * intPercentage / 100))
                    If intCalculatedDisQty > 0 Then
                        'set Calculated value to the Disclosed Quantity textbox
                        txtDisclosedQty.Text = intCalculatedDisQty
                    Else
                        txtDisclosedQty.Text = intQty
                    End If

                Else
                    ' With no percentage or no positive quantity, the disclosed quantity mirrors
                    ' txtQty, which is blank when blnMakePriceQtyZero is set.
                    txtDisclosedQty.Text = txtQty.Text
                End If
                'Check Pro Client indicator and apply formula accordingly 3.5 - END

            End If

        Catch ex As Exception
            ' Errors are only logged, not rethrown, so controls filled before the failure keep
            ' their new values and the rest keep their old ones.
            Logger.WriteLog(fn.strSetValuesToControlCash + ex.Message)
        End Try

    End Sub

End Class
