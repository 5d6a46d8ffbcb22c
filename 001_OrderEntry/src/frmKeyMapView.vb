' Shows the orders of one basket in a list view and lets the user either square the basket off or
' cancel it, depending on the trade type set before the form opens. On load the form sends a
' spread-provider request built from that trade type, the basket reference, the user and the admin
' user, and the callback fills the list from the reply. When the user confirms the button, each
' list row becomes a BasketOrderInfo keyed by token, and the first row supplies the client details
' in an AdditionalBasketOrderInfo. SetRequest and SetValue then build two parallel arrays, one of
' parameter names and one of values, that go out in a second request. That reply goes to
' SetMessage, which closes the form on success.
Imports InheritedList
Imports System.Windows.Forms.ListView
Imports HTTPRequestHelper
Imports HTTPRequestHelper.HTTPHelper
Imports Constants
Imports Utilities
Imports Infrastructure

Partial Public Class frmBasketTradeDetail
    ''' <summary>
    ''' Basket reference sent in the load request. When cancelling, the part after its first '=' is
    ''' also sent as the basket reference value.
    ''' </summary>
    Dim m_strBasketRefNo As String
    Dim m_USID As String
    ''' <summary>
    ''' Chooses the mode: CancelOrder keeps each row's side, DetailTrade reverses it to square off,
    ''' and any other value hides the action button.
    ''' </summary>
    Dim m_flag As frmAddBasketOrders.TradeType
    Dim m_AdminUSID As String
    ''' <summary>
    ''' Equals the number of fixed request slots, 0 to 42, that SetRequest and SetValue fill before
    ''' the packed extra-order slots.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 43

#Region "Enums"
    ''' <summary>
    ''' Names the positions 0 to 42 of the fixed slots in the parallel name and value arrays sent
    ''' with an order request.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Destination = 0
        Market = 1
        Token = 2
        NseToken = 3
        Symbol = 4
        Name = 5
        InstrumentType = 6
        ExpiryDate = 7
        StrikePrice = 8
        OptionType = 9
        Volume = 10
        Price = 11
        TriggerPrice = 12
        VolumeRemaining = 13
        BuySellIndicator = 14
        DisclosedVolume = 15
        SolicitorPeriod = 16
        BackOfficeId = 17
        Reason = 18
        GoodTillCancel = 19
        IOC = 20
        UserId = 21
        LoginId = 22
        ProClientIndicator = 23
        ParticipantCode = 24
        TransactionCode = 25
        OrderId = 26
        OrderNumber = 27
        Source = 28
        RowState = 29
        OrderType = 30
        ClientType = 31
        Settlor = 32
        UserRemarks = 33
        Series = 34
        ExcelFlag = 35
        GoodTillDate = 36
        AON = 37
        TotalBasketOrders = 38
        ZalvitroToken = 39
        Delivery = 40
        BasketRefNo = 41
        BasketName = 42
    End Enum
