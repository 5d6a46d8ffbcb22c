' Collects the settings for slicing one order (the contract, volume, limit, trigger and minimum
' prices, time window and interval) and turns them into order-entry objects. Changing the exchange
' or market swaps between the equity panel and the derivatives panel.
' FillControlsAccordingToExchangeAndMarket first wipes the private fields through ClearVariables
' and then reads the current control values back into them. The script is looked up either in the
' currency/commodity controller or in the cached contract data, and that lookup also sets the last
' traded price and the board lot. PrepareOrderEntries wraps each order info for the script in a
' cash or derivatives entry, and the CallInitOrderEntry overloads fill that entry in. Shared
' helpers map frequency, pro/client and schedule status between display text and codes.
Imports System.ComponentModel
Imports System.Management
Imports System.Threading

Imports BOLT
Imports CommonDialog

Imports Constants
Imports Utilities

Imports UserControls
Imports BOLT.MyColorConfiguration
Imports GUI
Imports Infrastructure


Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

    ''Important variables
    Private m_strExchange As String
    ''' <summary>
    ''' The exchange and market ids persist across ClearVariables. They are the key parts that
    ''' select which script and which panel apply.
    ''' </summary>
    Private m_lngExchangeId As Integer
    Private m_strMarket As String
    Private m_lngMarketID As Integer
    Private m_strSymbol As String
    Private m_strSeries As String
    Private m_strInstrumentName As String
    Private m_strLongExpiryDateForScript As String
    Private m_strExpiryDate As String
    Private m_strActualStrikePrice As String
    Private m_strOptionType As String
    ''' <summary>
    ''' Id of the resolved script. It stays 0 when no script is found, and it forms the first part
    ''' of the order-detail key.
    ''' </summary>
    Private m_lngScriptCode As Long
    ''' <summary>
    ''' Holds the order-detail key, not a server reply. It is built as script id, separator,
    ''' exchange id, separator, market id.
    ''' </summary>
    Private m_strOrderDetailResponse As String
    ''' <summary>
    ''' The resolved script. ClearVariables sets it to Nothing, and order entries are prepared only
    ''' while it is set.
    ''' </summary>
    Private m_iScript As Utilities.IScript
    ''' <summary>
    ''' Cash or derivatives order entries built by PrepareOrderEntries, one for each order info of
    ''' the selected script.
    ''' </summary>
    Private m_arrOrderDetails As ArrayList
    Private m_strBackOfficeID As String
    Private m_blnProClient As Boolean
    Private m_strBookType As String
    Private m_strProductCode As String
    ''' <summary>
    ''' Filled from the volume box and used as the Volume of cash order entries.
    ''' </summary>
    Private m_lngMinimumQuality As Long
    Private m_lngMinimumFill As Long
    ''' <summary>
    ''' Board lot of the resolved script. It is 0 when no script is found.
    ''' </summary>
    Private m_lngBoardLot As Integer
    Private m_strSlicingType As String
    Private m_strPriceType As String
    Private m_decTriggerPrice As Decimal
    Private m_decLimitPrice As Decimal
    Private m_decMinimumPrice As Decimal
    Private m_decLastTradedPrice As Decimal
    Private m_dtmStartDateAndTime As System.DateTime
    Private m_dtmEndDateAndTime As System.DateTime
    ''' <summary>
    ''' Slicing interval in seconds, summed from the hour, minute and second spinners by
    ''' GetDurationInterval.
    ''' </summary>
    Private m_lngFrequency As Long
    ''' <summary>
    ''' ClearVariables does not reset this field, so FillControlsAccordingToExchangeAndMarket writes
    ''' 0 explicitly when the delay box is blank.
    ''' </summary>
    Private m_lngDelayTime As Long

    ''' <summary>
    ''' The slicing worker thread. The Stop button aborts it only while it is alive.
    ''' </summary>
    Private m_threadOrderSlicing As Thread
    ''' <summary>
    ''' Shared flag that PrepareOrderEntries copies into the shared flag of the same name on
    ''' CashOrderEntry before each cash entry is built.
    ''' </summary>
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean
    ''' <summary>
    ''' When set, and the ZALRORO control is visible, the Pro box starts ticked on load.
    ''' </summary>
    Public Shared DefaultProClient As Boolean

    Private m_intNoOfRecordStored As Integer

    Private m_bllIsGenerated As Boolean
    ''' <summary>
    ''' Series list fetched once from cached contract data and reused on later switches to the
    ''' equity market.
    ''' </summary>
    Private m_arrSeries As String()

    ''' <summary>
    ''' Win32 SetFocus imported through P/Invoke. It gives focus to the window handle passed in and
    ''' returns the handle that had focus before.
    ''' </summary>
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As System.IntPtr) As System.IntPtr

    ''' <summary>
    ''' Handles a market pick. It shows the equity panel or the derivatives panel and records the
    ''' new market id.
    ''' </summary>
    Private Sub OnCmbMarktSelected(sender As Object, e As EventArgs)
        m_strMarket = cmbMarket.Text
        Dim lngMarketId As Integer = ApplicationStartup.objUtilityEMS.GetMarketId(m_strMarket)

        ' Picking the market that is already current returns early, so the panels and choice lists
        ' are not rebuilt.
        If lngMarketId = m_lngMarketID Then
            Exit Sub
        End If

        If (lngMarketId = Constants.General.MKT_EQUITY_VALUE) Then
            CashOrderSliceControl.Visible = True
            pnlFOOrderSlice.Visible = False

            ' Series are fetched only when the cache is missing or empty, so the contract-data
            ' query runs at most once while it returns a non-empty list.
            If m_arrSeries Is Nothing OrElse m_arrSeries.Length = 0 Then
                m_arrSeries = ApplicationStartup.CachedContractData.GetDistinctSeries(False)
            End If

            ' The symbol list depends on the exchange: the ZALVITRO list for that exchange id, the
            ' NSE list for any other.
            If m_lngExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                cmbSymbol.Choices = ApplicationStartup.ZALVITROScripOptions
            Else
                cmbSymbol.Choices = ApplicationStartup.NSESymbolOptions
            End If

            Me.cmbSeries.Choices = m_arrSeries
            Me.cmbSeries.SelectedIndex = 0
        Else
            CashOrderSliceControl.Visible = False
            pnlFOOrderSlice.Visible = True

            ' For non-equity markets the derivatives control is pointed at the current exchange
            ' and the new market, and its first instrument is preselected.
            FOOrderSliceControl.SetExchangeMarket(m_lngExchangeId, lngMarketId, Utilities.CommonFunctions.UtilityEmptyString)
            FOOrderSliceControl.SelectFirstInstrumentName()
        End If

        ' The stored id is taken again from the combo itself rather than reusing lngMarketId. The
        ' early-exit test above compares against this value on the next pick.
        m_lngMarketID = ApplicationStartup.objUtilityEMS.GetMarketId(cmbMarket)
    End Sub

    ''' <summary>
    ''' Turns the four input group boxes on or off together. It is also wired to the EnableControls
    ''' event on load.
    ''' </summary>
    Private Sub EnableCashPanel(e As Boolean)

        Me.gbTimeInterval.Enabled = e
        Me.gbSpecifyPrice.Enabled = e
        Me.gbTypeOfQuantity.Enabled = e
        Me.gbOrderDetail.Enabled = e
    End Sub

    Private Sub OnCmbExchanged(sender As Object, e As EventArgs)
        RefreshScriptDetail()
    End Sub

    Private Sub OnCmbMarketSelected(sender As Object, e As EventArgs)
        RefreshScriptDetail()
    End Sub

    Private Sub OnCmbOrderRetentionStatus_SelectedIndexChanged(sender As Object, e As EventArgs)
        RefreshScriptDetail()
    End Sub

    ''' <summary>
    ''' Fills a cash entry from the cached fields. Volume comes from m_lngMinimumQuality, the
    ''' retention is fixed to EOSESS, and user and back-office ids come from the ZALRORO control.
    ''' </summary>
    Private Sub CallInitOrderEntry(ByRef pobjCashOrderEntry As OrderEntry.CashOrderEntry, pstrPrice As String)


        pobjCashOrderEntry.Exchange = Me.m_strExchange
        pobjCashOrderEntry.Market = Me.m_strMarket
        pobjCashOrderEntry.Symbol = Me.m_strSymbol
        pobjCashOrderEntry.Series = Me.m_strSeries
        pobjCashOrderEntry.Price = pstrPrice
        pobjCashOrderEntry.Volume = Me.m_lngMinimumQuality
        pobjCashOrderEntry.ProClientIndicator = Me.m_blnProClient
        pobjCashOrderEntry.OrderRetentionStatus = Constants.General.EOSESS
        pobjCashOrderEntry.InstitutionalClient = Utilities.CommonFunctions.UtilityEmptyString
        pobjCashOrderEntry.ParticipantCode = Utilities.CommonFunctions.UtilityEmptyString
        pobjCashOrderEntry.Delivery = False
        pobjCashOrderEntry.BackOfficeId = Me.ucOrderZalroroControl.SubUserBackOfficeId
        pobjCashOrderEntry.UserId = Me.ucOrderZalroroControl.SubSelectedUserID
        ' The approver is always the logged-in user, whichever sub-user is selected in the ZALRORO
        ' control.
        pobjCashOrderEntry.ActualApproverId = ApplicationStartup.oLoginDetails.UserId
        pobjCashOrderEntry.AdminUsId = Utilities.CommonFunctions.UtilityEmptyString
        pobjCashOrderEntry.BatchOrder = False
        pobjCashOrderEntry.ImmediateOrCancel = False
        pobjCashOrderEntry.OrderType = Constants.General.ORDER_TYPE_RL
        pobjCashOrderEntry.BookType = Constants.General.ORDER_TYPE_RL
    End Sub

    ''' <summary>
    ''' Fills a derivatives entry mostly straight from the controls rather than the cached fields.
    ''' The exchange and market come from the combos, the contract details from the F&amp;O control,
    ''' and both volume and disclosed volume come from the volume box.
    ''' </summary>
    Private Sub CallInitOrderEntry(ByRef pobjDerOrderEntry As OrderEntry.DerivativesOrderEntry, pstrPrice As String)
        pobjDerOrderEntry.Exchange = Me.cmbExchange.Text
        pobjDerOrderEntry.Market = Me.cmbMarket.Text
        pobjDerOrderEntry.InstrumentName = Me.m_strInstrumentName
        pobjDerOrderEntry.Symbol = Me.m_strSymbol
        pobjDerOrderEntry.ExpiryDate = Me.FOOrderSliceControl.ExpiryDate
        pobjDerOrderEntry.StrikePrice = Me.FOOrderSliceControl.DisplayStrikePrice
        pobjDerOrderEntry.OptionType = Me.FOOrderSliceControl.OptionType
        pobjDerOrderEntry.Volume = Me.txtVolume.Text.Trim()
        pobjDerOrderEntry.DisclosedVolume = Me.txtVolume.Text.Trim()
        pobjDerOrderEntry.Price = pstrPrice
        pobjDerOrderEntry.TriggerPrice = Utilities.CommonFunctions.UtilityEmptyString
        pobjDerOrderEntry.BackOfficeId = Me.ucOrderZalroroControl.SubUserBackOfficeId
        pobjDerOrderEntry.UserId = Me.ucOrderZalroroControl.SubSelectedUserID
        ' Derivative and currency markets blank GTC, retention and GTD. Commodities blank only GTC
        ' and GTD, so any retention status already set on the entry is kept.
        If pobjDerOrderEntry.Market.Trim().ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() OrElse pobjDerOrderEntry.Market.Trim().ToUpper() = Constants.General.MKT_CURRENCY.ToUpper() Then
            pobjDerOrderEntry.GoodTillCancel = Utilities.CommonFunctions.UtilityEmptyString
            pobjDerOrderEntry.OrderRetentionStatus = Utilities.CommonFunctions.UtilityEmptyString
            pobjDerOrderEntry.GoodTillDate = Utilities.CommonFunctions.UtilityEmptyString
        ElseIf pobjDerOrderEntry.Market.Trim().ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper Then
            pobjDerOrderEntry.GoodTillCancel = Utilities.CommonFunctions.UtilityEmptyString
            pobjDerOrderEntry.GoodTillDate = Utilities.CommonFunctions.UtilityEmptyString
        End If
        pobjDerOrderEntry.ProClientIndicator = Me.chkProClientCheck.Checked
        pobjDerOrderEntry.ClientType = Utilities.CommonFunctions.UtilityEmptyString
        pobjDerOrderEntry.GoodTillCancel = Utilities.CommonFunctions.UtilityEmptyString
        pobjDerOrderEntry.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE
        pobjDerOrderEntry.UserRemarks = Utilities.CommonFunctions.UtilityEmptyString
        pobjDerOrderEntry.ParticipantCode = Utilities.CommonFunctions.UtilityEmptyString
    End Sub

    ''' <summary>
    ''' Rereads all fields from the controls and looks up the script again when the current one does
    ''' not match the exchange, market and script code.
    ''' </summary>
    Private Sub RefreshScriptDetail()
        FillControlsAccordingToExchangeAndMarket(False)

        ' FillControlsAccordingToExchangeAndMarket(False) has just cleared m_iScript through
        ' ClearVariables, so this block runs and a script is looked up whenever a symbol is set.
        If Not (Not Me.m_iScript Is Nothing AndAlso Me.m_iScript.ExchangeId = Me.m_lngExchangeId AndAlso Me.m_iScript.MarketId = Me.m_lngMarketID AndAlso Me.m_iScript.Id = Me.m_lngScriptCode) Then
            If (Me.m_strSymbol.Trim.Length > 0) Then
                ' When a currency or commodity market exists, lookups go through the
                ' currency/commodity controller; otherwise they use the cached contract data. The
                ' same split is used for the long expiry date.
                If ApplicationStartup.IsCurrencyMarketExists OrElse ApplicationStartup.IsCommodityMarketExists Then
                    Me.m_iScript = ApplicationStartup.cscve_Currency_commodity_controller.GetScript(Me.m_lngExchangeId, Me.m_lngMarketID, Me.m_strSymbol, Me.m_strInstrumentName, Me.m_strLongExpiryDateForScript, Me.m_strActualStrikePrice, Me.m_strOptionType, Me.m_strSeries)
                Else
                    Me.m_iScript = ApplicationStartup.CachedContractData.GetScript(Me.m_lngExchangeId, Me.m_lngMarketID, Me.m_strSymbol, Me.m_strInstrumentName, Me.m_strLongExpiryDateForScript, Me.m_strActualStrikePrice, Me.m_strOptionType, Me.m_strSeries)
                End If
            End If
            If Not Me.m_iScript Is Nothing Then
                Me.m_lngScriptCode = Me.m_iScript.Id
                Me.m_decLastTradedPrice = Me.RefreshQuoteInformation(Me.m_lngExchangeId, Me.m_lngMarketID)

                ' The board lot is read through the concrete script type, SecurityBase for equity
                ' and ContractBase otherwise. A script of the other type makes CType throw
                ' InvalidCastException.
                If Me.m_lngMarketID = Constants.General.MKT_EQUITY_VALUE Then
                    Me.m_lngBoardLot = CType(Me.m_iScript, Utilities.SecurityBase).BoardLotQuantity
                Else
                    Me.m_lngBoardLot = CType(Me.m_iScript, Utilities.ContractBase).BoardLotQuantity
                End If
            Else
                ' With no script found, the code, last price and board lot all fall back to 0.
                Me.m_lngScriptCode = 0
                Me.m_decLastTradedPrice = 0
                Me.m_lngBoardLot = 0
            End If

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every private field from the controls, optionally looks up the script again, and
    ''' makes sure an order-detail entry exists for the resulting key.
    ''' </summary>
    Private Sub FillControlsAccordingToExchangeAndMarket(Optional pblnIsScriptChanged As Boolean = False)
        ' Clearing first means that no value from the previous script or market survives when a
        ' control is blank.
        ClearVariables()
        If Me.m_lngMarketID = Constants.General.MKT_EQUITY_VALUE Then

            ' Equity symbol and series are trimmed and upper-cased before they are used in lookups
            ' and keys.
            Me.m_strSymbol = Me.cmbSymbol.Text.Trim.ToUpper
            Me.m_strSeries = Me.cmbSeries.Text.Trim.ToUpper
        Else

            Me.m_strSymbol = Me.FOOrderSliceControl.Symbol
            Me.m_strInstrumentName = Me.FOOrderSliceControl.InstrumentName

            Me.m_strExpiryDate = Me.FOOrderSliceControl.ExpiryDate
            If ApplicationStartup.IsCurrencyMarketExists OrElse ApplicationStartup.IsCommodityMarketExists Then
                ' The expiry shown in the F&O control is converted to the long form that the
                ' script lookup expects.
                Me.m_strLongExpiryDateForScript = ApplicationStartup.cscve_Currency_commodity_controller.GetLongExpiryDateForScript(Me.m_lngExchangeId, Me.m_strExpiryDate, Me.m_lngMarketID)
            Else
                Me.m_strLongExpiryDateForScript = ApplicationStartup.CachedContractData.GetLongExpiryDateForScript(Me.m_lngExchangeId, Me.m_strExpiryDate, Me.m_lngMarketID)
            End If
            Me.m_strActualStrikePrice = Me.FOOrderSliceControl.ActualStrikePrice
            Me.m_strOptionType = Me.FOOrderSliceControl.OptionType
        End If

        Me.m_strBackOfficeID = Me.ucOrderZalroroControl.SubUserBackOfficeId
        Me.m_blnProClient = Me.chkProClientCheck.Checked
        Me.m_strBookType = Me.cmbStatus.Text
        Me.m_strProductCode = Me.cmbDuration.Text

        ' A blank volume box leaves the 0 set by ClearVariables, like the optional fields below.
        If Not String.IsNullOrWhiteSpace(Me.txtVolume.Text) Then
            Me.m_lngMinimumQuality = CLng(Me.txtVolume.Text)
        End If
        If Not String.IsNullOrWhiteSpace(Me.txtMinimumFil.Text) Then
            Me.m_lngMinimumFill = CLng(Me.txtMinimumFil.Text)
        End If
        Me.m_strSlicingType = Me.cmbSlicingType.Text
        Me.m_strPriceType = Me.cmbOrderType.Text

        ' A blank trigger price keeps the 0 set by ClearVariables. The limit and minimum prices
        ' below also set 0 explicitly.
        If Not String.IsNullOrWhiteSpace(Me.txtTriggerPrice.Text) Then
            Me.m_decTriggerPrice = CDbl(Me.txtTriggerPrice.Text)
        End If
        If Not String.IsNullOrWhiteSpace(Me.txtPrice.Text) Then
            Me.m_decLimitPrice = CDbl(Me.txtPrice.Text)
        Else
            m_decLimitPrice = 0
        End If

        If Not String.IsNullOrWhiteSpace(Me.txtMinimumPrice.Text) Then
            Me.m_decMinimumPrice = CDbl(Me.txtMinimumPrice.Text)
        Else
            Me.m_decMinimumPrice = 0
        End If

        Me.m_dtmStartDateAndTime = Me.dtpStartTimeTimeDate.Value
        Me.m_dtmEndDateAndTime = Me.dtpEndTimeTimeDate.Value
        ' Frequency is stored in seconds. For example, 1 h 30 min 15 s gives 5415.
        Me.m_lngFrequency = GetDurationInterval()
        If Not String.IsNullOrWhiteSpace(Me.txtDelay.Text) Then
            Me.m_lngDelayTime = CLng(Me.txtDelay.Text)
        Else
            Me.m_lngDelayTime = 0L
        End If

        ' Only callers passing True resolve the script here. RefreshScriptDetail passes False and
        ' does its own lookup after this method returns.
        If pblnIsScriptChanged Then
            If Not Me.m_strSymbol Is Nothing AndAlso Me.m_strSymbol.Trim.Length > 0 Then
                If ApplicationStartup.IsCurrencyMarketExists OrElse ApplicationStartup.IsCommodityMarketExists Then
                    Me.m_iScript = ApplicationStartup.cscve_Currency_commodity_controller.GetScript(Me.m_lngExchangeId, Me.m_lngMarketID, Me.m_strSymbol, Me.m_strInstrumentName, Me.m_strLongExpiryDateForScript, Me.m_strActualStrikePrice, Me.m_strOptionType, Me.m_strSeries)
                Else
                    Me.m_iScript = ApplicationStartup.CachedContractData.GetScript(Me.m_lngExchangeId, Me.m_lngMarketID, Me.m_strSymbol, Me.m_strInstrumentName, Me.m_strLongExpiryDateForScript, Me.m_strActualStrikePrice, Me.m_strOptionType, Me.m_strSeries)
                End If
            End If

            If Not Me.m_iScript Is Nothing Then
                Me.m_lngScriptCode = Me.m_iScript.Id
                Me.m_decLastTradedPrice = Me.RefreshQuoteInformation(Me.m_lngExchangeId, Me.m_lngMarketID)
                ' Unlike RefreshScriptDetail, this branch reads BoardLotQuantity straight from the
                ' script interface without a cast.
                Me.m_lngBoardLot = Me.m_iScript.BoardLotQuantity
            Else
                Me.m_lngScriptCode = 0
                Me.m_decLastTradedPrice = 0
                Me.m_lngBoardLot = 0
            End If
        End If



        ' For example, script 500 on exchange 1 and market 2 gives the key "500", separator, "1",
        ' separator, "2". With no script the key starts with 0.
        Me.m_strOrderDetailResponse = Me.m_lngScriptCode & Utilities.CommonFunctions.UtilityRecordSplitKeyMarketValue & Me.m_lngExchangeId & Utilities.CommonFunctions.UtilityRecordSplitKeyMarketValue & Me.m_lngMarketID

        ' Adds a blank ScreenDetailInfo the first time a key is seen, so later lookups by this key
        ' find an entry.
        If Not pbOrderDetailInfo.ContainsKey(Me.m_strOrderDetailResponse) Then
            pbOrderDetailInfo.Add(Me.m_strOrderDetailResponse, New ScreenDetailInfo())
        End If

        ' Order entries and fund information are prepared only when a script is resolved at this
        ' point.
        If Not Me.m_iScript Is Nothing Then
            PrepareOrderEntries()
            Call FillFundInformation(True, ApplicationStartup.GetOrderDetailInfo(Me.m_strOrderDetailResponse))
        End If

    End Sub

    ''' <summary>
    ''' Sums the three spinners into seconds. Zero or negative spinners add nothing, so 0 h 2 min 5
    ''' s gives 125.
    ''' </summary>
    Private Function GetDurationInterval() As Long
        Dim lngTotalTime As Long
        If Me.numHours.Value > 0 Then
            lngTotalTime = Convert.ToInt64(Me.numHours.Value * 3600)
        End If

        If Me.numMinutes.Value > 0 Then
            lngTotalTime = Convert.ToInt64(lngTotalTime + Me.numMinutes.Value * 60)
        End If

        If Me.numSeconds.Value > 0 Then
            lngTotalTime = Convert.ToInt64(lngTotalTime + Me.numSeconds.Value)
        End If

        Return lngTotalTime
    End Function

    ''' <summary>
    ''' Sets the volume and price boxes to the text "0" and empties the trigger price.
    ''' </summary>
    Private Sub ResetMinAndTriggerPrice()
        Me.txtVolume.Text = 0
        Me.txtPrice.Text = 0
        Me.txtTriggerPrice.Text = CommonFunctions.UtilityEmptyString
    End Sub

    ''' <summary>
    ''' Resets the per-script and per-order fields to empty or 0 and sets both times to now.
    ''' Exchange and market ids, board lot, delay, the series cache and the thread are left as they
    ''' are.
    ''' </summary>
    Public Sub ClearVariables()
        Me.m_strSymbol = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strSeries = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strInstrumentName = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strLongExpiryDateForScript = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strExpiryDate = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strActualStrikePrice = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strOptionType = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_lngScriptCode = 0
        Me.m_iScript = Nothing
        Me.m_arrOrderDetails = Nothing

        Me.m_strBackOfficeID = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strBookType = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strProductCode = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_lngMinimumQuality = 0
        Me.m_lngMinimumFill = 0
        Me.m_strSlicingType = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_strPriceType = Utilities.CommonFunctions.UtilityEmptyString
        Me.m_decTriggerPrice = 0
        Me.m_decLimitPrice = 0
        Me.m_decMinimumPrice = 0
        Me.m_decLastTradedPrice = 0
        Me.m_dtmStartDateAndTime = System.DateTime.Now
        Me.m_dtmEndDateAndTime = System.DateTime.Now
        Me.m_lngFrequency = 0
        Me.m_intNoOfRecordStored = 0
        Me.m_bllIsGenerated = False
    End Sub

    Private Sub CallInitOrdersTriggerEntry(ByRef pobjOrderDetailData As ZALRORO.OrderSlicingDetails)

    End Sub

    ''' <summary>
    ''' Maps frequency text to a code, ignoring case and surrounding spaces: seconds give 1, minutes
    ''' 2, hours 3, anything else 0.
    ''' </summary>
    Shared Function GetFrequecyId(pstrFrequencyText As String) As Int16
        If pstrFrequencyText.Trim.ToUpper() = CommonFunctions.CONSTANT_SECONDS.ToUpper Then
            Return 1
        ElseIf pstrFrequencyText.Trim.ToUpper = CommonFunctions.CONSTANT_MINUTES.Trim.ToUpper Then
            Return 2
        ElseIf pstrFrequencyText.Trim.ToUpper = CommonFunctions.CONSTANT_HOURS.Trim.ToUpper Then
            Return 3
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Reverse of GetFrequecyId. Codes 1 to 3 give the unit text, and any other code gives the
    ''' empty string.
    ''' </summary>
    Shared Function GetFrequecyString(pintFrequencyID As Integer) As String
        If pintFrequencyID = 1 Then
            Return CommonFunctions.CONSTANT_SECONDS
        ElseIf pintFrequencyID = 2 Then
            Return CommonFunctions.CONSTANT_MINUTES
        ElseIf pintFrequencyID = 3 Then
            Return CommonFunctions.CONSTANT_HOURS
        Else
            Return CommonFunctions.UtilityEmptyString
        End If
    End Function

    ''' <summary>
    ''' A ticked Pro box gives 2 and an unticked one gives 1.
    ''' </summary>
    Shared Function GetProClientIndicator(pblnIsChecked As Boolean) As Int16
        If pblnIsChecked Then
            Return 2
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only 2 counts as pro, so 1, 0 or any other value reads as client.
    ''' </summary>
    Shared Function IsProClient(pintProClientIndicator As Int16) As Boolean
        If pintProClientIndicator = 2 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps a schedule status id to its display text with exact, case-sensitive matching. An
    ''' unknown id returns Nothing.
    ''' </summary>
    Shared Function GetStatusString(pstrStatusIndicator As String) As String
        If pstrStatusIndicator = CommonFunctions.SCHEDULE_ID_COMPLETED Then
            Return CommonFunctions.SCHEDULE_COMPLETED
        ElseIf pstrStatusIndicator = CommonFunctions.SCHEDULE_ID_CANCELLED Then
            Return CommonFunctions.SCHEDULE_CANCELLED
        ElseIf pstrStatusIndicator = CommonFunctions.SCHEDULE_ID_PARTIALLY_CANCELLED Then
            Return CommonFunctions.SCHEDULE_PARTIALLY_CANCELLED
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reverse of GetStatusString. Unknown text returns Nothing.
    ''' </summary>
    Shared Function GetStatusID(pstrStatusIndicator As String) As String
        If pstrStatusIndicator = CommonFunctions.SCHEDULE_COMPLETED Then
            Return CommonFunctions.SCHEDULE_ID_COMPLETED
        ElseIf pstrStatusIndicator = CommonFunctions.SCHEDULE_CANCELLED Then
            Return CommonFunctions.SCHEDULE_ID_CANCELLED
        ElseIf pstrStatusIndicator = CommonFunctions.SCHEDULE_PARTIALLY_CANCELLED Then
            Return CommonFunctions.SCHEDULE_ID_PARTIALLY_CANCELLED
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Hides the form as it begins closing.
    ''' </summary>
    Private Sub OnCtrlClosing(sender As Object, e As CancelEventArgs)
        MyBase.Hide()
    End Sub

    ''' <summary>
    ''' Loads the exchange and market combos, selects the first item in each input combo, applies
    ''' defaults, then attaches numeric key filters and the form's own events.
    ''' </summary>
    Private Sub OnCtrlLoad(sender As Object, e As EventArgs)
        ApplicationStartup.objUtilityEMS.FillExchangeCombo(Me.cmbExchange, False)
        FillOnExchangeChange(Me.cmbExchange)

        ApplicationStartup.objUtilityEMS.FillMarketCombo(Me.cmbMarket, False)
        FillOnMarketSelect(Me.cmbMarket)

        ' Login details are handed to the ZALRORO control before the combos are set to their first
        ' items.
        Me.ucOrderZalroroControl.LoginDetails = ApplicationStartup.oLoginDetails
        Me.cmbExchange.SelectedIndex = 0
        Me.cmbMarket.SelectedIndex = 0

        Me.cmbStatus.SelectedIndex = 0
        Me.cmbStatus.SelectedIndex = 0
        Me.cmbSlicingType.SelectedIndex = 0
        Me.cmbOrderType.SelectedIndex = 0
        Me.cmbDuration.SelectedIndex = 0
        ' Makes the F&O control pick its first expiry date automatically.
        Me.FOOrderSliceControl.SelectFirstExpiryDate = True
        EnableCashPanel(True)


        Me.btnPauseSlicing.Enabled = False
        Me.dtgData.Enabled = False

        ' Pro is ticked by default only when the shared default is set and the ZALRORO control is
        ' visible.
        If DefaultProClient = True AndAlso ApplicationStartup.IsZALROROVisible Then
            Me.chkProClientCheck.Checked = True
        End If

        ' Price and trigger boxes accept digits with a sign character. Volume, minimum fill, delay
        ' and slice-count boxes take only the plain numeric filter.
        AddHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMinimumFil.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDelay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtNoOfSliceToView.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' These handlers are attached after the initial selections above.
        AddHandler Me.ScriptCodeSelected, AddressOf OnScriptCodeSelected
        AddHandler Me.EnableControls, AddressOf EnableCashPanel
        AddHandler Me.ControlLoaded, AddressOf OnCmbExchanged

    End Sub

    ''' <summary>
    ''' Refills the market combo for the new exchange, then runs the market and exchange fill
    ''' routines in that order.
    ''' </summary>
    Private Sub OnCmbExchangeChanged(sender As Object, e As EventArgs)
        ApplicationStartup.objUtilityEMS.OnExchangesChanged(Me.cmbExchange, Me.cmbMarket, Nothing, True, Nothing, False)
        FillOnMarketSelect(Me.cmbMarket)
        FillOnExchangeChange(Me.cmbExchange)
    End Sub

    ''' <summary>
    ''' The duration unit decides which time panels show. Hours shows the start time, minutes shows
    ''' the end time, and seconds hides both and forces minimum fill to 0 with its box disabled.
    ''' </summary>
    Private Sub OnCmbTimePeriodSelected(sender As Object, e As EventArgs)
        If (cmbDuration.Text = CommonFunctions.CONSTANT_HOURS) Then
            Me.pnlStartTime.Visible = True
            Me.pnlEndTime.Visible = False
            Me.gbTradeCalendarPanel.Visible = False
            Me.txtMinimumFil.Enabled = True
        ElseIf (cmbDuration.Text = CommonFunctions.CONSTANT_MINUTES) Then
            Dim tempStartTime As Date = Now

            ' Drops the seconds and sub-second ticks, so 10:15:42.3 becomes 10:15:00. The end time
            ' then starts equal to the start time.
            dtpStartTimeTimeDate.Value = tempStartTime.AddTicks(-(tempStartTime.Ticks Mod TimeSpan.TicksPerMinute))
            dtpEndTimeTimeDate.Value = dtpStartTimeTimeDate.Value
            Me.pnlEndTime.Visible = True
            Me.pnlStartTime.Visible = False

            Me.gbTradeCalendarPanel.Visible = False
            Me.txtMinimumFil.Enabled = True

        ElseIf (cmbDuration.Text = CommonFunctions.CONSTANT_SECONDS) Then
            Me.pnlEndTime.Visible = False
            Me.pnlStartTime.Visible = False
            Me.gbTradeCalendarPanel.Visible = False
            Me.txtMinimumFil.Text = 0
            Me.txtMinimumFil.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Limit orders clear and lock the trigger price, and stop-loss orders unlock it. Any other
    ''' type leaves the box as it is.
    ''' </summary>
    Private Sub OnCmbOrderTypeSelected(sender As Object, e As EventArgs)
        If cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT Then
            Me.txtTriggerPrice.Text = Utilities.CommonFunctions.UtilityEmptyString
            Me.txtTriggerPrice.Enabled = False
        ElseIf cmbOrderType.Text = Constants.General.ORDER_TYPE_SL Then
            Me.txtTriggerPrice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the script details by delegating to RefreshScriptDetail.
    ''' </summary>
    Private Sub RefreshOrderZALROROControl()
        RefreshScriptDetail()
    End Sub

    Private Sub CashOrderScriptEntryControl_ControlLoaded(ByVal sender As Object,
                                                      ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Resets volume, price and trigger, re-enables the input groups, hides the calendar legend,
    ''' disables Pause and empties the grid view.
    ''' </summary>
    Private Sub OnBtnClearClick(sender As Object, e As EventArgs)
        ResetMinAndTriggerPrice()
        Me.EnableCashPanel(True)
        Me.panelTradeCalendarLegend.Visible = False
        Me.btnPauseSlicing.Enabled = False
        lvwGridViewData.Clear()
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, aborts the slicing thread if it is still running and restores the
    ''' button states. With no live thread nothing changes.
    ''' </summary>
    Private Sub OnBtnStopClick(sender As Object, e As EventArgs)
        Dim objDialogResult As CustomDialogResults
        objDialogResult = CommonDialog.MyMessage.Show("Do you want to stop Slicing?", "", "", CustomDialogButtons.YesNo, CustomDialogIcons.Exclamation)
        If (objDialogResult = CustomDialogResults.Yes) Then

            If m_threadOrderSlicing IsNot Nothing Then
                If m_threadOrderSlicing.IsAlive Then
                    Try
                        ' Any exception raised while aborting is only logged, and the buttons
                        ' below are reset either way.
                        m_threadOrderSlicing.Abort()
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error in btnStopSlicing_Click(). Error=" & ex.Message)
                    End Try
                    Me.panelTradeCalendarLegend.Visible = False
                    Me.btnPauseSlicing.Enabled = False
                    Me.btnSendSlicing.Enabled = True
                    Me.btnClear.Enabled = True

                End If
            End If
        End If
    End Sub

    Private Sub OnBtnViewClick()

    End Sub

    ''' <summary>
    ''' Builds one order entry for each order info of the selected script, using the private fields
    ''' filled by FillControlsAccordingToExchangeAndMarket.
    ''' </summary>
    Private Sub PrepareOrderEntries()

        Dim arrOrderDetails As ArrayList
        arrOrderDetails = GetCurrentlySelectedScript(m_strBackOfficeID, m_lngExchangeId, m_lngMarketID, m_strInstrumentName, m_strLongExpiryDateForScript, m_strActualStrikePrice, m_strOptionType, m_strSymbol, m_strSeries)
        ' When the lookup returns Nothing, the list is left as it was (Nothing after
        ' ClearVariables) and the event is logged.
        If Not arrOrderDetails Is Nothing Then
            m_arrOrderDetails = New ArrayList()
            For Each objOrderInfo As OrderEntry.OrderInfo In arrOrderDetails
                If (m_lngMarketID = Constants.General.MKT_EQUITY_VALUE) Then
                    ' The chosen price type and trigger price are written onto each order info
                    ' before the entry is built from it.
                    CType(objOrderInfo, OrderEntry.CashOrderInfo).OrderType = Me.m_strPriceType
                    CType(objOrderInfo, OrderEntry.CashOrderInfo).TriggerPrice = Me.m_decTriggerPrice

                    Dim lcshOrderEntry As New OrderEntry.CashOrderEntry(CType(objOrderInfo, OrderEntry.CashOrderInfo))

                    lcshOrderEntry.Mode = OrderEntry.Enums.EnumDetailsMode.ENTRY
                    lcshOrderEntry.BusinessLogic = ApplicationStartup.DetailStoryBal
                    lcshOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                    ' Copies this form's shared flag onto the shared flag of the same name on
                    ' CashOrderEntry, which every cash entry built afterwards reads.
                    OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                    ' Removing before adding keeps at most one OrderSent subscription to this form
                    ' on the entry.
                    RemoveHandler lcshOrderEntry.OrderSent, AddressOf OnCashOrderEntrySent
                    AddHandler lcshOrderEntry.OrderSent, AddressOf OnCashOrderEntrySent
                    ' The entry's price comes from the order info, not from the limit price box.
                    CallInitOrderEntry(lcshOrderEntry, CType(objOrderInfo, OrderEntry.CashOrderInfo).Price)
                    m_arrOrderDetails.Add(lcshOrderEntry)
                Else
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).OrderType = Me.m_strPriceType
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).TriggerPrice = Me.m_decTriggerPrice

                    Dim lDerOrderEntry As New OrderEntry.DerivativesOrderEntry(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo))

                    ' Derivatives entries use the Add mode from CashOrderEntry.MODES, while cash
                    ' entries use EnumDetailsMode.ENTRY.
                    lDerOrderEntry.Mode = OrderEntry.CashOrderEntry.MODES.Add
                    lDerOrderEntry.BusinessLogic = ApplicationStartup.DetailStoryBal
                    lDerOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                    RemoveHandler lDerOrderEntry.OrderSent, AddressOf OnDerOrderEntrySent
                    AddHandler lDerOrderEntry.OrderSent, AddressOf OnDerOrderEntrySent
                    CallInitOrderEntry(lDerOrderEntry, CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price)
                    m_arrOrderDetails.Add(lDerOrderEntry)
                End If
            Next
        Else
            Infrastructure.Logger.WriteLog("OrderIsNothing")
        End If

    End Sub


End Class
