' Drives the rights-and-limits editing control. ct_ValueChanged reads the market combo, resolves
' its id through mobjUtility and enables, disables or resets the category, buy-amount, instrument,
' segment-group, segment and holiday-limit controls for that market. It also hands exchange,
' market and expiry data to controlInsertContractSelector, then clears the trading-deal list and
' calls SetCbo. cboRLSegGroup_SelectedIndexChanged narrows the contract selector's symbols to the
' chosen segment group. CloseForm clears every control and then either closes the hosting form or
' hides the panel in the parent list control.
Imports Constants
Imports Constants.Common
Imports Utilities.UtilitiesHelper

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region "Variables"
    ''' <summary>
    ''' Compared with ADD_MODE in ct_ValueChanged; in add mode the category and total buy amount are
    ''' reset to the all text before any market-specific handling.
    ''' </summary>
    Private mintMode As Long

    ''' <summary>
    ''' Used by CloseForm only when mfrmParent is Nothing, to hide this panel through
    ''' ShowRightsLimits.
    ''' </summary>
    Private mctlParent As ListRightLimits
    ''' <summary>
    ''' The form that CloseForm closes when mfrmParent is set.
    ''' </summary>
    Private mobjFrom As Form

    ''' <summary>
    ''' Turns the display text of the exchange and market combos into ids through GetExchangeId and
    ''' GetMarketId; every branch below depends on these lookups.
    ''' </summary>
    Private mobjUtility As Utilities.UtilitiesHelper.UtilityEMS

    ''' <summary>
    ''' Read only in the fallback market branch: while False that branch resets the buy-amount text
    ''' to the all text, while True it leaves the entered amount alone.
    ''' </summary>
    Private mblnIsExchangeSelectionChanged As Boolean

    ''' <summary>
    ''' Values 0 to 3 name the keys, and No_Of_Keys_To_Check equals the number of keys listed before
    ''' it.
    ''' </summary>
    Public Enum ValidCombinationKeys
        User = 0
        Exchange = 1
        Segment = 2
        Group = 3
        No_Of_Keys_To_Check = 4
    End Enum

    Public Enum Limit
        UserLevel = 0
        UserGroupLevel = 1
        DefaultLevel = 2
    End Enum
#End Region

#Region "Methods"

#Region "Form Methods"
    Private Sub ct_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.mintMode = Constants.General.ADD_MODE Then
            cboRLCategory.Text = Constants.Common.ALLTEXT
            txtRLTotalBuyAmount.Text = Constants.Common.ALLTEXT
        End If
        ' Range test on the market id: it must differ from the EGR id, be above the currency id
        ' and be at most the ITP id. Such markets get the all instrument with instrument, segment
        ' group and symbol locked.
        If ((Convert.ToInt32(Me.mobjUtility.GetMarketId(cboRLMarket.Text)) <> Convert.ToInt32(Constants.General.MKT_EGR_VALUE)) AndAlso (Convert.ToInt32(Me.mobjUtility.GetMarketId(cboRLMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE))) And (Convert.ToInt32(Me.mobjUtility.GetMarketId(cboRLMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE)) Then
            ' The instrument combo is enabled only while its text is set to the all text, then
            ' locked again.
            cboRLInstrumentName.Enabled = True
            cboRLInstrumentName.Text = HTTPRequestHelper.Resources.ALLTEXT
            cboRLInstrumentName.Enabled = False
            cboRLSegGroup.SelectedIndex = 0
            cboRLSegGroup.Enabled = False
            cboRLSymbol.Enabled = False
        Else
            ' Outside that range, an all market loads symbols for MARKET_ALL, and any other market
            ' unlocks instrument and segment group.
            If cboRLMarket.Text.Trim = HTTPRequestHelper.Resources.ALLTEXT Then
                cboRLInstrumentName.Text = HTTPRequestHelper.Resources.ALLTEXT
                cboRLInstrumentName.Enabled = False
                controlInsertContractSelector.PopulateSymbolSegwise(Constants.Common.MARKET_ALL)
            Else
                cboRLInstrumentName.Text = HTTPRequestHelper.Resources.ALLTEXT
                cboRLInstrumentName.Enabled = True
                cboRLSegGroup.SelectedIndex = 0
                cboRLSegGroup.Enabled = True
            End If
        End If

        ' Holiday-limit controls and their label are reset to the default first, because only the
        ' repo branch below turns them off and shows the days text.
        SetEnabledOfHolidayAgainstLimit(True)
        lblCategoryLimit.Text = HTTPRequestHelper.Resources.LBLHOLIDBEFOREDA

        ' Each GetMarketId call re-reads cboRLMarket.Text. Equity and EGR load all-segment symbols
        ' and clear strike prices; EGR alone also locks the category.
        If (Me.mobjUtility.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_EQUITY_VALUE) OrElse (Me.mobjUtility.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_EGR_VALUE) Then
            controlInsertContractSelector.PopulateSymbolSegwise(Constants.Common.SEGMENT_ALL)
            cboRLSegGroup.SelectedIndex = 0
            cboRLSegGroup.Enabled = False
            If (Convert.ToInt32(Me.mobjUtility.GetMarketId(cboRLMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EGR_VALUE)) Then
                cboRLCategory.Enabled = False
            Else
                cboRLCategory.Enabled = True
            End If
            txtRLTotalBuyAmount.Enabled = True
            cboRLInstrumentName.Enabled = True
            controlInsertContractSelector.Enabled = False
            cboRLSegment.Enabled = False
            ctrlMultiOptionsSelection.Enabled = False

            controlInsertContractSelector.clear_opt_strikeprice()
        ElseIf (Me.mobjUtility.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_REPO_VALUE) Then
            controlInsertContractSelector.PopulateSymbolSegwise(Constants.Common.SEGMENT_ALL)
            cboRLCategory.Enabled = False
            txtRLTotalBuyAmount.Enabled = False
            cboRLInstrumentName.Enabled = False
            controlInsertContractSelector.Enabled = False
            cboRLSegment.Enabled = False
            ctrlMultiOptionsSelection.Enabled = False
            SetEnabledOfHolidayAgainstLimit(False)
            lblCategoryLimit.Text = HTTPRequestHelper.Resources.DAYSTEXT
            controlInsertContractSelector.clear_opt_strikeprice()
        ElseIf Me.mobjUtility.GetMarketId(cboRLMarket.Text) = 0 Then

            ' A market id of 0 gets the same lockdown as repo but leaves the holiday-limit
            ' controls enabled.
            controlInsertContractSelector.PopulateSymbolSegwise(Constants.Common.SEGMENT_ALL)
            cboRLCategory.Enabled = False
            txtRLTotalBuyAmount.Enabled = False
            cboRLInstrumentName.Enabled = False
            controlInsertContractSelector.Enabled = False
            cboRLSegment.Enabled = False
            ctrlMultiOptionsSelection.Enabled = False
            controlInsertContractSelector.clear_opt_strikeprice()
        Else
            ' Every other market goes through the contract selector.
            If mblnIsExchangeSelectionChanged = False Then
                txtRLTotalBuyAmount.Text = Constants.Common.ALLTEXT
            End If
            cboRLCategory.Text = Constants.Common.ALLTEXT
            cboRLSegment.Enabled = True
            cboRLInstrumentName.Enabled = True
            controlInsertContractSelector.Enabled = True
            ' Net state of this branch: the segment combo and contract selector stay enabled,
            ' while category, buy amount and instrument end disabled, because the instrument is
            ' switched on and then off again.
            cboRLCategory.Enabled = False
            txtRLTotalBuyAmount.Enabled = False
            cboRLInstrumentName.Enabled = False
            ' Owner and caller flags are set before SetExchangeMarket and the expiry-date load;
            ' the caller flag and DoNotFireAnyEvents are cleared afterwards.
            controlInsertContractSelector.SetContractSelectorOwner = True
            controlInsertContractSelector.CallFromTradingRightsControl = True
            controlInsertContractSelector.SetExchangeMarket(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Me.mobjUtility.GetMarketId(cboRLMarket.Text.Trim), Constants.Common.SEGMENT_ALL)
            controlInsertContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Constants.Common.SEGMENT_ALL)
            controlInsertContractSelector.clear_symbol()
            controlInsertContractSelector.clear_opt_strikeprice()

            controlInsertContractSelector.DoNotFireAnyEvents = False
            controlInsertContractSelector.CallFromTradingRightsControl = False
        End If
        ' Trading deals are cleared on every market change before SetCbo runs.
        cboRLTradingDeal.Items.Clear()
        SetCbo()
    End Sub
    ''' <summary>
    ''' Toggles the holiday checkboxes together with the report-period, session and CP-code limit
    ''' text boxes, so that all of them stay in step.
    ''' </summary>
    Private Sub SetEnabledOfHolidayAgainstLimit(ByVal blnEnable As Boolean)
        chkboxRLIstLimitHoliday.Enabled = blnEnable
        chkboxRLIIndLimitHoliday.Enabled = blnEnable
        chkboxRLIIIndLimitHoliday.Enabled = blnEnable
        chkboxRLIVIndLimitHoliday.Enabled = blnEnable
        chkboxRLVIndLimitHoliday.Enabled = blnEnable
        txtRLReportTimePeriod.Enabled = blnEnable
        chkboxRLVIIndLimitHoliday.Enabled = blnEnable
        txtRLSessionExpeLimit.Enabled = blnEnable
        txtRLIndividualCpCodeLimit.Enabled = blnEnable
        txtRLCorporateCpCodeLimit.Enabled = blnEnable
        chkboxRLVIIIndLimitHoliday.Enabled = blnEnable
        chkboxRLIXIndLimitHoliday.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Index 0 is the state that ct_ValueChanged restores. Any higher index picks a segment group,
    ''' which forces the trading deal to its first entry and clears the option type.
    ''' </summary>
    Private Sub cboRLSegGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        controlInsertContractSelector.ShowInstrumentName = True
        If cboRLSegGroup.SelectedIndex > 0 Then
            Dim objArrayListNamespace As New ArrayList
            cboRLTradingDeal.SelectedIndex = 0
            cboRLTradingDeal.Enabled = False
            controlInsertContractSelector.SetOptionType = Nothing
            ' Exchange, market and expiry dates are reloaded only when the instrument index is
            ' above 1.
            If cboRLInstrumentName.SelectedIndex > 1 Then
                controlInsertContractSelector.SetExchangeMarket(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Me.mobjUtility.GetMarketId(cboRLMarket.Text.Trim), Constants.Common.SEGMENT_ALL)
                controlInsertContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Constants.Common.SEGMENT_ALL)
            End If
            controlInsertContractSelector.PopulateSymbolSegwise(Constants.Common.SEGMENT_ALL)
            controlInsertContractSelector.Enabled = True

            cboRLCategory.Enabled = False
            txtRLTotalBuyAmount.Enabled = False
            controlInsertContractSelector.ShowInstrumentName = False
            If cboRLSegGroup.SelectedIndex > 0 Then
                ' Futures and options pass the first three characters of the group text. Weekly
                ' groups split on "-" and pass the first three characters of the second part, so
                ' "A-Options" gives "Opt". Text without a hyphen, or a part shorter than three
                ' characters, raises an exception here.
                If cboRLSegGroup.Text.ToUpper = Constants.General.SGT_FUTURES.ToUpper OrElse cboRLSegGroup.Text.ToUpper = Constants.General.SGT_OPTIONS.ToUpper Then
                    controlInsertContractSelector.PopulateSymbolSegwise(cboRLSegGroup.Text.Substring(0, 3))
                ElseIf cboRLSegGroup.Text.Trim.Contains(HTTPRequestHelper.Resources.WEEKLY_STR) Then
                    Dim substringsplit() As String = cboRLSegGroup.Text.Trim.Split("-"c)
                    controlInsertContractSelector.PopulateSymbolSegwise(substringsplit(1).Substring(0, 3))
                Else
                    controlInsertContractSelector.PopulateSymbolSegwise(cboRLSegGroup.Text.ToUpper)
                End If
            End If
        Else
            ' With no segment group, category, buy amount and trading deal are unlocked, and
            ' instrument names are reloaded for the current exchange and market with 0 as the
            ' third argument.
            controlInsertContractSelector.Enabled = True
            controlInsertContractSelector.ShowInstrumentName = True

            cboRLCategory.Enabled = True
            txtRLTotalBuyAmount.Enabled = True
            controlInsertContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim)), CInt(Me.mobjUtility.GetMarketId(cboRLMarket.Text.Trim)), 0)

            cboRLTradingDeal.SelectedIndex = 0
            cboRLTradingDeal.Enabled = True
            If cboRLInstrumentName.SelectedIndex > 1 Then
                controlInsertContractSelector.SetExchangeMarket(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Me.mobjUtility.GetMarketId(cboRLMarket.Text.Trim), Constants.Common.SEGMENT_ALL)
                controlInsertContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtility.GetExchangeId(cboRLExchange.Text.Trim), Constants.Common.SEGMENT_ALL)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears all controls first. When mfrmParent is set, it closes mobjFrom and shows mfrmParent
    ''' again only if its base type's full name equals TYPE_FORM; otherwise it hides the panel in
    ''' mctlParent.
    ''' </summary>
    Public Sub CloseForm()
        ClearAllControls(Me.Controls, True)
        If Not Me.mfrmParent Is Nothing Then
            Me.mobjFrom.Close()
            If Me.mfrmParent.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                Me.mfrmParent.Visible = True
            End If
        Else
            If Not Me.mctlParent Is Nothing Then
                Me.mctlParent.ShowRightsLimits = False
            End If
        End If
    End Sub
#End Region


#End Region


End Class
