' Copies the order-entry form's current values into the cash order record held by the control
' before a modified order is sent on. UpdateCashFrontEndDetails branches on the record's mode.
' Modification and cancellation read the instrument, quantities, prices and client flags from the
' form, and NSE orders with a protection percentage can get a computed price. Basket modification
' reads a narrower set of fields, keeps the record's instrument, and resolves the security details
' when they are missing. Other modes leave the record unchanged.
Imports Utilities
Imports Constants.General
Imports CommonFrontEnd
Imports Connection

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits OrderEntry.BuySellControlBase
    Implements OrderEntry.IBuySellControl
#Region "Member Variables"
    ''' <summary>
    ''' Order record that UpdateCashFrontEndDetails fills in place; it must be assigned before that
    ''' method runs, because its Mode is read first.
    ''' </summary>
    Private mObjOERDetails As CashOrderEntry
    ''' <summary>
    ''' Participant code that the basket-modification branch compares with the form's combo; it must
    ''' not be Nothing there, because .Trim is called on it.
    ''' </summary>
    Private mstrPaymentCode As String
    ''' <summary>
    ''' Approver id copied into ActualApproverId by the modification branch only.
    ''' </summary>
    Private mTempApproverId As Long
#End Region
    ''' <summary>
    ''' Mutates mObjOERDetails directly and returns nothing, so callers must read the record
    ''' afterwards; nothing is validated here.
    ''' </summary>
    Private Sub UpdateCashFrontEndDetails()
        ' Cancellation shares this branch, and its mode is overwritten to MODIFICATION before any
        ' field is read, so a cancellation leaves with Mode = MODIFICATION.
        If mObjOERDetails.Mode = OrderEntry.Enums.EnumDetailsMode.MODIFICATION OrElse mObjOERDetails.Mode = OrderEntry.Enums.EnumDetailsMode.CANCELLATION Then
            ' modification
            mObjOERDetails.Mode = OrderEntry.Enums.EnumDetailsMode.MODIFICATION
            ' Exchange is set first because the symbol and series choices below test it.
            mObjOERDetails.Exchange = CType(cmbExchange(), ComboBox).Text
            ' For ZALVITRO, the symbol is read from the symbol box only in the equity market. Other ZALVITRO
            ' markets keep the symbol already on the record.
            If mObjOERDetails.Exchange = EX_ZALVITRO Then
                If mObjOERDetails.MarketID = MKT_EQUITY_VALUE Then
                    mObjOERDetails.Symbol = CType(cmbSymbol(), ComboBox).Text.Trim
                Else
                    mObjOERDetails.Symbol = mObjOERDetails.Symbol
                End If
            Else
                mObjOERDetails.Symbol = CType(cmbName(), ComboBox).Text.Trim
            End If
            ' ZALVITRO keeps the series already on the record, while other exchanges take it from the
            ' series box.
            If mObjOERDetails.Exchange = EX_ZALVITRO Then
                mObjOERDetails.Series = mObjOERDetails.Series
            Else
                mObjOERDetails.Series = CType(cmbSeries(), TextBox).Text.Trim
            End If
            ' Runs after the series choice, so for this market the series set here replaces
            ' whatever either exchange branch produced.
            If mObjOERDetails.MarketID = MKT_EGR_VALUE Then
                mObjOERDetails.Series = fn.E()
            End If
            mObjOERDetails.Volume = CType(txtQuantityDisclose(), TextBox).Text.Trim
            mObjOERDetails.DisclosedVolume = CType(txtQuantityDiscloseHide(), TextBox).Text.Trim
            ' Price is first taken as typed; the protection block below may replace it with a
            ' computed value.
            mObjOERDetails.Price = CType(txtPrice(), TextBox).Text.Trim
            mObjOERDetails.TriggerPrice = CType(txtTriggerPrice(), TextBox).Text.Trim
            mObjOERDetails.ProtectionPercentage = CType(txtProtetion(), TextBox).Text.Trim
            mObjOERDetails.ScripCode = CType(txtScripCode(), TextBox).Text.Trim


            ' Percent is converted implicitly from the protection text, so non-numeric text raises
            ' an InvalidCastException; empty text leaves Percent at 0 and skips the computation.
            Dim PriceOfNSEIndex As String = 0
            Dim LTPPriceOfNSEIndex As Double = 0
            Dim Percent As Double = 0
            If Not String.IsNullOrEmpty(CType(txtProtetion(), TextBox).Text.Trim) Then
                Percent = CType(txtProtetion(), TextBox).Text.Trim
            End If
            ' The protection price applies only to NSE orders with a positive percentage that are
            ' market orders or whose price box holds one of the fn marker texts; otherwise the
            ' typed price stands.
            If mObjOERDetails.Exchange = EX_NSE And Percent > 0 Then
                If CType(cmbOrderType(), ComboBox).Text = ORDER_TYPE_MKT OrElse CType(txtPrice(), TextBox).Text = fn.IO() OrElse CType(txtPrice(), TextBox).Text = fn.SLMkt() OrElse CType(txtPrice(), TextBox).Text = fn.E() OrElse CType(txtPrice(), TextBox).Text.Trim = fn.NEW_AO_() Then
                    ' A buy uses the ask price first, then the bid, then the last traded price,
                    ' taking the first that is above zero; a sell tries bid before ask. If all
                    ' three are zero, the typed price is kept.
                    If mObjOERDetails.BuySellIndicator = BUY.ToUpper Then
                        If g.GObjMarketData.GetAskPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                            LTPPriceOfNSEIndex = g.GObjMarketData.GetAskPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                        ElseIf g.GObjMarketData.GetBidPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                            LTPPriceOfNSEIndex = g.GObjMarketData.GetBidPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                        Else
                            If g.GObjMarketData.GetLTPFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                                LTPPriceOfNSEIndex = g.GObjMarketData.GetLTPFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                            End If
                        End If
                        If LTPPriceOfNSEIndex > 0 Then

                            ' The percentage of the reference price is rounded to 2 decimals, and
                            ' its remainder modulo TickSize is subtracted so the offset lands on a
                            ' tick multiple. For example, if the shifted value is 405 and TickSize
                            ' is 10, the remainder is 5, so 0.05 comes off a 4.05 offset.
                            ' SecurityInfo must already be set, and a TickSize of 0 makes Mod
                            ' throw DivideByZeroException.
                            Dim PercentageProtection As Double = (LTPPriceOfNSEIndex / 100) * Percent
                            PercentageProtection = Math.Round(PercentageProtection, 2)
                            Dim TickSize As Int64 = mObjOERDetails.SecurityInfo.TickSize
                            Dim sigdigit As Double = CLng(UtilityValidateChar.ShiftDecimalInText(PercentageProtection, 2)) Mod TickSize
                            If sigdigit <> 0 Then
                                If sigdigit >= TickSize Then
                                    PercentageProtection = PercentageProtection + (sigdigit / 100)
                                Else
                                    PercentageProtection = PercentageProtection - (sigdigit / 100)
                                End If
                            End If
                            ' For a buy, the offset is added, so a reference price of 200 with a
                            ' 4.00 offset gives 204.
                            PriceOfNSEIndex = LTPPriceOfNSEIndex + PercentageProtection
                            mObjOERDetails.Price = PriceOfNSEIndex
                        End If
                    Else
                        If g.GObjMarketData.GetBidPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                            LTPPriceOfNSEIndex = g.GObjMarketData.GetBidPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                        ElseIf g.GObjMarketData.GetAskPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                            LTPPriceOfNSEIndex = g.GObjMarketData.GetAskPriceFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                        Else
                            If g.GObjMarketData.GetLTPFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID) > 0 Then
                                LTPPriceOfNSEIndex = g.GObjMarketData.GetLTPFromHash(mObjOERDetails.Token, mObjOERDetails.ExchangeID, mObjOERDetails.MarketID)
                            End If
                        End If
                        If LTPPriceOfNSEIndex > 0 Then

                            ' Same rounding as the buy side; here the offset is subtracted, so 200
                            ' with a 4.00 offset gives 196.
                            Dim PercentageProtection As Double = (LTPPriceOfNSEIndex / 100) * Percent
                            PercentageProtection = Math.Round(PercentageProtection, 2)
                            Dim TickSize As Int64 = mObjOERDetails.SecurityInfo.TickSize
                            Dim sigdigit As Double = CLng(UtilityValidateChar.ShiftDecimalInText(PercentageProtection, 2)) Mod TickSize
                            If sigdigit <> 0 Then
                                If sigdigit >= TickSize Then
                                    PercentageProtection = PercentageProtection + (sigdigit / 100)
                                Else
                                    PercentageProtection = PercentageProtection - (sigdigit / 100)
                                End If
                            End If
                            PriceOfNSEIndex = LTPPriceOfNSEIndex - PercentageProtection
                            mObjOERDetails.Price = PriceOfNSEIndex
                        End If
                    End If
                End If
            End If

            ' LTP is refreshed only when the table exists and holds the record's key after the
            ' fn.EQS substitution; otherwise the previous LTP stays.
            If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing Then

                If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mObjOERDetails.Key.Replace(fn.EQS(), fn.EQSReplacement())) Then
                    mObjOERDetails.LTP = ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(mObjOERDetails.Key.Replace(fn.EQS(), fn.EQSReplacement())).LTP
                End If

            End If
            ' When the search text equals the selected sub-user's detail text, the sub-user's
            ' back-office id is used; otherwise the raw search text is stored as the id.
            If ucSearch.SubUserDetail = ucSearch.MyTextData Then
                mObjOERDetails.BackOfficeId = ucSearch.SubUserBackOfficeId
            Else
                mObjOERDetails.BackOfficeId = ucSearch.MyTextData
            End If

            If CType(cmbClientType(), ComboBox).Text = PRO Then
                mObjOERDetails.ProClientIndicator = True
            Else
                mObjOERDetails.ProClientIndicator = False
            End If
            mObjOERDetails.OrderRetentionStatus = CType(cmbRetention(), ComboBox).Text
            If CType(cmbClientType(), ComboBox).Text = INSTITUTION Then
                mObjOERDetails.InstitutionalClient = INSTITUTION
            Else
                mObjOERDetails.InstitutionalClient = fn.E()
            End If
            mObjOERDetails.ParticipantCode = CType(cmbparticipantCode(), ComboBox).Text.Trim
            If CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_CNC Then
                mObjOERDetails.Delivery = True
            Else
                mObjOERDetails.Delivery = False
            End If
            ' SegmentValue is set only for MTF and PTST; any other product type leaves the
            ' existing segment value.
            If CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_MTF Then
                mObjOERDetails.SegmentValue = SGT_EQUITY_MTF
            ElseIf CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_PTST Then
                mObjOERDetails.SegmentValue = SGT_EQUITY_PTST
            End If
            mObjOERDetails.ActualApproverId = mTempApproverId
            mObjOERDetails.VolumeRemaining = fn.E()
            ' Disclosed volume remaining is read from the same box as DisclosedVolume.
            mObjOERDetails.DisclosedVolumeRemaining = CType(txtQuantityDiscloseHide(), TextBox).Text.Trim

            ' Assign UserID from popup control 
            mObjOERDetails.UserId = ucSearch.SubSelectedUserID

            ' AdminUsId records the logged-in user, while UserId above is the user picked in the
            ' search control, so the two can differ.
            mObjOERDetails.AdminUsId = g.GUser.UserId
            mObjOERDetails.BatchOrder = False
            If CType(cmbOrderType(), ComboBox).Text = ORDER_TYPE_BLOCKDEAL Then
                mObjOERDetails.BlockDeal = True
            Else
                mObjOERDetails.BlockDeal = False
            End If
            mObjOERDetails.Reason = CType(txtReason(), TextBox).Text.Trim
            If CType(cmbRetention(), ComboBox).Text = RETEN_IOC Then
                mObjOERDetails.ImmediateOrCancel = True
            Else
                mObjOERDetails.ImmediateOrCancel = False
            End If
            ' OrderType and BookType both come from the order-type combo, so they always hold the
            ' same text.
            mObjOERDetails.OrderType = CType(cmbOrderType(), ComboBox).Text.Trim
            mObjOERDetails.BookType = CType(cmbOrderType(), ComboBox).Text.Trim
        ElseIf mObjOERDetails.Mode = OrderEntry.Enums.EnumDetailsMode.BASKET_MODIFICATAION Then

            ' This branch does not read exchange, symbol or series from the form and never
            ' computes a protection price, so the typed price is used as is.
            mObjOERDetails.Volume = CType(txtQuantityDisclose(), TextBox).Text.Trim
            mObjOERDetails.DisclosedVolume = CType(txtQuantityDiscloseHide(), TextBox).Text.Trim
            mObjOERDetails.Price = CType(txtPrice(), TextBox).Text.Trim
            mObjOERDetails.TriggerPrice = CType(txtTriggerPrice(), TextBox).Text.Trim
            mObjOERDetails.ScripCode = CType(txtScripCode(), TextBox).Text.Trim
            If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing Then
                If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mObjOERDetails.Key.Replace(fn.EQS(), fn.EQSReplacement())) Then
                    mObjOERDetails.LTP = ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(mObjOERDetails.Key.Replace(fn.EQS(), fn.EQSReplacement())).LTP
                End If
            End If
            mObjOERDetails.ProtectionPercentage = CType(txtProtetion(), TextBox).Text.Trim
            ' Unlike the modification branch, this always takes the sub-user's back-office id and
            ' ignores the typed search text.
            mObjOERDetails.BackOfficeId = ucSearch.SubUserBackOfficeId
            If CType(cmbClientType(), ComboBox).Text = PRO Then
                mObjOERDetails.ProClientIndicator = True
            Else
                mObjOERDetails.ProClientIndicator = False
            End If
            mObjOERDetails.OrderRetentionStatus = CType(cmbRetention(), ComboBox).Text
            If CType(cmbClientType(), ComboBox).Text = INSTITUTION Then
                mObjOERDetails.InstitutionalClient = INSTITUTION
            Else
                mObjOERDetails.InstitutionalClient = fn.E()
            End If
            If CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_MTF Then
                mObjOERDetails.SegmentValue = SGT_EQUITY_MTF
            ElseIf CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_PTST Then
                mObjOERDetails.SegmentValue = SGT_EQUITY_PTST
            End If
            If mObjOERDetails.Mode = OrderEntry.Enums.EnumDetailsMode.BASKET_MODIFICATAION Then
                ' The form's participant code is accepted only if it matches mstrPaymentCode.
                ' Otherwise the current ParticipantCode is copied into OrderPartCode and
                ' ParticipantCode is left unchanged.
                If mstrPaymentCode.Trim = CType(cmbparticipantCode(), ComboBox).Text.Trim Then
                    mObjOERDetails.ParticipantCode = CType(cmbparticipantCode(), ComboBox).Text.Trim
                Else
                    mObjOERDetails.OrderPartCode = mObjOERDetails.ParticipantCode

                    Dim strFirstLoginId As String = fn.E()

                    strFirstLoginId = fn.OrderPartcodelbl & mObjOERDetails.ParticipantCode & fn.Paymentcodelbl & CType(cmbparticipantCode(), ComboBox).Text.Trim & fn.FangratelbLBl

                    Dim ibuttontype As Int32 = 256
                End If
            End If
            If CType(cmbProductType(), ComboBox).Text = PRODUCT_TYPE_CNC Then
                mObjOERDetails.Delivery = True
            Else
                mObjOERDetails.Delivery = False
            End If
            If CType(cmbOrderType(), ComboBox).Text = ORDER_TYPE_BLOCKDEAL Then
                mObjOERDetails.BlockDeal = True
            Else
                mObjOERDetails.BlockDeal = False
            End If
            ' Security details are looked up only when missing. The lookup uses the exchange,
            ' market, symbol and series already on the record, since this branch leaves them
            ' untouched. The source depends on the two connection flags.
            If mObjOERDetails.SecurityInfo Is Nothing Then
                Dim objSecurity As Utilities.SecurityBase
                If g.CallbackConnection = True OrElse g.IsConnectToBackOffice = True Then
                    objSecurity = g.GScriptDetails.GetScript(mobjBusinessLogic.EMS.GetExchangeId(mObjOERDetails.Exchange), mobjBusinessLogic.EMS.GetMarketId(mObjOERDetails.Market), mObjOERDetails.Symbol, mObjOERDetails.Series)
                Else
                    objSecurity = mobjBusinessLogic.ScriptDetails.GetScript(mobjBusinessLogic.EMS.GetExchangeId(mObjOERDetails.Exchange), mobjBusinessLogic.EMS.GetMarketId(mObjOERDetails.Market), mObjOERDetails.Symbol, mObjOERDetails.Series)
                End If
                mObjOERDetails.SecurityInfo = objSecurity
            End If
            If CType(cmbRetention(), ComboBox).Text = RETEN_IOC Then
                mObjOERDetails.ImmediateOrCancel = True
            Else
                mObjOERDetails.ImmediateOrCancel = False
            End If
            mObjOERDetails.OrderType = CType(cmbOrderType(), ComboBox).Text.Trim
            mObjOERDetails.BookType = CType(cmbOrderType(), ComboBox).Text.Trim
            ' UserId and AdminUsId are set last, in the same way as in the modification branch.
            mObjOERDetails.UserId = ucSearch.SubSelectedUserID

            mObjOERDetails.AdminUsId = g.GUser.UserId
        End If
    End Sub

End Class
End Namespace
