' Drives the graph and virtual-price parts of the option aid form. It resolves the chosen
' contract, moves its market-data token, and fills the strike, expiry and slider limits. It then
' plots theoretical prices and a selected Greek for calls and puts across seven spot levels. The
' virtual-price tab solves an implied volatility from pHistoricalPrice, derives a
' one-standard-deviation band, and uses Excel's NormDist to grade probabilities below, above and
' inside chosen spot levels. LoadOptionGraph and LoadPayoutChart must build the charts before
' LoadPaperResults and LoadPayout bind data to their series by name.
Imports GUI
Imports RecordSplitter
Imports System.Reflection
Imports Utilities
Imports System.Threading
Imports Scripts
Imports System.Text
Imports Infrastructure
Imports Infrastructure.Delegates
Imports System.Windows.Forms
Imports System.Windows.Forms.Keys
Imports System.Windows.Forms.KeyEventArgs
Imports CommonDialog
Imports TickerHelper.clsSymbolInfoHelper
Imports Constants
Imports System.Runtime.InteropServices
Imports Constants.General
Imports LoginBackOfficeIdControl
Imports MultiLegMW
Imports Microsoft.Office.Interop
Imports OnWeb

Partial Public Class frmOptionAid
    Inherits cmpForm
    '---------------------------------------------------------CODE START FOR USER DEFINED VARIABLES AND UTILITY ROUTINES -------------------------------------------------
    ''' <summary>
    ''' While isCallPut is True, changing the Greek button only relabels the charts and does not
    ''' recompute them.
    ''' </summary>
    Dim isCallPut As Boolean
    ''' <summary>
    ''' LoadQuotation writes this price into NumericUpDown7 and also uses it as the actual option
    ''' price from which implied volatility is solved.
    ''' </summary>
    Private pHistoricalPrice As Double
    ''' <summary>
    ''' cmbShareBroker_ItemAdded shows this contract; while it is Nothing, ShowContract fails on its
    ''' first line and only logs.
    ''' </summary>
    Private pObj As ContractBase

    ''' <summary>
    ''' Looks the contract up in symbol info and moves the market-data token to it. The equity
    ''' branch keeps its token in CurrentEQTokenString and the derivative branch in
    ''' CurrentFAOTokenString. The old token goes to UnSubscribeData with False before the lookup
    ''' result is checked, so a failed lookup leaves the old string in place but already released.
    ''' Exceptions are logged and swallowed.
    ''' </summary>
    Private Sub RequestContractQuote(ByVal pContract As ContractBase)
        Try
            If pContract IsNot Nothing Then
                If chkEquity.Checked Then
                    Dim pSecurity As SecurityBase
                    Dim pToken As String = GetValue(OptionSearch.GetInstance.MarketIdColumnName, EMPTY_STRING)
                    Dim pSeg As String = GetValue(OptionSearch.GetInstance.SegmentColumnName, EMPTY_STRING)

                    ' An empty segment column falls back to the general equity segment, so
                    ' GetScript still receives a segment.
                    If String.IsNullOrEmpty(pSeg) Then pSeg = Constants.General.GENERAL_EQ

                    ' ZALVITRO contracts are looked up by Name and other exchanges by Symbol. The same
                    ' split is used for the strike price lookup.
                    If pContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        pSecurity = objSymbolInfo.GetScript(pContract.ExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), pContract.Name, pSeg)
                    Else
                        pSecurity = objSymbolInfo.GetScript(pContract.ExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), pContract.Symbol, pSeg)
                    End If

                    UnSubscribeData(False, CurrentEQTokenString)

                    If pSecurity IsNot Nothing Then
                        ' The token is Id, ExchangeId and MarketId joined by TOKEN_SEPARATOR; the
                        ' derivative token below uses the same layout.
                        CurrentEQTokenString = pSecurity.Id & TOKEN_SEPARATOR & pSecurity.ExchangeId & TOKEN_SEPARATOR & pSecurity.MarketId
                        UnSubscribeData(True, CurrentEQTokenString)
                    End If
                Else

                    Dim pCurrentObj As ContractBase

                    If pContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        ' The instrument name is passed with spaces removed and the expiry as its
                        ' string form; only the ZALVITRO call passes the trailing True flag.
                        pCurrentObj = objSymbolInfo.GetScript(pContract.ExchangeId, CInt(Constants.General.MKT_DERIVATIVE_VALUE), pContract.Name.ToString, pContract.InstrumentName.Replace(" ", "").ToString, pContract.ExpiryDate.ToString, EMPTY_STRING, String.Empty, True)
                    Else
                        pCurrentObj = objSymbolInfo.GetScript(pContract.ExchangeId, CInt(Constants.General.MKT_DERIVATIVE_VALUE), pContract.Symbol, pContract.InstrumentName.Replace(" ", "").ToString, pContract.ExpiryDate.ToString, EMPTY_STRING, String.Empty)
                    End If


                    UnSubscribeData(False, CurrentFAOTokenString)

                    If pCurrentObj IsNot Nothing Then
                        CurrentFAOTokenString = pCurrentObj.Id & TOKEN_SEPARATOR & pCurrentObj.ExchangeId & TOKEN_SEPARATOR & pCurrentObj.MarketId
                        UnSubscribeData(True, CurrentFAOTokenString)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Sending Quote Request." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the contract into cmbShareBroker and the input boxes, then caps the spot controls
    ''' from the exchange's strike list. Days to expiry go to TextBox3, which the pricing charts
    ''' read, and to TextBox4, which the virtual-price band reads. The strike goes to TextBox1 and
    ''' TextBox5, so both tabs start from the same inputs.
    ''' </summary>
    Private Sub ShowContract(ByVal pContract As ContractBase)
        Try
            cmbShareBroker.SetExchangeMarket(pContract.ExchangeId, pContract.MarketId, EMPTY_STRING)
            cmbShareBroker.InstrumentName = pContract.InstrumentName
            cmbShareBroker.Symbol = pContract.Symbol
            cmbShareBroker.ExpiryDate = pContract.DisplayExpiryDate
            cmbShareBroker.DisplayStrikePrice = pContract.DisplayStrikePrice

            If cmbShareBroker.ExpiryDate IsNot Nothing Then
                ' When the combo has no expiry this is skipped, and the previous day counts stay
                ' in place.
                TextBox3.Text = CalculatorUtils.CalculateDay(CDate(cmbShareBroker.ExpiryDate))
                TextBox4.Text = TextBox3.Text
            End If

            TextBox1.Text = cmbShareBroker.DisplayStrikePrice.ToString
            TextBox5.Text = TextBox1.Text

            cmbShareBroker.OptionType = pContract.OptionType

            Dim strPrices As String()
            If cmbShareBroker.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                strPrices = objSymbolInfo.GetStrikePrices(pContract.ExchangeId, pContract.Name, pContract.InstrumentName, pContract.ExpiryDate, pContract.MarketId, True)
            Else
                strPrices = objSymbolInfo.GetStrikePrices(pContract.ExchangeId, pContract.Symbol, pContract.InstrumentName, pContract.ExpiryDate, pContract.MarketId, False)
            End If

            ' The last entry of the returned strike list becomes the maximum; an empty list leaves
            ' every maximum unchanged.
            If strPrices.Length > 0 Then
                SetupSpotPrices(CLng(strPrices(strPrices.Length - 1)))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in sending quotation request For the contract." & ex.Message)
            Logger.WriteLog("Error in sending quotation request For the contract." & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Gives six spinner and slider pairs the same maximum, so a value mirrored from one control to
    ''' its partner stays in range. NumericUpDown and TrackBar both throw when Value is set above
    ''' Maximum.
    ''' </summary>
    Private Sub SetupSpotPrices(ByVal spot As Int64)
        spot = spot

        nudTableStartSpot.Maximum = spot
        TrackBar15.Maximum = spot

        nupSpotLTP.Maximum = spot
        TrackBar4.Maximum = spot

        nupLTPnewlowestSpot.Maximum = spot
        TrackBar5.Maximum = spot

        nupLTPnewHighestspot.Maximum = spot
        NumericUpDown11.Maximum = spot

        NumericUpDown7.Maximum = spot
        NumericUpDown3.Maximum = spot

        NumericUpDown9.Maximum = spot
        TrackBar14.Maximum = spot

    End Sub
    ''' <summary>
    ''' Passing True enables all ten source inputs together and False disables them.
    ''' </summary>
    Private Sub LockSourceControls(ByVal lock As Boolean)
        nudTableStartSpot.Enabled = lock
        TrackBar15.Enabled = lock
        TextBox1.Enabled = lock
        TextBox6.Enabled = lock
        NumericUpDown8.Enabled = lock
        TextBox2.Enabled = lock
        NumericUpDown2.Enabled = lock
        NumericUpDown5.Enabled = lock
        NumericUpDown17.Enabled = lock
        NumericUpDown18.Enabled = lock
    End Sub
    ''' <summary>
    ''' Checking RadioButton11 disables the source inputs and clears IsManualChecked; unchecking it
    ''' re-enables them and sets the flag, so the flag follows whether those inputs are editable.
    ''' </summary>
    Private Sub RadioButton11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RadioButton11.Checked Then
            LockSourceControls(False)
            IsManualChecked = False
        Else
            LockSourceControls(True)
            IsManualChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the spot-dependent views after nudTableStartSpot changes. An empty strike
    ''' (TextBox1) or day count (TextBox3) sets a reason, and a message replaces the refresh; the
    ''' mirroring into NumericUpDown4 or TrackBar1 still runs first. Otherwise HighestGraphSection,
    ''' PopulateTables, LoadPaperResults and LoadPayout run in that order inside one Try, so a
    ''' failure skips the later steps and is logged.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim reason As String = EMPTY_STRING
        If TextBox1.Text = EMPTY_STRING AndAlso Not TextBox1.Text.Length > 0 Then
            reason = "Strike Price value for the contract is not updated"
        ElseIf TextBox3.Text = EMPTY_STRING AndAlso Not TextBox3.Text.Length > 0 Then
            reason = "Strike Price value for the contract is not updated"
        End If

        ' rbtnPoints picks which control mirrors the start spot; the value is read back through
        ' CDbl, which throws on non-numeric text.
        If rbtnPoints.Checked Then
            NumericUpDown4.Text = nudTableStartSpot.Value.ToString
            nudTableStartSpot.Value = CDbl(NumericUpDown4.Text.ToString)
        Else
            TrackBar1.Text = nudTableStartSpot.Value.ToString
            nudTableStartSpot.Value = CDbl(TrackBar1.Text.ToString)
        End If

        If reason = EMPTY_STRING Then
            Try
                HighestGraphSection()
                PopulateTables(0, True)
                LoadPaperResults()
                LoadPayout()
            Catch ex As Exception
                Logger.WriteLog("Error in Changing Default value of Spot Price." & ex.StackTrace)
                Logger.WriteLog("Error in Changing Default value of Spot Price." & ex.Message)
            End Try

        Else
            MsgBox("Opertion not Allowed as Reason : " + reason)
        End If

    End Sub
    ''' <summary>
    ''' Closing releases CurrentTokenString and clears the reference only when CurrentOptionAid is
    ''' set, so a repeated close event does nothing more.
    ''' </summary>
    Private Sub frmOptionAid_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If CurrentOptionAid IsNot Nothing Then
            UnSubscribeData(False, CurrentTokenString)
            CurrentOptionAid = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Closes the form when Escape is released.
    ''' </summary>
    Private Sub frmOptionAid_KeyUP(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' HighestGraphSection runs first; then ShowContract refreshes the contract fields and spot
    ''' maxima from pObj.
    ''' </summary>
    Private Sub cmbShareBroker_ItemAdded(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HighestGraphSection()
        ShowContract(pObj)
    End Sub
#Region "Graph"
    ''' <summary>
    ''' Builds the call price chart (chartTable) and the put price chart (chartTable2). Each gets
    ''' its control setup, one named chart area and one series placed in that area. LoadPaperResults
    ''' looks up the series names GRAPH_CONTROLPLUS1 and GRAPH_CONTROLCALL1, so this must run before
    ''' it.
    ''' </summary>
    Private Sub LoadOptionGraph()
        Try
            Dim series, series3 As DataVisualization.Charting.Series
            Dim pChart As DataVisualization.Charting.Chart = chartTable
            SetupChartControl(pChart)
            SetupCallPriceChart(pChart)

            pChart = chartTable2
            SetupChartControl(pChart)
            SetupPutPriceChart(pChart)

            chartTable.ChartAreas.Add(GRAPH_CONTROLPLUS)
            chartTable2.ChartAreas.Add(GRAPH_CONTROLCALL)

            series = New DataVisualization.Charting.Series
            series.Name = GRAPH_CONTROLPLUS1
            series.ChartArea = GRAPH_CONTROLPLUS
            chartTable.Series.Add(series)

            series3 = New DataVisualization.Charting.Series
            series3.Name = GRAPH_CONTROLCALL1
            series3.ChartArea = GRAPH_CONTROLCALL
            chartTable2.Series.Add(series3)
        Catch ex As Exception
            Logger.WriteLog("Error in Creating Graph." & ex.Message)
            Logger.WriteLog("Error in Creating Graph." & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Plots theoretical call and put prices at seven spots, from 6% below to 6% above
    ''' nudTableStartSpot in 2% steps. Inputs are the strike from TextBox1, days from TextBox3 and
    ''' volatility from NumericUpDown5. One OptionCalculator is reused, and only its SpotPrice
    ''' changes per point.
    ''' </summary>
    Private Sub LoadPaperResults()
        Try
            Dim I As Integer
            Dim ArrX(6) As Integer
            Dim ArrY(6) As Double
            Dim ArrCPY(6) As Double
            Dim SpotStep As Integer = -6
            Dim SpotPrice As Integer = System.Convert.ToInt32(nudTableStartSpot.Value)

            Dim objclass As New OptionCalculator
            objclass.StrikePrice = CDbl(TextBox1.Text.ToString)
            objclass.DividentYield = DividentYield
            objclass.IntrestRate = rateIntrest
            objclass.TimeToExpiry = CDbl(TextBox3.Text.ToString)
            objclass.Volatility = System.Convert.ToDouble(NumericUpDown5.Value)

            For I = 0 To 6
                ' SpotStep / 100 is floating-point division, and the sum is rounded into an
                ' Integer. A start spot of 1000 gives 940, 960, 980, 1000, 1020, 1040, 1060; a
                ' start of 1005 gives 944.7 first, rounded to 945.
                Dim Columnspot As Integer = SpotPrice + SpotPrice * (SpotStep / 100)
                ArrX(I) = Columnspot
                objclass.SpotPrice = Columnspot
                ArrY(I) = CalculatorUtils.CallPrice(objclass)
                ArrCPY(I) = CalculatorUtils.PutPrice(objclass)
                SpotStep += 2
            Next

            If chartTable.Series(GRAPH_CONTROLPLUS1) IsNot Nothing AndAlso chartTable2.Series(GRAPH_CONTROLCALL1) IsNot Nothing Then
                ' DataBindXY replaces the series' points with the seven pairs, so no clearing is
                ' needed between refreshes.
                chartTable.Series(GRAPH_CONTROLPLUS1).Points.DataBindXY(ArrX, ArrY)
                chartTable2.Series(GRAPH_CONTROLCALL1).Points.DataBindXY(ArrX, ArrCPY)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Creating Graph for Theoritical pricing" & ex.Message)
            Logger.WriteLog("Error in Creating Graph for Theoritical pricing" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the Greek charts the same way as LoadOptionGraph. ChartPayout holds the call series
    ''' GRAPH_PAYOUTCALL1 in area CH_PAYOFF, and ChartRisk holds the put series GRAPH_PAYOUTCALL3 in
    ''' area GRAPH_PAYOUTCALL. LoadPayout needs both series to exist.
    ''' </summary>
    Private Sub LoadPayoutChart()
        Try
            Dim series, series2 As DataVisualization.Charting.Series
            Dim pChart As DataVisualization.Charting.Chart = ChartPayout
            SetupChartControl(pChart)
            Setuppayoutchart(pChart)

            pChart = ChartRisk
            SetupChartControl(pChart)
            SetupRiskChart(pChart)

            ChartPayout.ChartAreas.Add(CH_PAYOFF)
            ChartRisk.ChartAreas.Add(GRAPH_PAYOUTCALL)


            series = New DataVisualization.Charting.Series
            series.Name = GRAPH_PAYOUTCALL1
            series.ChartArea = CH_PAYOFF
            ChartPayout.Series.Add(series)


            series2 = New DataVisualization.Charting.Series
            series2.Name = GRAPH_PAYOUTCALL3
            series2.ChartArea = GRAPH_PAYOUTCALL
            ChartRisk.Series.Add(series2)

        Catch ex As Exception
            Logger.WriteLog("Error in Creating Graph." & ex.Message)
            Logger.WriteLog("Error in Creating Graph." & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same seven-spot grid and inputs as LoadPaperResults but plots one Greek for calls
    ''' and puts. The Greek is the first checked of rbtnDelta, rbtnGamma, rbtnVega, rbtnTheta and
    ''' rbtnRho.
    ''' </summary>
    Private Sub LoadPayout()
        Try
            Dim I As Integer
            Dim ArrX(6) As Integer
            Dim ArrY(6) As Double
            Dim ArrCPY(6) As Double
            Dim SpotStep As Integer = -6
            Dim SpotPrice As Integer = System.Convert.ToInt32(nudTableStartSpot.Value)

            Dim objclass As New OptionCalculator
            objclass.StrikePrice = CDbl(TextBox1.Text.ToString)
            objclass.DividentYield = DividentYield
            objclass.IntrestRate = rateIntrest
            objclass.TimeToExpiry = CDbl(TextBox3.Text.ToString)
            objclass.Volatility = System.Convert.ToDouble(NumericUpDown5.Value)

            For I = 0 To 6
                Dim Columnspot As Integer = SpotPrice + SpotPrice * (SpotStep / 100)
                ArrX(I) = Columnspot
                objclass.SpotPrice = Columnspot
                ' If none of the five buttons is checked, both arrays keep their zero defaults and
                ' flat lines are plotted.
                If rbtnDelta.Checked Then
                    ArrY(I) = CalculatorUtils.CallDelta(objclass)
                    ArrCPY(I) = CalculatorUtils.PutDelta(objclass)
                ElseIf rbtnGamma.Checked Then
                    ArrY(I) = CalculatorUtils.CallGamma(objclass)
                    ArrCPY(I) = CalculatorUtils.PutGamma(objclass)
                ElseIf rbtnVega.Checked Then
                    ArrY(I) = CalculatorUtils.CallVega(objclass)
                    ArrCPY(I) = CalculatorUtils.PutVega(objclass)
                ElseIf rbtnTheta.Checked Then
                    ArrY(I) = CalculatorUtils.CallTheta(objclass)
                    ArrCPY(I) = CalculatorUtils.PutTheta(objclass)
                ElseIf rbtnRho.Checked Then
                    ArrY(I) = CalculatorUtils.CallRho(objclass)
                    ArrCPY(I) = CalculatorUtils.PutRho(objclass)
                End If
                SpotStep += 2
            Next

            If ChartPayout.Series(GRAPH_PAYOUTCALL1) IsNot Nothing AndAlso ChartRisk.Series(GRAPH_PAYOUTCALL3) IsNot Nothing Then
                ChartPayout.Series(GRAPH_PAYOUTCALL1).Points.DataBindXY(ArrX, ArrY)
                ChartRisk.Series(GRAPH_PAYOUTCALL3).Points.DataBindXY(ArrX, ArrCPY)
            End If
        Catch ex As Exception
            Logger.WriteLog("Graph of Payout" & ex.Message)
            Logger.WriteLog("Graph of Payout" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads all five Greek buttons rather than the sender, so the result is the same whichever
    ''' button raised the event. The call caption goes to lbTable2 and the put caption to Label11.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rbtnDelta.Checked = True Then
            lbTable2.Text = GRAPH_DELTA
            Label11.Text = GRAPH_PUTDELTA
        ElseIf rbtnGamma.Checked Then
            lbTable2.Text = GRAPH_GAMMA
            Label11.Text = GRAPH_PUTGAMMA
        ElseIf rbtnVega.Checked Then
            lbTable2.Text = GRAPH_VEGA
            Label11.Text = GRAPH_PUTVEGA
        ElseIf rbtnTheta.Checked Then
            lbTable2.Text = GRAPH_THETA
            Label11.Text = GRAPH_PUTTHETA
        ElseIf rbtnRho.Checked Then
            lbTable2.Text = GRAPH_RHO
            Label11.Text = GRAPH_PUTRHO
        End If

        If Not isCallPut Then
            LoadPayout()
        End If
    End Sub
#End Region

#Region "Virtual Price Row"

    ''' <summary>
    ''' A finished cell edit recalculates only when the vPaper tab is selected. LoadQuotation must
    ''' run first because it writes the volatility and spot band that CalculateField reads. On any
    ''' other tab the edit only clears IsManualChecked.
    ''' </summary>
    Private Sub dtgvSuggestedVirtualPrice_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If tcVirtualPrice.SelectedTab IsNot Nothing AndAlso tcVirtualPrice.SelectedTab.Text = vPaper.Text Then
                LoadQuotation()
                IsManualChecked = True
                CalculateField(Nothing, Nothing)
            Else
                IsManualChecked = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in calculating virtual price." & ex.Message)
            Logger.WriteLog("Error in calculating virtual price." & ex.StackTrace)
        End Try
    End Sub
    Private Sub lnkLastPrice_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If cmbShareBroker.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            ' NSE uses Symbol, while ZALVITRO, NCDEX and MCX use Name. Other exchanges send no request.
            RequestLastPrice(cmbShareBroker.CurrentContract.Name)
        ElseIf cmbShareBroker.ExchangeId = Constants.General.EX_NSE_VALUE Then
            RequestLastPrice(cmbShareBroker.CurrentContract.Symbol)
        ElseIf cmbShareBroker.ExchangeId = Constants.General.EX_NCDEX_VALUE Then
            RequestLastPrice(cmbShareBroker.CurrentContract.Name)
        ElseIf cmbShareBroker.ExchangeId = Constants.General.EX_MCX_VALUE Then
            RequestLastPrice(cmbShareBroker.CurrentContract.Name)
        End If
    End Sub
    ''' <summary>
    ''' Sends a single-value request carrying the trimmed symbol and parses the reply with
    ''' RecordHelper. No Try here or in the link handler, so a failed request or a non-numeric field
    ''' raises out of both.
    ''' </summary>
    Private Sub RequestLastPrice(ByVal symbol As String)
        Dim arrKeys(2) As String
        Dim arrValues(2) As String
        arrKeys(0) = ""
        arrValues(0) = symbol.Trim()
        Dim strResponse As String = SendRequest("", arrKeys, arrValues, False, Nothing, False, EMPTY_STRING)
        Dim pRecord As New RecordHelper(strResponse)
        ' The first field is read as a status code. Above zero, it is shown as an error with field
        ' 1 as the message. Otherwise field 1 becomes TextBox2's value.
        If CInt(pRecord.getField(0, 0)) > 0 Then
            MyMessage.Show(pRecord.getField(0, 1), AppTitle, Text, CustomDialogIcons.Error)
        Else
            TextBox2.Value = CDec(pRecord.getField(0, 1))
        End If
    End Sub
    ''' <summary>
    ''' Colours the label by the direction of change before writing the new value. It turns red when
    ''' the new value is below the shown number and green when it is above. The colour stays when
    ''' they are equal or when the label is blank or not numeric. Text is assigned only when it
    ''' differs, and any exception is ignored.
    ''' </summary>
    Private Sub SetLabelValue(ByRef lblValue As Label, ByVal value As Decimal)
        Try
            If Not String.IsNullOrWhiteSpace(lblValue.Text) AndAlso IsNumeric(lblValue.Text) Then
                If CDec(lblValue.Text) > value Then
                    lblValue.ForeColor = Color.Red
                ElseIf CDec(lblValue.Text) < value Then
                    lblValue.ForeColor = Color.Green
                End If
            End If
            If lblValue.Text <> CStr(value) Then
                lblValue.Text = CStr(value)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the virtual-price probability view from nupSpotLTP, nupVolPercentageLTP, the two band
    ''' spots and the days in TextBox4, then passes six 41-point curves to SetLTP. The first input
    ''' that is zero or negative stops the run with a message; checks go in the order spot,
    ''' volatility, lowest spot, highest spot. The Excel application is created before validation,
    ''' so Excel interop must be available even for rejected input.
    ''' </summary>
    Private Sub CalculateField(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim reason As String = EMPTY_STRING
        Dim spotstdDev As Double
        Dim colStartPoint As Integer = -4
        Dim colEndPoint As Integer = 4
        Dim largespot, lowspot, spotLTP As Double
        ' xseriessize splits each range into 40 steps, matching the 41 slots (0 to 40) of each
        ' array.
        Const xseriessize As Double = 40
        Dim arrspot(40) As Double
        Dim arrcompareprob(40) As Double
        Dim arrprobnext(40) As Double
        Dim arrputcompareprob(40) As Double
        Dim arrputprobnext(40) As Double
        Dim arrcallcompareprob(40) As Double
        Dim arrcalloptionprob(40) As Double

        Dim xls As New Excel.Application


        Try
            If nupSpotLTP.Value <= 0 Then
                reason = "Spot Price entered is Negative"
            ElseIf nupVolPercentageLTP.Value <= 0 Then
                reason = "Volatality Percentage entered is Negative Or Zero"
            ElseIf nupLTPnewlowestSpot.Value <= 0 Then
                reason = "New Lowest Spot Price for the Underlying is Negative Or Zero"
            ElseIf nupLTPnewHighestspot.Value <= 0 Then
                reason = "New Highest Spot Price for the Underlying is Negative Or Zero"
            End If

            If reason <> EMPTY_STRING Then
                MsgBox("Opertion not Allowed as Reason : " + reason)
                Exit Sub
            End If

            Try
                spotLTP = Convert.ToDouble(nupSpotLTP.Value)
                ' One standard deviation of spot over the period is spot × volatility % × √(days /
                ' 365). Spot 1000, 20% and 365 days give 1000 × 0.2 × 1 = 200.
                spotstdDev = spotLTP * (nupVolPercentageLTP.Value / 100) * Math.Sqrt(Convert.ToDouble(TextBox4.Text) / 365)
                ' A zero day count gives a zero deviation, which NormDist rejects, so 1 is used
                ' instead.
                If spotstdDev = 0 Then
                    spotstdDev = 1
                End If

                ' largespot takes the lowest-spot control and lowspot the highest-spot control;
                ' the put curve below ends at largespot and the call curve ends at lowspot.
                largespot = Convert.ToDouble(nupLTPnewlowestSpot.Value)
                lowspot = Convert.ToDouble(nupLTPnewHighestspot.Value)

                ' The central curve runs from −4 to +4 deviations in steps of 8 / 40 = 0.2. With
                ' spot 1000 and σ 200 its x values go 200, 240, … 1800, and NormDist with False
                ' returns the density at each.
                arrspot(0) = colStartPoint
                arrcompareprob(0) = arrspot(0) * spotstdDev + spotLTP
                arrprobnext(0) = xls.WorksheetFunction.NormDist(arrcompareprob(0), spotLTP, spotstdDev, False)


                ' The put curve starts at −4σ and the call curve at +4σ. Each step adds one
                ' fortieth of the distance to the curve's end spot, so index 40 lands exactly on
                ' it. With σ 200 and a lowest spot of 800, the put x values run from 200 to 800 in
                ' steps of 15.
                arrputcompareprob(0) = colStartPoint * spotstdDev + spotLTP
                arrputprobnext(0) = xls.WorksheetFunction.NormDist(arrputcompareprob(0), spotLTP, spotstdDev, False)

                arrcallcompareprob(0) = colEndPoint * spotstdDev + spotLTP
                arrcalloptionprob(0) = xls.WorksheetFunction.NormDist(arrcallcompareprob(0), spotLTP, spotstdDev, False)

                For i As Integer = 1 To arrspot.Length - 1
                    arrspot(i) = ((colEndPoint - colStartPoint) / xseriessize) + arrspot(i - 1)
                    arrcompareprob(i) = arrspot(i) * spotstdDev + spotLTP
                    arrprobnext(i) = xls.WorksheetFunction.NormDist(arrcompareprob(i), spotLTP, spotstdDev, False)

                    '--------------------------------put option ------------------------------------------------
                    arrputcompareprob(i) = ((largespot - arrputcompareprob(0)) / xseriessize) + arrputcompareprob(i - 1)
                    arrputprobnext(i) = xls.WorksheetFunction.NormDist(arrputcompareprob(i), spotLTP, spotstdDev, False)

                    '------------------------------Call option----------------------------------------------------
                    arrcallcompareprob(i) = arrcallcompareprob(i - 1) + ((lowspot - arrcallcompareprob(0)) / xseriessize)
                    arrcalloptionprob(i) = xls.WorksheetFunction.NormDist(arrcallcompareprob(i), spotLTP, spotstdDev, False)

                Next

                ' A failure in the label updates below is logged, and SetLTP still runs
                ' afterwards.
                Try
                    ' Seven labels show spot at −3σ through +3σ; spot 1000 with σ 200 gives 400
                    ' through 1600.
                    lbSpotLTP3stepdn.Text = (-3 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTP2stepdn.Text = (-2 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTP1stepdn.Text = (-1 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTPcurrent.Text = (0 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTP1stepup.Text = (1 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTP2stepUp.Text = (2 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbSpotLTP3spUp.Text = (3 * spotstdDev + spotLTP).ToString(Constants.General.FOURDECIMALFORMAT)

                    lbprobnewLowestSpotlevel.Text = STRING_FORMAT + nupLTPnewlowestSpot.Value.ToString(Constants.General.FOURDECIMALFORMAT)
                    ' Cumulative NormDist (True) at the lowest spot gives the chance of ending
                    ' below it, shown in tbLTPnewHighestProbability. One minus the cumulative
                    ' value at the highest spot gives the chance above, shown in
                    ' tbLTPnewLowestProbability, and the band box gets the remainder. Spot 1000, σ
                    ' 200 and a band of 800 to 1200 give about 15.8655 for each side and 68.269
                    ' inside.
                    tbLTPnewHighestProbability.Text = (xls.WorksheetFunction.NormDist(CDbl(nupLTPnewlowestSpot.Value), spotLTP, spotstdDev, True) * 100).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbProbnewHighestSpotlevel.Text = STRING_SET + nupLTPnewHighestspot.Value.ToString(Constants.General.FOURDECIMALFORMAT)
                    tbLTPnewLowestProbability.Text = ((1 - xls.WorksheetFunction.NormDist(CDbl(nupLTPnewHighestspot.Value), spotLTP, spotstdDev, True)) * 100).ToString(Constants.General.FOURDECIMALFORMAT)
                    lbLTPBand.Text = STRING_CONDITION + nupLTPnewlowestSpot.Value.ToString(Constants.General.FOURDECIMALFORMAT) + STRING_AND + nupLTPnewHighestspot.Value.ToString(Constants.General.FOURDECIMALFORMAT)
                    tbLTPProbbablility.Text = CStr(100 - (Convert.ToDouble(tbLTPnewHighestProbability.Text) + Convert.ToDouble(tbLTPnewLowestProbability.Text)))
                Catch ex As Exception
                    Logger.WriteLog("Error in calculating virtual price." & ex.Message)
                End Try
                ' SetLTP receives x and density pairs for the central, put and call curves, in
                ' that order.
                SetLTP(arrcompareprob, arrprobnext, arrputcompareprob, arrputprobnext, arrcallcompareprob, arrcalloptionprob)
            Catch ex As Exception
                Logger.WriteLog("Error in calculating virtual price." & ex.Message)
                Logger.WriteLog("Error in calculating virtual price." & ex.StackTrace)
            End Try
        Catch ex As Exception
            Logger.WriteLog("Error in calculating virtual price." & ex.Message)
            Logger.WriteLog("Error in calculating virtual price." & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Solves implied volatility from pHistoricalPrice at the current start spot, strike and days.
    ''' It uses the call solver when OptionType contains OPTION_TYPE_CALL and the put solver
    ''' otherwise. The result fills nupVolPercentageLTP and a one-deviation band around nupSpotLTP.
    ''' Any exception, such as a value outside a control's range, is swallowed and can leave later
    ''' controls unchanged.
    ''' </summary>
    Private Sub LoadQuotation()
        Try
            Dim pCalc As New OptionCalculator
            pCalc.SpotPrice = Convert.ToDouble(nudTableStartSpot.Value)
            ' Strike and days are assigned from text and converted implicitly, so non-numeric text
            ' throws here.
            pCalc.StrikePrice = TextBox1.Text.ToString
            pCalc.DividentYield = DividentYield
            pCalc.IntrestRate = rateIntrest
            pCalc.TimeToExpiry = TextBox3.Text.ToString()

            NumericUpDown7.Value = pHistoricalPrice
            pCalc.ActualValue = pHistoricalPrice
            Dim impvol As Double = 0
            If cmbShareBroker.OptionType.Contains(OPTION_TYPE_CALL) Then
                impvol = CalculatorUtils.CallVolatility(pCalc)

            Else
                impvol = CalculatorUtils.PutVolatility(pCalc)
            End If

            nupVolPercentageLTP.Value = impvol

            ' The half-width of this band is spot × implied volatility % × √(TimeToExpiry / 365),
            ' with the days as entered in TextBox3.
            Dim slsedge As Double = (nupSpotLTP.Value * (impvol / 100)) * Math.Sqrt(pCalc.TimeToExpiry / 365)

            ' Spot 1000, implied volatility 20% and 91.25 days give 1000 × 0.2 × 0.5 = 100, so the
            ' band is 900 to 1100.
            nupLTPnewlowestSpot.Value = nupSpotLTP.Value - slsedge
            nupLTPnewHighestspot.Value = nupSpotLTP.Value + slsedge
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Computes the same band as LoadQuotation but centres it on NumericUpDown7, with the
    ''' volatility already in nupVolPercentageLTP and the days from TextBox4. Convert.ToInt32 fails
    ''' on fractional or empty text, and that exception is swallowed.
    ''' </summary>
    Private Sub CalculateLowHighLTP()
        Try
            Dim slsedge As Double = (NumericUpDown7.Value * (nupVolPercentageLTP.Value / 100)) * Math.Sqrt(Convert.ToInt32(TextBox4.Text) / 365)

            nupLTPnewlowestSpot.Value = NumericUpDown7.Value - slsedge
            nupLTPnewHighestspot.Value = NumericUpDown7.Value + slsedge

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each spinner and slider pair below mirrors the other. Convert.ToInt32 rounds the Decimal to
    ''' the nearest integer, ties to even, for the slider. The echo stops because setting an equal
    ''' value raises no further ValueChanged.
    ''' </summary>
    Private Sub nupSpotLTP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrackBar4.Value = Convert.ToInt32(nupSpotLTP.Value)
    End Sub
    Private Sub TrackBar4_scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        nupSpotLTP.Value = TrackBar4.Value
    End Sub
    Private Sub NumericUpDown14_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrackBar13.Value = Convert.ToInt32(NumericUpDown14.Value)
    End Sub
    Private Sub TrackBar13_scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NumericUpDown14.Value = TrackBar13.Value
    End Sub

    Private Sub NumericUpDown12_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrackBar3.Value = Convert.ToInt32(NumericUpDown12.Value)
    End Sub
    Private Sub TrackBar3_scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NumericUpDown12.Value = TrackBar3.Value
    End Sub
    ''' <summary>
    ''' TrackBar2 holds whole percentages, so moving it writes a whole number back and drops any
    ''' fractional volatility set by LoadQuotation.
    ''' </summary>
    Private Sub nupVolPercentageLTP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrackBar2.Value = Convert.ToInt32(nupVolPercentageLTP.Value)
    End Sub
    Private Sub TrackBar2_scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        nupVolPercentageLTP.Value = TrackBar2.Value
    End Sub
#End Region

End Class
