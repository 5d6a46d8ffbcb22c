' Handles two change events of the futures buy/sell control. OnLotSizeChanged turns the entered
' lot count into a quantity for each exchange and market, picks the lot size used for rounding,
' and fills RemainingQuantityTextBox from a percentage order preference. OnClientTypeChanged
' switches the back-office and related inputs between PRO and other client types. When the client
' type becomes PRO, it copies BACKOFFICE_ID_OF_PREVIOUS_ORDER into mstrTempBackOfficeId, and a
' later non-PRO change puts that value back once. Both fields are Shared, so every instance of the
' control sees the same values.
Imports Constants
Imports UserConfiguration
Imports RecordSplitter
Imports KeyMaps
Imports GUI
Imports Utilities

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Variable Declaration"
    ''' <summary>
    ''' Supplies the EMS exchange and market id lookups and the login details that
    ''' OnClientTypeChanged checks.
    ''' </summary>
    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' While True, OnClientTypeChanged returns at once and changes no inputs.
    ''' </summary>
    Private 큟큂 As Boolean
    ''' <summary>
    ''' Source of the mode, exchange, market, contract info and order preferences that both handlers
    ''' read.
    ''' </summary>
    Private mobjDerivativesOrderEntry As DerivativesOrderEntry

    ''' <summary>
    ''' this variable is used to store temporarily previous orders backoffice id
    ''' </summary>
    Public Shared mstrTempBackOfficeId As String

    ''' <summary>
    ''' Shared and read only when the client type becomes PRO, when it is copied into
    ''' mstrTempBackOfficeId.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String

#End Region

#Region "Events"
#End Region

#Region "Function"
    Private Sub OnLotSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Only this mode reports the raw lot text as the quantity, before any conversion below.
        If mobjDerivativesOrderEntry.Mode = BuySellControlBase.ORDERENTRYMODES.LIMITMODE_WITH_QUANTITY_IN_LOTS_AND_REMAINING_QUANTITY Then
            RaiseEvent QuantityChanged(Me, LotSizeTextBox.Text)
        End If

        ' Without contract info, neither the converted quantity nor the remaining quantity is
        ' touched.
        If (Not mobjDerivativesOrderEntry.ContractInfo Is Nothing) Then
            ' Fallback rounding lot, used when no branch below picks a board lot.
            Dim intBoardLot As Integer = 1

            If (mobjDerivativesOrderEntry.Exchange = Constants.General.EX_MCX OrElse mobjDerivativesOrderEntry.Exchange = Constants.General.EX_NCDEX) Then
                If (QuantityCaptionTextBox.Text <> Label_QUANTITY_TEXT) Then
                    QuantityCaptionTextBox.Text = Label_QUANTITY_TEXT
                End If
                ' NCDEX copies LotSizeTextBox unchanged but still takes the board lot for rounding.
                If (mobjDerivativesOrderEntry.Exchange = Constants.General.EX_NCDEX) Then
                    QuantityFromLotsTextBox.Text = LotSizeTextBox.Text
                    intBoardLot = CInt(Fix(mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity))
                Else
                    If (Not String.IsNullOrEmpty(LotSizeTextBox.Text.Trim())) Then
                        ' Quantity is lots times board lot: for example, 3 lots with a board lot
                        ' of 10 shows 30.
                        QuantityFromLotsTextBox.Text = CDbl(LotSizeTextBox.Text) * mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity
                        intBoardLot = CInt(Fix(mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity))
                    End If
                End If
            ElseIf (mobjDerivativesOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjDerivativesOrderEntry.Market = Constants.General.MKT_COMMODITIES) Then
                If (QuantityCaptionTextBox.Text <> Label_QUANTITY_TEXT) Then
                    QuantityCaptionTextBox.Text = Label_QUANTITY_TEXT
                End If
                If Not String.IsNullOrEmpty(LotSizeTextBox.Text.Trim()) Then
                    QuantityFromLotsTextBox.Text = CDbl(LotSizeTextBox.Text) * mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity
                    intBoardLot = CInt(Fix(mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity))
                End If
            ElseIf (mobjDerivativesOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjDerivativesOrderEntry.Market = Constants.General.MKT_COMMODITIES) Then
                If (QuantityCaptionTextBox.Text <> Label_QUANTITY_TEXT) Then
                    QuantityCaptionTextBox.Text = Label_QUANTITY_TEXT
                End If
                ' Only this branch also requires numeric text, so non-numeric lot text leaves
                ' QuantityFromLotsTextBox unchanged.
                If (Not String.IsNullOrEmpty(LotSizeTextBox.Text.Trim())) And (IsNumeric(LotSizeTextBox.Text.Trim())) Then
                    ' NSE commodities multiply by TradingLot rather than BoardLotQuantity, and
                    ' round to it as well.
                    QuantityFromLotsTextBox.Text = CDbl(LotSizeTextBox.Text) * mobjDerivativesOrderEntry.ContractInfo.TradingLot
                    intBoardLot = CInt(Fix(mobjDerivativesOrderEntry.ContractInfo.TradingLot))
                End If
            ElseIf (mobjDerivativesOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso (mobjDerivativesOrderEntry.Market = Constants.General.MKT_DERIVATIVE)) Then
                ' ZALVITRO derivatives only pick the rounding lot and leave the caption and
                ' converted quantity as they are.
                intBoardLot = CInt(Fix(mobjDerivativesOrderEntry.ContractInfo.BoardLotQuantity))
            Else
                ' Currency markets keep the quantity caption but show no converted quantity.
                If mobjDerivativesOrderEntry.Market = Constants.General.MKT_CURRENCY Then
                    If QuantityCaptionTextBox.Text <> Label_QUANTITY_TEXT Then
                        QuantityCaptionTextBox.Text = Label_QUANTITY_TEXT
                    End If
                    QuantityFromLotsTextBox.Text = Constants.General.EMPTY_STRING
                Else
                    ' Other markets show a trade-value label and clear QuantityFromLotsTextBox.
                    If QuantityCaptionTextBox.Text = Label_QUANTITY_TEXT Then
                        QuantityCaptionTextBox.Text = Label_TRADE_VALUE_WITHOUT_BRACK
                    End If
                    QuantityFromLotsTextBox.Text = Constants.General.EMPTY_STRING
                End If
            End If

            ' Board-lot rounding below applies only to DGCX, NSE, ZALVITRO, USE or MCX orders in the
            ' currency or commodities markets; every other case, and MCX commodities, rounds to a
            ' lot of 1.
            If (Not (mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) <> Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) <> Constants.General.EX_DGCX_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) <> Constants.General.EX_NSE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) <> Constants.General.EX_ZALVITRO_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) <> Global.큕.퀭.gobjSessionEMS.GetExchangeId(Constants.General.EX_USE) OrElse (mobjBusinessLogic.EMS.GetMarketId(mobjDerivativesOrderEntry.Market) <> Constants.General.MKT_CURRENCY_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjDerivativesOrderEntry.Market) <> Constants.General.MKT_COMMODITIES_VALUE)) OrElse (mobjBusinessLogic.EMS.GetExchangeId(ExchangeListComboBox.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjDerivativesOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE)) Then
                intBoardLot = 1
            End If

            'calculation to set RemainingQuantity
            If (mobjDerivativesOrderEntry.Exchange <> Constants.General.EX_NSE OrElse mobjDerivativesOrderEntry.Market <> Constants.General.MKT_DERIVATIVE) Then
                Dim dblPercent As Double = 0
                ' A blank or non-positive preference at index 19 leaves RemainingQuantityTextBox as it was.
                If (Not String.IsNullOrEmpty(mobjDerivativesOrderEntry.OrderPrefSettings(19).Trim())) Then
                    ' Non-numeric text at this index makes CDbl throw.
                    dblPercent = CDbl(mobjDerivativesOrderEntry.OrderPrefSettings(19))
                End If
                If dblPercent > 0 Then
                    If Not String.IsNullOrEmpty(LotSizeTextBox.Text.Trim()) Then
                        Dim intSellQty As Integer = CLng(LotSizeTextBox.Text)
                        Dim intPendingQty As Integer = CLng(LotSizeTextBox.Text)
                        If dblPercent > 0 Then
                            ' The percentage is rounded up, so 250 lots at 15 percent gives 37.5,
                            ' which becomes 38.
                            intPendingQty = System.Math.Ceiling(intSellQty * dblPercent / 100)
                            ' MCX keeps the rounded-up percentage without aligning it to the board
                            ' lot.
                            If mobjDerivativesOrderEntry.Exchange <> Constants.General.EX_MCX Then
                                ' With a board lot of 25, 38 leaves 13, so it rises to 50. A
                                ' result of 13 is below 25 and becomes 25.
                                Dim intMod As Integer = intPendingQty Mod intBoardLot
                                If intMod <> 0 Then
                                    If intPendingQty < intBoardLot Then
                                        intPendingQty = intBoardLot
                                    Else
                                        intPendingQty = intPendingQty + (intBoardLot - intMod)
                                    End If
                                Else
                                    intSellQty = CInt(LotSizeTextBox.Text)
                                End If
                            End If
                            ' A zero result, for example from 0 lots, blanks the field instead of
                            ' showing 0.
                            If intPendingQty > 0 Then
                                RemainingQuantityTextBox.Text = CStr(intPendingQty)
                            Else
                                RemainingQuantityTextBox.Text = Constants.General.EMPTY_STRING
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub OnClientTypeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Set on every call, before the early exits below.
        Me.DoubleBuffered = True

        ' In the lots-only mode, client type changes do not alter any inputs.
        If mobjDerivativesOrderEntry.Mode = BuySellControlBase.ORDERENTRYMODES.LIMITMODE_WITH_QUANTITY_IN_LOTS Then
            Exit Sub
        End If

        If 큟큂 Then
            Exit Sub
        End If

        If (ClientTypeTextBox.Text = Constants.General.PRO) Then

            'While doing Pro order, previous orders backoffice id should be set
            mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER

            큣.SetBackOfficeText = Global.큕.퀭.퀎큆
            큣.Enabled = False

            ' The data source is cleared only when there are items. The text is then blanked and
            ' the input disabled.
            If (쿼.Items.Count > 0) Then
                쿼.DataSource = Nothing
            End If
            쿼.Text = Constants.General.EMPTY_STRING
            쿼.Enabled = False

        Else
            'set backofficeid for other than PRO
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim().Length > 0 Then
                큣.SetTxtBackOfficeId = mstrTempBackOfficeId
                ' Cleared after it is restored, so the stashed id is applied at most once per
                ' switch away from PRO.
                mstrTempBackOfficeId = Constants.General.EMPTY_STRING
            End If

            ' If either value still equals the Global.큕.퀭.퀎큆 value set in the PRO branch, after
            ' trimming and upper-casing, it is cleared so it does not carry over to a non-PRO
            ' order.
            If 큣.SubUserBackOfficeId.Trim().ToUpper() = Global.큕.퀭.퀎큆 OrElse 큣.Text.Trim().ToUpper() = Global.큕.퀭.퀎큆 Then
                큣.SetTxtBackOfficeId = Constants.General.EMPTY_STRING
            End If

            큣.Enabled = True
            큣.ResetControlDisplay = True

            쿼.Enabled = True

            ' NRI clients are forced to the CNC product type and cannot change it.
            If (ClientTypeTextBox.Text.Trim.ToUpper = Constants.General.NRI.ToUpper) Then
                ProductTypeTextBox.Text = Constants.General.PRODUCT_TYPE_CNC
                ProductTypeTextBox.Enabled = False
            Else
                ' Administrators, employees and users with sub-users keep the current enabled
                ' state of ProductTypeTextBox.
                If (Not mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso Not mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE) AndAlso Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                    ' For other users, SpeculativeUser alone decides whether the product type can
                    ' be edited.
                    ProductTypeTextBox.Enabled = SpeculativeUser
                End If
            End If

        End If

    End Sub
#End Region
End Class
End Namespace
