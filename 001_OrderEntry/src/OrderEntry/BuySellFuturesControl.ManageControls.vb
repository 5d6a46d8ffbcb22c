' Sets up a derivatives buy/sell order form: which inputs are enabled, visible and focused, and
' what colours and labels the form shows. On entering the futures/options combo,
' cboFuturesOptions_Enter resolves the contract chosen in ContractControl, fetches order rows for
' it and adds each one through AddOrder, then applies back-office preferences. setFocusOnControl
' reads order preference settings to pick the first focused box and the part of the price text to
' select, and in mode 1 derives and locks disclosed volume. ManageControls, ManageControlsForCpml
' and ManageControlsForZALRORO switch inputs on or off by exchange, market, mode and order type.
' SetBuySellIndicator stores the side and restyles the form through SetBuySellLabel; every method
' here reads the shared order held in m_objOrderEntry.
Imports InheritedList
Imports Utilities
Imports System.Web
Imports OrderEntry
Imports OrderEntry.OrderConfirmation
Imports System.Data.SqlClient
Imports OrderEntry.Search
Imports GUI
Imports OrderEntry.LegOrderEntry
Imports OrderEntry.DepthDetails
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Variables"

    ''' <summary>
    ''' It holds the reference oF the Business logic class
    ''' </summary>    
    Private oBusinessLogic As Utilities.BusinessLogic
    ''' <summary>The order of the row, which its other parts keep as m_objOrderEntry.</summary>
    Private Property oDerivativesOrderEntry As DerivativesOrderEntry
        Get
            Return m_objOrderEntry
        End Get
        Set(ByVal value As DerivativesOrderEntry)
            m_objOrderEntry = value
        End Set
    End Property
#End Region

#Region "Get Set Propert"
#Region "OrderInfo"
    ' OrderInfo is the property of BuySellFuturesControl.vb (one member, built once); this file's
    ' contract fields are read from the contract selector (ContractControl).
