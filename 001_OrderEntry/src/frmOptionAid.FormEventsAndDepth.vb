' Lets the user pick an option contract, subscribe to its live quotes, and see implied volatility,
' call and put prices, and delta, gamma, vega, theta and rho from MultiLegMW.CalculatorUtils,
' worked out either from the feed or from values typed into the boxes. Load fills the combos and
' copies the default rate and yield into the boxes. The exchange and market combos configure
' ContractSelector, and btnModify (also reached with Enter) resolves the contract, fills strike
' and days to expiry, and swaps the feed subscription from the old token string to the new one.
' Quotes arrive through MessageArrivedTouchline or MessageArrived and are moved onto the UI
' thread. They refresh the spot price and the stored bid, ask and last-trade values, and then feed
' EvaluateBsAndIV and EvaluateLTAndIV. The Shared token strings are shared by every open instance
' of this form, and each numeric box is kept in step with its track bar.
Imports System.Threading
Imports CommonDialog
Imports Infrastructure
Imports Constants.General
Imports Utilities.UtilitiesHelper

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

#Region " Constants & Variables "
    ''' <summary>
    ''' Taken from pobjGetData in Load; it supplies the user id and login key for every register and
    ''' unregister string, so RegisterForTokens needs Load to have run first.
    ''' </summary>
    Dim mobjgetData As DataForStocks.GetDataForStocks
    Dim mblnIsPageLoaded As Boolean
    ''' <summary>
    ''' Gets the same value as mdblActualLastTradeValue whenever a quote for the current token
    ''' carries a last-trade price.
    ''' </summary>
    Dim mdblImpVolValue As Double
    Dim mobjContractBase As Utilities.ContractBase
    ''' <summary>
    ''' The bid, ask and last-trade values of the current contract, held between quotes. A quote
    ''' whose field text is empty leaves the previous value in place, and both quote handlers price
    ''' from these fields instead of from the quote itself.
    ''' </summary>
    Dim mdblActualCallValue As Double
    Dim mdblActualPutValue As Double
    Dim mdblActualLastTradeValue As Double
    ''' <summary>
    ''' Controls the Enter key. btnModify_Click sets it True, and ProcessCmdKey then clears it on
    ''' the next Enter instead of clicking Modify. After one Enter runs Modify, the following Enter
    ''' only resets the flag, and the same happens to the first Enter after a mouse click on Modify.
    ''' </summary>
    Dim mblnProcessCmdKey As Boolean


    ''' <summary>
    ''' Sent as the third field of every register and unregister string. It is Shared, so all
    ''' instances send the same value.
    ''' </summary>
    Private Shared mstrOptionName As String

    ''' <summary>
    ''' Key of the contract whose bid, ask and last trade drive the calculations, in the form "id
    ''' sep exchange sep market". Quotes are matched against it by exact equality, and because it is
    ''' Shared, a second open aid overwrites the first one's key.
    ''' </summary>
    Public Shared CurrentTokenString As String
    ''' <summary>
    ''' Matched with Contains, not equality, so it may hold several keys. Any quote whose key
    ''' appears in it updates txtStrikePriceHead, which is the spot source when rbEquity is
    ''' unchecked.
    ''' </summary>
    Public Shared CurrentFAOTokenString As String
    ''' <summary>
    ''' Matched with Contains like CurrentFAOTokenString; a matching quote updates
    ''' lblEquitySpotPrice, which is the spot source when rbEquity is checked.
    ''' </summary>
    Public Shared CurrentEQTokenString As String


