' Provides a dialog that places an early recall or early return order, optionally as a rollover,
' against an existing securities-lending trade. The caller first runs EditTradeAndPlaceNewOrder,
' which sets the captions, stores the trade, token, order number, back office id and volume in
' fields, and looks up the contract. It also fills the rollover choices when needed. On the place
' button, the quantity and price are validated, and GetCurrentlySelectedScript builds the order
' info. ChangeOrderControls then fills a derivatives order entry, and SaveBulkEarlyRecallRepay
' saves each entry in turn. Order-sent notifications from those entries are passed on through
' ForceFullOrderSent.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms
Imports CommonDialog
Imports Utilities
Imports OrderEntry

Imports AppGlobals

Public Class frmEarlyRecallReturn


#Region "Variables Declaration"


    ''' <summary>
    ''' Upper bound for the quantity in ValidateControls, set to the trade's original volume. If no
    ''' contract was found it stays 0, and every positive quantity is rejected.
    ''' </summary>
    Private Property UserOrderBuyLimit As Long
    Private mlngTradeId As Long
    ''' <summary>
    ''' Rebuilt on every placement in PlaceLateRepayOrder and read only by SaveBulkEarlyRecallRepay.
    ''' </summary>
    Dim marrBulkOrderEntries As ArrayList

    ''' <summary>
    ''' Relays each OrderSent raised by the order entries built here, with the same message and
    ''' buy/sell indicator.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Private mstrExchangeId As String
    Private mstrMarketId As Integer
    ''' <summary>
    ''' Holds the Deliver constant for recall or Receive for return; GetCurrentlySelectedScript maps
    ''' Deliver to a buy and anything else to a sell.
    ''' </summary>
    Private mstrOrderType As String
    Private mintExpiryDate As Integer
    Private mstrSymbol As String
    Private mstrInstrumentName As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    Private mstrSeries As String
    Private mstrToken As String
    Private mstrOrderNo As String
    Private mstrBackOfficeId As String
    Private mstrQty As String
    Private mblnIsRollOver As Boolean
    ''' <summary>
    ''' Contract found for the trade token; ChangeOrderControls reads symbol, expiry and strike from
    ''' it, so it must be set before an order is placed.
    ''' </summary>
    Dim mScriptDetails As IScript
#End Region

    Public Sub New()
        InitializeComponent()
        ' Every edit of the quantity is passed through txtQuantity_TextChanged, which strips '.'
        ' and '-' so the box only ever holds whole digits.
        AddHandler txtQuantity.TextChanged, AddressOf txtQuantity_TextChanged
        AddHandler txtQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

