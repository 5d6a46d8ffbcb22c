' Fills and manages a form that captures a trading strategy for one cash or derivatives
' instrument. CurrentKey seeds the controls from an incoming order. Exchange, market and symbol
' selections then update the selected IDs and resolve the instrument through SetExchangeMarket and
' SetScriptInfo, which keep mObjScript and mlngScriptToken in step. FillStrategyDetails copies
' those resolved fields and the typed limits into a StrategyDetails object, so a script lookup has
' to run before it. Shared helpers convert frequency, pro/client and status values between their
' display text and their stored codes.
#Region " Namespace Imports "

Imports Utilities
Imports ZALRORO
Imports GUI
Imports System.ComponentModel
Imports Infrastructure
Imports Constants.General
Imports Constants.ScreenFieldBean

#End Region

Partial Public Class frmQuoteOrderEntry : Inherits cmpForm

#Region " Member Variables "

    ''' <summary>
    ''' Numeric IDs of the current exchange and market selection; SetScriptInfo, GetQuantity and the
    ''' script lookups all key on these values.
    ''' </summary>
    Private mintSelectedExchangeID As Integer
    Private mintSelectedMarket As Integer

    ''' <summary>
    ''' Instrument key parts filled by SetScriptInfo and cleared by SetScriptDetailsEmpty;
    ''' mstrExpiryMonth holds the selector's expiry text before it is converted to mstrExpiryDate.
    ''' </summary>
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mstrInstrument As String
    Private mstrExpiryDate As String
    Private mstrExpiryMonth As String

    Private mstrStrike As String
    Private mstrOptionType As String
    ''' <summary>
    ''' Id of the resolved script, or 0 when no script was found; FillStrategyDetails stores it as
    ''' the strategy token.
    ''' </summary>
    Private mlngScriptToken As Long

    Private mObjScript As IScript 'scriptinfo

    Private mblnIsManualEntry As Boolean
    ''' <summary>
    ''' Checked by FillStrategyDetails: mode 1 takes the user ID from the sub-user control, while
    ''' any other mode parses it from the label.
    ''' </summary>
    Private mintMode As Short

    Private mobjStrategyDetails As ZALRORO.StrategyDetails
    ''' <summary>
    ''' Set to 1 by CurrentKey each time the form is seeded.
    ''' </summary>
    Private mintCurrentStep As Int32

#End Region

#Region " Events + Delegates "

#End Region

#Region " UI Related Properties "

    ''' <summary>
    ''' Setting True clears and disables the strategy name and hides the strategy controls, which
    ''' also shrinks the form; setting False shows them again and puts focus on the strategy name.
    ''' </summary>
    Public Property IsManulaEntry() As Boolean
        Get
            Return mblnIsManualEntry
        End Get
        Set(ByVal Value As Boolean)
            mblnIsManualEntry = Value
            If mblnIsManualEntry Then
                txtStrategy.Text = EMPTY_STRING
                txtStrategy.Enabled = False
                SetStrategyControlVisibility(False)
            Else
                SetStrategyControlVisibility(True)
                txtStrategy.Enabled = True
                txtStrategy.Focus()
            End If
        End Set
    End Property

    Public WriteOnly Property Mode() As Short
        Set(ByVal Value As Short)
            mintMode = Value
        End Set
    End Property

    Public WriteOnly Property StrategyDetails() As ZALRORO.StrategyDetails
        Set(ByVal Value As ZALRORO.StrategyDetails)
            mobjStrategyDetails = Value
        End Set
    End Property

#End Region

#Region " Method CurrentKey "

    ''' <summary>
    ''' Only the first list entry is read, and it must be a CashOrderInfo when its market maps to
    ''' MKT_EQUITY_VALUE, or a DerivativesOrderInfo otherwise. An empty or Nothing list leaves the
    ''' cleared, enabled form with the selection controls untouched.
    ''' </summary>
    Public Sub CurrentKey(ByVal pobjScripInfoHash As ArrayList) 'currentkey
        Try
            Dim lstrExchange As String
            Dim lstrMarket As String
            ' The price fields and enabled states are reset before any values are copied, so
            ' nothing from the previous order carries over.
            SetEmptyValue()
            MarketEnableDisableText(True)
            StrategyEnableDisableText(True)
            If pobjScripInfoHash IsNot Nothing AndAlso pobjScripInfoHash.Count > 0 Then
                Dim objOrderInfo As OrderEntry.OrderInfo = pobjScripInfoHash(0)
                lstrExchange = gObjUtilityEMS.GetExchangeId(objOrderInfo.Exchange)
                lstrMarket = gObjUtilityEMS.GetMarketId(objOrderInfo.Market)

                cmbExchange.Text = objOrderInfo.Exchange
                cmbMarket.Text = objOrderInfo.Market
                txtCshPrice.Text = objOrderInfo.Price
                txtTriggerPrice.Text = objOrderInfo.TriggerPrice

                ' The market ID returned by GetMarketId decides which cast is used and which strip
                ' is shown.
                If (lstrMarket = Constants.General.MKT_EQUITY_VALUE) Then

                    mObjScript = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo

                    cmbCshSymbol.Text = CType(objOrderInfo, OrderEntry.CashOrderInfo).Symbol
                    txtCshSeries.Text = CType(objOrderInfo, OrderEntry.CashOrderInfo).Series
                    Dim lstrSeries As String = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.TickSize
                    pnlCashStrip.Visible = True
                    pnlDerivStrip.Visible = False

                Else
                    ' A failed cast or selector update is only logged, so the method carries on to
                    ' read mObjScript.Id and switch the panels.
                    Try

                        mObjScript = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo

                        ucDrvContractSelector.SetExchangeMarket(lstrExchange, lstrMarket, EMPTY_STRING)
                        With CType(objOrderInfo, OrderEntry.DerivativesOrderInfo)
                            ucDrvContractSelector.InstrumentName = .InstrumentName
                            ucDrvContractSelector.Symbol = .Symbol
                            ucDrvContractSelector.ExpiryDate = .ExpiryDate
                            ' The incoming strike is divided by 100 for display, so a stored
                            ' 250000 is shown as 2500.
                            ucDrvContractSelector.DisplayStrikePrice = .StrikePrice / 100
                            ucDrvContractSelector.OptionType = .OptionType
                        End With
                    Catch ex As Exception

                        Logger.WriteLog(C_STR_EXCEPTION_IS + ex.Message)

                    End Try

                    mlngScriptToken = mObjScript.Id
                    pnlCashStrip.Visible = False
                    pnlDerivStrip.Visible = True

                End If

            End If

            pnlBottomButtons.Visible = False
            mintCurrentStep = 1

            ' With RETAIN_CLIENT set, the back office ID from the previous order is filled in
            ' again and the retain box is ticked.
            If RETAIN_CLIENT Then

                chkRetainBackOfficeId.Checked = True
                mucSubId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If

        Catch ex As Exception

            Logger.WriteLog(C_STR_ERROR_IN_CURRENTKEY + ex.Message)
            Logger.WriteLog("CurrentKey() - STACK TRACE : " + ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this returns the script's tick size scaled to price units. The parameters
    ''' shadow the fields of the same names, so the caller's values are used. Equity and derivatives
    ''' divide by 100 (tick 5 gives 0.05), and currency divides by 10000000 (tick 25000 gives
    ''' 0.0025). mObjScript must already hold a SecurityBase or ContractBase that fits the market.
    ''' </summary>
    Private Function GetQuantity(ByVal mintSelectedExchangeID As Integer, ByVal mintSelectedMarket As Integer, ByVal intStep As Integer) As Double
        Dim lnTickSize As Double
        If mintSelectedMarket = Constants.General.MKT_EQUITY_VALUE Then
            lnTickSize = Double.Parse(CType(mObjScript, SecurityBase).TickSize.ToString)
            lnTickSize = lnTickSize / 100
        ElseIf mintSelectedMarket = Constants.General.MKT_CURRENCY_VALUE Then
            lnTickSize = Double.Parse(CType(mObjScript, ContractBase).TickSize.ToString)
            lnTickSize = lnTickSize / 10000000
        Else
            lnTickSize = Double.Parse(CType(mObjScript, ContractBase).TickSize.ToString)
            lnTickSize = lnTickSize / 100
        End If
        Return lnTickSize
    End Function

    ''' <summary>
    ''' The form height is reduced only when hiding, by the three strip heights plus 15 pixels. A
    ''' True call does not add the height back, and each False call shrinks the form again.
    ''' </summary>
    Private Sub SetStrategyControlVisibility(ByVal pblnStatus As Boolean)

        pnlStrategyStrip.Visible = pblnStatus
        pnlTotalTradedVolume.Visible = pblnStatus
        pnlVolumeYetToBeTraded.Visible = pblnStatus

        If Not pblnStatus Then Me.Height = Me.Height - (pnlStrategyStrip.Height + pnlTotalTradedVolume.Height + pnlVolumeYetToBeTraded.Height + 15)

        pnlStrategyDetail.Visible = pblnStatus
        nudProfitDisplay.Visible = pblnStatus
        lblProfit.Visible = pblnStatus
        btnSquareOff.Visible = pblnStatus

    End Sub

    ''' <summary>
    ''' Only direct children of the form are visited, and the exact type test skips nested panels
    ''' and any subclass of cmpPanel.
    ''' </summary>
    Private Sub SetAppearance()
        Dim lctrValue As Control
        For Each lctrValue In Me.Controls
            If (lctrValue.[GetType]() Is GetType(cmpPanel)) Then
                SetPanelAppearance(CType(lctrValue, cmpPanel), System.Drawing.Color.Green, System.Drawing.Color.White)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The skip flags are set before the colours so the panel keeps these explicit colours rather
    ''' than overriding them.
    ''' </summary>
    Private Sub SetPanelAppearance(ByVal pcmpPanel As cmpPanel, ByVal pclrBackColor As Color, ByVal pclrForeColor As Color)
        pcmpPanel.SkipBackColorOverride = True
        pcmpPanel.SkipForeColorOverride = True
        pcmpPanel.BackColor = pclrBackColor
        pcmpPanel.ForeColor = pclrForeColor
    End Sub

    Public Sub SetFocusToQuantity()
        txtCshQty.Focus()
    End Sub

#End Region

#Region " Control Events "

    ''' <summary>
    ''' Wired to the form's KeyDown, so the enabled state of the count and duration boxes is
    ''' recalculated on each key press. Market enables only the duration, the strategy bid condition
    ''' enables only the count, and any other text disables both.
    ''' </summary>
    Private Sub cmbMarketCondition_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.KeyDown
        If cmbMarketCondition.Text.Trim.ToUpper = Constants.General.Market.ToUpper Then
            txtLimCount.Enabled = False
            txtLmtDuration.Enabled = True
        ElseIf cmbMarketCondition.Text.Trim.ToUpper = STARTEGY_BID.ToUpper Then
            txtLmtDuration.Enabled = False
            txtLimCount.Enabled = True
        Else
            txtLimCount.Enabled = False
            txtLmtDuration.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The market list is rebuilt for the new exchange before its ID is stored, and the first
    ''' market is then selected.
    ''' </summary>
    Private Sub cmbExchange_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        gObjUtilityEMS.OnExchangesChanged(cmbExchange, cmbMarket, Nothing, False, Nothing, False)
        mintSelectedExchangeID = CType(gObjUtilityEMS.GetExchangeId(cmbExchange), Int32)
        cmbMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Does nothing when the market ID equals the stored one, so choosing the same market again
    ''' does not reset the strips or the contract selector.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintMarketID As Integer
        lintMarketID = CType(gObjUtilityEMS.GetMarketId(cmbMarket), Integer)

        If lintMarketID <> mintSelectedMarket Then
            If (lintMarketID = Constants.General.MKT_EQUITY_VALUE) Then
                pnlCashStrip.Visible = True
                pnlDerivStrip.Visible = False

                ' Any exchange other than ZALVITRO gets the NSE symbol list.
                If mintSelectedExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                    cmbCshSymbol.Choices = GlobalModule.g_strZALVITROEquitiesIncludingETFs

                Else
                    cmbCshSymbol.Choices = GlobalModule.g_strNSEEquitiesIncludingETFs

                End If
            Else
                pnlCashStrip.Visible = False
                pnlDerivStrip.Visible = True
                ' The contract selector is reset to the new exchange and market, and its first
                ' instrument is selected.
                ucDrvContractSelector.SetExchangeMarket(CStr(mintSelectedExchangeID), CStr(lintMarketID), EMPTY_STRING)
                ucDrvContractSelector.SelectFirstInstrumentName()
            End If
            ' The stored market is updated last, so the comparison above always checks against the
            ' previous selection.
            mintSelectedMarket = CType(gObjUtilityEMS.GetMarketId(cmbMarket), Integer)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the order and selection inputs together; StrategyEnableDisableText handles the save
    ''' and square-off controls separately.
    ''' </summary>
    Private Sub MarketEnableDisableText(ByVal pblnStatus As Boolean)
        txtStrategy.Enabled = pblnStatus
        cmbExchange.Enabled = pblnStatus
        cmbMarket.Enabled = pblnStatus
        chkProClient.Enabled = pblnStatus
        chkRetainBackOfficeId.Enabled = pblnStatus
        mucSubId.Enabled = pblnStatus

        txtCshQty.Enabled = pblnStatus
        txtCshPrice.Enabled = pblnStatus
        txtPriceDifference.Enabled = pblnStatus
        txtTriggerPrice.Enabled = pblnStatus
        cmbDrvSymbol.Enabled = pblnStatus
        cmbMarketCondition.Enabled = pblnStatus
        txtLimCount.Enabled = pblnStatus
        txtLmtDuration.Enabled = pblnStatus
    End Sub

    Private Sub StrategyEnableDisableText(ByVal pblnStatus As Boolean)
        btnSave.Enabled = pblnStatus
        nudProfitDisplay.Enabled = pblnStatus
        lblProfit.Enabled = pblnStatus
        btnSquareOff.Enabled = pblnStatus

    End Sub

    ''' <summary>
    ''' The cash symbol, derivatives symbol and contract selector changes all route through
    ''' SetExchangeMarket, so the script is resolved again from the current controls.
    ''' </summary>
    Private Sub cmbCshSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        SetExchangeMarket()
    End Sub

    Private Sub cmbDrvSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetExchangeMarket()

    End Sub

    Private Sub ucDrvContractSelector_DetailsChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetExchangeMarket()
    End Sub

#End Region

#Region " Script Info related Methods "

    Private Sub SetEmptyValue()
        txtCshQty.Text = EMPTY_STRING
        txtCshPrice.Text = EMPTY_STRING
        txtPriceDifference.Text = EMPTY_STRING
        txtTriggerPrice.Text = EMPTY_STRING
    End Sub

    ''' <summary>
    ''' mstrExpiryMonth is not cleared here; SetScriptInfo overwrites it for non-equity markets
    ''' only.
    ''' </summary>
    Private Sub SetScriptDetailsEmpty()
        mstrSymbol = EMPTY_STRING
        mstrSeries = EMPTY_STRING
        mstrInstrument = EMPTY_STRING
        mstrExpiryDate = EMPTY_STRING
        mstrStrike = EMPTY_STRING
        mstrOptionType = EMPTY_STRING
    End Sub

#End Region

#Region " Order Validations "

    ''' <summary>
    ''' Fills only when the order's Mode is 1. Volume, disclosed volume and remaining disclosed
    ''' volume all take the untrimmed quantity text, and the order and book types are both set to
    ''' ORDER_TYPE_RL.
    ''' </summary>
    Private Sub SetCommonValues(ByRef pobjOrder As OrderEntry.CashOrderEntry, ByVal pstrOrderPrice As String)
        With pobjOrder
            If .Mode = 1 Then
                .Exchange = cmbExchange.Text
                .Market = cmbMarket.Text
                .Symbol = mstrSymbol
                .Series = mstrSeries
                .Price = pstrOrderPrice

                .Volume = txtCshQty.Text
                .DisclosedVolume = txtCshQty.Text
                .DisclosedVolumeRemaining = txtCshQty.Text

                .ProClientIndicator = chkProClient.Checked
                .OrderRetentionStatus = Constants.General.EOSESS
                .InstitutionalClient = EMPTY_STRING
                .ParticipantCode = EMPTY_STRING
                .Delivery = False
                .BackOfficeId = mucSubId.SubUserBackOfficeId
                .UserId = lblUserIDValue.Text
                .ActualApproverId = gObjUserInfo.UserId
                .AdminUsId = EMPTY_STRING
                .BatchOrder = False
                .ImmediateOrCancel = False
                .OrderType = Constants.General.ORDER_TYPE_RL
                .BookType = Constants.General.ORDER_TYPE_RL
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills only when Mode is 1, and takes the expiry, strike and option type straight from the
    ''' contract selector rather than from the resolved fields.
    ''' </summary>
    Private Sub SetCommonValues(ByRef pobjOrder As OrderEntry.DerivativesOrderEntry, ByVal pstrOrderPrice As String)
        With pobjOrder
            If .Mode = 1 Then
                .Exchange = cmbExchange.Text
                .Market = cmbMarket.Text
                .InstrumentName = mstrInstrument
                .Symbol = mstrSymbol
                .ExpiryDate = ucDrvContractSelector.ExpiryDate
                .StrikePrice = ucDrvContractSelector.DisplayStrikePrice
                .OptionType = ucDrvContractSelector.OptionType
                .Volume = txtCshQty.Text.Trim()
                .DisclosedVolume = txtCshQty.Text.Trim()
                .Price = pstrOrderPrice
                .TriggerPrice = EMPTY_STRING
                .BackOfficeId = mucSubId.SubUserBackOfficeId
                .UserId = lblUserIDValue.Text

                ' Derivative and currency markets also clear the retention status, while
                ' commodities clear only the good-till fields. Comparisons are trimmed and
                ' case-insensitive.
                If .Market.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse .Market.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
                    .GoodTillCancel = EMPTY_STRING
                    .OrderRetentionStatus = EMPTY_STRING
                    .GoodTillDate = EMPTY_STRING
                ElseIf .Market.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then

                    .GoodTillCancel = EMPTY_STRING
                    .GoodTillDate = EMPTY_STRING
                End If

                .ProClientIndicator = chkProClient.Checked
                .ClientType = EMPTY_STRING
                ' GoodTillCancel is cleared here for every market, whichever branch ran above.
                .GoodTillCancel = EMPTY_STRING
                .OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE
                .UserRemarks = EMPTY_STRING
                .ParticipantCode = EMPTY_STRING

            ElseIf .Mode = 2 Then
            End If
        End With
    End Sub

    ''' <summary>
    ''' SetScriptInfo(True) has already attempted a lookup. The second lookup runs only when no
    ''' script was found or the found script's exchange or market differs from the selection. The
    ''' OrElse chain stops at the first true test, so mObjScript's members are read only when it is
    ''' set.
    ''' </summary>
    Private Sub SetExchangeMarket()
        SetScriptInfo(True)
        If (mObjScript Is Nothing) OrElse (Not (mObjScript Is Nothing) AndAlso (mObjScript.ExchangeId <> mintSelectedExchangeID OrElse mObjScript.MarketId <> mintSelectedMarket)) OrElse mObjScript.Id <> mlngScriptToken Then
            ' With an empty symbol the lookup is skipped and the previous mObjScript stays, so the
            ' token is taken from it.
            If mstrSymbol.Trim.Length > 0 Then
                ' Lean or trade mode reads from gObjLeanScriptMap; otherwise gObjScriptKeyMap is
                ' used. The same rule applies in SetScriptInfo.
                If gblnIsLeanMode OrElse gblnIsTradeMode Then
                    mObjScript = gObjLeanScriptMap.GetScript(mintSelectedExchangeID, mintSelectedMarket, mstrSymbol, mstrInstrument, mstrExpiryDate, mstrStrike, mstrOptionType, mstrSeries)
                Else
                    mObjScript = gObjScriptKeyMap.GetScript(mintSelectedExchangeID, mintSelectedMarket, mstrSymbol, mstrInstrument, mstrExpiryDate, mstrStrike, mstrOptionType, mstrSeries)
                End If
            End If
            If Not mObjScript Is Nothing Then
                mlngScriptToken = mObjScript.Id
            Else
                mlngScriptToken = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the instrument key from the visible controls: equity reads the cash symbol and
    ''' series in upper case, and other markets read the contract selector. With
    ''' pblnCompleteScriptLoad set, it also looks up mObjScript and updates mlngScriptToken.
    ''' </summary>
    Private Sub SetScriptInfo(Optional ByVal pblnCompleteScriptLoad As Boolean = False)
        SetScriptDetailsEmpty()

        If mintSelectedMarket = Constants.General.MKT_EQUITY_VALUE Then
            mstrSymbol = cmbCshSymbol.Text.Trim().ToUpper()
            mstrSeries = txtCshSeries.Text.Trim().ToUpper()
        Else
            mstrSymbol = ucDrvContractSelector.Symbol
            mstrInstrument = ucDrvContractSelector.InstrumentName
            mstrExpiryMonth = ucDrvContractSelector.ExpiryDate
            If (gblnIsLeanMode OrElse gblnIsTradeMode) Then
                ' The selector's expiry is converted to the long form that GetScript expects,
                ' using the same exchange and market IDs.
                mstrExpiryDate = gObjLeanScriptMap.GetLongExpiryDateForScript(mintSelectedExchangeID, mstrExpiryMonth, mintSelectedMarket)
            Else
                mstrExpiryDate = gObjScriptKeyMap.GetLongExpiryDateForScript(mintSelectedExchangeID, mstrExpiryMonth, mintSelectedMarket)
            End If
            mstrStrike = ucDrvContractSelector.ActualStrikePrice
            mstrOptionType = ucDrvContractSelector.OptionType
        End If

        If pblnCompleteScriptLoad Then
            ' A blank symbol skips the lookup, leaving mObjScript as it was.
            If mstrSymbol IsNot Nothing AndAlso mstrSymbol.Trim.Length > 0 Then
                If (gblnIsLeanMode OrElse gblnIsTradeMode) Then
                    mObjScript = gObjLeanScriptMap.GetScript(mintSelectedExchangeID, mintSelectedMarket, mstrSymbol, mstrInstrument, mstrExpiryDate, mstrStrike, mstrOptionType, mstrSeries)
                Else
                    mObjScript = gObjScriptKeyMap.GetScript(mintSelectedExchangeID, mintSelectedMarket, mstrSymbol, mstrInstrument, mstrExpiryDate, mstrStrike, mstrOptionType, mstrSeries)
                End If
            End If

            If mObjScript IsNot Nothing Then
                mlngScriptToken = mObjScript.Id
            Else
                mlngScriptToken = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies text fields through CDbl and CLng, which throw on empty or non-numeric input, so
    ''' every price, quantity, duration and count box must hold a number first. Token and instrument
    ''' fields come from the last SetScriptInfo run.
    ''' </summary>
    Private Sub FillStrategyDetails(ByRef pobjStrategyDetails As ZALRORO.StrategyDetails)
        pobjStrategyDetails.Strategy_Name = txtStrategy.Text
        pobjStrategyDetails.Status = ACTIVE_STATUS_ID
        pobjStrategyDetails.Pro_Cli = GetProClientIndicator(chkProClient.Checked)
        pobjStrategyDetails.User_For_Strategy = mucSubId.SubUserLoginId
        ' In mode 1 the selected sub-user ID is also written back to the label, so later reads of
        ' lblUserIDValue see the same user.
        If mintMode = 1 Then
            pobjStrategyDetails.UserId = mucSubId.SubSelectedUserID
            lblUserIDValue.Text = CStr(mucSubId.SubSelectedUserID)
        Else
            pobjStrategyDetails.UserId = CLng(lblUserIDValue.Text)
        End If
        pobjStrategyDetails.ExchangeId = CShort(mintSelectedExchangeID)
        pobjStrategyDetails.ExchangeString = cmbExchange.Text
        pobjStrategyDetails.MarketId = CStr(mintSelectedMarket)
        pobjStrategyDetails.MarketString = cmbMarket.Text
        pobjStrategyDetails.Token = mlngScriptToken
        pobjStrategyDetails.Symbol = mstrSymbol
        pobjStrategyDetails.Series = mstrSeries
        pobjStrategyDetails.Instrument = mstrInstrument
        pobjStrategyDetails.Expiry_Dt = mstrExpiryDate
        pobjStrategyDetails.Strike_prc = mstrStrike
        pobjStrategyDetails.Option_type = mstrOptionType
        pobjStrategyDetails.Buy_Price_lmt = CDbl(txtCshPrice.Text.Trim())
        pobjStrategyDetails.Sell_Price_lmt = CDbl(txtTriggerPrice.Text)
        pobjStrategyDetails.Price_diff = CDbl(txtPriceDifference.Text)
        pobjStrategyDetails.Duration_In_Min = CDbl(txtLmtDuration.Text.Trim())
        pobjStrategyDetails.Qty = CLng(txtCshQty.Text.Trim())
        ' Stored as the numeric frequency code, so unrecognised condition text is saved as 0.
        pobjStrategyDetails.Frequency = GetFrequecyId(cmbMarketCondition.Text.Trim())
        pobjStrategyDetails.No_of_Rounds = CLng(txtLimCount.Text)
        pobjStrategyDetails.IsAutoUpdateQuote = chkAutoUpdateQuote.Checked
    End Sub

#End Region

#Region " Event frmOrderEntry_Closing "

    ''' <summary>
    ''' Hides the form without setting e.Cancel, so the close itself still goes ahead.
    ''' </summary>
    Private Sub frmOrderEntry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Hide()

    End Sub

#End Region

    ''' <summary>
    ''' Trimmed, case-insensitive match: " limit " gives 1, Market gives 2, the strategy bid text
    ''' gives 3, and anything else gives 0. A Nothing argument throws on Trim. GetFrequecyString
    ''' maps these codes back.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Int16

        If pstrFrequencyText.Trim.ToUpper = LIMIT.ToUpper Then
            Return 1
        ElseIf pstrFrequencyText.Trim.ToUpper = Constants.General.Market.Trim.ToUpper Then
            Return 2
        ElseIf pstrFrequencyText.Trim.ToUpper = STARTEGY_BID.Trim.ToUpper Then
            Return 3
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Codes other than 1, 2 and 3 give an empty string, which maps back to 0 through
    ''' GetFrequecyId.
    ''' </summary>
    Public Shared Function GetFrequecyString(ByVal pintFrequencyID As Integer) As String

        If pintFrequencyID = 1 Then
            Return LIMIT
        ElseIf pintFrequencyID = 2 Then
            Return Constants.General.Market
        ElseIf pintFrequencyID = 3 Then
            Return STARTEGY_BID
        Else
            Return EMPTY_STRING
        End If

    End Function

    ''' <summary>
    ''' Checked means pro and is stored as 2; unchecked is stored as 1.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Int16

        If pblnIsChecked Then
            Return 2
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Only 2 counts as pro, so 1 and any unknown value both give False.
    ''' </summary>
    Public Shared Function IsProClient(ByVal pintProClientIndicator As Int16) As Boolean
        If pintProClientIndicator = 2 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on the status ID, returning Nothing for an unknown ID;
    ''' GetStatusID performs the reverse mapping.
    ''' </summary>
    Public Shared Function GetStatusString(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = ACTIVE_STATUS_ID Then
            Return ACTIVE_STATUS
        ElseIf pstrStatusIndicator = SQUARED_OFF_STATUS_ID Then
            Return SQUARED_OFF_STATUS
        ElseIf pstrStatusIndicator = SPOT_STATUS_ID Then
            Return SPOT_STATUS
        Else : Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on the display text, so text that differs only in case or
    ''' spacing returns Nothing.
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = ACTIVE_STATUS Then
            Return ACTIVE_STATUS_ID
        ElseIf pstrStatusIndicator = SQUARED_OFF_STATUS Then
            Return SQUARED_OFF_STATUS_ID
        ElseIf pstrStatusIndicator = SPOT_STATUS Then
            Return SPOT_STATUS_ID
        Else : Return Nothing
        End If
    End Function

End Class
