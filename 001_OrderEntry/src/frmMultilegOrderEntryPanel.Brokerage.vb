' Builds and validates the flat string array that a multileg order sends to the broker back end.
' The form's pnlBase holds the legs as MultiLegOrderEntryControl instances at indices 4 down to 1,
' and both methods walk them in that order, so control 4 is line item 1. ValidateOrderForBrokerage
' checks each visible leg, loads a missing ScriptDetail from the script utility and rejects
' repeated scrips. GetValuesForBroker reads ScriptDetail without loading it, so it expects
' validation to have filled it. It then lays out each leg by the Brokerage enum: the first leg at
' the base indices, and every later visible leg in an 18-slot block starting at index 19.
Imports MyBackOfficeIdControlLib
Imports Constants
Imports GUI

Imports Utilities.UtilitiesHelper
Imports RenmerioWeb_BOL.A_Order_Broker
Imports Infrastructure

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region " Constants "

#Region "Local Variables"

    ''' <summary>
    ''' Broker code that ValidateOrderForBrokerage compares with the USE, ZALVITRO and NSE values to
    ''' decide whether the large-token check runs for derivative-type legs.
    ''' </summary>
    Dim mstrBroker As String

    ''' <summary>
    ''' intMarketId1 is written for line item 1 (control 4) and intMarketId4 for line item 4
    ''' (control 1).
    ''' </summary>
    Dim intMarketId1 As Integer
    ''' <summary>
    ''' Follows the same reversed mapping as intMarketId1: intMarketId2 is written for control 3
    ''' (line item 2) and intMarketId3 for control 2 (line item 3).
    ''' </summary>
    Dim intMarketId2 As Integer

    Dim intMarketId3 As Integer

    Dim intMarketId4 As Integer

    ''' <summary>
    ''' The scrip name of the leg in control 4 to 1 (line item 1 to 4). ValidateOrderForBrokerage
    ''' clears them first, so it compares only the names that it has read.
    ''' </summary>
    Dim strScripName4 As String

    Dim strScripName3 As String

    Dim strScripName2 As String

    Dim strScripName1 As String

#End Region

