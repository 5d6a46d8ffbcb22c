' Fills a derivatives/futures order-entry control from an incoming order and its contract data,
' and sets form fields by exchange, market, user type and order preferences. The BusinessLogic
' setter falls back to the shared IntegratedOrderEntry.BusinessLogic when given Nothing, then
' passes it to the current order entry. OrderInfo wraps incoming info in a new
' DerivativesOrderEntry, and GetScript copies contract details onto it. setPriceNQty then writes
' price, quantity, disclosed quantity, back-office id, square-off and product type into the
' controls. The order must be set before CurrentKey, ClearData or setPriceNQty run, because they
' dereference it; setPriceNQty also dereferences ContractInfo, which GetScript assigns.
Option Strict Off
Option Explicit On

Imports Utilities
Imports GetDataForStocks
Imports System.Web

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl
    ''' <summary>
    ''' Backing field for BusinessLogic; FillExchangeCombo and FillMarketCombo load the shared
    ''' IntegratedOrderEntry instance into it when it is still Nothing.
    ''' </summary>
    Private m_objBusinessLogic As Utilities.BusinessLogic
    ''' <summary>The order of the row, which its other parts keep as m_objOrderEntry.</summary>
    Private Property objDerivOrdEntry As DerivativesOrderEntry
        Get
            Return m_objOrderEntry
        End Get
        Set(ByVal value As DerivativesOrderEntry)
            m_objOrderEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Refreshed from the login details every time SetupBusinessLogic runs.
    ''' </summary>
    Private m_blnInstitutionalUser As Boolean
    ''' <summary>
    ''' Rebuilt on every read of CurrentKey rather than cached between reads.
    ''' </summary>
    Private m_key As String
    ''' <summary>
    ''' Shared by every instance of the control; write it through IVRS_UserLoginId so the change
    ''' event is raised.
    ''' </summary>
    Private Shared m_strIVRSUserLoginId As String

    ' Speculative users may change the product type for all derivative orders.
    Public Shared SpeculativeUser As Boolean
    ''' <summary>
    ''' Shared event, so its handlers hear changes made through any instance.
    ''' </summary>
    Private Shared Event IVRS_UserLoginIdChanged As IVRS_UserLoginIdChangedEventHandler
    Private Delegate Sub IVRS_UserLoginIdChangedEventHandler(ByVal pstrUserLoginId As String)
    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler

    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler

    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler

    Public Shared Property IVRS_UserLoginId() As String
        Get
            Return m_strIVRSUserLoginId
        End Get
        Set(ByVal value As String)
            m_strIVRSUserLoginId = value
            ' Raised on every assignment, including one that repeats the current value.
            RaiseEvent IVRS_UserLoginIdChanged(value)
        End Set
    End Property

    Public ReadOnly Property CurrentKey() As String
        Get
            ' The exchange part comes from the exchange combo's text, while token and market come
            ' from the order. With separator S, token 1234, exchange id E and market id M, the key
            ' is "1234SESM".
            m_key = objDerivOrdEntry.Token & Constants.General.keySeperator & BusinessLogic.GetExchangeId(cmbExchange.Text) & Constants.General.keySeperator & BusinessLogic.GetMarketId(objDerivOrdEntry.Market)
            Return m_key
        End Get
    End Property

    Public Sub ForcefullySetOrderModeToEdit()
        ' setPriceNQty checks Mode = 2 and then takes the quantity straight from the order's
        ' Volume instead of the preferences.
        objDerivOrdEntry.Mode = 2
    End Sub
    ''' <summary>
    ''' Resets disclosed quantity, trigger price and comments, and forces CNC in Derivatives mode.
    ''' Then, for the currency, derivative and commodities market ids, it refills the RET combo and
    ''' sets order type LIMIT for the listed exchanges. MCX under currency or commodities also gets
    ''' validity GFD. Other markets or exchanges keep their current order type.
    ''' </summary>
    Private Sub ClearData()


        txtDisclosedQty.Text = ""
        txtTriggerPrice.Text = ""
        txtUserComments.Text = ""
        If (Constants.OrderEntry.g_objOrderMode = Constants.OrderEntry.OrderMode.Derivatives) Then
            cmbProdType.Text = Constants.General.PRODUCT_TYPE_CNC


        End If


        If (BusinessLogic.GetMarketId(objDerivOrdEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
            FillRETCombo(objDerivOrdEntry.Exchange, objDerivOrdEntry.Market)

            If (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_NSE_VALUE) Then

                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT

            ElseIf (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_MCX_VALUE) Then

                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT

                If txtUserComments.Text.Trim.Length <> 0 Then
                    txtUserComments.Text = ""
                End If

                cmbValidityDate.Text = Constants.General.RETENTION_GFD


            End If

        ElseIf (BusinessLogic.GetMarketId(objDerivOrdEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE) Then
            FillRETCombo(objDerivOrdEntry.Exchange, objDerivOrdEntry.Market)

            If (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_NSE_VALUE) Then
                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT

            ElseIf (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) Then
                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT
            End If
        ElseIf (BusinessLogic.GetMarketId(objDerivOrdEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then

            FillRETCombo(objDerivOrdEntry.Exchange, objDerivOrdEntry.Market)

            If (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_MCX_VALUE) Then
                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT
                txtUserComments.Text = ""
                cmbValidityDate.Text = Constants.General.RETENTION_GFD

            ElseIf (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_NCDEX_VALUE) Then
                cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT
            End If
        End If

    End Sub
#Region "Properties"
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return m_objBusinessLogic
        End Get
        Set(ByVal value As Utilities.BusinessLogic)
            ' Nothing falls back to the shared instance, so the field is non-null afterwards
            ' whenever that shared instance exists.
            If value Is Nothing Then
                m_objBusinessLogic = Utilities.IntegratedOrderEntry.BusinessLogic
            Else
                m_objBusinessLogic = value
            End If
            SetupBusinessLogic()
        End Set
    End Property
    Private Sub SetupBusinessLogic()
        ' Reads LoginDetails without a check, so the business logic assigned here needs login
        ' details.
        m_blnInstitutionalUser = m_objBusinessLogic.LoginDetails.InstitutionalClient
        ' Only an order that already exists receives the business logic; the OrderInfo setter does
        ' not pass it on, so assign OrderInfo first.
        If Not objDerivOrdEntry Is Nothing Then
            objDerivOrdEntry.BusinessLogic = m_objBusinessLogic
        End If
    End Sub
    Public Property OrderInfo() As DerivativesOrderInfo
        Get
            Return objDerivOrdEntry
        End Get
        Set(ByVal value As DerivativesOrderInfo)
            ' Replaces any earlier order entry with a new one built from the given info.
            objDerivOrdEntry = New DerivativesOrderEntry(value)
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Does nothing further when neither a business logic nor its EMS is available.
    ''' </summary>
    Private Sub FillExchangeCombo()


        If (m_objBusinessLogic Is Nothing) Then
            m_objBusinessLogic = Utilities.IntegratedOrderEntry.BusinessLogic
            SetupBusinessLogic()
        End If

        If Not m_objBusinessLogic Is Nothing Then
            If Not (m_objBusinessLogic.EMS Is Nothing) Then
                m_objBusinessLogic.EMS.FillExchangeCombo((Me.cmbExchange), False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the market list from EMS.MARKETS, drops cash, delivery and other non-derivative
    ''' markets, then filters by the exchange combo's text. An optional preselected market is
    ''' applied afterwards.
    ''' </summary>
    Private Sub FillMarketCombo(Optional ByVal strBOSelectedMarket As String = "")

        If (m_objBusinessLogic Is Nothing) Then
            m_objBusinessLogic = Utilities.IntegratedOrderEntry.BusinessLogic
            SetupBusinessLogic()
        End If

        ' The list is rebuilt only when bulk order entry is hidden or this order belongs to bulk
        ' orders; otherwise the existing items stay.
        If (Not Constants.OrderEntry.g_isBulkOrderEntryVisible OrElse objDerivOrdEntry.UsedForBulkOrders = True) Then
            If Not m_objBusinessLogic Is Nothing Then
                If Not (m_objBusinessLogic.EMS Is Nothing) Then
                    Dim arrMarkets() As String = m_objBusinessLogic.EMS.MARKETS
                    cmbMarket.Items.Clear()
                    For Each strMarket As String In arrMarkets
                        If (strMarket <> Constants.General.MKT_CASH AndAlso _
                                   strMarket <> Constants.General.MKT_DELIVERY AndAlso _
                                   strMarket <> Constants.General.MKT_ET_EGRQ AndAlso _
                                   strMarket <> Constants.General.MKT_ET_EBRQ AndAlso _
                                   strMarket <> Constants.General.MKT_ET_CASH_EOS AndAlso _
                                   strMarket <> Constants.General.MKT_SPEC_CASH) Then
                            ' Exclude EGRQ and EBRQ and EOS for derivatives.
                            If cmbExchange.Text = Constants.General.EX_NSE Then
                                ' MKT_ET_EOS differs from MKT_ET_CASH_EOS, which is already
                                ' excluded above, so NSE loses one more market here.
                                If (strMarket <> Constants.General.MKT_ET_EGRQ _
                                    AndAlso strMarket <> Constants.General.MKT_ET_EBRQ _
                                    AndAlso strMarket <> Constants.General.MKT_ET_EOS) Then
                                    cmbMarket.Items.Add(strMarket)
                                End If


                            ElseIf cmbExchange.Text = Constants.General.EX_ZALVITRO Then
                                If (strMarket <> Constants.General.MKT_RETAIL) Then
                                    cmbMarket.Items.Add(strMarket)
                                End If

                            ElseIf (cmbExchange.Text <> Constants.General.EX_NSE _
                               AndAlso cmbExchange.Text <> Constants.General.EX_ZALVITRO) Then
                                ' MCX UNER DERIVATIVE
                                If (strMarket = Constants.General.MKT_DERIVATIVE) Then
                                    ' Exchanges other than NSE and ZALVITRO are offered only the
                                    ' derivative market.
                                    cmbMarket.Items.Add(strMarket)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If ' g_isbulkorderentryvisible

        ' In bulk-entry mode with a non-bulk order, the combo is cut down to the single
        ' preselected market and locked. Otherwise the market is only selected.
        If strBOSelectedMarket.Trim() <> "" Then
            If Constants.OrderEntry.g_isBulkOrderEntryVisible AndAlso Not objDerivOrdEntry.UsedForBulkOrders Then
                cmbMarket.Items.Clear()
                cmbMarket.Items.Add(strBOSelectedMarket)
                cmbMarket.Text = strBOSelectedMarket
                cmbMarket.Enabled = False
            Else
                cmbMarket.Text = strBOSelectedMarket
            End If
        End If
    End Sub

#Region "Instance Methods"
    'Call the API SetFocus to make the focus to the Edit Control  
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Copies price, volume and side from the incoming order, then branches on
    ''' IsDefaultOrdSettings. When false, it uses order and preference values; when true, it uses
    ''' the contract's default values. ClearData runs between the price and quantity steps.
    ''' Back-office, square-off and product-type settings run last, so they override ClearData's
    ''' product type.
    ''' </summary>
    Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)

        ' Selecting the first order type comes before the default-price check at the MKT
        ' comparison below, so that check sees the first item.
        cmbOrderType.SelectedIndex = 0
        objDerivOrdEntry.Price = pobjOrderInfo.Price
        objDerivOrdEntry.Volume = pobjOrderInfo.Volume
        objDerivOrdEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
        If objDerivOrdEntry.ContractInfo.IsDefaultOrdSettings = False Then
            If (objDerivOrdEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE _
                OrElse objDerivOrdEntry.ExchangeID = Constants.General.EX_NSE_VALUE) _
                AndAlso objDerivOrdEntry.MarketID = Constants.General.MKT_COMMODITIES_VALUE Then
                ' IndexOf < 1 treats a price with no point, or with a point in the first position,
                ' as lacking decimals. For example, "2500" with DecimalLocator 2 becomes
                ' "2500.00". Other locator values leave txtPrice unchanged.
                If objDerivOrdEntry.Price.IndexOf(".") < 1 Then
                    'This is added because when the price comes from odin,it does not have decimal locator with it so need to add it manually.
                    If objDerivOrdEntry.ContractInfo.DecimalLocator = 1 Then
                        txtPrice.Text = objDerivOrdEntry.Price & ".0"
                    ElseIf objDerivOrdEntry.ContractInfo.DecimalLocator = 2 Then
                        txtPrice.Text = objDerivOrdEntry.Price & ".00"
                    ElseIf objDerivOrdEntry.ContractInfo.DecimalLocator = 3 Then
                        txtPrice.Text = objDerivOrdEntry.Price & ".000"
                    ElseIf objDerivOrdEntry.ContractInfo.DecimalLocator = 4 Then
                        txtPrice.Text = objDerivOrdEntry.Price & "."
                    End If
                Else
                    txtPrice.Text = objDerivOrdEntry.Price
                End If
            Else
                txtPrice.Text = objDerivOrdEntry.Price
            End If
        Else
            ' The contract's default price is shown only when it is numeric and the order type is
            ' not market.
            If cmbOrderType.Text <> Constants.General.ORDER_TYPE_MKT Then
                If IsNumeric(objDerivOrdEntry.ContractInfo.defaultPrice) Then
                    txtPrice.Text = objDerivOrdEntry.ContractInfo.defaultPrice
                End If
            End If

        End If


        ' Runs before the quantity steps, so their disclosed quantity is not wiped by ClearData.
        ClearData()

        If objDerivOrdEntry.ContractInfo.IsDefaultOrdSettings = False Then
            ' The quantity multiplier stays 1 unless the market is derivative or the exchange is
            ' NCDEX.
            Dim intBoardLotQuantity As Integer = 1
            If Not objDerivOrdEntry.ContractInfo Is Nothing Then
                If objDerivOrdEntry.Market = Constants.General.MKT_DERIVATIVE OrElse objDerivOrdEntry.Exchange = Constants.General.EX_NCDEX Then
                    intBoardLotQuantity = objDerivOrdEntry.ContractInfo.BoardLotQuantity
                End If
            End If

            Dim dblDQPercent As Double

            ' The first matching source wins. These are edit mode, the blank-quantity flag, and
            ' preference 17 (market watch, derivative market watch or default settings). The
            ' fallback is 1.
            If (objDerivOrdEntry.Mode = 2) Then
                txtQty.Text = objDerivOrdEntry.Volume
            ElseIf (Constants.OrderEntry.blnMakePriceQtyZero = True) Then
                txtQty.Text = Constants.General.QUANTITY_BLANK
            ElseIf (objDerivOrdEntry.OrderPrefSettings(17) = Constants.General.PickfromMktWatch) Then
                ' A buy takes the ask quantity and a sell takes the bid quantity, with 1 when that
                ' quantity is not positive.
                If (objDerivOrdEntry.BuySellIndicator = Constants.General.BUY) Then
                    If MarketQuotes.Instance.GetAskQtyFromHash(objDerivOrdEntry.Token, objDerivOrdEntry.ExchangeID, objDerivOrdEntry.MarketID) > 0 Then
                        txtQty.Text = MarketQuotes.Instance.GetAskQtyFromHash(objDerivOrdEntry.Token, objDerivOrdEntry.ExchangeID, objDerivOrdEntry.MarketID)
                    Else
                        txtQty.Text = 1
                    End If
                Else
                    If MarketQuotes.Instance.GetBidQtyFromHash(objDerivOrdEntry.Token, objDerivOrdEntry.ExchangeID, objDerivOrdEntry.MarketID) > 0 Then
                        txtQty.Text = MarketQuotes.Instance.GetBidQtyFromHash(objDerivOrdEntry.Token, objDerivOrdEntry.ExchangeID, objDerivOrdEntry.MarketID)
                    Else
                        txtQty.Text = 1
                    End If
                End If

            ElseIf (objDerivOrdEntry.OrderPrefSettings(17) = Constants.General.PickfromDervMktWatch) Then
                txtQty.Text = 1
            ElseIf (objDerivOrdEntry.OrderPrefSettings(17) = Constants.General.PickfromDefSet) Then
                ' The default quantity is multiplied by the board lot size.
                If objDerivOrdEntry.OrderPrefSettings(18) <> "" AndAlso objDerivOrdEntry.OrderPrefSettings(18) > 0 Then
                    ' Preference 18 counts board lots. For example, "3" with a board lot of 50
                    ' gives 150.
                    Dim intQty As Integer = CInt(objDerivOrdEntry.OrderPrefSettings(18))
                    txtQty.Text = CStr(intQty * intBoardLotQuantity)
                Else
                    txtQty.Text = 1
                End If
            Else
                txtQty.Text = 1
            End If

            ' Preference 19 is a disclosed-quantity percentage of the total quantity, rounded up
            ' to a board-lot multiple.
            dblDQPercent = 0
            If Not String.IsNullOrEmpty(objDerivOrdEntry.OrderPrefSettings(19).Trim()) Then
                dblDQPercent = CDbl(objDerivOrdEntry.OrderPrefSettings(19))
            End If
            If dblDQPercent > 0 Then
                If Not String.IsNullOrEmpty(txtQty.Text.Trim()) Then
                    Dim intTotalQty As Integer = CInt(CLng(txtQty.Text))
                    Dim intDisclosedQty As Integer = CInt(CLng(txtQty.Text))
                    ' For example, a quantity of 1000 at 12% gives 120; with a lot of 50 the
                    ' remainder is 20, so the result becomes 150. A quantity of 150 at 10% gives
                    ' 15, which is below one lot, so the result becomes 50.
                    intDisclosedQty = CInt(intTotalQty * (dblDQPercent / 100))
                    Dim intRemainder As Integer = intDisclosedQty Mod intBoardLotQuantity
                    If intRemainder <> 0 Then
                        If intDisclosedQty < intBoardLotQuantity Then
                            intDisclosedQty = intBoardLotQuantity
                        Else
                            intDisclosedQty = intDisclosedQty + (intBoardLotQuantity - intRemainder)
                        End If
                    ElseIf intDisclosedQty = 0 Then
                        intDisclosedQty = CInt(txtQty.Text)
                    End If
                    If intDisclosedQty > 0 Then
                        txtDisclosedQty.Text = CStr(intDisclosedQty)
                    Else
                        txtDisclosedQty.Text = ""
                    End If
                End If
            End If

        Else
            ' Default settings: the contract's default disclosed quantity is skipped for NSE
            ' derivative orders. Each default is applied only when numeric.
            If (Constants.OrderEntry.blnMakePriceQtyZero = True) Then
                txtQty.Text = Constants.General.QUANTITY_BLANK
                txtDisclosedQty.Text = Constants.General.QUANTITY_BLANK
            Else
                If (objDerivOrdEntry.Exchange <> Constants.General.EX_NSE OrElse objDerivOrdEntry.Market <> Constants.General.MKT_DERIVATIVE) Then
                    If (IsNumeric(objDerivOrdEntry.ContractInfo.defaultDQ)) Then
                        txtDisclosedQty.Text = objDerivOrdEntry.ContractInfo.defaultDQ
                    End If
                End If
                If IsNumeric(objDerivOrdEntry.ContractInfo.defaultQTY) Then
                    txtQty.Text = objDerivOrdEntry.ContractInfo.defaultQTY
                End If
            End If

        End If
        ' Preference 23 holds a Boolean flag. When it is false or blank, the back-office id comes
        ' from preference 22.
        If (Constants.OrderEntry.m_blnRemoveBackOfficeId = False) Then

            Dim blnUser As Boolean = False ' Be Default user who places SP order will have his orderEntry form as BackOffice.
            Dim strUserBackOfficeId As String = Constants.General.NO_VALUE_SELECTED

            If (Not String.IsNullOrEmpty(objDerivOrdEntry.OrderPrefSettings(23).Trim())) Then
                blnUser = CBool(objDerivOrdEntry.OrderPrefSettings(23).Trim())
                strUserBackOfficeId = objDerivOrdEntry.OrderPrefSettings(24).Trim()

            End If

            If (blnUser = False) Then

                Dim BackOfficeId As String = Constants.General.NO_VALUE_SELECTED
                If (Not String.IsNullOrEmpty(objDerivOrdEntry.OrderPrefSettings(22).Trim())) Then
                    BackOfficeId = objDerivOrdEntry.OrderPrefSettings(22).Trim()
                End If
                If BackOfficeId.Trim.Length = 0 Then

                    Me.BackOfficeId.SetTxtBackOfficeId = Constants.General.NO_VALUE_SELECTED
                Else
                    Me.BackOfficeId.SetTxtBackOfficeId = BackOfficeId

                End If

            End If
            Dim strisForSquareOff As String = Constants.General.NO_VALUE_SELECTED
            ' Preference 26 fills the square-off combo only when non-blank; otherwise the combo
            ' keeps its current value.
            If Not (String.IsNullOrEmpty(objDerivOrdEntry.OrderPrefSettings(26).Trim())) Then
                strisForSquareOff = objDerivOrdEntry.OrderPrefSettings(26).Trim()
            End If


            'SP= SquareOff Order
            If (strisForSquareOff.Trim.Length <> 0) Then
                cmbSqOff.Text = strisForSquareOff
            Else

            End If

        End If


        SetupCreditCRDR()

        ' NRI users are locked to CNC. Other users who are not administrators or employees and
        ' have no sub-users can edit the product type only when SpeculativeUser is set, and are
        ' otherwise forced to CNC. Administrators, employees and users with sub-users keep
        ' whatever is set.
        If (Not m_objBusinessLogic Is Nothing) Then
            If Not m_objBusinessLogic.LoginDetails Is Nothing Then
                If (m_objBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI) Then
                    cmbProdType.Text = Constants.General.PRODUCT_TYPE_CNC
                    cmbProdType.Enabled = False
                ElseIf (m_objBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR _
                    AndAlso m_objBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE _
                    AndAlso m_objBusinessLogic.LoginDetails.HasSubUsers = False) Then
                    ' Speculative users may change the product type for all derivative orders.
                    If (Not SpeculativeUser) Then
                        cmbProdType.Text = Constants.General.PRODUCT_TYPE_CNC

                    End If
                    cmbProdType.Enabled = SpeculativeUser

                End If

            End If
        End If


    End Sub
#End Region


#Region "New Derivative class functions"

    ''' <summary>
    ''' Looks up the contract by exchange id, token and market id, and copies its details onto the
    ''' order. Returns False when no contract is found or any exception is raised, with the
    ''' exception discarded; returns True otherwise.
    ''' </summary>
    Private Function GetScript() As Boolean


        Try
            Dim objScript As Utilities.ContractBase

            If Constants.OrderEntry.g_objOrderMode = Constants.OrderEntry.OrderMode.Future OrElse Constants.OrderEntry.g_objOrderMode = Constants.OrderEntry.OrderMode.Future Then
                ' Future order mode reads contracts through IntegratedOrderEntryFuture's business
                ' logic; every other mode uses IntegratedOrderEntry's.
                objScript = Utilities.IntegratedOrderEntryFuture.BusinessLogic.ScriptDetails.GetScript(BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange), objDerivOrdEntry.Token, BusinessLogic.GetMarketId(objDerivOrdEntry.Market))
            Else
                objScript = Utilities.IntegratedOrderEntry.BusinessLogic.ScriptDetails.GetScript(BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange), objDerivOrdEntry.Token, BusinessLogic.GetMarketId(objDerivOrdEntry.Market))
            End If

            ' Assigned even when the lookup returns Nothing, so a failed lookup clears the
            ' previous contract.
            objDerivOrdEntry.ContractInfo = objScript
            If Not objDerivOrdEntry.ContractInfo Is Nothing Then
                objDerivOrdEntry.InstrumentName = objDerivOrdEntry.ContractInfo.InstrumentName
                objDerivOrdEntry.Symbol = objDerivOrdEntry.ContractInfo.Symbol
                objDerivOrdEntry.Name = objDerivOrdEntry.ContractInfo.Name
                objDerivOrdEntry.ExpiryDate = objDerivOrdEntry.ContractInfo.DisplayExpiryDate
                objDerivOrdEntry.StrikePrice = CStr(objDerivOrdEntry.ContractInfo.DisplayStrikePrice)
                objDerivOrdEntry.OptionType = objDerivOrdEntry.ContractInfo.OptionType
                ' MCX and DGCX orders, and currency orders on the EX_USE exchange, start at volume
                ' 1. All other orders start at one board lot.
                If (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_MCX_VALUE) OrElse (BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = Constants.General.EX_DGCX_VALUE) Then
                    objDerivOrdEntry.Volume = 1
                Else
                    If BusinessLogic.GetExchangeId(objDerivOrdEntry.Exchange) = BusinessLogic.GetExchangeId(Constants.General.EX_USE) AndAlso BusinessLogic.GetMarketId(objDerivOrdEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                        objDerivOrdEntry.Volume = 1
                    Else
                        objDerivOrdEntry.Volume = objDerivOrdEntry.ContractInfo.BoardLotQuantity
                    End If

                End If
            Else
                Return False
            End If
        Catch
            Return False
        End Try

        Return True
    End Function
#End Region

End Class
End Namespace