#Region "Edit Trade and Place Order"

    Public Shared mstrRetainClient As String

    Public Function EditTradeAndPlaceNewOrder(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal plngTradeId As Long, ByVal pblnIsEarlyRecall As Boolean, ByVal pstrToken As String, ByVal pstrOrderNumber As String, ByVal pstrBackOfficeId As String, ByVal pintVolume As Integer, ByVal pblnIsRollOver As Boolean) As Boolean

        ' Recall and return differ only in captions, the blue or red panel colour, and
        ' mstrOrderType, which later decides buy or sell.
        If pblnIsEarlyRecall Then
            Me.Text = "Early Recall"
            btnPlaceOrder.Text = "Early Recall"
            mstrOrderType = Constants.EarlyRecall.Deliver
            tblpMain.BackColor = Color.Blue
        Else
            Me.Text = "Early Return"
            btnPlaceOrder.Text = "Early Return"
            mstrOrderType = Constants.EarlyRecall.Receive
            tblpMain.BackColor = Color.Red
        End If

        ' Rollover replaces the captions chosen above with rollover ones and shows the combo of
        ' target expiries.
        If pblnIsRollOver Then
            lblRollOver.Visible = True
            cboRollOver.Visible = True

            If pblnIsEarlyRecall Then
                Me.Text = "Early Recall Rollover"
                btnPlaceOrder.Text = "Early Recall Rollover"
            Else
                Me.Text = "Early Return Rollover"
                btnPlaceOrder.Text = "Early Return Rollover"
            End If

        Else
            lblRollOver.Visible = False
            cboRollOver.Visible = False
        End If


        mstrExchangeId = pstrExchangeId
        ' Market id is converted from its string form to the integer used by every later store
        ' lookup and market test.
        mstrMarketId = CInt(GlobalVariables.MarketHelper.GetMarketId(pstrMarketId))
        mlngTradeId = plngTradeId
        mstrToken = pstrToken
        mstrOrderNo = pstrOrderNumber
        mstrBackOfficeId = pstrBackOfficeId
        mstrQty = CStr(pintVolume)
        mblnIsRollOver = pblnIsRollOver
        EnableDisableRollover(pblnIsRollOver)

        If GlobalVariables.LtpWatchMode OrElse GlobalVariables.LtpWatchMode Then
            mScriptDetails = GlobalVariables.ContractStore.GetScript(CInt(GlobalVariables.MarketHelper.GetExchangeId(mstrExchangeId)), CLng(mstrToken), mstrMarketId)
        Else
            mScriptDetails = GlobalVariables.ScripStore.GetScript(CInt(GlobalVariables.MarketHelper.GetExchangeId(mstrExchangeId)), CLng(mstrToken), mstrMarketId)
        End If


        ' When no contract is found, the text boxes and UserOrderBuyLimit are left unset, but the
        ' function still returns True.
        If mScriptDetails IsNot Nothing Then
            txtOrderNo.Text = mstrOrderNo
            txtSymbol.Text = mScriptDetails.Name
            mstrSymbol = mScriptDetails.Name
            txtExpity.Text = CType(mScriptDetails, ContractBase).DisplayExpiryDate


            If pblnIsRollOver Then
                'roll over details.
                If Not String.IsNullOrEmpty(CType(mScriptDetails, SLBContract).RollOver) Then
                    Dim arrScripts() As String = CType(mScriptDetails, SLBContract).RollOver.Split(","c)
                    Dim oScriptNear As IScript = Nothing
                    Dim oScriptFar As IScript = Nothing

                    If arrScripts.Length >= 3 Then
                        If Not String.IsNullOrEmpty(arrScripts(1)) Then
                            oScriptNear = GlobalVariables.ScripStore.GetScriptByToken(
                                CInt(GlobalVariables.MarketHelper.GetExchangeId(mstrExchangeId)),
                                CLng(arrScripts(1)), mstrMarketId, False
                                )
                        End If

                        If Not String.IsNullOrEmpty(arrScripts(2)) Then
                            oScriptFar = GlobalVariables.ScripStore.GetScriptByToken(
                                CInt(GlobalVariables.MarketHelper.GetExchangeId(mstrExchangeId)),
                                CLng(arrScripts(2)), mstrMarketId, False
                                )
                        End If

                        ' Maps each found contract's token to its display expiry; if near and far
                        ' carry the same token, the second Add throws because Dictionary keys must
                        ' be unique.
                        Dim oScripts As New Dictionary(Of String, String)
                        If oScriptNear IsNot Nothing Then oScripts.Add(CStr(CType(oScriptNear, ContractBase).Token), CType(oScriptNear, ContractBase).DisplayExpiryDate)
                        If oScriptFar IsNot Nothing Then oScripts.Add(CStr(CType(oScriptFar, ContractBase).Token), CType(oScriptFar, ContractBase).DisplayExpiryDate)

                        ' Errors raised while binding the combo are swallowed, so the dialog can
                        ' open with an empty rollover list.
                        Try
                            'Near and Far expiry which is being sent by the backend
                            cboRollOver.DataSource = New BindingSource(oScripts, Nothing)
                            cboRollOver.DisplayMember = Constants.DisplayMember.value
                            cboRollOver.ValueMember = Constants.ValueMember.value
                        Catch ex As Exception
                        End Try
                    End If

                    'regardless of the type of exchange, alert the user that they cannot rollover this contract
                    If oScriptNear Is Nothing AndAlso oScriptFar Is Nothing Then
                        MyMessage.Show(Constants.General.INVALID_CONTRACT_ROLLOVER, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
                        Return False
                    End If
                Else
                    MyMessage.Show(Constants.General.INVALID_CONTRACT_ROLLOVER, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
                    Return False
                End If
            End If

            mintExpiryDate = CInt(CType(mScriptDetails, ContractBase).ExpiryDate)
            txtQuantity.Text = mstrQty
            ' The traded volume becomes the maximum allowed, so a trade of 500 accepts 1 to 500
            ' and rejects 600.
            UserOrderBuyLimit = CLng(mstrQty)
            BackOffice1.SetTxtBackOfficeId = mstrBackOfficeId
        End If

        Return True
    End Function

    Private Sub EnableDisableRollover(ByVal pblnIsRollOver As Boolean)
        cboRollOver.Enabled = pblnIsRollOver
    End Sub

    ''' <summary>
    ''' The form closes right after PlaceLateRepayOrder returns, whether or not every order was
    ''' saved; a failed validation leaves it open.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPlaceOrder.Click

        Dim arrColumnHeader(6) As String
        Dim arrColumnValue(6) As String
        If ValidateControls() Then
            arrColumnHeader(0) = "Trade ID"
            arrColumnValue(0) = CStr(mlngTradeId)
            arrColumnHeader(1) = "Order No"
            arrColumnValue(1) = CStr(lblOrderNo.Text.Trim())
            arrColumnHeader(2) = Constants.General.QUANTITY
            arrColumnValue(2) = CStr(txtQuantity.Text.Trim())
            arrColumnHeader(3) = "Price"
            arrColumnValue(3) = CStr(txtAmount.Text.Trim())

            PlaceLateRepayOrder()
            Me.Close()


        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds one order entry per non-equity order info, fills it from the text boxes and the
    ''' contract, and then saves them all. Equity orders are skipped, so nothing is saved for an
    ''' equity market.
    ''' </summary>
    Private Sub PlaceLateRepayOrder()

        Dim arrOrderDetails As ArrayList = GetCurrentlySelectedScript(mstrBackOfficeId,
                                                                      CInt(GlobalVariables.MarketHelper.GetExchangeId(mstrExchangeId)), mstrMarketId, Constants.Others.Trades, CStr(mintExpiryDate), CStr(-1),
                                                                      Constants.EarlyRecall.CallPut, mstrSymbol, Constants.Others.EMPTY)

        If arrOrderDetails IsNot Nothing Then
            marrBulkOrderEntries = New ArrayList
            Dim objOrderInfo As OrderInfo
            For Each objOrderInfo In arrOrderDetails
                ' CDbl makes the compare numeric, so the integer market id is checked against the
                ' equity constant by value.
                If mstrMarketId <> CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                    CType(objOrderInfo, DerivativesOrderInfo).Volume = txtQuantity.Text
                    CType(objOrderInfo, DerivativesOrderInfo).Price = txtAmount.Text

                    Dim obj As New DerivativesOrderEntry(CType(objOrderInfo, DerivativesOrderInfo))
                    ' Mode 1 must be set before ChangeOrderControls, which fills the entry only in
                    ' that mode.
                    obj.Mode = 1
                    obj.BusinessLogic = GlobalVariables.BLL
                    obj.BuySellIndicator = objOrderInfo.BuySellIndicator
                    ' Removing before adding keeps the form subscribed once, so ForceFullOrderSent
                    ' is not raised twice for one order.
                    RemoveHandler obj.OrderSent, AddressOf OrderEntry_OrderSent
                    AddHandler obj.OrderSent, AddressOf OrderEntry_OrderSent
                    ChangeOrderControls(obj, CType(objOrderInfo, DerivativesOrderInfo).Price)
                    marrBulkOrderEntries.Add(obj)
                End If
            Next

            SaveBulkEarlyRecallRepay()

        Else
            Infrastructure.Logger.WriteLog("arrOrderDetails nothing while preparing OrderEntry - AddHandler frmOrderEntry.UpdateStockStatistics")
        End If
    End Sub

    ''' <summary>
    ''' Saves the entries in list order and stops at the first SaveOrder that returns False; entries
    ''' saved before that stay placed and later ones are never sent.
    ''' </summary>
    Private Sub SaveBulkEarlyRecallRepay()

        Dim bln As Boolean

        'saving derivatives order.

        Dim strMessage As String = String.Empty
        Dim intOrderIndex As Integer
        Dim counter As Integer
        For counter = 0 To marrBulkOrderEntries.Count - 1
            If marrBulkOrderEntries(counter).GetType Is GetType(CashOrderEntry) Then
                bln = CType(marrBulkOrderEntries(counter), CashOrderEntry).SaveOrder(CType(Parent, Form), strMessage, intOrderIndex, False, False, False)
            Else
                ' The button caption, such as "Early Return Rollover", is passed to the entry as
                ' its early recall/repay label, so the captions set in EditTradeAndPlaceNewOrder
                ' reach the saved order.
                CType(marrBulkOrderEntries(counter), OrderEntry.DerivativesOrderEntry).ErlyRecallRepay = btnPlaceOrder.Text.Trim()
                bln = CType(marrBulkOrderEntries(counter), OrderEntry.DerivativesOrderEntry).SaveOrder(CType(Parent, Form), strMessage, intOrderIndex, False, False, True, False)
            End If

            If Not bln Then
                Exit Sub
            End If
        Next
    End Sub


    Private Sub OrderEntry_OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    ''' Copies contract, quantity, price, client and dealer details onto an order entry in mode 1;
    ''' in any other mode, or with no contract loaded, the entry is left unchanged.
    ''' </summary>
    Private Sub ChangeOrderControls(ByRef pOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)

        If mScriptDetails Is Nothing Then
            MyMessage.Show("Change Order Controls: Could not find script details while preparing OrderEntry - AddHandler frmOrderEntry.UpdateStockStatistics", Text, Constants.Others.EMPTY)
        Else
            If pOrderEntry.Mode = 1 Then
                pOrderEntry.Exchange = mstrExchangeId
                pOrderEntry.Market = GlobalVariables.MarketHelper.GetMarketString(CStr(mstrMarketId))
                pOrderEntry.InstrumentName = Constants.Others.Trades
                pOrderEntry.Symbol = CType(mScriptDetails, ContractBase).Symbol
                pOrderEntry.ExpiryDate = CType(mScriptDetails, ContractBase).DisplayExpiryDate
                pOrderEntry.StrikePrice = CStr(CType(mScriptDetails, ContractBase).StrikePrice)
                pOrderEntry.OptionType = Constants.EarlyRecall.CallPut
                pOrderEntry.Volume = txtQuantity.Text.Trim()
                pOrderEntry.Price = pstrPrice

                pOrderEntry.TriggerPrice = Constants.Others.EMPTY

                ' The matching back office id marks a pro order and any other marks a client
                ' order; in both branches the BackOfficeId left on the entry is mstrBackOfficeId.
                If mstrBackOfficeId = Constants.EarlyRecall.BackOfficeId Then
                    pOrderEntry.BackOfficeId = mstrBackOfficeId
                    pOrderEntry.ProClientIndicator = True
                    pOrderEntry.ClientType = Constants.General.PRO
                    pOrderEntry.BackOfficeId = "STP PRO"
                Else
                    pOrderEntry.BackOfficeId = GlobalVariables.LoginUser.UserLoginId
                    pOrderEntry.ProClientIndicator = False
                    pOrderEntry.ClientType = Constants.General.CLIENT
                    pOrderEntry.BackOfficeId = mstrBackOfficeId
                End If
                pOrderEntry.BackOfficeId = mstrBackOfficeId

                pOrderEntry.UserId = Constants.EarlyRecall.UserId

                'assigning the same dealer id that is assigned to the client as the dealer id of the new order.

                Dim arrSubUserBackofficeIds() As String
                ' SubUserBackOfficeIds and SubUserIds are read as parallel arrays. With ids
                ' {"A","B"}, users {"u1","u2"} and back office "B", the index is 1 and the order
                ' gets user "u2". With no match, the EarlyRecall default user id set above is
                ' kept.
                Dim BackofficeindexId As Integer = -1
                If GlobalVariables.LoginUser.SubUserBackOfficeIds IsNot Nothing Then
                    arrSubUserBackofficeIds = GlobalVariables.LoginUser.SubUserBackOfficeIds
                    If arrSubUserBackofficeIds.Length > 0 Then
                        BackofficeindexId = Array.IndexOf(arrSubUserBackofficeIds, mstrBackOfficeId)
                        Dim sUserID As String = Constants.Others.EMPTY
                        If BackofficeindexId <> -1 Then
                            'present in array
                            sUserID = GlobalVariables.LoginUser.SubUserIds(BackofficeindexId)
                            pOrderEntry.UserId = sUserID
                        End If
                    End If
                End If

                ' Derivative and currency markets clear good-till-cancel, retention status and
                ' good-till-date; commodities clear only the two good-till fields and keep the
                ' retention status.
                If pOrderEntry.Market.Trim().ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() OrElse pOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
                    pOrderEntry.GoodTillCancel = Constants.Others.EMPTY
                    pOrderEntry.OrderRetentionStatus = Constants.Others.EMPTY
                    pOrderEntry.GoodTillDate = Constants.Others.EMPTY
                ElseIf pOrderEntry.Market.Trim().ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper Then
                    pOrderEntry.GoodTillCancel = Constants.Others.EMPTY
                    pOrderEntry.GoodTillDate = Constants.Others.EMPTY
                End If

                pOrderEntry.OrderNumber = mstrOrderNo
                pOrderEntry.GoodTillCancel = Constants.Others.EMPTY

                ' Rollover orders get the rollover order type and all others a limit order,
                ' matching the flag stored when the dialog was set up.
                If mblnIsRollOver Then
                    pOrderEntry.OrderType = Constants.General.ORDER_TYPE_RollOver_VALUE
                Else
                    pOrderEntry.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE
                End If
                pOrderEntry.UserRemarks = Constants.Others.EMPTY
                pOrderEntry.ParticipantCode = Constants.Others.EMPTY
                ' Stays unset when no rollover choice is selected, which is the case for plain
                ' recall or return.
                If cboRollOver.SelectedValue IsNot Nothing Then
                    pOrderEntry.RollOver = CStr(cboRollOver.SelectedValue)
                End If

                pOrderEntry.AdminUsId = CStr(GlobalVariables.LoginUser.UserId)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns a list holding at most one order info for the trade's contract; it is empty when the
    ''' market is equity or no contract is found. It is never Nothing.
    ''' </summary>
    Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer,
                                        ByVal pintMarketId As Integer,
                                        ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String,
                                        ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String) As ArrayList

        Dim oScript As IScript
        Dim order As OrderInfo = Nothing
        Dim arrOrderDetails As New ArrayList
        ' The contract store is searched by symbol, instrument, expiry, strike and option type,
        ' while the scrip store is searched only by the stored token. In the second case the
        ' symbol and series arguments play no part.
        If GlobalVariables.LtpWatchMode OrElse GlobalVariables.LtpWatchMode Then
            oScript = GlobalVariables.ContractStore.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            oScript = GlobalVariables.ScripStore.GetScript(pintExchangeId, CLng(mstrToken), pintMarketId)
        End If

        If oScript IsNot Nothing Then
            If pintMarketId <> CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                order = New OrderEntry.DerivativesOrderInfo
                CType(order, DerivativesOrderInfo).ContractInfo = CType(oScript, Utilities.ContractBase)
                ' Delivering a recall is a buy and receiving a return is a sell.
                If mstrOrderType.Contains(Constants.EarlyRecall.Deliver) Then
                    CType(order, DerivativesOrderInfo).BuySellIndicator = Constants.General.BUY_VALUE
                Else
                    CType(order, DerivativesOrderInfo).BuySellIndicator = Constants.General.SELL_VALUE
                End If
                CType(order, DerivativesOrderInfo).Symbol = CType(order, DerivativesOrderInfo).ContractInfo.Symbol
                CType(order, DerivativesOrderInfo).InstrumentName = CType(order, DerivativesOrderInfo).ContractInfo.InstrumentName
                CType(order, DerivativesOrderInfo).ExpiryDate = CStr(CType(order, DerivativesOrderInfo).ContractInfo.ExpiryDate)
                CType(order, DerivativesOrderInfo).StrikePrice = CStr(CType(order, DerivativesOrderInfo).ContractInfo.StrikePrice)
                CType(order, DerivativesOrderInfo).OptionType = CType(order, DerivativesOrderInfo).ContractInfo.OptionType
                CType(order, DerivativesOrderInfo).Token = CType(order, DerivativesOrderInfo).ContractInfo.Id
            End If

            If order IsNot Nothing Then
                order.LoginId = pstrBackOfficeId
                order.BackOfficeId = pstrBackOfficeId
                order.Exchange = CStr(pintExchangeId)
                order.Market = CStr(pintMarketId)
                ' Overwrites the token copied from the contract with the id of the script found,
                ' which is the same object here.
                order.Token = oScript.Id

                arrOrderDetails.Add(order)
            End If
        Else
            ' A missing contract is reported to the user here, and the empty list makes the caller
            ' save nothing.
            MyMessage.Show(Constants.General.SCRIP_NOT_FOUND, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
        End If


        Return arrOrderDetails
    End Function

#End Region

    Sub frmEarlyRecallReturn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the dialog without placing any order.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks are ordered so each conversion runs only on text already known to be non-empty, and
    ''' for price, numeric. The first failure shows a message and focuses the bad box.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        If txtQuantity.Text.Trim.Length = 0 Then
            MyMessage.Show(Constants.General.QUANTITY_MSG, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False
        ElseIf CLng(txtQuantity.Text.Trim) <= 0 Then
            MyMessage.Show(Constants.General.QUANTITY_ZERO_MSG, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False
        ElseIf CLng(txtQuantity.Text.Trim) > UserOrderBuyLimit Then
            MyMessage.Show(Constants.General.QUANTITY_GREATER_MSG & UserOrderBuyLimit.ToString() & Constants.General.QUANTITY_GREATER_MSG_SUFFIX, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False
        ElseIf txtAmount.Text.Trim.Length = 0 Then
            MyMessage.Show(Constants.General.PRICE_MSG, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtAmount.Focus()
            Return False
        ElseIf Not IsNumeric(txtAmount.Text.Trim) Then
            MyMessage.Show(Constants.General.PRICE_MSG, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtAmount.Focus()
            Return False
        ElseIf (txtAmount.Text.Trim.Length <> 0) AndAlso (CDec(txtAmount.Text.Trim) = 0) Then
            MyMessage.Show(Constants.General.PRICE_ZERO_MSG, GlobalVariables.MainForm, Text, CustomDialogIcons.Error)
            txtAmount.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Splits the text at '.' and '-' and joins only the numeric pieces back together. So "12.5"
    ''' becomes "125", "-3" becomes "3" and "abc" becomes empty.
    ''' </summary>
    Private Sub txtQuantity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim arrSplitNumber() As String
        Dim arrSplitChars() As Char = {"."c, "-"c}
        Dim strNewText As New System.Text.StringBuilder
        strNewText.Append(Constants.Others.EMPTY)

        Dim TheTextBox As TextBox
        TheTextBox = CType(eventSender, System.Windows.Forms.TextBox)
        arrSplitNumber = TheTextBox.Text.Split(arrSplitChars)

        Dim intCharacer As Integer
        For intCharacer = 0 To arrSplitNumber.Length - 1
            If IsNumeric(arrSplitNumber(intCharacer)) Then
                strNewText.Append(arrSplitNumber(intCharacer))
            End If
        Next
        ' Assigning Text raises TextChanged again, but the second pass returns the same digits, so
        ' the value settles.
        TheTextBox.Text = strNewText.ToString
    End Sub
End Class
