Imports System.Text.RegularExpressions
Imports Constants.General

''' <summary>
''' The order entry the market watches open for the scrips chosen in them, the multi-leg order
''' window of a scrip, and the market by price of a scrip.
''' </summary>
Partial Class frmMDI

#Region "Order entry"

    ''' <summary>
    ''' The keys (token, exchange id, market id) of the scrips chosen in the active market watch:
    ''' every leg of the chosen row of a multi-leg watch, else the chosen row.
    ''' </summary>
    Private Function SelectedScripKeys() As String()
        Dim lobjActive As Form = ActiveMdiChild
        If TypeOf lobjActive Is frmMultiLegMW_1 Then Return If(DirectCast(lobjActive, frmMultiLegMW_1).ctlMarketWatch.GetCurrentKeys(), New String() {})
        If TypeOf lobjActive Is IBaseForm Then
            Dim lobjForm As IBaseForm = DirectCast(lobjActive, IBaseForm)
            Dim lobjToken As Object = lobjForm.GetValue("TOKEN")
            If lobjToken IsNot Nothing Then
                Return {lobjToken & KEY_SEPERATOR_CHR & lobjForm.GetValue("EXCHANGEID") & KEY_SEPERATOR_CHR & lobjForm.GetValue("MARKETID")}
            End If
        End If
        Return New String() {}
    End Function

    ''' <summary>
    ''' Opens order entry for the scrips chosen in the active market watch, one order each, on the
    ''' side given; with no scrip chosen, one empty order of the market given. Cash orders go to
    ''' the cash order window, the others to the derivative one, or to the fast order panel when
    ''' fast order entry is set.
    ''' </summary>
    Public Sub PlaceOrderForScrips(ByVal pstrBuySellIndicator As String, ByVal pstrMarketId As String, ByVal pblnBestPrice As Boolean)
        Dim lobjOrders As New ArrayList
        For Each lstrKey As String In SelectedScripKeys()
            Dim larrKey As String() = Regex.Split(If(lstrKey, String.Empty), "[^0-9A-Za-z]+")
            If larrKey.Length >= 3 AndAlso IsNumeric(larrKey(0)) Then lobjOrders.Add(NewOrder(larrKey(1), larrKey(2), CLng(larrKey(0)), pstrBuySellIndicator, pblnBestPrice))
        Next
        If lobjOrders.Count = 0 Then lobjOrders.Add(NewOrder(String.Empty, pstrMarketId, 0, pstrBuySellIndicator, pblnBestPrice))

        Dim lobjFirst As OrderEntry.OrderInfo = CType(lobjOrders(0), OrderEntry.OrderInfo)
        If gblnFastOrderEntry AndAlso lobjOrders.Count = 1 AndAlso lobjFirst.MarketID <> MKT_DEBT_VALUE Then
            If frmFOFE Is Nothing OrElse frmFOFE.IsDisposed Then
                frmFOFE = New frmFastOrderEntryPanel
                frmFOFE.InitializeBackOfficeIDControl()
                AddHandler frmFOFE.OrderSent, AddressOf OrderSentShowBroadCastMsg
                AddOwnedForm(frmFOFE)
            End If
            frmFOFE.SetFormDetails()
            If TypeOf lobjFirst Is OrderEntry.CashOrderInfo Then
                frmFOFE.PlaceOrder(DirectCast(lobjFirst, OrderEntry.CashOrderInfo))
            Else
                frmFOFE.PlaceOrder(DirectCast(lobjFirst, OrderEntry.DerivativesOrderInfo))
            End If
            frmFOFE.Show()
            frmFOFE.Activate()
            frmFOFE.setFocusOnControl()
            Return
        End If

        If TypeOf lobjFirst Is OrderEntry.CashOrderInfo Then
            If objfrmCashFloatingOrder Is Nothing OrElse objfrmCashFloatingOrder.IsDisposed Then
                objfrmCashFloatingOrder = New frmFloatingOrder
                AddOwnedForm(objfrmCashFloatingOrder)
            End If
            objfrmFloatingOrder = objfrmCashFloatingOrder
        Else
            If objfrmDerivativeFloatingOrder Is Nothing OrElse objfrmDerivativeFloatingOrder.IsDisposed Then
                objfrmDerivativeFloatingOrder = New frmFloatingOrder
                AddOwnedForm(objfrmDerivativeFloatingOrder)
            End If
            objfrmFloatingOrder = objfrmDerivativeFloatingOrder
        End If
        objfrmFloatingOrder.Addorder(lobjOrders)
        objfrmFloatingOrder.Activate()
        objfrmFloatingOrder.SetFocusToControl()
    End Sub

    ''' <summary>A new order of one scrip, with its security or contract loaded from the masters.</summary>
    Private Shared Function NewOrder(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal plngToken As Long,
                                     ByVal pstrBuySellIndicator As String, ByVal pblnBestPrice As Boolean) As OrderEntry.OrderInfo
        Dim lobjOrder As OrderEntry.OrderInfo
        If pstrMarketId = MKT_EQUITY_VALUE OrElse pstrMarketId = CStr(MKT_EGR_VALUE) Then
            lobjOrder = New OrderEntry.CashOrderInfo
        Else
            lobjOrder = New OrderEntry.DerivativesOrderInfo
        End If
        lobjOrder.Mode = OrderEntry.OrderMode.Add
        lobjOrder.Exchange = pstrExchangeId
        lobjOrder.Market = pstrMarketId
        lobjOrder.Token = plngToken
        lobjOrder.BuySellIndicator = pstrBuySellIndicator
        lobjOrder.IsBestPrice = pblnBestPrice
        If plngToken > 0 Then
            If TypeOf lobjOrder Is OrderEntry.CashOrderInfo Then
                Dim lobjCash As OrderEntry.CashOrderInfo = DirectCast(lobjOrder, OrderEntry.CashOrderInfo)
                lobjCash.SetScriptInfoDetails()
                If lobjCash.SecurityInfo IsNot Nothing Then lobjCash.Symbol = lobjCash.SecurityInfo.Symbol : lobjCash.Series = lobjCash.SecurityInfo.Series
            Else
                Dim lobjDerivative As OrderEntry.DerivativesOrderInfo = DirectCast(lobjOrder, OrderEntry.DerivativesOrderInfo)
                lobjDerivative.SetScriptInfoDetails()
                If lobjDerivative.ContractInfo IsNot Nothing Then lobjDerivative.Symbol = lobjDerivative.ContractInfo.Symbol
            End If
        End If
        Return lobjOrder
    End Function

    ''' <summary>
    ''' The multi-leg order window of the side given (1 buy, 2 sell) for the legs of the scrip key
    ''' (with none, of the scrip chosen in the active market watch), or of the order being changed.
    ''' The window gets its four legs as the login gives its own.
    ''' </summary>
    Public Sub OpenMultiLegOrder(ByVal pintOrderType As Integer, ByVal pstrScripKey As String, ByVal pobjOrderInfo As OrderEntry.DerivativesOrderInfo)
        If frmMultiLegOrderEntry Is Nothing OrElse frmMultiLegOrderEntry.IsDisposed Then
            frmMultiLegOrderEntry = New frmMultilegOrderEntryPanel
            For lintLeg As Integer = 1 To frmMultilegOrderEntryPanel.MaxNoOfLegsMultiLeg
                Dim lobjLeg As New MultiLegOrderEntryControl
                lobjLeg.PopulateMarket()
                frmMultiLegOrderEntry.pnlBase.Controls.Add(lobjLeg)
            Next
            ' The legs at places 4 to 1 of the panel are the window's first to fourth.
            With frmMultiLegOrderEntry
                .objNewUserControl = .pnlBase.Controls(4) : .objNewUserControlMLEntry = .pnlBase.Controls(3)
                .objNewUserControlMLEntry2 = .pnlBase.Controls(2) : .objNewUserControlMLEntry3 = .pnlBase.Controls(1)
            End With
            AddHandler frmMultiLegOrderEntry.OrderSent, AddressOf OrderSentShowBroadCastMsg
            AddOwnedForm(frmMultiLegOrderEntry)
        End If
        Dim lobjScrips As New ArrayList
        If pobjOrderInfo IsNot Nothing Then
            lobjScrips.Add(pobjOrderInfo)
        Else
            For Each lstrKey As String In If(String.IsNullOrEmpty(pstrScripKey), SelectedScripKeys(), {pstrScripKey})
                Dim larrKey As String() = Regex.Split(If(lstrKey, String.Empty), "[^0-9A-Za-z]+")
                If larrKey.Length >= 3 AndAlso IsNumeric(larrKey(0)) Then
                    lobjScrips.Add(NewOrder(larrKey(1), larrKey(2), CLng(larrKey(0)), If(pintOrderType = 2, SELL, BUY), False))
                End If
            Next
        End If
        If lobjScrips.Count > 0 Then frmMultiLegOrderEntry.SetDefaultScript(lobjScrips, Nothing, pintOrderType)
        frmMultiLegOrderEntry.Show()
        frmMultiLegOrderEntry.Activate()
    End Sub

    ''' <summary>The depth of one scrip in the market by price window, which subscribes to it.</summary>
    Public Sub ShowMarketByPrice(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String)
        If gfrmMarketByPrice Is Nothing OrElse gfrmMarketByPrice.IsDisposed Then
            gfrmMarketByPrice = New frmMarketByPrice()
            gfrmMarketByPrice.Owner = Me
        ElseIf gfrmMarketByPrice.Visible AndAlso gfrmMarketByPrice.TokenString.Length > 0 Then
            SendMessagesOverSocket(gfrmMarketByPrice.GetMessageString(False, String.Empty))
        End If
        gfrmMarketByPrice.ShowScrip(pstrExchangeId, pstrMarketId, pstrToken)
        gfrmMarketByPrice.Show()
        gfrmMarketByPrice.Activate()
        SendMessagesOverSocket(gfrmMarketByPrice.GetMessageString(True, String.Empty))
    End Sub

#End Region


End Class