#End Region
#Region "Form Events"
    ''' <summary>
    ''' The default yield and rate go into both the user-input boxes and the display boxes, so both
    ''' modes start from the same numbers.
    ''' </summary>
    Private Sub cmpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        UtilityEMS.FillExchangeCombo(cboExchanges, False)
        UtilityEMS.FillMarketCombo(cboMarkets, False)
        mobjgetData = pobjGetData
        txtUserDividendYield.Value = pnumUserDividendYield
        txtDividendYield.Value = pnumUserDividendYield
        txtUserInterestRate.Value = pnumUserIntrestRate
        txtIntrestRate.Value = pnumUserIntrestRate

        If rbtnBtn.Checked Then
            SetEditMode(True)
        Else
            SetEditMode(False)
        End If

        ' When the editable-values tab is selected, IsManualChecked becomes True, and from then on
        ' both quote handlers return early without touching any box.
        If tbncntl.SelectedTab IsNot Nothing AndAlso tbncntl.SelectedTab.Text = tpgEditablevalues.Text Then
            IsManualChecked = True
        Else
            IsManualChecked = False
        End If

        Try
            mblnIsPageLoaded = False

        Catch ex As Exception
            Logger.WriteLog(StringResources.LoadErrorText() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Override Key Press
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Escape closes the form and then either removes it from the controller's window list and
        ' refreshes the window menu, or, while all windows are being closed, moves on to the next
        ' window. Returning False keeps the key from reaching the base class.
        If keyData = Keys.Escape Then
            Me.Close()
            If Not mblnCloseAllOpenWindow Then
                If mobjControllerForm IsNot Nothing Then
                    mobjControllerForm.Remove(Me)
                    RefreshWindowMenu(True)
                End If
            Else
                CloseNextWindow(True)
            End If
            Return False
        End If

        ' Enter is passed to the base class in both branches; it clicks Modify and moves focus
        ' back to the exchange combo only while mblnProcessCmdKey is False.
        If keyData = Keys.Enter Then
            If mblnProcessCmdKey = False Then
                btnModify.PerformClick()
                cboExchanges.Focus()
            Else
                mblnProcessCmdKey = False
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Exchange change event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both sides are trimmed and upper-cased, so the market test ignores case.
        ' ContractSelector is shown and configured only for a non-equity market on one of the four
        ' listed exchanges; otherwise it keeps its earlier state.
        If cboMarkets.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
            If UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_ZALVITRO_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NSE_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NCDEX_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_MCX_VALUE Then
                ContractSelector.Visible = True
                ContractSelector.SetExchangeMarket(UtilityEMS.GetExchangeId(cboExchanges.Text), UtilityEMS.GetMarketId(cboMarkets.Text), StringResources.EmptyText())
                ' FnO Rollover
                ContractSelector.ExpiryDates = UtilityScript.FetchScriptExpiryDates(UtilityEMS.GetExchangeId(cboExchanges), StringResources.EmptyText())
            End If
        End If
        ' Runs for every exchange change, whether or not the selector was configured above.
        UtilityEMS.OnExchangesChanged(cboExchanges, cboMarkets, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Same selector setup as the exchange handler, but without the OnExchangesChanged call.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboMarkets.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
            If UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_ZALVITRO_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NSE_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NCDEX_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_MCX_VALUE Then
                ContractSelector.Visible = True
                ContractSelector.SetExchangeMarket(UtilityEMS.GetExchangeId(cboExchanges.Text), UtilityEMS.GetMarketId(cboMarkets.Text), StringResources.EmptyText())
                ' FnO Rollover
                ContractSelector.ExpiryDates = UtilityScript.FetchScriptExpiryDates(UtilityEMS.GetExchangeId(cboExchanges), StringResources.EmptyText())
            End If
        End If
    End Sub
#End Region
#Region "Radio Button Events"


    ''' <summary>
    ''' Setting this flag first makes the next Enter press only reset it (see ProcessCmdKey). An
    ''' empty reply from ValidEMSCombination means the exchange and market names are accepted; any
    ''' other reply is shown to the user and nothing else changes.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnProcessCmdKey = True
        Dim objContractBase As Utilities.ContractBase
        Dim intExchangeID As Integer
        Dim strExchangeName As String
        Dim strOptionNmae As String
        Dim intMarketID As String = StringResources.DefaultMarketIdText()
        Dim strMarketName As String
        Dim strReply As String = StringResources.EmptyText()
        intExchangeID = UtilityEMS.GetExchangeId(cboExchanges)
        strExchangeName = cboExchanges.Text.Trim.ToUpper
        strMarketName = cboMarkets.Text.Trim.ToUpper

        strReply = UtilityEMS.ValidEMSCombination(strExchangeName, intMarketID, strMarketName)
        If strReply = StringResources.EmptyText() Then
            If cboMarkets.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
                If UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_ZALVITRO_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NSE_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_NCDEX_VALUE OrElse UtilityEMS.GetExchangeId(cboExchanges.Text) = EX_MCX_VALUE Then

                    ' The strike shown in the selector is converted with the market id before the
                    ' lookup, and the converted value is what GetScript receives.
                    Dim strDisplayStrikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(ContractSelector.DisplayStrikePrice, UtilityEMS.GetMarketId(strMarketName))
                    objContractBase = UtilityScript.GetScript(intExchangeID, UtilityEMS.GetMarketId(strMarketName), ContractSelector.Symbol, ContractSelector.InstrumentName, UtilityScript.GetLongExpiryDateForScript(intExchangeID, ContractSelector.ExpiryDate, ContractSelector.MarketId), strDisplayStrikePrice, ContractSelector.OptionType, ContractSelector.ShowNameInSymbol)
                    intMarketID = UtilityEMS.GetMarketId(strMarketName)
                    ' A missing contract or a token of zero or less stops here, before any box or
                    ' subscription is changed.
                    If objContractBase Is Nothing OrElse objContractBase.Token <= 0 Then
                        CommonDialog.MyMessage.Show(StringResources.InvalidContractText(), ParentCommonBaseForm, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Exit Sub
                    End If
                    ' Days to expiry are filled only when the selector has an expiry date;
                    ' otherwise both boxes keep their old values. The display box and the user box
                    ' always get the same number.
                    If ContractSelector.ExpiryDate IsNot Nothing Then ' Option Aid Day to Expiry Manual Entry

                        txtDaysToExpiry.Text = MultiLegMW.CalculatorUtils.CalculateDay(ContractSelector.ExpiryDate)

                        txtUserDaysToExpiry.Text = txtDaysToExpiry.Text
                    End If

                    txtUserStrikePrice.Text = ContractSelector.DisplayStrikePrice.ToString
                    txtStrikePrice.Text = txtUserStrikePrice.Text

                    mobjContractBase = objContractBase
                    ' Clears the previous contract's outputs so its prices are not shown against
                    ' the new contract.
                    ResetEditableValues()
                    ' The old key must be unregistered before CurrentTokenString is overwritten a
                    ' few lines later, or the feed would keep sending quotes for the previous
                    ' contract.
                    RegisterForTokens(False, CurrentTokenString)
                    ' Built as id, exchange id and market id joined by TokenSeparator. This is the
                    ' same layout the quote handlers build for strToken, so the exact comparison
                    ' there can match.
                    strOptionNmae = objContractBase.Id & StringResources.TokenSeparator() & UtilityEMS.GetExchangeId(strExchangeName) & StringResources.TokenSeparator() & UtilityEMS.GetMarketId(strMarketName)

                    CurrentTokenString = strOptionNmae
                    RegisterForTokens(True, strOptionNmae)
                    ' Stores the contract again; mobjContractBase already holds it from the
                    ' assignment above.
                    RegisterForTokens(objContractBase)
                End If
            End If

        Else
            CommonDialog.MyMessage.Show(strReply, ParentCommonBaseForm, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If


    End Sub

    ''' <summary>
    ''' To Register & UnRegister for Tokens
    ''' </summary>
    ''' <param name="IsRegister"></param>
    ''' <param name="strOptionToken"></param>
    ''' <remarks></remarks>
#Region " Market Depth Support"
    ''' <summary>
    ''' The register and unregister strings differ only in the command prefix. The fields are user
    ''' id, login key, option name and token, joined by FieldSeparator.
    ''' </summary>
    ''' <summary>Takes the contract as the one whose quotes the aid shows.</summary>
    Private Sub RegisterForTokens(ByVal pobjContract As Utilities.ContractBase)
        ' mobjContractBase is the only thing this overload changes; it sends nothing to the feed.
        mobjContractBase = pobjContract
    End Sub

    ''' <summary>
    ''' If mobjgetData is Nothing, reading UserId throws a NullReferenceException before
    ''' SendTouchLinePacket is reached.
    ''' </summary>
    Private Sub RegisterForTokens(ByVal IsRegister As Boolean, ByVal strOptionToken As String)
        Dim SendString As String = StringResources.EmptyText()
        If IsRegister Then
            SendString = StringResources.RegisterCommand() & mobjgetData.UserId & StringResources.FieldSeparator() & mobjgetData.ConnectionParameters.LoginKeyValue & StringResources.FieldSeparator() & mstrOptionName & StringResources.FieldSeparator() & strOptionToken
        Else
            SendString = StringResources.UnregisterCommand() & mobjgetData.UserId & StringResources.FieldSeparator() & mobjgetData.ConnectionParameters.LoginKeyValue & StringResources.FieldSeparator() & mstrOptionName & StringResources.FieldSeparator() & strOptionToken
        End If
        SendTouchLinePacket(SendString)
    End Sub
#End Region


    Public Sub MessageArrivedTouchline(ByVal objScripDetails As BroadcastReceiver.ScripDetails)

        ' The feed delivers quotes on its own thread; the quote is handed to the form's thread,
        ' where its controls may be read and written.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of BroadcastReceiver.ScripDetails)(AddressOf MessageArrivedTouchline), objScripDetails)
            Exit Sub
        End If
        ' User-input mode or the manual tab makes the handler ignore quotes, so typed values are
        ' never overwritten by the feed.
        If (rbtnUserInput.Checked OrElse IsManualChecked = True) Then
            Exit Sub
        End If
        Dim strValues() As String
        Try

            ' Key of the quote, in the same token, exchange and market layout used for
            ' CurrentTokenString.
            Dim strToken As String = objScripDetails.ScriptCode_ZalvitroToken_NseToken & StringResources.TokenSeparator() & objScripDetails.Exchange_Source & StringResources.TokenSeparator() & objScripDetails.market
            If Not String.IsNullOrEmpty(CurrentFAOTokenString) Then
                If CurrentFAOTokenString.Contains(strToken) Then
                    If Not objScripDetails.lastTradeRateL.ToString() = StringResources.EmptyText() Then
                        UpdateFields(txtStrikePriceHead, objScripDetails.lastTradeRateL)
                        InvokeUpdateSpotPrice(txtStrikePriceHead)
                    End If
                End If
            End If
            If Not String.IsNullOrEmpty(CurrentEQTokenString) Then
                If CurrentEQTokenString.Contains(strToken) Then
                    If Not objScripDetails.lastTradeRateL.ToString() = StringResources.EmptyText() Then
                        UpdateFields(lblEquitySpotPrice, objScripDetails.lastTradeRateL)
                        InvokeUpdateEquitySpotPrice(lblEquitySpotPrice)
                    End If
                End If
            End If


            ' The spot comes from whichever label rbEquity selects. If that text is not numeric,
            ' CDbl throws, the outer Catch logs the error, and no evaluation runs for this quote.
            If rbEquity.Checked Then
                txtSpotPrice.Value = CDbl(lblEquitySpotPrice.Text.ToString())
                txtUserSpotPrice.Value = txtSpotPrice.Value
            Else
                txtSpotPrice.Value = CDbl(txtStrikePriceHead.Text.ToString())
                txtUserSpotPrice.Value = txtSpotPrice.Value
            End If

            ' Only a quote whose key equals CurrentTokenString updates the stored bid, ask and
            ' last trade. Quotes for other contracts still reach the evaluation below, so a spot
            ' change reprices with the values already stored.
            If Not String.IsNullOrEmpty(CurrentTokenString) Then
                If CurrentTokenString = strToken Then
                    If Not objScripDetails.BuyRateL.ToString() = StringResources.EmptyText() Then
                        mdblActualCallValue = CDbl(CDbl(objScripDetails.BuyRateL).ToString())
                    End If
                    If Not objScripDetails.SellRateL.ToString() = StringResources.EmptyText() Then
                        mdblActualPutValue = CDbl(CDbl(objScripDetails.SellRateL).ToString())
                    End If
                    If Not objScripDetails.lastTradeRateL.ToString() = StringResources.EmptyText() Then
                        mdblActualLastTradeValue = CDbl(CDbl(objScripDetails.lastTradeRateL).ToString())
                        mdblImpVolValue = mdblActualLastTradeValue
                    End If
                End If

            End If

            ' Both calculations run on every quote that reaches this point. Each quote then starts
            ' two new background threads; IsBackground lets the process exit without waiting for
            ' them.
            Try
                EvaluateBsAndIV(mdblActualCallValue, mdblActualPutValue)
                EvaluateLTAndIV(mdblActualLastTradeValue, False)
                Dim objthreadforcall As New System.Threading.Thread(AddressOf DebugThreadfunction)
                objthreadforcall.IsBackground = True
                objthreadforcall.Start()
                Dim objthreadforput As New System.Threading.Thread(AddressOf DebugThreadfunctionforput)
                objthreadforput.IsBackground = True
                objthreadforput.Start()
            Catch ex As Exception
                Logger.WriteLog(StringResources.CalculationErrorText() & ex.StackTrace)
                Logger.WriteLog(StringResources.CalculationErrorText() & ex.Message)

            End Try


        Catch ex As Exception
            Logger.WriteLog(StringResources.MessageErrorText() & ex.StackTrace)
            Logger.WriteLog(StringResources.MessageErrorText() & ex.Message)


        End Try
    End Sub

    ''' <summary>
    ''' Same flow as MessageArrivedTouchline, but the quote comes as a delimited string. Record 0 is
    ''' split into fields: 4, 2 and 3 form the key, 8 is taken as the last trade, 16 as the bid and
    ''' 19 as the ask. A record with too few fields throws IndexOutOfRangeException, which the outer
    ''' Catch logs.
    ''' </summary>
    Public Sub MessageArrived(ByVal pstrMessage As String)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf MessageArrived), pstrMessage)
            Exit Sub
        End If
        If (rbtnUserInput.Checked OrElse IsManualChecked = True) Then
            Exit Sub
        End If
        Try

            Dim objRecords As New RecordSplitter.RecordHelper(pstrMessage)
            Dim strValues() As String
            strValues = objRecords.getRecord(0)
            ' Field order token, exchange, market matches the key built in btnModify_Click.
            Dim strToken As String = strValues(4) & StringResources.TokenSeparator() & strValues(2) & StringResources.TokenSeparator() & strValues(3)
            If Not String.IsNullOrEmpty(CurrentFAOTokenString) Then
                If CurrentFAOTokenString.Contains(strToken) Then
                    If Not strValues(8).ToString() = StringResources.EmptyText() Then
                        UpdateFields(txtStrikePriceHead, strValues(8))
                        InvokeUpdateSpotPrice(txtStrikePriceHead)
                    End If
                End If
            End If
            If Not String.IsNullOrEmpty(CurrentEQTokenString) Then
                If CurrentEQTokenString.Contains(strToken) Then
                    If Not strValues(8).ToString() = StringResources.EmptyText() Then
                        UpdateFields(lblEquitySpotPrice, strValues(8))
                        InvokeUpdateEquitySpotPrice(lblEquitySpotPrice)
                    End If
                End If
            End If



            If rbEquity.Checked Then
                txtSpotPrice.Value = CDbl(lblEquitySpotPrice.Text.ToString())
                txtUserSpotPrice.Value = txtSpotPrice.Value
            Else
                txtSpotPrice.Value = CDbl(txtStrikePriceHead.Text.ToString())
                txtUserSpotPrice.Value = txtSpotPrice.Value
            End If

            If Not String.IsNullOrEmpty(CurrentTokenString) Then
                If CurrentTokenString = strToken Then
                    ' Field 16 goes to mdblActualCallValue and field 19 to mdblActualPutValue, the
                    ' same roles BuyRateL and SellRateL have in the other handler.
                    If Not strValues(16).ToString() = StringResources.EmptyText() Then
                        mdblActualCallValue = CDbl(strValues(16).ToString())
                    End If
                    If Not strValues(19).ToString() = StringResources.EmptyText() Then
                        mdblActualPutValue = CDbl(strValues(19).ToString())
                    End If
                    If Not strValues(8).ToString() = StringResources.EmptyText() Then
                        mdblActualLastTradeValue = CDbl(strValues(8).ToString())
                        mdblImpVolValue = mdblActualLastTradeValue
                    End If
                End If

            End If

            Try
                EvaluateBsAndIV(mdblActualCallValue, mdblActualPutValue)
                EvaluateLTAndIV(mdblActualLastTradeValue, False)
                Dim objthreadforcall As New System.Threading.Thread(AddressOf DebugThreadfunction)
                objthreadforcall.IsBackground = True
                objthreadforcall.Start()
                Dim objthreadforput As New System.Threading.Thread(AddressOf DebugThreadfunctionforput)
                objthreadforput.IsBackground = True
                objthreadforput.Start()
            Catch ex As Exception
                Logger.WriteLog(StringResources.CalculationErrorText() & ex.StackTrace)
                Logger.WriteLog(StringResources.CalculationErrorText() & ex.Message)
            End Try


        Catch ex As Exception
            Logger.WriteLog(StringResources.MessageErrorText() & ex.StackTrace)
            Logger.WriteLog(StringResources.MessageErrorText() & ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Takes the bid and then the ask in turn. For each it solves a volatility (CallVolatility when
    ''' OptionType contains CallOptionCode, otherwise PutVolatility) and prices both a call and a
    ''' put at that volatility. Each label ends up as the bid-based price, then PriceSeparator, then
    ''' the ask-based price. The empty Catch drops errors, so a failure after the first half leaves
    ''' a label holding only the bid-based part.
    ''' </summary>
    Private Sub EvaluateBsAndIV(ByVal dblActualCallValue As Double, ByVal dblActualPutValue As Double)
        Try
            Dim objcalculator As New MultiLegMW.OptionCalculator
            objcalculator.SpotPrice = Convert.ToDouble(txtSpotPrice.Value)
            objcalculator.StrikePrice = CDbl(txtUserStrikePrice.Text.ToString())
            objcalculator.DividentYield = pnumUserDividendYield
            objcalculator.IntrestRate = pnumUserIntrestRate
            ' The rates here are always the pnumUser values, never the user input boxes.
            objcalculator.TimeToExpiry = CDbl(txtDaysToExpiry.Text.ToString())
            objcalculator.ActualValue = dblActualCallValue

            Dim dblCallimeanvol As Double = 0

            If ContractSelector.OptionType.Contains(StringResources.CallOptionCode()) Then
                dblCallimeanvol = Convert.ToDouble(MultiLegMW.CalculatorUtils.CallVolatility(objcalculator))

            Else
                dblCallimeanvol = Convert.ToDouble(MultiLegMW.CalculatorUtils.PutVolatility(objcalculator))
            End If

            objcalculator.Volatility = dblCallimeanvol
            lblBSValueOfLTP.Text = MultiLegMW.CalculatorUtils.CallPrice(objcalculator).ToString(StringResources.PriceFormat()) + StringResources.PriceSeparator()

            lblPEBSValueOfLTP.Text = MultiLegMW.CalculatorUtils.PutPrice(objcalculator).ToString(StringResources.PriceFormat()) + StringResources.PriceSeparator()

            ' The same calculator is reused, so spot, strike, rates and time are unchanged and
            ' only ActualValue differs for the ask pass.
            objcalculator.ActualValue = dblActualPutValue

            Dim dblsellimeanvol As Double = 0

            If ContractSelector.OptionType.Contains(StringResources.CallOptionCode()) Then
                dblsellimeanvol = Convert.ToDouble(MultiLegMW.CalculatorUtils.CallVolatility(objcalculator))

            Else
                dblsellimeanvol = Convert.ToDouble(MultiLegMW.CalculatorUtils.PutVolatility(objcalculator))
            End If

            objcalculator.Volatility = dblsellimeanvol
            lblBSValueOfLTP.Text = lblBSValueOfLTP.Text + MultiLegMW.CalculatorUtils.CallPrice(objcalculator).ToString(StringResources.PriceFormat())
            lblPEBSValueOfLTP.Text = lblPEBSValueOfLTP.Text + MultiLegMW.CalculatorUtils.PutPrice(objcalculator).ToString(StringResources.PriceFormat())
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' With IsResetCall False, it solves the volatility from the last trade and writes it to
    ''' txtImpliedVolatility; with True it skips that step. Either way, the box value is then read
    ''' back and used for all prices and Greeks. The rate comes from the user box only in user-input
    ''' mode, while the yield is always pnumUserDividendYield.
    ''' </summary>
    Private Sub EvaluateLTAndIV(ByVal dblActualLastTradeValue As Double, Optional ByVal IsResetCall As Boolean = False)
        Try
            Dim objcalculator As New MultiLegMW.OptionCalculator
            objcalculator.SpotPrice = Convert.ToDouble(txtSpotPrice.Value)
            objcalculator.StrikePrice = CDbl(txtUserStrikePrice.Text.ToString())
            objcalculator.DividentYield = pnumUserDividendYield
            If rbtnUserInput.Checked = True Then
                objcalculator.IntrestRate = Convert.ToDouble(txtUserInterestRate.Value)
            Else
                objcalculator.IntrestRate = pnumUserIntrestRate
            End If
            objcalculator.TimeToExpiry = CDbl(txtDaysToExpiry.Text.ToString())
            If Not IsResetCall Then

                objcalculator.ActualValue = dblActualLastTradeValue

                If ContractSelector.OptionType.Contains(StringResources.CallOptionCode()) Then
                    ' Writing the box fires txtImpliedVolatility_ValueChanged, which moves
                    ' trkImpliedVolatility to the rounded value.
                    txtImpliedVolatility.Value = MultiLegMW.CalculatorUtils.CallVolatility(objcalculator)

                Else
                    txtImpliedVolatility.Value = MultiLegMW.CalculatorUtils.PutVolatility(objcalculator)
                End If
            End If
            ' Reading the box back means that in reset mode the volatility the user typed or set
            ' on the track bar is the one used.
            objcalculator.Volatility = Convert.ToDouble(txtImpliedVolatility.Value)
            ' Each result is formatted with PriceFormat or GreekFormat and then turned back into
            ' Decimal, so the number shown is already rounded to that format's precision. Each
            ' UpdateFields call is followed by its matching Invoke update for the same control.
            UpdateFields(lblBSValue, CDec(MultiLegMW.CalculatorUtils.CallPrice(objcalculator).ToString(StringResources.PriceFormat())))
            InvokeUpdateCallValue(lblBSValue)

            UpdateFields(lblPEBSValue, CDec(MultiLegMW.CalculatorUtils.PutPrice(objcalculator).ToString(StringResources.PriceFormat())))
            InvokeUpdatePutValue(lblPEBSValue)

            UpdateFields(txtCallDelta, CDec(MultiLegMW.CalculatorUtils.CallDelta(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdateCallDelta(txtCallDelta)
            UpdateFields(txtPutDelta, CDec(MultiLegMW.CalculatorUtils.PutDelta(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdatePutDelta(txtPutDelta)


            UpdateFields(txtCallGamma, CDec(MultiLegMW.CalculatorUtils.CallGamma(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdateCallGamma(txtCallGamma)
            UpdateFields(txtPutGamma, CDec(MultiLegMW.CalculatorUtils.PutGamma(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdatePutGamma(txtPutGamma)


            UpdateFields(txtCallVega, CDec(MultiLegMW.CalculatorUtils.CallVega(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdateCallVega(txtCallVega)
            UpdateFields(txtPutVega, CDec(MultiLegMW.CalculatorUtils.PutVega(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdatePutVega(txtPutVega)


            UpdateFields(txtCallTheta, CDec(MultiLegMW.CalculatorUtils.CallTheta(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdateCallTheta(txtCallTheta)
            UpdateFields(txtPutTheta, CDec(MultiLegMW.CalculatorUtils.PutTheta(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdatePutTheta(txtPutTheta)

            UpdateFields(txtCallRho, CDec(MultiLegMW.CalculatorUtils.CallRho(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdateCallRho(txtCallRho)
            UpdateFields(txtPutRho, CDec(MultiLegMW.CalculatorUtils.PutRho(objcalculator).ToString(StringResources.GreekFormat())))
            InvokeUpdatePutRho(txtPutRho)
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' The calculate button: prices the call and the put, with their Greeks, from the boxes (spot,
    ''' strike, days to expiry, rate, volatility) without solving the volatility.
    ''' </summary>
    Private Sub btnCalulate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalulate.Click
        ' True skips solving the volatility, so the 0 passed here is never used.
        EvaluateLTAndIV(0, True)
    End Sub

    ''' <summary>
    ''' The bid/ask price labels show NotAvailableText until a quote arrives; every other output
    ''' shows the PriceFormat string itself as a placeholder.
    ''' </summary>
    Private Sub ResetEditableValues()
        lblBSValueOfLTP.Text = StringResources.NotAvailableText()
        lblPEBSValueOfLTP.Text = StringResources.NotAvailableText()
        lblBSValue.Text = StringResources.PriceFormat()
        lblPEBSValue.Text = StringResources.PriceFormat()
        txtCallDelta.Text = StringResources.PriceFormat()
        txtPutDelta.Text = StringResources.PriceFormat()
        txtCallGamma.Text = StringResources.PriceFormat()
        txtPutGamma.Text = StringResources.PriceFormat()
        txtCallVega.Text = StringResources.PriceFormat()
        txtPutVega.Text = StringResources.PriceFormat()
        txtCallTheta.Text = StringResources.PriceFormat()
        txtPutTheta.Text = StringResources.PriceFormat()
        txtCallRho.Text = StringResources.PriceFormat()
        txtPutRho.Text = StringResources.PriceFormat()
    End Sub



    ''' <summary>
    ''' Convert.ToInt32 on a Decimal rounds to the nearest even integer on a tie: 6.5 gives 6 and
    ''' 7.5 gives 8.
    ''' </summary>
    Private Sub txtUserIntrestRate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        trkInterestRate.Value = Convert.ToInt32(Convert.ToDecimal(txtUserInterestRate.Value))
    End Sub

    Private Sub trkInterestRate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' There is no guard, so when the track value changes, the box takes the integer and a
        ' fractional rate is lost. For example, typing 7.3 with the track at 5 moves the track to
        ' 7, and this handler then sets the box to 7. Setting the box back fires the box handler
        ' again, but the track value no longer changes, so the loop stops.
        txtUserInterestRate.Value = trkInterestRate.Value
    End Sub


    Private Sub txtUserDividendYield_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Same rounding and same loss of fractions as the interest-rate pair.
        trkDividendYield.Value = Convert.ToInt32(Convert.ToDecimal(txtUserDividendYield.Value))
    End Sub

    Private Sub trkDividendYield_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        txtUserDividendYield.Value = trkDividendYield.Value
    End Sub


    Private Sub txtSpotPrice_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' A box value outside the track's Minimum to Maximum range makes the assignment throw
        ' ArgumentOutOfRangeException.
        trkSpotPrice.Value = Convert.ToInt32(txtSpotPrice.Value)
    End Sub

    Private Sub trkSpotPrice_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The guard keeps a fractional spot. For example, a box value of 101.4 rounds to 101,
        ' which equals the track, so the box is not reset to 101.
        If Convert.ToInt32(txtSpotPrice.Value) <> trkSpotPrice.Value Then
            txtSpotPrice.Value = trkSpotPrice.Value
        End If
    End Sub


    Private Sub txtImpliedVolatility_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        trkImpliedVolatility.Value = Convert.ToInt32(Convert.ToDecimal(txtImpliedVolatility.Value))
    End Sub

    Private Sub trkImpliedVolatility_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Same guard as the spot pair, so a solved volatility such as 23.6 stays in the box while
        ' the track shows 24.
        If Convert.ToInt32(Convert.ToDecimal(txtImpliedVolatility.Value)) <> trkImpliedVolatility.Value Then
            txtImpliedVolatility.Value = trkImpliedVolatility.Value
        End If
    End Sub


    ''' <summary>
    ''' Opens the aid on a contract given from outside. The key is split on "^": element 1 picks the
    ''' exchange and element 2 the market, and the whole key becomes CurrentTokenString. An empty or
    ''' blank key skips everything except the focus call. A Nothing key throws at Trim, and a key
    ''' with fewer than three parts throws at the index; both are caught and logged.
    ''' </summary>
    Public Sub setExchangeMarket(ByVal pstrKey As String, ByVal pobjContract As Utilities.ContractBase)

        Try

            If (pstrKey.Trim().Length > 0) Then
                mobjContractBase = pobjContract
                Dim arrKeys() As String = pstrKey.Split("^")
                cboExchanges.SelectedItem = UtilityEMS.GetExchangeString(arrKeys(1))
                cboMarkets.SelectedItem = UtilityEMS.GetMarketString(arrKeys(2))

                ' As in btnModify_Click, the old key is unregistered before CurrentTokenString is
                ' replaced, and the new key is registered before the contract details load.
                RegisterForTokens(False, CurrentTokenString)
                RegisterForTokens(pobjContract)

                CurrentTokenString = pstrKey
                RegisterForTokens(True, pstrKey)
                LoadContractDetails(pobjContract)

            End If
            cboExchanges.Focus()

        Catch ex As Exception
            Logger.WriteLog(StringResources.SetExchangeMarketErrorText() & ex.Message)
            Logger.WriteLog(StringResources.SetExchangeMarketErrorText() & ex.StackTrace)
        End Try
    End Sub
#End Region
End Class