#End Region
#End Region


    ''' <summary>
    ''' Turns the contract chosen in ContractControl into order rows and applies the back-office
    ''' preferences, then gives focus back to the sender, which must be a GUI.cmpCombobox. Any
    ''' exception is logged and swallowed, so a failure part-way leaves the rows already added in
    ''' place.
    ''' </summary>
    Private Sub cboFuturesOptions_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim st As New System.Diagnostics.StackTrace()
            ' When the current call stack contains the bulk-order load/search function name, the
            ' whole body is skipped. Entry triggered during that load therefore adds no rows and
            ' moves no focus.
            If st.ToString.IndexOf(OrderEntryConstants.FUNCTION_NAME_FOR_BULKORDER_LOAD_SEARCH) = -1 Then
                If oDerivativesOrderEntry.UsedForBulkOrders = False Then
                    Dim alGetScript As ArrayList
                    Dim iSign As Integer = 1
                    Dim sXml As String
                    Dim sStrikePrice As String
                    Dim ScriptData As Utilities.ContractBase
                    Dim sExpiryDate As String
                    ' Two lookup back ends do the same three steps in the same order: the display
                    ' strike becomes the actual strike and the short expiry becomes the long form,
                    ' and both results are then passed to GetScript.
                    If mdiBoltPlus.UseNewOrderEntry = True OrElse mdiBoltPlus.bOrderEntryReconnected = True Then
                        sStrikePrice = Utilities.UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ContractControl.DisplayStrikePrice, ContractControl.MarketId)
                        sExpiryDate = mdiBoltPlus.oBusinessLogicSql.GetLongExpiryDateForScript(ContractControl.ExchangeId, ContractControl.ExpiryDate, ContractControl.MarketId)
                        ScriptData = mdiBoltPlus.oBusinessLogicSql.GetScript(ContractControl.ExchangeId, ContractControl.MarketId, ContractControl.Symbol, ContractControl.InstrumentName, sExpiryDate, sStrikePrice, ContractControl.OptionType)
                    Else
                        sStrikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(ContractControl.DisplayStrikePrice, ContractControl.MarketId)
                        sExpiryDate = oBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ContractControl.ExchangeId, ContractControl.ExpiryDate, ContractControl.MarketId)
                        ScriptData = oBusinessLogic.ScriptDetails.GetScript(ContractControl.ExchangeId, ContractControl.MarketId, ContractControl.Symbol, ContractControl.InstrumentName, sExpiryDate, sStrikePrice, ContractControl.OptionType)
                    End If

                    ' With no matching contract no rows are added, but the preference steps below
                    ' still run.
                    If Not ScriptData Is Nothing Then
                        ' The side is passed as 1 for buy and 2 for sell. The indicator is
                        ' upper-cased first, so "sell" and "SELL" compare the same way against
                        ' CONSPLUS.SELL.
                        If UCase(oDerivativesOrderEntry.BuySellIndicator) = CONSPLUS.SELL Then
                            iSign = 2
                        End If
                        ' The key is Id, ExchangeId and MarketId joined by carets, for example
                        ' "123^1^2". It is passed both as the first argument and as the fifth.
                        sXml = ScriptData.Id & "^" & ScriptData.ExchangeId & "^" & ScriptData.MarketId
                        alGetScript = mdiBoltPlus.oScriptSelection.GetCurrentlySelectedScript(sXml, iSign, 0, False, sXml,
                                                                False, False, False, False, False, False, False)

                        If Not alGetScript Is Nothing Then
                            Dim objorderinfo As OrderInfo
                            For i = 0 To alGetScript.Count - 1
                                objorderinfo = alGetScript(i)
                                ' Every returned item must be a DerivativesOrderInfo. Any other
                                ' type makes the cast throw, and the Catch then drops the
                                ' remaining items, the preference steps and the refocus.
                                AddOrder(DirectCast(objorderinfo, DerivativesOrderInfo), CONSPLUS.NULL, False)
                            Next
                        End If
                        ScriptData = Nothing
                    End If
                    ' bValue starts False, so the back-office id is applied only when preference
                    ' 23 is present and reads as True.
                    Dim bValue As Boolean = False
                    Dim BOId As String = ""
                    Dim ActionOnReturn As String = ""
                    If Not String.IsNullOrEmpty(oDerivativesOrderEntry.OrderPrefSettings(23).Trim) Then
                        ' Preference 23 is text converted to Boolean, so it must read as "True",
                        ' "False" or a number. Other text throws and ends the handler.
                        bValue = oDerivativesOrderEntry.OrderPrefSettings(23).Trim
                    End If
                    If Not String.IsNullOrEmpty(oDerivativesOrderEntry.OrderPrefSettings(22).Trim) Then
                        ActionOnReturn = oDerivativesOrderEntry.OrderPrefSettings(22).Trim
                    End If
                    ' The back-office id goes into the search box only when preference 23 is True
                    ' and preference 24 holds text that is not blank after trimming.
                    BOId = oDerivativesOrderEntry.OrderPrefSettings(24).Trim
                    If (bValue) AndAlso (BOId.Trim.Length > 0) Then
                        Me.txtSearchBackOfficeId.SetTxtBackOfficeId = BOId
                    End If
                    ' Focus returns to the combo that raised the event. A sender of any other type
                    ' makes the cast throw, and the exception is logged.
                    DirectCast(sender, GUI.cmpCombobox).Focus()
                End If
            End If
            st = Nothing
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the first focused box by comparing preference 30, case-insensitively, against the
    ''' DefaultFocus names. A Price or StopLoss preference focuses volume, a Volume preference
    ''' focuses price (or stop loss when price is disabled), and any unmatched value falls to
    ''' volume. Errors are logged, which also skips the disclosed-volume step.
    ''' </summary>
    Public Sub setFocusOnControl()
        Try
            Dim _sOrderPrefSetting As String = CONSPLUS.NULL
            If Not String.IsNullOrEmpty(oDerivativesOrderEntry.OrderPrefSettings(30).Trim) Then
                _sOrderPrefSetting = oDerivativesOrderEntry.OrderPrefSettings(30).Trim
            End If

            If _sOrderPrefSetting.Trim.ToUpper = DefaultFocus.Price.ToUpper OrElse _sOrderPrefSetting.Trim.ToUpper = DefaultFocus.StopLoss.ToUpper Then
                txtVolume.Focus()
                txtVolume.SelectAll()
            ElseIf _sOrderPrefSetting.Trim.ToUpper = DefaultFocus.Volume.ToUpper Then
                ' Preference 20 is the number of price characters to select. Text that is not
                ' numeric throws on conversion and ends the method through the Catch.
                Dim iOrderPreference As Integer = 0
                If Not String.IsNullOrEmpty(oDerivativesOrderEntry.OrderPrefSettings(20).Trim) Then
                    iOrderPreference = oDerivativesOrderEntry.OrderPrefSettings(20)
                End If

                If oDerivativesOrderEntry.Market = MKT_CURRENCY Then
                    ' AndAlso stops short text from reaching CDbl. For example, price "82.1250"
                    ' with preference 4 has length 7, so characters 3 to 6 are selected ("1250").
                    ' Non-numeric price text longer than 5 characters throws.
                    If txtPrice.Text.Length > 5 AndAlso CDbl(txtPrice.Text) >= iOrderPreference Then
                        If iOrderPreference > 0 Then
                            txtPrice.Select(txtPrice.Text.Length - iOrderPreference, iOrderPreference)
                        Else
                            If txtPrice.Enabled = False Then
                                txtStoploss.Focus()
                                txtStoploss.SelectAll()
                            Else
                                txtPrice.Focus()
                                txtPrice.SelectAll()
                            End If

                        End If
                    Else
                        If txtPrice.Enabled = False Then
                            txtStoploss.Focus()
                            txtStoploss.SelectAll()
                        Else
                            txtPrice.Focus()
                            txtPrice.SelectAll()
                        End If
                    End If
                ElseIf (oDerivativesOrderEntry.Exchange = EX_ZALVITRO OrElse oDerivativesOrderEntry.Exchange = EX_NSE) AndAlso oDerivativesOrderEntry.MarketID = MKT_COMMODITIES_VALUE Then
                    If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
                        If txtPrice.Text.Trim <> NULL_ZERO AndAlso Math.Abs(CDbl(txtPrice.Text.Trim)) > 0 Then
                            If Not String.IsNullOrEmpty(iOrderPreference) AndAlso iOrderPreference <> 0 Then
                                ' The tick test selects trailing characters when TickSize/10000 is
                                ' below 1, for example 500 gives 0.05. It does the same when the
                                ' ratio is above 1 and a period follows the first character, for
                                ' example 50000 gives 5. A ratio of exactly 1, or above 1 with no
                                ' such period, goes to the Else branch.
                                If oDerivativesOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (oDerivativesOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso txtPrice.Text.IndexOf(PERIOD) > 0) Then
                                    ' A positive DecimalLocator caps the selection length when
                                    ' preference 20 is larger. For example, "4512.50" with
                                    ' DecimalLocator 2 and preference 4 selects "50". Math.Max
                                    ' keeps the start at 0 or more when the text is shorter than
                                    ' the count.
                                    If oDerivativesOrderEntry.ContractInfo.DecimalLocator > 0 AndAlso iOrderPreference > oDerivativesOrderEntry.ContractInfo.DecimalLocator Then
                                        txtPrice.Select(Math.Max(0, txtPrice.Text.Length - oDerivativesOrderEntry.ContractInfo.DecimalLocator), oDerivativesOrderEntry.ContractInfo.DecimalLocator)
                                    Else
                                        txtPrice.Select(Math.Max(0, txtPrice.Text.Length - iOrderPreference), iOrderPreference)
                                    End If
                                Else
                                    ' Reached when the tick ratio is exactly 1, or above 1 with no
                                    ' period after the first character. The period's index equals
                                    ' the number of digits before it.
                                    Dim iPrefecrenceInText As Integer = txtPrice.Text.IndexOf(PERIOD)
                                    If iPrefecrenceInText > 0 Then
                                        ' When the preference or DecimalLocator exceeds the digits
                                        ' before the period, the whole price is selected instead
                                        ' of a slice.
                                        If iOrderPreference > iPrefecrenceInText OrElse oDerivativesOrderEntry.ContractInfo.DecimalLocator > iPrefecrenceInText Then
                                            txtPrice.Focus()
                                            txtPrice.SelectAll()
                                        Else
                                            If oDerivativesOrderEntry.ContractInfo.DecimalLocator > 0 AndAlso iOrderPreference > oDerivativesOrderEntry.ContractInfo.DecimalLocator Then
                                                ' Selects DecimalLocator digits ending just before
                                                ' the period. For example, "12345.5" has its period
                                                ' at 5, so with DecimalLocator 2 and preference 3
                                                ' this is Select(3, 2), which gives "45".
                                                txtPrice.Select(iPrefecrenceInText - oDerivativesOrderEntry.ContractInfo.DecimalLocator, oDerivativesOrderEntry.ContractInfo.DecimalLocator)
                                            Else
                                                txtPrice.Select(txtPrice.Text.Length - iOrderPreference, iOrderPreference)
                                            End If
                                        End If
                                    Else
                                        txtPrice.Focus()
                                        txtPrice.SelectAll()
                                    End If
                                End If
                            Else
                                ' A disabled price box cannot take focus, so stop loss gets it.
                                ' The same fallback repeats in each branch below.
                                If txtPrice.Enabled = False Then
                                    txtStoploss.Focus()
                                    txtStoploss.SelectAll()
                                Else
                                    txtPrice.Focus()
                                    txtPrice.SelectAll()
                                End If
                            End If
                        Else
                            If txtPrice.Enabled = False Then
                                txtStoploss.Focus()
                                txtStoploss.SelectAll()
                            Else
                                txtPrice.Focus()
                                txtPrice.SelectAll()
                            End If
                        End If
                    Else
                        If txtPrice.Enabled = False Then
                            txtStoploss.Focus()
                            txtStoploss.SelectAll()
                        Else
                            txtPrice.Focus()
                            txtPrice.SelectAll()
                        End If
                    End If
                Else
                    If txtPrice.Enabled = False Then
                        txtStoploss.Focus()
                        txtStoploss.SelectAll()
                    Else
                        txtPrice.Focus()
                        txtPrice.SelectAll()
                    End If
                End If
            ElseIf _sOrderPrefSetting.Trim.ToUpper = DefaultFocus.BackOfficeId.ToUpper Then
                ' The back-office search box is focused without selecting its text.
                txtSearchBackOfficeId.Focus()
            ElseIf _sOrderPrefSetting.Trim.ToUpper = DefaultFocus.AddToWatchList.ToUpper Then
                ' The AddToWatchList preference focuses and selects the order type combo.
                cboOrderType.Focus()
                cboOrderType.SelectAll()
            Else
                ' Default for an empty or unmatched preference: here the text is selected before
                ' the box is focused, the reverse of the branches above.
                txtVolume.SelectAll()
                txtVolume.Focus()
            End If

            ' In mode 1, disclosed volume is recomputed as volume times lot size when the label
            ' shows lot units, and then locked. For example, 3 lots with BoardLotQuantity 100
            ' gives 300. NSE commodities use TradingLot instead. Non-numeric volume throws here,
            ' and the Catch leaves the box enabled.
            If oDerivativesOrderEntry.Mode = 1 Then
                If Not (txtDisclosedVolume.Enabled = True) Then txtDisclosedVolume.Enabled = True
                If oDerivativesOrderEntry.ExchangeID = EX_MCX_VALUE AndAlso lblDisclosedVolume.Text = LBL_DISCLOSED_VOLUME_LOT Then
                    txtDisclosedVolume.Text = CInt(txtVolume.Text * oDerivativesOrderEntry.ContractInfo.BoardLotQuantity)
                ElseIf oDerivativesOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso oDerivativesOrderEntry.MarketID = MKT_COMMODITIES_VALUE AndAlso lblDisclosedVolume.Text = LBL_DISCLOSED_VOLUME_LOT Then
                    txtDisclosedVolume.Text = CInt(txtVolume.Text * oDerivativesOrderEntry.ContractInfo.BoardLotQuantity)
                ElseIf oDerivativesOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso oDerivativesOrderEntry.MarketID = MKT_COMMODITIES_VALUE AndAlso lblDisclosedVolume.Text = LBL_DISCLOSED_VOLUME_LOT Then
                    txtDisclosedVolume.Text = CInt(txtVolume.Text * oDerivativesOrderEntry.ContractInfo.TradingLot)
                End If
                ' The box is locked in mode 1 whether or not a value was computed, so on other
                ' exchanges it keeps its old text, read-only.
                txtDisclosedVolume.Enabled = False
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the main inputs on or off together, with exceptions. Price is left as it is for the
    ''' SLB market or MKT/SLM order types. SLB always clears and disables stop loss, while other
    ''' markets let market protection follow. Trigger price is left as it is for EX_NSE_VALUE
    ''' derivatives.
    ''' </summary>
    Private Sub ManageControls(ByVal pblnEnable As Boolean)
        Me.cboExchange.Enabled = pblnEnable
        Me.cboExpiry.Enabled = pblnEnable
        txtVolume.Enabled = pblnEnable
        If ContractControl.MarketId <> MKT_SLB_VALUE AndAlso cboOrderType.Text <> ORDER_TYPE_MKT AndAlso cboOrderType.Text <> ORDER_TYPE_SLM Then
            txtPrice.Enabled = pblnEnable
        End If
        If ContractControl.MarketId = MKT_SLB_VALUE Then
            txtStoploss.Text = CONSPLUS.NULL
            txtStoploss.Enabled = False
        Else
            txtMarketProtection.Enabled = pblnEnable
        End If
        cboProductType.Enabled = pblnEnable
        If oDerivativesOrderEntry.ExchangeID <> EX_NSE_VALUE OrElse (oDerivativesOrderEntry.MarketID <> MKT_DERIVATIVE_VALUE) Then
            txtTriggerPrice.Enabled = pblnEnable
        End If
        Me.txtTotalOrderValue.Enabled = pblnEnable
        cboExDestination.Enabled = pblnEnable
        ' On ZALVITRO the back-office search follows pblnEnable only after some volume has been filled
        ' today.
        If oDerivativesOrderEntry.ExchangeID <> EX_ZALVITRO_VALUE OrElse (oDerivativesOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso ((IsNumeric(oDerivativesOrderEntry.VolumeFilledToday) AndAlso oDerivativesOrderEntry.VolumeFilledToday > 0))) Then
            cmbSearchBackOfficeId.Enabled = pblnEnable
        End If
        txtRemarks.Enabled = pblnEnable
        ' In OrderEntryState 2 outside bulk orders, the send button's visibility is left
        ' unchanged.
        If oDerivativesOrderEntry.OrderEntryState = 2 AndAlso oDerivativesOrderEntry.UsedForBulkOrders = False Then
        Else
            cmdSend.Visible = pblnEnable
        End If
        ' Clear is hidden when enabling and left as it is when disabling.
        If pblnEnable = True Then
            cmdClear.Visible = Not pblnEnable
        End If
        txtBackOfficeId.Enabled = pblnEnable
        cboExDestination.Enabled = pblnEnable
        txtDiscQty.Enabled = pblnEnable

        ' Outside mode 2 the back-office search combo ends enabled, overriding the
        ' exchange-dependent setting above.
        If oDerivativesOrderEntry.Mode <> 2 Then
            cmbSearchBackOfficeId.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Converts the exchange and market display names to ids and shows the total order value.
    ''' Trigger price and strike/option-type visibility are then set from those ids. The first
    ''' trigger test uses cboExchange and the order's Market, not the parameters.
    ''' </summary>
    Private Sub ManageControlsForCpml(ByVal strExchange As String, ByVal strMarket As String)
        Me.txtTotalOrderValue.Visible = True
        Dim strSelectedScriptExchangeId As String = mdiBoltPlus.oBusinessLogic.GetExchangeId(strExchange)
        Dim strSelectedScriptMarketId As String = mdiBoltPlus.oBusinessLogic.GetMarketId(strMarket)
        ' On EX_NSE_VALUE commodities, SL and SLM clear and disable the trigger price, while other
        ' order types enable it and keep its text.
        If mdiBoltPlus.oBusinessLogic.GetExchangeId(Me.cboExchange.Text) = EX_NSE_VALUE AndAlso mdiBoltPlus.oBusinessLogic.GetMarketId(Me.oDerivativesOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
            If Me.cboOrderType.Text.Trim.ToUpper = ORDER_TYPE_SL.ToUpper OrElse Me.cboOrderType.Text.Trim.ToUpper = ORDER_TYPE_SLM.ToUpper Then
                txtTriggerPrice.Text = CONSPLUS.NULL
                txtTriggerPrice.Enabled = False
            Else
                txtTriggerPrice.Enabled = True
            End If
        Else
            ' Elsewhere the trigger price is always cleared, and it is enabled except for
            ' EX_NSE_VALUE derivatives.
            If strSelectedScriptExchangeId <> EX_NSE_VALUE OrElse strSelectedScriptMarketId <> MKT_DERIVATIVE_VALUE Then
                txtTriggerPrice.Enabled = True
                txtTriggerPrice.Text = CONSPLUS.NULL
            Else
                txtTriggerPrice.Text = CONSPLUS.NULL
                txtTriggerPrice.Enabled = False
            End If
        End If

        ' Strike price and option type are shown for every listed exchange except EX_NMCE_VALUE,
        ' which hides both. An exchange not listed leaves their visibility unchanged.
        If (strSelectedScriptExchangeId = EX_NSE_VALUE AndAlso strSelectedScriptMarketId <> MKT_COMMODITIES_VALUE) OrElse strSelectedScriptExchangeId = EX_ZALVITRO_VALUE Then
            Me.ContractControl.ShowStrikePrice = True
            Me.ContractControl.ShowOptionType = True

        ElseIf strSelectedScriptExchangeId = EX_NCDEX_VALUE Then
            Me.ContractControl.ShowStrikePrice = True
            Me.ContractControl.ShowOptionType = True

        ElseIf strSelectedScriptExchangeId = EX_NMCE_VALUE Then
            Me.ContractControl.ShowStrikePrice = False
            Me.ContractControl.ShowOptionType = False

        ElseIf strSelectedScriptExchangeId = EX_MCX_VALUE OrElse (strSelectedScriptExchangeId = EX_NSE_VALUE AndAlso strSelectedScriptMarketId = MKT_COMMODITIES_VALUE) OrElse strSelectedScriptExchangeId = EX_DGCX_VALUE Then
            Me.ContractControl.ShowStrikePrice = True
            Me.ContractControl.ShowOptionType = True
        End If
        ' As in ManageControls, outside mode 2 the back-office search combo is enabled.
        If oDerivativesOrderEntry.Mode <> 2 Then
            cmbSearchBackOfficeId.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Always locks ContractControl, then sets the order inputs from pblnEnable. Later steps
    ''' override earlier ones, so trigger price and market protection end with the most specific
    ''' rule that applies.
    ''' </summary>
    Private Sub ManageControlsForZALRORO(ByVal pblnEnable As Boolean)
        txtVolume.Enabled = pblnEnable
        ContractControl.Enabled = False
        If ContractControl.MarketId <> MKT_SLB_VALUE Then
            ' In mode 2 with a MKT order the price box is left as it is.
            If oDerivativesOrderEntry.Mode = 2 AndAlso cboOrderType.SelectedItem.ToString = ORDER_TYPE_MKT Then
            Else
                txtPrice.Enabled = pblnEnable
            End If
        End If
        If ContractControl.MarketId = MKT_SLB_VALUE Then
            txtStoploss.Text = CONSPLUS.NULL
            txtStoploss.Enabled = False
        Else

            ' With no order type selected, market protection is left unchanged. Only SL lets it
            ' follow pblnEnable, and every other type disables it.
            If Not IsNothing(cboOrderType.SelectedItem) Then
                If cboOrderType.SelectedItem.ToString = ORDER_TYPE_SL Then
                    txtMarketProtection.Enabled = pblnEnable
                Else
                    txtMarketProtection.Enabled = False
                End If
            End If
        End If
        If oDerivativesOrderEntry.OrderEntryState = 2 AndAlso oDerivativesOrderEntry.UsedForBulkOrders = False Then
        Else
            ' In mode 2 the clear button is only ever shown and enabled, never hidden here. Other
            ' modes make it follow pblnEnable.
            If oDerivativesOrderEntry.Mode = 2 Then
                If pblnEnable = True Then
                    Me.cmdClear.Enabled = pblnEnable
                    Me.cmdClear.Visible = pblnEnable
                End If
            Else
                Me.cmdClear.Enabled = pblnEnable
                Me.cmdClear.Visible = pblnEnable
            End If
        End If
        txtTriggerPrice.Enabled = pblnEnable
        ' These two overrides come after the trigger price was set from pblnEnable. EX_NSE_VALUE
        ' commodities with SL/SLM, and EX_NSE_VALUE derivatives, always end cleared and disabled.
        If mdiBoltPlus.oBusinessLogic.GetExchangeId(Me.cboExchange.Text) = EX_NSE_VALUE AndAlso mdiBoltPlus.oBusinessLogic.GetMarketId(Me.oDerivativesOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
            If Me.cboOrderType.Text.Trim.ToUpper = ORDER_TYPE_SL.ToUpper OrElse Me.cboOrderType.Text.Trim.ToUpper = ORDER_TYPE_SLM.ToUpper Then
                txtTriggerPrice.Text = CONSPLUS.NULL
                txtTriggerPrice.Enabled = False
            End If
        End If
        If oDerivativesOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso oDerivativesOrderEntry.MarketID = MKT_DERIVATIVE_VALUE Then
            txtTriggerPrice.Text = CONSPLUS.NULL
            txtTriggerPrice.Enabled = False
        End If
        Me.txtTotalOrderValue.Enabled = pblnEnable
        ' MCX commodities with a LIMIT order always end with market protection cleared and
        ' disabled.
        If ContractControl.ExchangeId = EX_MCX_VALUE AndAlso ContractControl.MarketId = MKT_COMMODITIES_VALUE AndAlso cboOrderType.Text = ORDER_TYPE_LIMIT Then
            txtMarketProtection.Text = CONSPLUS.NULL
            txtMarketProtection.Enabled = False
        Else
        End If
        ' This comes last so that OCO on ZALVITRO outside SLB enables market protection even when the
        ' controls are being disabled.
        If ContractControl.ExchangeId = EX_ZALVITRO_VALUE AndAlso ContractControl.MarketId <> MKT_SLB_VALUE Then
            If cboOrderType.Text = ORDER_TYPE_OCO Then
                txtMarketProtection.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The indicator must be stored before SetBuySellLabel runs, because that method reads it back
    ''' from the order.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        oDerivativesOrderEntry.BuySellIndicator = pstrBuySellIndicator
        SetBuySellLabel()
    End Sub

    ''' <summary>
    ''' Colours the form and labels the send button by side, inside SuspendLayout/ResumeLayout so
    ''' the changes are laid out once. An indicator that is neither BUY nor SELL leaves colour and
    ''' text unchanged.
    ''' </summary>
    Private Sub SetBuySellLabel()
        Me.ContractControl.SuspendLayout()
        If oDerivativesOrderEntry.BuySellIndicator.ToUpper = BUY.ToUpper Then
            Dim mycolor As String = OrderEntryConstants.BUY_BLUE_COLOR
            ' The colour is set only when the current BackColor name differs from Navy (buy) or
            ' Red (sell), so a form already named in that colour keeps it.
            If BackColor.Name <> Color.Navy.Name Then
                Me.BackColor = ColorTranslator.FromHtml(mycolor)
                Me.ContractControl.BackColor = ColorTranslator.FromHtml(mycolor)
            End If
            ' Instrument names containing SPREAD get the spread labels, and all others get the
            ' plain side text.
            If Me.ContractControl.InstrumentName.Contains(OrderEntryConstants.SPREAD) Then
                Me.cmdSend.Text = OrderEntryLabels.LBL_SPREAD_BUY
            Else
                Me.cmdSend.Text = CONSPLUS.BUY
            End If
        ElseIf oDerivativesOrderEntry.BuySellIndicator.ToUpper = SELL.ToUpper Then
            Dim mycolor As String = OrderEntryConstants.SELL_RED_COLOR
            If BackColor.Name <> Color.Red.Name Then
                Me.BackColor = ColorTranslator.FromHtml(mycolor)
                Me.ContractControl.BackColor = ColorTranslator.FromHtml(mycolor)
            End If
            If Me.ContractControl.InstrumentName.Contains(OrderEntryConstants.SPREAD) Then
                Me.cmdSend.Text = OrderEntryLabels.LBL_SPREAD_SELL
            Else
                Me.cmdSend.Text = CONSPLUS.SELL
            End If
        End If
        ' When bracket order values exist and the mode is not 2, the back-office search combo's
        ' data source is cleared.
        If mdiBoltPlus.alBracketOrderEntryValues IsNot Nothing Then
            If oDerivativesOrderEntry.Mode <> 2 Then
                Me.cmbSearchBackOfficeId.DataSource = Nothing
            End If
        End If
        Me.ContractControl.ResumeLayout()
    End Sub


End Class
End Namespace