#End Region
    Property BasketRefNo() As String
        Get
            Return m_strBasketRefNo
        End Get
        Set(ByVal strBasketRefNo As String)
            m_strBasketRefNo = strBasketRefNo
        End Set
    End Property
    Property USID() As String
        Get
            Return m_USID
        End Get
        Set(ByVal strUSID As String)
            m_USID = strUSID
        End Set
    End Property

    Property Flag() As frmAddBasketOrders.TradeType
        Get
            Return m_flag
        End Get
        Set(ByVal strBuySell As frmAddBasketOrders.TradeType)
            m_flag = strBuySell
        End Set
    End Property
    ''' <summary>
    ''' Sent as the "AdminUsid" value in the load request.
    ''' </summary>
    Property AdminUSID() As String
        Get
            Return m_AdminUSID
        End Get
        Set(ByVal strBuySell As String)
            m_AdminUSID = strBuySell
        End Set
    End Property


    ''' <summary>
    ''' Escape closes the form. WinForms raises this form-level KeyUp for a focused child control
    ''' only when KeyPreview is enabled.
    ''' </summary>
    Private Sub Me_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Set in Load to SetMessage and passed as the callback for the square-off or cancel request,
    ''' so Load must run before ProcessBasketTradeSquareOff.
    ''' </summary>
    Dim m_BasketTradeDetailCallBack As ResponseReturned

    '================================================
    'Name           :   frmMyOrder_Load
    'Inputs         :   -
    'Return Value   :   -
    'Description    :   Sets up the screen and requests the basket details
    Private Sub frmMyOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnSquareOff.Visible = True
        lsvTradeDetails.ShowSelectColumns = False
        lsvTradeDetails.ShowSaveSettings = False
        ' Hooks up the reply handler before any request can be sent from the button.
        m_BasketTradeDetailCallBack = AddressOf SetMessage
        Try
            ' Both arrays hold six slots, but only indices 0 to 3 are filled, so each key lines up
            ' with the value at the same index.
            Dim strKey(5) As String
            Dim strValue(5) As String
            ' The button caption follows the mode. Any mode other than cancel or detail hides the
            ' button, so the square-off path cannot be reached.
            If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                btnSquareOff.Text = My.Resources.FontParagraphResource.strCancelOrder
            ElseIf Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                btnSquareOff.Text = My.Resources.FontParagraphResource.TradeDetailString
            Else
                btnSquareOff.Text = My.Resources.FontResource.strError
                btnSquareOff.Visible = False
            End If
            Dim strKeyValues As String = Nothing
            ' The enum value Flag is converted implicitly to the string of its numeric value.
            strKey(0) = HTTPHelper.CONST_ENROLLMENT_ID_STRING : strValue(0) = Flag
            strKey(1) = My.Resources.FontParagraphResource.strggas : strValue(1) = BasketRefNo
            strKey(2) = HTTPHelper.CONST_USERID_STRING : strValue(2) = USID
            strKey(3) = "AdminUsid" : strValue(3) = AdminUSID
            Dim basketDetailCallBack As ResponseReturned = AddressOf FillBasketTradeDetail
            ' Sends the detail request. The reply is passed to FillBasketTradeDetail through the
            ' callback.
            strKeyValues = FasTrade.SendRequest(HTTPHelper.TypeOfProvider.SPREAD_PROVIDER, strKey, strValue, False, basketDetailCallBack, False, ParamNull)
        Catch ex As Exception
            Logger.WriteLog(My.Resources.FontResource.strErrorWhileLoadingFormPortfolio & ex.Message)
        End Try
    End Sub
    '***********************************************************************
    'Function Name    : FillBasketTradeDetail
    'Parameters       :pstrResult - Message to be set to the listview 
    'Description      : The function is used to fill the ListView   . It takes the parameter   which contains all the fields to be filled in the ListView
    '***********************************************************************
    Public Sub FillBasketTradeDetail(ByVal pstrResult As String)
        Try
            Dim objRecDetailBasketTrade As New RecordSplitter.RecordHelper(pstrResult)
            ' Field (0,0) of the reply is the status. On success the list is cleared and refilled
            ' from the parsed record, so reloading does not duplicate rows.
            If (objRecDetailBasketTrade.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then
                lsvTradeDetails.ClearObjects()
                Me.lsvTradeDetails.SetMessage(objRecDetailBasketTrade)
            Else

                ' On failure field (0,1) holds the server's message, and the form closes because
                ' it has no data to show.
                MessageBox.Show(Me, objRecDetailBasketTrade.getField(0, 1), FasTrade.ApplicationTitle, MessageBoxButtons.OK)
                Me.Close()
            End If
        Catch ex As Exception
            Logger.WriteLog(My.Resources.FontResource.strErrorWhileLoadingBasketTradeDetail & ex.Message)
        End Try
    End Sub


#Region "Menu Click Events"

    '================================================
    'Name           :   OpenBuyMenuItem_Click
    'Inputs         :   sender,e
    'Return Value   :   -
    'Description    :   Asks for confirmation and squares off or cancels the basket
    Private Sub OpenBuyMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        ' Both branches differ only in the confirmation text. Square-off and cancel share
        ' OpenBasketTradeSquareOffScreen, which reads Flag itself to decide the order side.
        If (Me.Flag = frmAddBasketOrders.TradeType.DetailTrade) Then
            If FasTrade.ShowMessageBox(Me, My.Resources.FontParagraphResource.StrHBasketClean, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    OpenBasketTradeSquareOffScreen()
                Catch ex As Exception
                    Logger.WriteLog(My.Resources.FontResource.strErrorWhileLoadingBasketTradeDetail & ex.Message)
                End Try
            End If
        Else
            If FasTrade.ShowMessageBox(Me, My.Resources.FontResource.strHBasketCancel, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    OpenBasketTradeSquareOffScreen()
                Catch ex As Exception
                    Logger.WriteLog(My.Resources.FontResource.strErrorWhileLoadingBasketTradeDetail & ex.Message)
                End Try
            End If
        End If

    End Sub


    ''' <summary>
    ''' Turns every list row into one order and sends them all together. Any blank token, unknown
    ''' script or duplicate token stops the whole operation with a message, and so does a quantity
    ''' of zero or less, so nothing is sent unless every row is valid. A non-numeric token, quantity
    ''' or user ID makes the conversion throw, which lands in the Catch and shows the error.
    ''' </summary>
    Private Sub OpenBasketTradeSquareOffScreen()
        Try
            Dim objBasketOrderInfo As Dictionary(Of String, BasketOrderInfo) = New Dictionary(Of String, BasketOrderInfo)()
            Dim objAdditionalOrderInfo As New AdditionalBasketOrderInfo()
            Dim strMessage As String
            ' Column 0 of each row holds the instrument token.
            For intCount1 As Integer = 0 To Me.lsvTradeDetails.GetItemCount - 1
                Dim strToken As String = Me.lsvTradeDetails.GetItemAt(intCount1, 0)
                If Not String.IsNullOrEmpty(strToken) Then
                    Dim objBasketInfo As New BasketOrderInfo()
                    ' Looks the script up by numeric token. A Nothing result counts as an invalid
                    ' row.
                    objBasketInfo.lobjIScript = FasTrade.ScriptMaster.GetScriptByToken(1, CLng(strToken), 1, True)
                    ' The dictionary key is the token plus a suffix, so a second row with the same
                    ' token is treated as invalid and ends the operation rather than being merged.
                    If Not objBasketInfo.lobjIScript Is Nothing AndAlso Not objBasketOrderInfo.ContainsKey(strToken & CST_SYMBOL_SERIES) Then
                        objBasketInfo.lintQty = CInt(Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FontParagraphResource.StrQty)))

                        Dim lstrBuySell As String = Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FonttableResource.strBuySell))

                        ' Squaring off places the opposite side: a row shown as BUY becomes a SELL
                        ' order and any other value becomes BUY. A cancel keeps the row's own
                        ' side, upper-cased and trimmed.
                        If Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                            If lstrBuySell.ToUpper().Trim() = General.BUY Then
                                objBasketInfo.lstrBuySell = General.SELL
                            Else
                                objBasketInfo.lstrBuySell = General.BUY
                            End If
                        Else
                            objBasketInfo.lstrBuySell = lstrBuySell.ToUpper().Trim()
                        End If

                        ' Client and user details come only from the first row and apply to every
                        ' order in the request. Row 0 is always processed here, because a bad
                        ' first row returns before any later row.
                        If intCount1 = 0 Then
                            objAdditionalOrderInfo.llngUserID = CLng(Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FontParagraphResource.StrUserID)))

                            objAdditionalOrderInfo.lsrtProClient = Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FontParagraphResource.StrProClientIndicator))
                            objAdditionalOrderInfo.lstrBackOfficeID = Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FontParagraphResource.StrBackofficeId))

                            objAdditionalOrderInfo.lstrClientType = Me.lsvTradeDetails.GetItemAt(intCount1, Me.lsvTradeDetails.GetColumnIndex(My.Resources.FontParagraphResource.strclienttype))
                        End If

                        ' A quantity of zero or less aborts the whole basket, including rows
                        ' already collected, since the dictionary is dropped without being sent.
                        If objBasketInfo.lintQty <= 0 Then
                            FasTrade.ShowMessageBox(Me, My.Resources.FontParagraphResource.QtyCanNotBeZero, FasTrade.ApplicationTitle, Me.Text, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            objBasketOrderInfo.Add(strToken & CST_SYMBOL_SERIES, objBasketInfo)
                        End If
                    Else
                        ShowMessage()
                        Return
                    End If
                Else
                    ShowMessage()
                    Return
                End If
            Next
            strMessage = My.Resources.FontResource.strValidOrder
            ' Every invalid row returns early, so this empty branch is reached only when the list
            ' has no rows.
            If objBasketOrderInfo.Count > 0 Then
                ProcessBasketTradeSquareOff(objBasketOrderInfo, objAdditionalOrderInfo)
            Else
                If Not String.IsNullOrEmpty(strMessage) Then
                    FasTrade.ShowMessageBox(Me, strMessage, FasTrade.ApplicationTitle, Me.Text, MessageBoxIcon.Information)
                End If

            End If
        Catch ex As Exception
            FasTrade.ShowMessageBox(Me, My.Resources.FontResource.strError & ex.Message, FasTrade.ApplicationTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ShowMessage()
        FasTrade.ShowMessageBox(Me, My.Resources.FontResource.strNoValidOrderOBasketTrade, FasTrade.ApplicationTitle, Me.Text, MessageBoxIcon.Information)
    End Sub
#End Region


#Region "Methods"

    ''' <summary>
    ''' Builds the parameter-name array that pairs index for index with SetValue's array. Slots 0 to
    ''' 42 are fixed fields, some filled only for certain exchange IDs, and slots 43 onward name the
    ''' extra orders. Both arrays are declared with upper bound 47 plus the order count, so their
    ''' lengths match.
    ''' </summary>
    Private Function SetRequest(ByVal pintNoOfFields As Integer, ByVal pintExchangeId As Integer) As String()

        ' The upper bound is 47 + n, giving 48 + n slots. With 3 orders the slots run from 0 to
        ' 50, and slots left unset stay Nothing.
        Dim strParamName(47 + pintNoOfFields) As String

        strParamName(0) = OrderBean.f_Destination 'Exchange Type
        strParamName(1) = OrderBean.f_Market 'Market
        strParamName(2) = OrderBean.f_Token 'Id
        strParamName(3) = OrderBean.f_NseToken 'Token Number
        strParamName(39) = OrderBean.f_ZalvitroToken 'Token Number
        strParamName(4) = OrderBean.f_Symbol 'Symbol
        strParamName(5) = OrderBean.f_Name 'Name
        strParamName(6) = OrderBean.f_InstrumentType 'Instrument Type

        strParamName(7) = OrderBean.f_ExpiryDate 'Expiry Date
        strParamName(8) = OrderBean.f_StrikePrice 'Strike Price
        strParamName(9) = OrderBean.f_OptionType 'Option Type
        strParamName(10) = OrderBean.f_Volume 'Quantity
        strParamName(11) = OrderBean.f_Price 'Price
        strParamName(12) = OrderBean.f_TriggerPrice 'Trigger Price
        strParamName(13) = OrderBean.f_VolumeRemaining 'Volume Remaining
        strParamName(14) = OrderBean.f_BuySellIndicator 'Buy
        strParamName(15) = OrderBean.f_DisclosedVolume 'Disclose Volume
        strParamName(16) = OrderBean.f_SolicitorPeriod 'Solicitor Period
        strParamName(17) = UserBean.f_BackOfficeId 'BackOfficeID
        strParamName(18) = OrderBean.f_Reason  'Reason
        strParamName(40) = OrderBean.f_Field3  'Fld3

        strParamName(41) = My.Resources.FontParagraphResource.strggas 'BasketRef

        ' The good-till-date and IOC keys depend on the exchange. The GTC key is added only in the
        ' second branch, and an exchange ID matching neither branch leaves slots 19, 20 and 36 as
        ' Nothing.
        If pintExchangeId = General.EX_NSE_VALUE Then
            strParamName(36) = OrderBean.f_GoodTillDate  'Good Till Date
            strParamName(20) = OrderConstants.PARAMORDERIOC
        ElseIf pintExchangeId = General.EX_NCDEX_VALUE OrElse pintExchangeId = General.EX_NMCE_VALUE OrElse _
            pintExchangeId = General.EX_DGCX_VALUE OrElse pintExchangeId = General.EX_MCX_VALUE OrElse _
            pintExchangeId = General.EX_ZALVITRO_VALUE OrElse pintExchangeId = General.EX_USE_VALUE Then
            strParamName(36) = OrderBean.f_GoodTillDate  'Good Till Date
            strParamName(19) = OrderConstants.PARAMORDERGTC
            strParamName(20) = OrderConstants.PARAMORDERIOC

        End If

        strParamName(23) = OrderBean.f_ProClientIndicator  'Pro Client Indicator
        strParamName(24) = OrderBean.f_Settlor 'Settlor

        ' Client-type and Field1 keys are set for these exchanges, and remarks as well for the
        ' second group. Other exchange IDs leave slots 30, 31 and 33 unset.
        If pintExchangeId = General.EX_NMCE_VALUE OrElse pintExchangeId = General.EX_ZALVITRO_VALUE OrElse pintExchangeId = General.EX_USE_VALUE Then
            strParamName(31) = OrderBean.f_IntuitionalClient
            strParamName(30) = OrderBean.f_Field1
        ElseIf pintExchangeId = General.EX_MCX_VALUE OrElse pintExchangeId = General.EX_DGCX_VALUE Then
            strParamName(31) = OrderBean.f_IntuitionalClient
            strParamName(30) = OrderBean.f_Field1
            strParamName(33) = OrderBean.f_Remarks
        End If

        strParamName(25) = CStr(CNULL) 'Transaction Code
        strParamName(26) = CStr(CNULL) 'Order Id
        strParamName(27) = OrderBean.f_OrderNumber 'Order Number
        strParamName(29) = CStr(CNULL) 'Row State
        strParamName(28) = CStr(CNULL) 'Source
        strParamName(32) = CStr(CNULL)
        strParamName(21) = UserBean.f_Id 'User Id
        strParamName(22) = UserBean.f_LoginId ' Login Id
        strParamName(35) = OrderBean.f_ApproverRemarks 'Approver Remarks
        strParamName(16) = OrderBean.f_SolicitorPeriod 'Solicitor Period
        strParamName(34) = OrderBean.f_Series 'Series
        strParamName(37) = OrderBean.f_AON 'AON
        strParamName(38) = OrderBean.f_Delivery
        strParamName(42) = OrderBean.f_ExcelFlag
        Dim intCount As Integer

        ' Names one slot for each order after the first, starting at 43. With 3 orders, slot 43
        ' gets Symbol plus "2" and slot 44 gets Symbol plus "3", which match the packed strings
        ' SetValue writes to the same slots.
        For intCount = 1 To (pintNoOfFields - 1)
            strParamName(42 + intCount) = OrderBean.f_Symbol & (intCount + 1).ToString()
        Next

        Return strParamName
    End Function

    ''' <summary>
    ''' Builds the value array for the same slots as SetRequest. The first dictionary entry fills
    ''' the single-order fields, and each later entry is packed into one string at slot 42 plus its
    ''' position. Any exception is logged, shown, then rethrown, so ProcessBasketTradeSquareOff's
    ''' Catch stops the send.
    ''' </summary>
    Private Function SetValue(ByVal pobjIBasketOrder As Dictionary(Of String, BasketOrderInfo), ByVal pintFlag As Integer, ByVal objInfo As AdditionalBasketOrderInfo) As String()
        ' Same upper bound as SetRequest, 47 plus the order count, so both arrays have equal
        ' length and the keys and values line up.
        Dim strValue(47 + pobjIBasketOrder.Count) As String
        Dim intCount As Integer = 0

        Try

            ' Slot 0 carries the flag passed in, not the Destination named by the key at this
            ' index.
            strValue(0) = pintFlag 'Order Flag
            For Each order As KeyValuePair(Of String, BasketOrderInfo) In pobjIBasketOrder
                ' Dictionary enumeration order decides which order fills the fixed slots and which
                ' are packed. The code relies on the first enumerated entry being the primary one.
                If intCount = 0 Then
                    strValue(2) = order.Value.lobjIScript.Id   'Id
                    ' The script must be a ZALVITROSecurity here and in the packed string below. A
                    ' failed cast jumps to the Catch, which logs it, tells the user and stops the
                    ' request.
                    strValue(39) = CType(order.Value.lobjIScript, ZALVITROSecurity).Token 'ZALVITRO Token
                    strValue(3) = My.Resources.FontParagraphResource.strNblank  'NseToken 
                    strValue(6) = ParamNull ' ins type
                    strValue(7) = ParamNull  'expiry date
                    strValue(28) = order.Value.lobjIScript.ExchangeId
                    strValue(1) = order.Value.lobjIScript.MarketId
                    strValue(4) = order.Value.lobjIScript.Symbol 'Symbol Value
                    strValue(34) = CType(order.Value.lobjIScript, ZALVITROSecurity).Series 'Series value 
                    strValue(10) = order.Value.lintQty   'Quantity
                    strValue(15) = ParamNull   'Disclose Volume
                    strValue(11) = CStr(CNULL)  'price
                    strValue(5) = CType(order.Value.lobjIScript, ZALVITROSecurity).Name   'Script Name
                    strValue(12) = ParamNull   'Trigger Price
                    strValue(40) = ParamOne 'Delivery
                    If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                        ' Takes the text after the first '='. A reference without '=' makes index
                        ' 1 out of range, which goes to the Catch and aborts the request.
                        Dim strTempRef() As String = BasketRefNo.Split("="c)
                        strValue(41) = CStr(strTempRef(1))
                    End If
                    If order.Value.lstrBuySell = General.BUY Then
                        strValue(14) = General.BUY_VALUE 'Buy Sell Flag
                    Else
                        strValue(14) = General.SELL_VALUE 'Buy Sell Flag
                    End If
                Else
                    ' Packs each later order as symbol, series, quantity, name and a null marker,
                    ' joined by the separator constants. The second order lands at slot 43, the
                    ' third at 44, and so on.
                    strValue(42 + intCount) = order.Value.lobjIScript.Symbol & General.SYMBOL_SERIES_SEP & CType(order.Value.lobjIScript, ZALVITROSecurity).Series & General.SYMBOL_SERIES_SEP & order.Value.lintQty.ToString & General.QTY_NAME_SEP & CType(order.Value.lobjIScript, ZALVITROSecurity).Name & General.SYMBOL_SERIES_SEP & ParamNull

                End If
                intCount += 1
            Next
            strValue(36) = ParamNull   'Due Date Till Good
            strValue(13) = CStr(CNULL)  'Volume Remaining
            ' A pro order sends a blank back-office ID and the fixed CL client type. Otherwise the
            ' first row's back-office ID and client type are sent with the non-pro indicator.
            If objInfo.lsrtProClient.ToString = OrderConstants.PRO_VALUE Then
                strValue(23) = OrderConstants.PRO_VALUE ' Pro-client indicator 
                strValue(17) = My.Resources.FontParagraphResource.StrBlnkSpace 'Backoffice Id
                strValue(31) = OrderConstants.CL
            Else
                strValue(23) = OrderConstants.NO_PRO_VALUE
                strValue(31) = objInfo.lstrClientType
                strValue(17) = objInfo.lstrBackOfficeID
            End If
            strValue(21) = objInfo.llngUserID  'flag for user fields
            strValue(22) = FasTrade.ApplicationUserInfo.UserId 'Login Id
            strValue(20) = 1 'Ioc
            strValue(30) = My.Resources.FontResource.strCustomer ' Order Type
            strValue(19) = CStr(CNULL) 'Gtc
            strValue(32) = CStr(CNULL)
            strValue(27) = CStr(CNULL)   'Approver Remarks
            strValue(18) = CStr(CNULL)  'Reason
            strValue(33) = CStr(CNULL)
            ' Total number of orders in the basket, so the receiver knows how many packed slots
            ' follow.
            strValue(38) = CStr(pobjIBasketOrder.Count)
            strValue(37) = General.YESNO_N
            strValue(42) = CStr(CNULL)
        Catch ex As Exception
            Logger.WriteLog(My.Resources.FontResource.strErrorWhileSettingValueOfOrder & ex.Message)
            FasTrade.ShowMessageBox(Me, My.Resources.FontResource.strError & ex.Message, FasTrade.ApplicationTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
        Return strValue
    End Function

    ''' <summary>
    ''' Handles the reply to the square-off or cancel request. On success it confirms and closes the
    ''' form. On failure it shows field (0,1) and leaves the form open so the user can retry.
    ''' </summary>
    Private Sub SetMessage(ByVal pstrResult As String)

        Dim objRecord As New RecordSplitter.RecordHelper(pstrResult)

        If objRecord.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FasTrade.ShowMessageBox(Me, My.Resources.FontResource.strOrderSentSuccess, FasTrade.ApplicationTitle, Me.Text, MessageBoxIcon.Information)

            Me.Close()

        Else
            FasTrade.ShowMessageBox(Me, objRecord.getField(0, 1), FasTrade.ApplicationTitle, Me.Text, MessageBoxIcon.Information)

        End If
    End Sub


    ''' <summary>
    ''' Always passes 1 as both the exchange ID and the order flag. The names and values are built
    ''' before the call, so an exception from SetValue skips the send and is only logged here.
    ''' </summary>
    Private Sub ProcessBasketTradeSquareOff(ByVal pObjBasket As Dictionary(Of String, BasketOrderInfo), ByVal pobjAdditionalInfo As AdditionalBasketOrderInfo)
        Try
            'NOTE: StrKeys() array must be matched with StrValues() array
            FasTrade.SendRequest(HTTPHelper.TypeOfProvider.SPREAD_PROVIDER, SetRequest(pObjBasket.Count, 1), SetValue(pObjBasket, 1, pobjAdditionalInfo), False, Me.m_BasketTradeDetailCallBack, False, ParamNull)
        Catch ex As Exception
            Logger.WriteLog(My.Resources.FontResource.strErrorWhileProcessBasketTradeSq & ex.Message)
        End Try
    End Sub

#End Region

End Class
''' <summary>
''' Holds the first row's client details for one request. It is filled in
''' OpenBasketTradeSquareOffScreen and read by SetValue.
''' </summary>
Public Class AdditionalBasketOrderInfo
    Public lsrtProClient, lstrBackOfficeID, lstrClientType As String
    Public llngUserID As Long
End Class