#End Region

    ''' <summary>
    ''' Returns the order as a string array indexed by Brokerage. Numbers such as the buy/sell code
    ''' and the product code are stored as their string form, and any slot no leg writes stays
    ''' Nothing.
    ''' </summary>
    Function GetValuesForBroker() As String()

        ' The upper bound grows by 16 per leg control. With five panel controls it is 21 + 3 * 16
        ' + 1 = 70, and the third extra leg's block starts at 19 + 2 * 18 = 55. Its highest field,
        ' OrderPrice at 15, then lands exactly on 70.
        Dim astrValuesToPass(21 + ((pnlBase.Controls.Count - 2) * 16) + 1) As String

        Try

            Dim objMultiLegControl As MultiLegOrderEntryControl
            ' Offset of the current extra leg's block. It stays 0 until the first visible leg
            ' other than control 4, then becomes 19, just past SpreadToken at 17 and Size at 18.
            Dim intStartRow As Integer = 0
            ' Counts only the visible legs. Its final value becomes TotalMultiLegOrders.
            Dim intVisibleRow As Integer = 0

            For intCount As Integer = 1 To pnlBase.Controls.Count - 1
                Dim intControlCount As Integer = 5

                ' Reset to 5 on every pass, so intCount 1 to 4 maps to controls 4, 3, 2 and 1.
                intControlCount = intControlCount - intCount

                ' Every panel index from 4 down to 1 must hold a MultiLegOrderEntryControl. A
                ' failed cast drops into the Catch, and the array is returned only partly filled.
                objMultiLegControl = DirectCast(pnlBase.Controls(intControlCount), MultiLegOrderEntryControl)

                objMultiLegControl.Update()

                ' Hidden legs write nothing and do not advance intStartRow, so the visible legs
                ' are packed one after another with no gaps.
                If objMultiLegControl.Visible Then

                    intVisibleRow = intVisibleRow + 1

                    ' Only equity legs are read as SecurityBase. Every other market is cast to
                    ' ContractBase below.
                    If objMultiLegControl.ScriptDetail.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                        Dim objSec As Utilities.SecurityBase

                        objSec = DirectCast(objMultiLegControl.ScriptDetail, Utilities.SecurityBase)
                        ' Control 4 is always the first leg and fills the base slots 2 to 15 with
                        ' no offset.
                        If intControlCount = 4 Then

                            astrValuesToPass(Brokerage.Exchange) = objSec.ExchangeId
                            astrValuesToPass(Brokerage.Market) = objSec.MarketId
                            astrValuesToPass(Brokerage.Token) = objSec.Id
                            astrValuesToPass(Brokerage.NseToken) = objSec.Token
                            astrValuesToPass(Brokerage.Series) = FNO_BuySellParameters.EQUITY
                            astrValuesToPass(Brokerage.Symbol) = objSec.Symbol
                            ' Quantity and price are copied as typed. This method does not check
                            ' them; ValidateOrderForBrokerage does that.
                            astrValuesToPass(Brokerage.OrderQty) = CType(CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox), TextBox).Text


                            astrValuesToPass(Brokerage.OrderPrice) = CType(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox), TextBox).Text

                            ' Buy is sent as 1, and anything else as 2.
                            If objMultiLegControl.BuySell = FNO_BuySellParameters.BUY Then
                                astrValuesToPass(Brokerage.BuySellIndicator) = 1
                            Else
                                astrValuesToPass(Brokerage.BuySellIndicator) = 2
                            End If
                        Else
                            ' Example: if controls 4 and 3 are visible, control 3 writes Token at
                            ' 2 + 19 = 21 and OrderPrice at 15 + 19 = 34. The next leg's block
                            ' then starts at 37.
                            If intStartRow = 0 Then
                                intStartRow = 19
                            End If

                            astrValuesToPass(Brokerage.Token + intStartRow) = objSec.Id
                            astrValuesToPass(Brokerage.NseToken + intStartRow) = objSec.Token
                            ' The exchange is written to the shared base slot 6, not to this leg's
                            ' block, so the last equity leg read sets it.
                            astrValuesToPass(Brokerage.Exchange) = objSec.ExchangeId
                            astrValuesToPass(Brokerage.Market + intStartRow) = objSec.MarketId
                            astrValuesToPass(Brokerage.Symbol + intStartRow) = objSec.Symbol
                            astrValuesToPass(Brokerage.Series + intStartRow) = FNO_BuySellParameters.EQUITY
                            astrValuesToPass(Brokerage.OrderQty + intStartRow) = CType(CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox), TextBox).Text
                            astrValuesToPass(Brokerage.OrderPrice + intStartRow) = CType(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox), TextBox).Text
                            If objMultiLegControl.BuySell = FNO_BuySellParameters.BUY Then
                                astrValuesToPass(Brokerage.BuySellIndicator + intStartRow) = 1
                            Else
                                astrValuesToPass(Brokerage.BuySellIndicator + intStartRow) = 2
                            End If

                            ' Moves to the next 18-slot block, which is Brokerage.Size wide.
                            intStartRow = intStartRow + Brokerage.Size

                        End If

                    Else

                        Dim objCon As Utilities.ContractBase

                        ' For contracts, markets 200 and 400 are the spread markets. They take
                        ' their token and symbol from the spread's own fields instead of Id and
                        ' Symbol.
                        objCon = DirectCast(objMultiLegControl.ScriptDetail, Utilities.ContractBase)
                        If intControlCount = 4 Then
                            'The exchange id is passed in single field for futures and options
                            astrValuesToPass(6) = objCon.ExchangeId
                            ' For a spread, the first leg sends NCNSPNCNID2 as its token. Later
                            ' legs send NCNSPNCNID1.
                            astrValuesToPass(Brokerage.Token) = IIf(objCon.MarketId = 200 OrElse objCon.MarketId = 400, objCon.NCNSPNCNID2, objCon.Id)
                            ' Contracts with Id above 50,000,000 send Token2 as the NSE token.
                            ' Later legs always send Token.
                            If objCon.Id > 50000000 Then
                                astrValuesToPass(Brokerage.NseToken) = objCon.Token2
                            Else
                                astrValuesToPass(Brokerage.NseToken) = objCon.Token
                            End If
                            ''Issue-While Placing a trade in the Currency market throws error from backend
                            If (objCon.MarketId = 200) Then
                                ' Market 200 is sent as the derivative market value and 400 as the
                                ' currency market value. Any other market id passes through
                                ' unchanged.
                                astrValuesToPass(Brokerage.Market) = Constants.General.MKT_DERIVATIVE_VALUE
                            ElseIf (objCon.MarketId = 400) Then
                                astrValuesToPass(Brokerage.Market) = Constants.General.MKT_CURRENCY_VALUE
                            Else
                                astrValuesToPass(Brokerage.Market) = objCon.MarketId
                            End If
                            ' A spread's first leg sends Symbol2, and later legs send Symbol1.
                            astrValuesToPass(Brokerage.Symbol) = IIf(objCon.MarketId = 200 OrElse objCon.MarketId = 400, objCon.Symbol2, objCon.Symbol)
                            astrValuesToPass(Brokerage.Series) = objCon.InstrumentName
                            astrValuesToPass(Brokerage.OrderQty) = CType(CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox), TextBox).Text
                            astrValuesToPass(Brokerage.OrderPrice) = CType(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox), TextBox).Text
                            If objMultiLegControl.BuySell = FNO_BuySellParameters.BUY Then
                                astrValuesToPass(Brokerage.BuySellIndicator) = 1
                            Else
                                astrValuesToPass(Brokerage.BuySellIndicator) = 2
                            End If

                            ' Only the first leg sets SpreadToken, and only for markets 200 or
                            ' 400. It carries the spread contract's own Id, while Token holds
                            ' NCNSPNCNID2.
                            If objCon.MarketId = 200 OrElse objCon.MarketId = 400 Then
                                astrValuesToPass(Brokerage.SpreadToken) = objCon.Id
                            End If

                        Else
                            If intStartRow = 0 Then
                                intStartRow = 19
                            End If

                            ' Same mapping as for the first leg, but using the first spread id,
                            ' NCNSPNCNID1.
                            astrValuesToPass(Brokerage.Token + intStartRow) = IIf(objCon.MarketId = 200 OrElse objCon.MarketId = 400, objCon.NCNSPNCNID1, objCon.Id)
                            ' Unlike the first leg, this does not switch to Token2 for Ids above
                            ' 50,000,000.
                            astrValuesToPass(Brokerage.NseToken + intStartRow) = objCon.Token

                            If (objCon.MarketId = 200) Then
                                astrValuesToPass(Brokerage.Market + intStartRow) = Constants.General.MKT_DERIVATIVE_VALUE
                            ElseIf (objCon.MarketId = 400) Then
                                astrValuesToPass(Brokerage.Market + intStartRow) = Constants.General.MKT_CURRENCY_VALUE
                            Else
                                astrValuesToPass(Brokerage.Market + intStartRow) = objCon.MarketId
                            End If

                            astrValuesToPass(Brokerage.Symbol + intStartRow) = IIf(objCon.MarketId = 200 OrElse objCon.MarketId = 400, objCon.Symbol1, objCon.Symbol)
                            astrValuesToPass(Brokerage.Series + intStartRow) = objCon.InstrumentName

                            astrValuesToPass(Brokerage.OrderQty + intStartRow) = CType(CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox), TextBox).Text

                            astrValuesToPass(Brokerage.OrderPrice + intStartRow) = CType(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox), TextBox).Text

                            If objMultiLegControl.BuySell = FNO_BuySellParameters.BUY Then
                                astrValuesToPass(Brokerage.BuySellIndicator + intStartRow) = 1
                            Else
                                astrValuesToPass(Brokerage.BuySellIndicator + intStartRow) = 2
                            End If


                            ' Moves to the next 18-slot block for the next visible leg.
                            intStartRow = intStartRow + Brokerage.Size


                        End If
                    End If


                End If
            Next


            ' CNC is sent as product 2. Any other product type is sent as 1.
            If cmbProductType.Text = Constants.General.PRODUCT_TYPE_CNC Then
                astrValuesToPass(Brokerage.Product) = 2

            Else
                astrValuesToPass(Brokerage.Product) = 1
            End If

            ' Number of visible legs. The back end reads this many blocks: the base block plus
            ' TotalMultiLegOrders - 1 blocks from index 19.
            astrValuesToPass(Brokerage.TotalMultiLegOrders) = intVisibleRow
            astrValuesToPass(Brokerage.UsId) = cmbacct.SubSelectedUserID
            astrValuesToPass(Brokerage.AdminUsId) = CmpFormH.CurrentUser.UserId

        Catch Exc As Exception
            ' Errors are only logged. The method still returns the array as far as it was filled,
            ' so callers get no failure signal.
            Logger.WriteLog(MultiLegConstants.FORMATTING_ERROR & Exc.Message)
        End Try


        Return astrValuesToPass

    End Function

    ''' <summary>
    ''' Validation Function for any broker
    ''' </summary>
    Public Function ValidateOrderForBrokerage(Optional ByRef pstrReturnMessage As String = "") As Boolean

        ' Returns True only when every visible leg passes. On the first failure it sets
        ' pstrReturnMessage, focuses the failing control where there is one, and returns False
        ' without checking the remaining legs.
        Dim intLoopVar As Integer
        Dim intControlCount As Integer
        Dim decScripMinAllowedQuantity As Decimal
        Dim decScripMaxAllowedQuantity As Decimal
        Dim strMsg As String
        Dim lngVoltoCheck As Long

        Try

            ' Cleared on each call so that names from an earlier validation are not compared with
            ' this order's legs.
            strScripName4 = Nothing
            strScripName3 = Nothing
            strScripName2 = Nothing
            strScripName1 = Nothing

            For intLoopVar = 1 To pnlBase.Controls.Count - 1

                intControlCount = 5

                ' Same reversed mapping as GetValuesForBroker. intLoopVar 1 is control 4 and is
                ' the "Line Item" number shown in messages.
                intControlCount = intControlCount - intLoopVar


                Dim dblPriceQtyMulTC As Double = 10

                Dim objCon As Utilities.ContractBase = Nothing

                Dim objSec As Utilities.SecurityBase = Nothing

                ' Controls whose type name matches the WIZARD constant, ignoring case, are skipped
                ' and not cast.
                If Not pnlBase.Controls(intControlCount).GetType.Name.ToUpper = Constants.General.WIZARD.ToUpper Then
                    Dim objMultiLegControl As MultiLegOrderEntryControl
                    objMultiLegControl = DirectCast(pnlBase.Controls(intControlCount), MultiLegOrderEntryControl)
                    If objMultiLegControl.Visible Then
                        ' Blank checks run in the order symbol, quantity, price, so the user is
                        ' sent to the first empty field of the earliest failing leg.
                        If CType(objMultiLegControl.cmbScrip, GUI.cmpComboBox).Text.Trim.Length = 0 Then

                            strMsg = "Symbol cannot be Blank in Line Item " & intLoopVar

                            pstrReturnMessage = strMsg

                            CType(objMultiLegControl.cmbScrip, GUI.cmpComboBox).Focus()

                            Return False

                        End If


                        If CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox).Text.Trim.Length = 0 Then

                            strMsg = "Order Quantity cannot be Blank in Line Item " & intLoopVar

                            pstrReturnMessage = strMsg

                            CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox).Focus()

                            Return False

                        End If


                        If CType(objMultiLegControl.txtPrice, GUI.cmpTextBox).Text.Trim.Length = 0 Then

                            strMsg = "Order Price cannot be Blank in Line Item " & intLoopVar

                            pstrReturnMessage = strMsg

                            CType(objMultiLegControl.txtPrice, GUI.cmpTextBox).Focus()

                            Return False

                        End If

                        ' Loads a missing script by the selected user token. Example: a token of
                        ' 60,000,000 looks up market 200 spreads, and 80,000,000 looks up market
                        ' 400. Exactly 70,000,000 or less than 50,000,001 uses the leg's own
                        ' market.
                        If objMultiLegControl.ScriptDetail Is Nothing Then
                            If CmpFormH.intSelectedUserToken > 50000000 AndAlso CmpFormH.intSelectedUserToken < 70000000 Then
                                Dim objCon1 As Utilities.IScript
                                objCon1 = mobjUtilityScip.GetScriptSpreads(Integer.Parse(CmpFormH.objExchangeFactory.GetExchangeId(cmbExchangeMain.Text)), 200, objMultiLegControl.ScripId, General.EXCHANGE_NSE_TEXT)
                                ' Writing the loaded script back to the control lets
                                ' GetValuesForBroker read ScriptDetail later without loading it
                                ' again.
                                objMultiLegControl.ScriptDetail = objCon1
                            ElseIf CmpFormH.intSelectedUserToken > 70000000 Then
                                Dim objCon1 As Utilities.IScript
                                objCon1 = mobjUtilityScip.GetScriptSpreads(Integer.Parse(CmpFormH.objExchangeFactory.GetExchangeId(cmbExchangeMain.Text)), 400, objMultiLegControl.ScripId, General.EXCHANGE_NSE_TEXT)
                                objMultiLegControl.ScriptDetail = objCon1
                            Else
                                Dim objCon1 As Utilities.IScript
                                objCon1 = mobjUtilityScip.GetScript(Integer.Parse(CmpFormH.objExchangeFactory.GetExchangeId(cmbExchangeMain.Text)), CInt(CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)), objMultiLegControl.ScripId, General.EXCHANGE_NSE_TEXT)
                                objMultiLegControl.ScriptDetail = objCon1
                            End If

                        End If

                        ' Derivative, currency and spread markets are cast to ContractBase and
                        ' equity to SecurityBase. For any other market both stay Nothing and the
                        ' duplicate check below skips the leg.
                        If objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_DERIVATIVE_VALUE, Long) _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = 200 _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = 400 _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_CURRENCY_VALUE, Long) Then

                            objCon = DirectCast(objMultiLegControl.ScriptDetail, Utilities.ContractBase)
                        ElseIf objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_EQUITY_VALUE, Long) Then
                            objSec = DirectCast(objMultiLegControl.ScriptDetail, Utilities.SecurityBase)
                        End If
                        ' The quantity, price, customer and order-type checks run only for these
                        ' markets. Other markets, equity included, skip straight to the
                        ' empty-message branch.
                        If objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_DERIVATIVE_VALUE, Long) _
                               OrElse objMultiLegControl.ScriptDetail.MarketId = 200 _
                             OrElse objMultiLegControl.ScriptDetail.MarketId = 400 _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_CURRENCY_VALUE, Long) _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_COMMODITIES_VALUE, Long) _
                              OrElse objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_SLB_VALUE, Long) Then

                            ' Currency legs never get the token check.
                            If objMultiLegControl.ScriptDetail.MarketId <> CType(Constants.General.MKT_CURRENCY_VALUE, Long) Then
                                ' AndAlso binds tighter than OrElse. The token check runs when the
                                ' broker is neither USE nor ZALVITRO, or when it is NSE.
                                If mstrBroker <> General.EX_USE_VALUE AndAlso mstrBroker <> General.EX_ZALVITRO_VALUE OrElse mstrBroker = General.EX_NSE_VALUE Then
                                    ' For the brokers selected above, a token of 10,000,000 or
                                    ' more is refused as a multileg leg.
                                    If objMultiLegControl.ScriptDetail.Token >= CType(10000000, Long) Then

                                        strMsg = "Cannot Place Multileg Order for Equity script. Please Place Simple Order"
                                        pstrReturnMessage = strMsg
                                        Return False
                                    End If
                                End If
                            End If
                            ' Upper limit passed to ValidateVolume for the typed quantity.
                            lngVoltoCheck = CType(9999999999, Long)

                            strMsg = Utilities.UtilityValidateChar.ValidateVolume(CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox).Text, lngVoltoCheck, 1, 0, False)

                            ' The validators return the NO_ERROR text, compared ignoring case and
                            ' surrounding spaces, when the value is accepted. Anything else is the
                            ' error message.
                            If strMsg.Trim.ToUpper = NO_ERROR.ToUpper Then

                            Else

                                pstrReturnMessage = "Line Item " + intLoopVar.ToString() + ". " + strMsg


                                CType(objMultiLegControl.txtQuantity, GUI.cmpTextBox).Focus()

                                Return False

                            End If

                            ' Currency and market 400 legs pass 4 as the fourth ValidatePrice
                            ' argument. All other legs pass 2.
                            If objMultiLegControl.ScriptDetail.MarketId = CType(Constants.General.MKT_CURRENCY_VALUE, Long) OrElse objMultiLegControl.ScriptDetail.MarketId = 400 Then
                                strMsg = Utilities.UtilityValidateChar.ValidatePrice(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox).Text, 9999999999.99999, -9999999999.99999, 4, True)
                            Else
                                strMsg = Utilities.UtilityValidateChar.ValidatePrice(CType(objMultiLegControl.txtPrice, GUI.cmpTextBox).Text, 9999999999.99999, -9999999999.99999, 2, True)
                            End If

                            If strMsg.Trim.ToUpper = NO_ERROR.ToUpper Then

                            Else

                                CType(objMultiLegControl.txtPrice, GUI.cmpTextBox).Focus()

                                pstrReturnMessage = "Line Item " + intLoopVar.ToString() + ". " + strMsg

                                Return False

                            End If

                            ' The customer is a form-level field, but it is checked inside the
                            ' per-leg loop, so it is only checked when some leg is in one of the
                            ' listed markets.
                            If (cmbacct.MyTextData.Trim.Length = 0) Then

                                strMsg = "Customer Name cannot be Blank "

                                pstrReturnMessage = strMsg

                                cmbacct.Focus()

                                Return False
                            End If

                            ' Any product other than PRO is rejected when the order type is LIMIT.
                            If cmbProductType.Text <> Constants.General.PRO AndAlso cmbOrderType.Text = General.LIMIT_ORDER Then
                                strMsg = "Only For Product Pro Order Type Limit Allowed "
                                pstrReturnMessage = strMsg
                                cmbOrderType.Focus()
                                Return False
                            End If
                        Else
                            ' Legs outside the listed markets skip every check above and only take
                            ' part in the duplicate-name check.
                            strMsg = ""
                        End If


                        ' Contracts with Id of 50,000,000 or more, such as spread contracts, are
                        ' left out of the duplicate-name comparison.
                        If Not objCon Is Nothing Then
                            If objCon.Id < 50000000 Then
                                ' Each leg stores its name in the slot for its control, then
                                ' compares adjacent pairs up to itself: line items 1–2, 2–3 and
                                ' 3–4. Two legs that are not next to each other with the same name
                                ' are not compared.
                                If intControlCount = 4 Then
                                    intMarketId1 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)

                                    If intMarketId1 = General.MKT_EQUITY_VALUE Then
                                        strScripName4 = objSec.Symbol
                                    Else
                                        strScripName4 = objCon.Name
                                    End If

                                ElseIf intControlCount = 3 Then
                                    intMarketId2 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                    If intMarketId2 = General.MKT_EQUITY_VALUE Then
                                        strScripName3 = objSec.Symbol
                                    Else
                                        strScripName3 = objCon.Name
                                    End If

                                    ' Example: if line items 1 and 2 both resolve to the same
                                    ' contract name, the check fails here on line item 2.
                                    If strScripName4 = strScripName3 Then

                                        strMsg = "Scrip with earlier dated expiry can't be repeated"

                                        pstrReturnMessage = strMsg

                                        Return False

                                    End If
                                ElseIf intControlCount = 2 Then
                                    intMarketId3 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                    If intMarketId3 = General.MKT_EQUITY_VALUE Then
                                        strScripName2 = objSec.Symbol
                                    Else
                                        strScripName2 = objCon.Name
                                    End If


                                    If strScripName4 = strScripName3 OrElse strScripName3 = strScripName2 Then

                                        strMsg = "Scrip with earlier dated expiry can't be repeated"

                                        pstrReturnMessage = strMsg

                                        Return False

                                    End If

                                Else
                                    intMarketId4 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                    If intMarketId4 = General.MKT_EQUITY_VALUE Then
                                        strScripName1 = objSec.Symbol
                                    Else
                                        strScripName1 = objCon.Name
                                    End If

                                    ' The last leg re-checks every adjacent pair, because a
                                    ' skipped middle leg leaves its name as Nothing.
                                    If strScripName4 = strScripName3 OrElse strScripName3 = strScripName2 OrElse strScripName2 = strScripName1 Then

                                        strMsg = "Scrip with earlier dated expiry can't be repeated"

                                        pstrReturnMessage = strMsg

                                        Return False

                                    End If


                                End If
                            End If
                        End If

                        ' Equity legs follow the same slot-and-compare pattern, using
                        ' objSec.Symbol when the control's market is equity.
                        If Not objSec Is Nothing Then
                            If intControlCount = 4 Then
                                intMarketId1 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)

                                If intMarketId1 = General.MKT_EQUITY_VALUE Then
                                    strScripName4 = objSec.Symbol
                                Else
                                    strScripName4 = objCon.Name
                                End If

                            ElseIf intControlCount = 3 Then
                                intMarketId2 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                If intMarketId2 = General.MKT_EQUITY_VALUE Then
                                    strScripName3 = objSec.Symbol
                                Else
                                    strScripName3 = objCon.Name
                                End If

                                If strScripName4 = strScripName3 Then

                                    strMsg = "Scrip with earlier dated expiry can't be repeated"

                                    pstrReturnMessage = strMsg

                                    Return False

                                End If
                            ElseIf intControlCount = 2 Then
                                intMarketId3 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                If intMarketId3 = General.MKT_EQUITY_VALUE Then
                                    strScripName2 = objSec.Symbol
                                Else
                                    strScripName2 = objCon.Name
                                End If


                                If strScripName4 = strScripName3 OrElse strScripName3 = strScripName2 Then

                                    strMsg = "Scrip with earlier dated expiry can't be repeated"

                                    pstrReturnMessage = strMsg

                                    Return False

                                End If

                            Else
                                intMarketId4 = CmpFormH.objExchangeFactory.GetMarketId(objMultiLegControl.Market)
                                If intMarketId4 = General.MKT_EQUITY_VALUE Then
                                    strScripName1 = objSec.Symbol
                                Else
                                    strScripName1 = objCon.Name
                                End If

                                If strScripName4 = strScripName3 OrElse strScripName3 = strScripName2 OrElse strScripName2 = strScripName1 Then

                                    strMsg = "Scrip with earlier dated expiry can't be repeated"

                                    pstrReturnMessage = strMsg

                                    Return False

                                End If
                            End If

                        End If

                    End If
                End If
            Next

        Catch Exc As Exception
            Logger.WriteLog(MultiLegConstants.FORMATTING_ERROR & Exc.Message.ToString())
            ' Any exception becomes a failed validation, with the FORMATTING_ERROR prefix and the
            ' exception text as the message.
            pstrReturnMessage = MultiLegConstants.FORMATTING_ERROR & Exc.Message.ToString()
            Return False
        End Try

        ' Reached only when no visible leg failed a check.
        Return True

    End Function

    ''' <summary>
    ''' Slot positions in the array from GetValuesForBroker. Slots 0 to 17 form the base record.
    ''' Size (18) is the stride between extra-leg blocks, and those blocks start at index 19.
    ''' </summary>
    Public Enum Brokerage As Integer
        UsId = 0
        AdminUsId = 1
        Token = 2
        NseToken = 3
        ZalvitroToken = 4
        BrokerId = 5
        Exchange = 6
        Market = 7
        Series = 8
        Symbol = 9
        Segment = 10
        Instrument = 11
        Product = 12
        BuySellIndicator = 13
        OrderQty = 14
        OrderPrice = 15
        TotalMultiLegOrders = 16
        ''' <summary>
        ''' Set only for the first leg of a market 200 or 400 spread, where it carries the spread
        ''' contract's Id.
        ''' </summary>
        SpreadToken = 17
        Size = 18
    End Enum

    ''' <summary>
    ''' Positions 0 to 41 of a separate field layout. It also has TotalMultiLegOrders and
    ''' SpreadToken, at 39 and 40.
    ''' </summary>
    Public Enum FNOBuySellParameters As Integer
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
        OEFIELD3 = 38
        TotalMultiLegOrders = 39
        SpreadToken = 40
        OEID = 41
    End Enum

    ''' <summary>
    ''' Handler signature for an order-sent notification. It carries a reason string and the
    ''' buy/sell indicator, both as String.
    ''' </summary>
    Public Delegate Sub OrderSentEventHandler(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)

End Class
