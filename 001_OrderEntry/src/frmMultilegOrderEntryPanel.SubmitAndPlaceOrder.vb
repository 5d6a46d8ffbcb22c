' Builds and sends a multi-leg contract order from the legs held in pnlBase, as two parallel
' string arrays: field names from GetNamesContract and field values from GetValuesContract. The
' two arrays must line up slot by slot. Slots 0–41 hold the first leg, read from
' pnlBase.Controls(4), plus the shared order fields. Each further visible leg gets 16 slots from
' index 44 on. The submit handler validates, sends a new or modify request depending on the button
' text, then closes, stops or clears fields according to result flags on gobjSendReceiveMessages.
' PlaceOrder loads watch-list preferences into the leg control and then triggers the submit
' handler.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Utilities
Imports commonDialog
Imports Connection.Cls_Connection
Imports Constants.General
Imports Constants
Imports Constants.OrderBean
Imports OrderEntry
Imports ContractSel
Imports Infrastructure
Imports Constants.StockConstants


Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region " Declaration "

    ''' <summary>
    ''' Compared with the exchange constants in both array builders. It decides which optional name
    ''' slots (19, 20, 30, 31, 33, 36) get a name, and whether protection values are computed for
    ''' ZALVITRO legs.
    ''' </summary>
    Private m_ExchangeName As String
    ''' <summary>
    ''' PlaceOrder copies watch-list preferences into this control's OrderPrefSettings.
    ''' </summary>
    Private m_objControl As MultiLegOrderEntryControl
    ''' <summary>
    ''' Set by PlaceOrder. GetValuesContract reads OrderId and RowState from it for a new order
    ''' whose first leg is in market 200 or 400, so it must be non-Nothing by then.
    ''' </summary>
    Private m_objOrderInfo As OrderEntry.DerivativesOrderInfo
    ''' <summary>
    ''' Passed to PlaceOrderReQCONTRACTNew for both new and modify requests.
    ''' </summary>
    Private objOrderResponse As HTTPRequestHelper.HTTPHelper.ResponseReturned
#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' Sends the order only when at least one leg exists and ValidateOrderContract passes. The
    ''' outcome is then read from flags on gobjSendReceiveMessages, not from a return value.
    ''' </summary>
    Private Sub btnSubmitContract_Click(ByVal s As Object, ByVal e As EventArgs)
        ' The panel holds two controls that are not legs, so a count of 2 or less means no legs.
        ' The array sizing in both builders likewise counts legs as Count - 2.
        If pnlBase.Controls.Count <= 2 Then
            MyMessage.Show(Language.SetAtleastOneLegTobePlaced, gobjSendReceiveMessages.MessageTitleInformation, Me.Text, CustomDialogIcons.Information)
            btnAddLeg.Focus()
        Else
            If ValidateOrderContract() Then
                ' The button text picks a new or a modify request. The same test in both builders
                ' adds the id and row-state slots only for new orders, so the text must not change
                ' between building the names and building the values.
                If btnSubmit.Text = SUBMIT_NEW Then
                    gobjSendReceiveMessages.PlaceOrderReQCONTRACTNew(REQ_CONTRACT_ORDER, GetNamesContract, GetValuesContract, False, objOrderResponse, False, EMPTY_STRING)
                Else
                    gobjSendReceiveMessages.PlaceOrderReQCONTRACTNew(REQ_CONTRACT_ORDER_MOD, GetNamesContract, GetValuesContract, False, objOrderResponse, False, EMPTY_STRING)
                End If
                ' These run whatever the result. Only the later flag checks decide whether the
                ' form actually closes.
                Me.SetRetainClient()
                CloseForm()

                ' On success the settings are saved before the form is closed.
                If gobjSendReceiveMessages.g_IsOrderPlaced Then
                    SaveSettings()
                    Me.Close()

                ElseIf gobjSendReceiveMessages.g_IsModificationError = True Then
                    ' A modification error returns with every field left as entered, so the user
                    ' can correct and resend.
                    Exit Sub
                Else

                    ' Any other failure clears the back-office id, except in PRO mode where it is
                    ' not taken from this box.
                    If cmbMode.Text <> PRO Then
                        txtBackOfficeId.SetTxtBackOfficeId = EMPTY_STRING
                    End If

                    ' Both the display and the value box of the four shared entries are blanked,
                    ' so a retry starts with empty quantity, remaining, disclosed and protection
                    ' fields.
                    CType(gobjSendReceiveMessages.QuantityEntry.TxtDisplay, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.VolumeRemainingEntry.TxtDisplay, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.DiscloseQuantityEntry.TxtDisplay, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.ProtectionPercentEntry.TxtDisplay, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.QuantityEntry.TxtValue, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.VolumeRemainingEntry.TxtValue, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.DiscloseQuantityEntry.TxtValue, TextBox).Text = EMPTY_STRING
                    CType(gobjSendReceiveMessages.ProtectionPercentEntry.TxtValue, TextBox).Text = EMPTY_STRING

                End If
            End If
        End If

    End Sub


#End Region

#Region " Methods "
    ''For the purpose of ordering Request is prapared using the perticular format
    Public Function GetNamesContract() As String()
        ' The upper bound is 46 plus 16 per leg. For example, Count 5 gives three legs, bound 94
        ' and 95 slots. Extra legs only use slots 44–91, so the tail stays spare. Slots that are
        ' never assigned (21, 22, 42, 43 and the exchange-specific ones) stay Nothing.
        Dim arrNames(46 + ((Me.pnlBase.Controls.Count - 2) * 16)) As String
        Dim i As Integer

        ' Slots 0–18 name the first leg's fields. GetValuesContract fills the same indexes from
        ' Controls(4).
        arrNames(0) = f_Destination
        arrNames(1) = f_Market
        arrNames(2) = f_Token
        arrNames(3) = f_NseToken
        arrNames(4) = f_Symbol
        arrNames(5) = f_Name
        arrNames(6) = f_InstrumentType
        arrNames(7) = f_ExpiryDate
        arrNames(8) = f_StrikePrice
        arrNames(9) = f_OptionType
        arrNames(10) = f_Volume
        arrNames(11) = f_Price
        arrNames(12) = f_TriggerPrice
        arrNames(13) = f_VolumeRemaining
        arrNames(14) = f_BuySellIndicator
        arrNames(15) = f_DisclosedVolume
        arrNames(16) = f_SolicitorPeriod
        arrNames(17) = UserBean.f_BackOfficeId
        arrNames(18) = f_Reason


        ' NSE names only 36 and 20. The second exchange group also names 19. Any other exchange
        ' leaves all three unnamed.
        If m_ExchangeName = EX_NSE_VALUE Then

            arrNames(36) = f_GoodTillDate
            arrNames(20) = OrderConstants.PARAMORDERIOC


        ElseIf m_ExchangeName = EX_NCDEX_VALUE OrElse m_ExchangeName = EX_NMCE_VALUE OrElse m_ExchangeName = EX_DGCX_VALUE OrElse m_ExchangeName = EX_MCX_VALUE OrElse m_ExchangeName = EX_ZALVITRO_VALUE OrElse m_ExchangeName = EX_USE_VALUE Then

            arrNames(36) = f_GoodTillDate
            arrNames(19) = OrderConstants.PARAMORDERGTC
            arrNames(20) = OrderConstants.PARAMORDERIOC

        End If
        arrNames(23) = f_ProClientIndicator
        arrNames(24) = f_Settlor

        ' Slots 30 and 31 are named for both groups. Only MCX and DGCX also name 33.
        If m_ExchangeName = EX_NMCE_VALUE OrElse m_ExchangeName = EX_ZALVITRO_VALUE OrElse m_ExchangeName = EX_NSE_VALUE OrElse m_ExchangeName = EX_USE_VALUE Then

            arrNames(31) = f_IntuitionalClient
            arrNames(30) = f_Field1

        ElseIf m_ExchangeName = EX_MCX_VALUE OrElse m_ExchangeName = EX_DGCX_VALUE Then

            arrNames(31) = f_IntuitionalClient
            arrNames(30) = f_Field1
            arrNames(33) = f_Remarks

        End If

        ' These slots carry empty names. Slot 29 is replaced by f_RowState below for new orders.
        arrNames(25) = EMPTY_STRING
        arrNames(26) = EMPTY_STRING
        arrNames(27) = f_OrderNumber
        arrNames(29) = EMPTY_STRING
        arrNames(28) = EMPTY_STRING


        arrNames(32) = f_ParticipantType
        arrNames(35) = f_ApproverRemarks
        arrNames(16) = f_SolicitorPeriod
        arrNames(34) = f_Series
        arrNames(37) = f_IsSpread
        arrNames(38) = f_Field3
        arrNames(39) = f_TotalLegs
        arrNames(40) = f_SpreadToken

        ' New orders add id and row-state names at 41 and 29. GetValuesContract fills these two
        ' slots from m_objOrderInfo only for a first leg in market 200 or 400.
        If btnSubmit.Text = SUBMIT_NEW Then
            arrNames(41) = f_Id
            arrNames(29) = f_RowState
        End If

        Dim j As Integer = 0
        Dim objMLOE As MultiLegOrderEntryControl
        ' Maps i to Controls(5 - i): i=2→3, 3→2, 4→1. Controls(4), the first leg, is covered by
        ' the header slots. The suffix is i, not a visible-leg count. If Controls(3) is hidden,
        ' Controls(2) takes slots 44–59 with suffix 3.
        For i = 2 To Me.pnlBase.Controls.Count - 1
            Dim k As Integer = 5
            k -= i
            objMLOE = CType(Me.pnlBase.Controls(k), MultiLegOrderEntryControl)
            If objMLOE.Visible Then
                ' The first extra leg starts at offset 43, giving slots 44–59, and the next gets
                ' 60–75. j advances only for visible legs, exactly as in GetValuesContract, which
                ' keeps names and values aligned.
                If j = 0 Then
                    j = 43
                End If
                arrNames(1 + j) = f_Market & i.ToString
                arrNames(2 + j) = f_Token & i.ToString
                arrNames(3 + j) = f_NseToken & i.ToString
                arrNames(4 + j) = f_Symbol & i.ToString
                arrNames(5 + j) = f_Name & i.ToString
                arrNames(6 + j) = f_InstrumentType & i.ToString
                arrNames(7 + j) = f_ExpiryDate & i.ToString
                arrNames(8 + j) = f_StrikePrice & i.ToString
                arrNames(9 + j) = f_OptionType & i.ToString
                arrNames(10 + j) = f_Volume & i.ToString
                arrNames(11 + j) = f_Price & i.ToString
                arrNames(12 + j) = f_TriggerPrice & i.ToString
                arrNames(13 + j) = f_VolumeRemaining & i.ToString
                arrNames(14 + j) = f_BuySellIndicator & i.ToString
                arrNames(15 + j) = f_DisclosedVolume & i.ToString
                arrNames(16 + j) = f_SolicitorPeriod & i.ToString
                j = j + 16
            End If
        Next i

        Return arrNames

    End Function
    ''' <summary>
    ''' Stores the order info, loads matching watch-list preferences into the leg control, then runs
    ''' the submit button handler as if it had been clicked.
    ''' </summary>
    Public Sub PlaceOrder(ByVal pobjDerOrderInfo As DerivativesOrderInfo)
        Try
            Me.m_objOrderInfo = pobjDerOrderInfo
            If (pobjDerOrderInfo IsNot Nothing) Then
                ' The key joins ExchangeID, MarketID and side with SEMI_COLON. For example,
                ' exchange 1, market 200, buy gives "1" & SEMI_COLON & "200" & SEMI_COLON &
                ' BUY_VALUE.
                Dim strWrKey As String = CStr(pobjDerOrderInfo.ExchangeID) & SEMI_COLON & CStr(pobjDerOrderInfo.MarketID) & SEMI_COLON

                If pobjDerOrderInfo.BuySellIndicator = Constants.General.BUY Then

                    strWrKey = strWrKey & BUY_VALUE

                Else
                    strWrKey = strWrKey & SELL_VALUE

                End If

                ' Copies the preferences stored in _htWatchListMapping under that key into the
                ' control's OrderPrefSettings.
                m_objControl.OrderPrefSettings.Copy(gobjSendReceiveMessages._htWatchListMapping(strWrKey), m_objControl.OrderPrefSettings, 31)

            End If


            ' Runs even when pobjDerOrderInfo is Nothing. In that case m_objOrderInfo is Nothing
            ' and the preference copy was skipped.
            Me.btnSubmit_Click(Nothing, Nothing)
        Catch ex As Exception

            ' Exceptions are logged and not rethrown, so the caller gets no sign that placing
            ' failed.
            Logger.WriteLog(Language.PlaceOrderClickError & ex.Message.ToString)

        End Try

    End Sub


    ''Here Values from the Form are prapared in perticular format and assign in a array to send it for Ordering request
    Public Function GetValuesContract() As String()
        ' Fills each slot that GetNamesContract names. The first leg goes into header slots 0–18
        ' and 40–41, each further visible leg into its 16-slot block, and the shared order fields
        ' after the loop.
        Dim i As Integer
        Dim j As Integer
        Dim count As Integer
        Dim objMLOE As MultiLegOrderEntryControl
        ' Same size formula as GetNamesContract, so indexes match slot for slot.
        Dim arrValues(46 + ((Me.pnlBase.Controls.Count - 2) * 16)) As String
        Try
            j = 0
            count = 0
            ' Starts at i=1 so that k=4, the first leg, is read here. The names loop starts at 2
            ' because that leg's names are fixed header slots.
            For i = 1 To Me.pnlBase.Controls.Count - 1
                Dim k As Integer = 5
                k -= i
                objMLOE = CType(Me.pnlBase.Controls(k), MultiLegOrderEntryControl)
                ' Control.Update repaints each leg control, whether visible or not, before its
                ' text boxes are read.
                objMLOE.Update()

                If objMLOE.Visible Then
                    ' Counts visible legs, including the first. The total is sent in slot 39.
                    count = count + 1
                    ' Equity legs are cast to SecurityBase and all others to ContractBase. A
                    ' detail object of the wrong type makes CType throw, and the catch logs and
                    ' rethrows it.
                    If objMLOE.ScriptDetail.MarketId = MKT_EQUITY_VALUE Then

                        Dim objSecBase As SecurityBase = CType(objMLOE.ScriptDetail, SecurityBase)

                        ' An equity first leg sends empty instrument, expiry, strike and option
                        ' slots.
                        If k = 4 Then '' This is a condition checking for Updating the first leg row
                            arrValues(0) = CStr(objSecBase.ExchangeId)
                            arrValues(2) = CStr(objSecBase.Id)
                            arrValues(3) = CStr(objSecBase.Token)
                            arrValues(1) = CStr(objSecBase.MarketId)
                            arrValues(6) = EMPTY_STRING
                            arrValues(4) = objSecBase.Symbol
                            arrValues(7) = EMPTY_STRING
                            arrValues(8) = EMPTY_STRING
                            arrValues(9) = EMPTY_STRING

                            arrValues(10) = CType(objMLOE.Quantity, TextBox).Text
                            arrValues(15) = CType(objMLOE.DisclosedVolume, TextBox).Text

                            arrValues(11) = CType(objMLOE.TxtPrice, TextBox).Text
                            If objMLOE.BuySell = Constants.General.BUY Then
                                arrValues(14) = EnumBuySell.Buy
                            Else
                                arrValues(14) = EnumBuySell.Sell
                            End If
                            arrValues(5) = objSecBase.Name ' Assign the Name
                            arrValues(12) = EMPTY_STRING

                            'SEBI check
                            If m_ExchangeName = EX_ZALVITRO_VALUE AndAlso (objMLOE.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse objMLOE.ScriptDetail.MarketId = MKT_CURRENCY_VALUE) AndAlso CDec(CType(objMLOE.TxtPrice, TextBox).Text) > 0 Then
                                ' Only a ZALVITRO derivative or currency leg with a price above zero
                                ' gets a protection value. It is the instrument's own default
                                ' percent when set and positive, otherwise the global default.
                                ' Either is scaled by 100000000, so 2.5 becomes 250000000.
                                If objSecBase.IsDefaultOrdSettings AndAlso IsNumeric(objSecBase.defaultProtPer) AndAlso CDbl(objSecBase.defaultProtPer) > 0 Then
                                    'Check default protection
                                    arrValues(36) = CDbl(objSecBase.defaultProtPer) * 100000000.0
                                Else
                                    'If no instr level default Protection is specified then check the global level default protection limit
                                    If gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd > 0 Then
                                        arrValues(36) = gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd * 100000000.0
                                    Else
                                        arrValues(16) = EMPTY_STRING
                                    End If
                                End If

                            Else
                                ' The String array stores this Boolean as its text, True.
                                arrValues(16) = True  'SEBI check
                            End If

                        Else
                            If j = 0 Then
                                ' Shares the 43 start offset and 16-slot step with
                                ' GetNamesContract.
                                j = 43 'means first leg values update already done so assign 16 and then for next for 32 => first leg record + next leg record has to be determined 
                            End If

                            ' Leg blocks carry no exchange id. Only slot 0 has it, taken from the
                            ' first leg.
                            arrValues(2 + j) = CStr(objSecBase.Id) 'Assign ID
                            arrValues(3 + j) = CStr(objSecBase.Token) 'Assign Token
                            arrValues(1 + j) = CStr(objSecBase.MarketId) ' Assign the market id

                            arrValues(6 + j) = EMPTY_STRING
                            arrValues(4 + j) = objSecBase.Symbol
                            arrValues(7 + j) = EMPTY_STRING
                            arrValues(8 + j) = EMPTY_STRING
                            arrValues(9 + j) = EMPTY_STRING


                            arrValues(10 + j) = CType(objMLOE.Quantity, TextBox).Text
                            arrValues(15 + j) = CType(objMLOE.DisclosedVolume, TextBox).Text
                            arrValues(11 + j) = CType(objMLOE.TxtPrice, TextBox).Text
                            If objMLOE.BuySell = Constants.General.BUY Then
                                arrValues(14 + j) = EnumBuySell.Buy
                            Else
                                arrValues(14 + j) = EnumBuySell.Sell
                            End If

                            arrValues(5 + j) = objSecBase.Name ''Assign the Name
                            arrValues(12 + j) = EMPTY_STRING

                            'SEBI check
                            If m_ExchangeName = EX_ZALVITRO_VALUE AndAlso (objMLOE.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse objMLOE.ScriptDetail.MarketId = MKT_CURRENCY_VALUE) AndAlso CDec(CType(objMLOE.TxtPrice, TextBox).Text) > 0 Then
                                ' Same protection rule as the first leg, written to this leg's own
                                ' slot 16 + j. It stays empty when neither default is positive.
                                If objSecBase.IsDefaultOrdSettings AndAlso IsNumeric(objSecBase.defaultProtPer) AndAlso CDbl(objSecBase.defaultProtPer) > 0 Then
                                    'Check default protection
                                    arrValues(16 + j) = CDbl(objSecBase.defaultProtPer) * 100000000.0
                                Else
                                    'If no instr level default Protection is specified then check the global level default protection limit
                                    If gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd > 0 Then
                                        arrValues(16 + j) = gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd * 100000000.0
                                    Else
                                        arrValues(16 + j) = EMPTY_STRING
                                    End If
                                End If

                            Else
                                arrValues(16 + j) = EMPTY_STRING    'SEBI check
                            End If

                            j = j + 16
                        End If


                    Else
                        Dim objContractBase As ContractBase = CType(objMLOE.ScriptDetail, ContractBase)
                        If k = 4 Then '' This is the condtion checking if this is the first leg row 
                            arrValues(0) = CStr(objContractBase.ExchangeId)
                            ' Markets 200 and 400 are sent below as MKT_DERIVATIVE_VALUE and
                            ' MKT_CURRENCY_VALUE. Only a first leg in these markets sends its
                            ' contract id in slot 40.
                            If objContractBase.MarketId = 200 OrElse objContractBase.MarketId = 400 Then 'If Derivative/Currency market

                                arrValues(40) = CStr(objContractBase.Id)
                                If btnSubmit.Text = SUBMIT_NEW Then
                                    ' Reads m_objOrderInfo, so PlaceOrder must have stored a
                                    ' non-Nothing order before a new order reaches this point.
                                    arrValues(41) = m_objOrderInfo.OrderId
                                    arrValues(29) = m_objOrderInfo.RowState
                                End If
                            End If
                            ' IIf evaluates both NCNSPNCNID2 and Id before choosing. The first leg
                            ' uses the "2" id and symbol, while later legs use the "1" variants.
                            arrValues(2) = CStr(IIf((objContractBase.MarketId = 200 OrElse objContractBase.MarketId = 400), objContractBase.NCNSPNCNID2, objContractBase.Id)) ' Assign ID
                            ' Ids above 50000000 take Token2 and ExpiryDate2 for the first leg.
                            ' Later legs always use Token and ExpiryDate.
                            If (objContractBase.Id > 50000000) Then
                                arrValues(3) = CStr(objContractBase.Token2) 'Assign Token
                            Else
                                arrValues(3) = CStr(objContractBase.Token) 'Assign Token
                            End If

                            ' Converts the numeric ids 200 and 400 to the market constants. Any
                            ' other id is sent as its own number.
                            If objContractBase.MarketId = 200 Then
                                arrValues(1) = MKT_DERIVATIVE_VALUE
                            ElseIf objContractBase.MarketId = 400 Then
                                arrValues(1) = MKT_CURRENCY_VALUE
                            Else
                                arrValues(1) = CStr(objContractBase.MarketId) 'Assign Market
                            End If
                            arrValues(6) = objContractBase.InstrumentName
                            arrValues(4) = CStr(IIf((objContractBase.MarketId = 200 OrElse objContractBase.MarketId = 400), objContractBase.Symbol2, objContractBase.Symbol))
                            If (objContractBase.Id > 50000000) Then
                                arrValues(7) = objContractBase.ExpiryDate2 'Assign expiry date
                            Else
                                arrValues(7) = objContractBase.ExpiryDate 'Assign expiry date
                            End If

                            arrValues(8) = CStr(objContractBase.StrikePrice)
                            arrValues(9) = objContractBase.OptionType

                            arrValues(10) = CType(objMLOE.Quantity, TextBox).Text
                            arrValues(15) = CType(objMLOE.DisclosedVolume, TextBox).Text
                            arrValues(11) = CType(objMLOE.TxtPrice, TextBox).Text
                            If objMLOE.BuySell = Constants.General.BUY Then
                                arrValues(14) = EnumBuySell.Buy
                            Else
                                arrValues(14) = EnumBuySell.Sell
                            End If


                            arrValues(5) = objContractBase.Name
                            arrValues(12) = EMPTY_STRING

                            'SEBI check
                            If m_ExchangeName = EX_ZALVITRO_VALUE AndAlso (objMLOE.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse objMLOE.ScriptDetail.MarketId = MKT_CURRENCY_VALUE) AndAlso CDec(CType(objMLOE.TxtPrice, TextBox).Text) > 0 Then
                                ' Uses the instrument's own protection percent when its default
                                ' settings are on and the value is numeric and positive. Otherwise
                                ' it uses the global percent, and leaves the slot empty if that is
                                ' not positive.
                                If objContractBase.IsDefaultOrdSettings AndAlso IsNumeric(objContractBase.defaultProtPer) AndAlso CDbl(objContractBase.defaultProtPer) > 0 Then
                                    'Check default protection
                                    arrValues(16) = CDbl(objContractBase.defaultProtPer) * 100000000.0
                                Else
                                    'If no instr level default Protection is specified then check the global level default protection limit
                                    If gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd > 0 Then
                                        arrValues(16) = gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd * 100000000.0
                                    Else
                                        arrValues(16) = EMPTY_STRING
                                    End If
                                End If

                            Else
                                ' Any leg outside the ZALVITRO derivative or currency case with a
                                ' positive price sends True in slot 16.
                                arrValues(16) = True    'SEBI check
                            End If
                        Else
                            If j = 0 Then
                                j = 43 'means first leg values update already done so assign 16 and then for next for 32 => first leg record + next leg record has to be determined 
                            End If


                            ' Other legs in markets 200 and 400 use NCNSPNCNID1 and Symbol1,
                            ' unlike the first leg's "2" fields.
                            arrValues(2 + j) = CStr(IIf((objContractBase.MarketId = 200 OrElse objContractBase.MarketId = 400), objContractBase.NCNSPNCNID1, objContractBase.Id)) ''Assign ID
                            arrValues(3 + j) = CStr(objContractBase.Token) 'Assign Token

                            If objContractBase.MarketId = 200 Then
                                arrValues(1 + j) = MKT_DERIVATIVE_VALUE
                            ElseIf objContractBase.MarketId = 400 Then
                                arrValues(1 + j) = MKT_CURRENCY_VALUE
                            Else
                                arrValues(1 + j) = CStr(objContractBase.MarketId) 'Assign Market
                            End If
                            arrValues(6 + j) = objContractBase.InstrumentName
                            arrValues(4 + j) = CStr(IIf((objContractBase.MarketId = 200 OrElse objContractBase.MarketId = 400), objContractBase.Symbol1, objContractBase.Symbol))
                            arrValues(7 + j) = CType(objContractBase.ExpiryDate, String) 'Assign expiry date

                            arrValues(8 + j) = CStr(objContractBase.StrikePrice)
                            arrValues(9 + j) = objContractBase.OptionType

                            arrValues(10 + j) = CType(objMLOE.Quantity, TextBox).Text
                            arrValues(15 + j) = CType(objMLOE.DisclosedVolume, TextBox).Text
                            arrValues(11 + j) = CType(objMLOE.TxtPrice, TextBox).Text
                            If objMLOE.BuySell = Constants.General.BUY Then
                                arrValues(14 + j) = EnumBuySell.Buy
                            Else
                                arrValues(14 + j) = EnumBuySell.Sell
                            End If

                            arrValues(5 + j) = objContractBase.Name
                            arrValues(12 + j) = EMPTY_STRING

                            'SEBI check
                            If m_ExchangeName = EX_ZALVITRO_VALUE AndAlso (objMLOE.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse objMLOE.ScriptDetail.MarketId = MKT_CURRENCY_VALUE) AndAlso CDec(CType(objMLOE.TxtPrice, TextBox).Text) > 0 Then
                                If objContractBase.IsDefaultOrdSettings AndAlso IsNumeric(objContractBase.defaultProtPer) AndAlso CDbl(objContractBase.defaultProtPer) > 0 Then
                                    'Check default protection
                                    arrValues(16 + j) = CDbl(objContractBase.defaultProtPer) * 100000000.0
                                Else
                                    'If no instr level default Protection is specified then check the global level default protection limit
                                    If gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd > 0 Then
                                        arrValues(16 + j) = gobjSendReceiveMessages.SEBIDefaultProtectiionPerFtd * 100000000.0
                                    Else
                                        arrValues(16 + j) = EMPTY_STRING
                                    End If
                                End If

                            Else
                                arrValues(16 + j) = EMPTY_STRING    'SEBI check
                            End If

                            j = j + 16
                        End If

                    End If
                End If
            Next i
            ' Slots 36 and 13 are sent empty whatever the legs set.
            arrValues(36) = EMPTY_STRING
            arrValues(13) = EMPTY_STRING

            ' PRO mode sends the controlling back-office ids and the user id. Client mode sends
            ' the selected back-office id from cmbBOId in slot 28 and an empty settlor.
            If cmbMode.Text = PRO Then
                arrValues(23) = PRO_VALUE
                arrValues(17) = CStr(Settings.gControlBOIds)
                arrValues(31) = Settings.gUserId

            Else
                arrValues(23) = CLIENT_VALUE
                arrValues(28) = cmbBOId.Text.Trim
                ' When the box still shows the sub-user detail text, the sub-user's own
                ' back-office id is sent instead of the displayed text.
                If txtBackOfficeId.SubUserDetail = txtBackOfficeId.MyTextData Then
                    arrValues(17) = txtBackOfficeId.SubUserBackOfficeId
                Else
                    arrValues(17) = txtBackOfficeId.MyTextData
                End If

                arrValues(24) = EMPTY_STRING

            End If
            ' Slot 20 always carries "1". Its name is PARAMORDERIOC only for NSE and the second
            ' exchange group.
            arrValues(20) = CStr(1)
            arrValues(30) = EMPTY_STRING
            arrValues(19) = EMPTY_STRING
            arrValues(32) = cmbParticipant.Text
            arrValues(27) = EMPTY_STRING
            arrValues(18) = EMPTY_STRING
            arrValues(33) = EMPTY_STRING

            arrValues(39) = CStr(count)

            ' The spread checkbox becomes a Y/N flag in slot 37.
            If chkSpread.Checked Then
                arrValues(37) = YESNO_Y ' E_IsSpread
            Else
                arrValues(37) = YESNO_N  ' E_IsSpread
            End If

            ' Slot 38 is Y only when the product is CNC.
            If cmbseri.Text = PRODUCT_TYPE_CNC Then
                arrValues(38) = YESNO_Y ' E_field3
            Else
                arrValues(38) = YESNO_N  ' E_field3
            End If


        Catch objException As Exception
            ' Any failure, such as a non-numeric price reaching CDec, is logged and then rethrown,
            ' so no partly filled array is returned.
            Logger.WriteLog(Language.OrderValueError & objException.Message)
            Throw
        End Try

        ' Reached only when no exception occurred. The array then lines up index by index with
        ' GetNamesContract.
        Return arrValues
    End Function

#End Region
End Class
