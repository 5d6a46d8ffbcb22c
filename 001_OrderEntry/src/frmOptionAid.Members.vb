''' <summary>
''' Members that the files of frmOptionAid use and no file declares.
''' </summary>
Partial Class frmOptionAid

    Friend Const AppTitle As String = "AppTitle"

    ''' <summary>
    ''' Because the field is WithEvents, any Handles btnModify clause on the form stays attached to
    ''' whatever button the field holds, including after the field is reassigned.
    ''' </summary>
    Friend WithEvents btnModify As New GUI.cmpButton

    ''' <summary>
    ''' cboExchanges and cboMarkets return the cboExchange and cboMarket controls themselves, so
    ''' code that uses either name reads and changes the same combo box.
    ''' </summary>
    Friend ReadOnly Property cboExchanges As GUI.cmpCombobox
        Get
            Return cboExchange
        End Get
    End Property

    Friend ReadOnly Property cboMarkets As GUI.cmpCombobox
        Get
            Return cboMarket
        End Get
    End Property

    ''' <summary>
    ''' Fields declared As Object are late bound, so each member call on them is resolved at run
    ''' time. Until something is assigned, such a field is Nothing and any member access throws
    ''' NullReferenceException.
    ''' </summary>
    Friend ChartPayout As Object

    Friend ChartRisk As Object

    Friend chartTable As Object

    Friend chartTable2 As Object

    ''' <summary>
    ''' Returns rbEquity, the cmpCheckbox created further down, so chkEquity and rbEquity reach one
    ''' control.
    ''' </summary>
    Friend ReadOnly Property chkEquity As GUI.cmpCheckbox
        Get
            Return rbEquity
        End Get
    End Property

    Friend Sub CloseNextWindow(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' Global. is needed because the ContractSelector property of this class hides the namespace of
    ''' the same name inside the class. That property returns this same instance.
    ''' </summary>
    Friend WithEvents cmbShareBroker As New Global.ContractSelector.ContractSelector

    Friend CurrentOptionAid As Object

    Friend Sub DebugThreadfunction()
    End Sub

    Friend Sub DebugThreadfunctionforput()
    End Sub

    Friend Const DividentYield As String = "DividentYield"

    Friend Sub HighestGraphSection()
    End Sub

    Friend Sub InvokeUpdateCallDelta(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateCallGamma(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateCallRho(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateCallTheta(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateCallValue(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateCallVega(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateEquitySpotPrice(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutDelta(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutGamma(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutRho(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutTheta(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutValue(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdatePutVega(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub InvokeUpdateSpotPrice(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' The return type is Label, so txtCallFairValue must be a Label or derive from one.
    ''' lblPEBSValue below does the same with txtPutFairValue.
    ''' </summary>
    Friend ReadOnly Property lblBSValue As Label
        Get
            Return txtCallFairValue
        End Get
    End Property

    Friend WithEvents lblBSValueOfLTP As New GUI.cmpLabel

    Friend WithEvents lblEquitySpotPrice As New GUI.cmpLabel

    Friend ReadOnly Property lblPEBSValue As Label
        Get
            Return txtPutFairValue
        End Get
    End Property

    Friend WithEvents lblPEBSValueOfLTP As New GUI.cmpLabel

    Friend WithEvents lbLTPBand As New GUI.cmpLabel

    Friend WithEvents lbProbnewHighestSpotlevel As New GUI.cmpLabel

    ''' <summary>
    ''' This field is created as a cmpTextbox, not as a cmpLabel like the other lb fields around it,
    ''' so it behaves as a text box.
    ''' </summary>
    Friend WithEvents lbprobnewLowestSpotlevel As New GUI.cmpTextbox

    Friend WithEvents lbSpotLTP1stepdn As New GUI.cmpLabel

    Friend WithEvents lbSpotLTP1stepup As New GUI.cmpLabel

    Friend WithEvents lbSpotLTP2stepdn As New GUI.cmpLabel

    Friend WithEvents lbSpotLTP2stepUp As New GUI.cmpLabel

    Friend WithEvents lbSpotLTP3spUp As New GUI.cmpLabel

    Friend WithEvents lbSpotLTP3stepdn As New GUI.cmpLabel

    Friend WithEvents lbSpotLTPcurrent As New GUI.cmpLabel

    Friend WithEvents lbTable2 As New GUI.cmpLabel

    Friend Sub LoadContractDetails(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' As a Boolean field it starts False until code sets it.
    ''' </summary>
    Friend mblnCloseAllOpenWindow As Boolean

    ''' <summary>
    ''' Created empty with the form. An ArrayList stores its items as Object, so code that reads
    ''' them back must cast them.
    ''' </summary>
    Friend mobjControllerForm As New ArrayList

    ''' <summary>
    ''' New NumericUpDown controls keep their defaults (Minimum 0, Maximum 100, no decimal places)
    ''' until code changes them. Setting Value outside that range, for example 150, throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents nudTableStartSpot As New NumericUpDown

    Friend WithEvents NumericUpDown11 As New NumericUpDown

    Friend WithEvents NumericUpDown12 As New NumericUpDown

    Friend WithEvents NumericUpDown14 As New NumericUpDown

    Friend WithEvents NumericUpDown17 As New NumericUpDown

    Friend WithEvents NumericUpDown18 As New NumericUpDown

    Friend WithEvents NumericUpDown2 As New NumericUpDown

    Friend WithEvents NumericUpDown3 As New NumericUpDown

    Friend WithEvents NumericUpDown4 As New NumericUpDown

    Friend WithEvents NumericUpDown5 As New NumericUpDown

    Friend WithEvents NumericUpDown7 As New NumericUpDown

    Friend WithEvents NumericUpDown8 As New NumericUpDown

    Friend WithEvents NumericUpDown9 As New NumericUpDown

    Friend nupLTPnewHighestspot As Object

    Friend nupLTPnewlowestSpot As Object

    Friend nupSpotLTP As Object

    Friend nupVolPercentageLTP As Object

    Friend objSymbolInfo As Object

    ''' <summary>
    ''' The option search whose column names key the form's saved values. The names are not in the
    ''' tree: each is a placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class OptionSearch
        ''' <summary>
        ''' The shared auto-property is initialised once for the type, so every caller gets the same
        ''' OptionSearch object and reads the column names through it.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance As New OptionSearch
        Public ReadOnly Property MarketIdColumnName As String = "MarketIdColumnName"
        Public ReadOnly Property SegmentColumnName As String = "SegmentColumnName"
    End Class

    Friend Const ParentCommonBaseForm As String = "ParentCommonBaseForm"

    Friend pnumUserDividendYield As Object

    ''' <summary>The user's interest rate for implied volatility (the user setting).</summary>
    Friend ReadOnly Property pnumUserIntrestRate As Integer
        Get
            ' The value is read from gintIntrestRate on each access, so it follows later changes
            ' to that global rather than keeping the value from when the form was created.
            Return gintIntrestRate
        End Get
    End Property

    ''' <summary>The session's data object (user id, login key).</summary>
    Friend ReadOnly Property pobjGetData As DataForStocks.GetDataForStocks
        Get
            ' Returns gobjGetDataForStocks on each access, so the form always sees the session
            ' object currently held in the global.
            Return gobjGetDataForStocks
        End Get
    End Property

    Friend Sub PopulateTables(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' This field and the rbtn fields after it are check boxes, not radio buttons. Checking one
    ''' does not clear the others on its own; any such exclusion has to be done in code.
    ''' </summary>
    Friend WithEvents RadioButton11 As New GUI.cmpCheckbox

    Friend rateIntrest As Object

    Friend WithEvents rbEquity As New GUI.cmpCheckbox

    Friend WithEvents rbtnBtn As New GUI.cmpCheckbox

    Friend WithEvents rbtnDelta As New GUI.cmpCheckbox

    Friend WithEvents rbtnGamma As New GUI.cmpCheckbox

    Friend WithEvents rbtnPoints As New GUI.cmpCheckbox

    Friend WithEvents rbtnRho As New GUI.cmpCheckbox

    Friend WithEvents rbtnTheta As New GUI.cmpCheckbox

    ''' <summary>
    ''' Of the rbtn names, only this one yields a RadioButton. It returns rdoManual itself.
    ''' </summary>
    Friend ReadOnly Property rbtnUserInput As RadioButton
        Get
            Return rdoManual
        End Get
    End Property

    Friend WithEvents rbtnVega As New GUI.cmpCheckbox

    Friend Sub RefreshWindowMenu(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function SendRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub SendTouchLinePacket(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetEditMode(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetLTP(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing)
    End Sub

    Friend Sub SetupCallPriceChart(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetupChartControl(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub Setuppayoutchart(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetupPutPriceChart(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetupRiskChart(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents tbLTPnewHighestProbability As New GUI.cmpTextbox

    Friend WithEvents tbLTPnewLowestProbability As New GUI.cmpTextbox

    Friend WithEvents tbLTPProbbablility As New GUI.cmpTextbox

    ''' <summary>
    ''' Returns the tbpMain tab control itself, so tab changes made through either name act on one
    ''' control.
    ''' </summary>
    Friend ReadOnly Property tbncntl As GUI.cmpTabControl
        Get
            Return tbpMain
        End Get
    End Property

    Friend tcVirtualPrice As Object

    Friend WithEvents TextBox1 As New GUI.cmpTextbox

    ''' <summary>
    ''' Despite its name this is a NumericUpDown, so it follows NumericUpDown range rules rather
    ''' than free text.
    ''' </summary>
    Friend WithEvents TextBox2 As New NumericUpDown

    Friend WithEvents TextBox3 As New GUI.cmpTextbox

    Friend WithEvents TextBox4 As New GUI.cmpTextbox

    Friend WithEvents TextBox5 As New GUI.cmpTextbox

    Friend WithEvents TextBox6 As New GUI.cmpTextbox

    Friend Const TOKEN_SEPARATOR As String = "TOKEN_SEPARATOR"

    Friend WithEvents tpgEditablevalues As New GUI.cmpTextbox

    ''' <summary>
    ''' A new TrackBar starts with Minimum 0 and Maximum 10. Assigning a Value outside that range
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents TrackBar13 As New TrackBar

    Friend WithEvents TrackBar14 As New TrackBar

    Friend WithEvents TrackBar15 As New TrackBar

    Friend WithEvents TrackBar5 As New TrackBar

    Friend trkDividendYield As Object

    Friend trkImpliedVolatility As Object

    Friend trkInterestRate As Object

    Friend trkSpotPrice As Object

    ''' <summary>
    ''' txtDaysToExpiry and txtUserDaysToExpiry both return txtExpDays, so writing through one name
    ''' changes what the other reads. The same pairing holds for the dividend yield (nudDivRate),
    ''' interest rate (nudIntRate) and spot price (nudAssetPrice) properties.
    ''' </summary>
    Friend ReadOnly Property txtDaysToExpiry As GUI.cmpTextbox
        Get
            Return txtExpDays
        End Get
    End Property

    Friend ReadOnly Property txtDividendYield As NumericUpDown
        Get
            Return nudDivRate
        End Get
    End Property

    Friend ReadOnly Property txtImpliedVolatility As NumericUpDown
        Get
            Return nudVolatility
        End Get
    End Property

    Friend ReadOnly Property txtIntrestRate As NumericUpDown
        Get
            Return nudIntRate
        End Get
    End Property

    Friend ReadOnly Property txtSpotPrice As NumericUpDown
        Get
            Return nudAssetPrice
        End Get
    End Property

    Friend WithEvents txtStrikePriceHead As New GUI.cmpTextbox

    Friend ReadOnly Property txtUserDaysToExpiry As GUI.cmpTextbox
        Get
            Return txtExpDays
        End Get
    End Property

    Friend ReadOnly Property txtUserDividendYield As NumericUpDown
        Get
            Return nudDivRate
        End Get
    End Property

    Friend ReadOnly Property txtUserInterestRate As NumericUpDown
        Get
            Return nudIntRate
        End Get
    End Property

    Friend ReadOnly Property txtUserSpotPrice As NumericUpDown
        Get
            Return nudAssetPrice
        End Get
    End Property

    Friend ReadOnly Property txtUserStrikePrice As GUI.cmpTextbox
        Get
            Return txtStrikePrice
        End Get
    End Property

    Friend Sub UnSubscribeData(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>Shows the value in the field.</summary>
    Friend Sub UpdateFields(ByVal pobjField As Control, ByVal pobjValue As Object)
        ' Text is set directly with no Invoke, so this must run on the thread that created the
        ' control. CStr formats numbers with the current culture, so 12.5 can show as "12,5". A
        ' Nothing value leaves the field empty.
        pobjField.Text = CStr(pobjValue)
    End Sub

    Friend WithEvents vPaper As New GUI.cmpTextbox

    ''' <summary>
    ''' The Sync handlers copy Value between each SliderN and NumericN through late binding. While
    ''' either object is Nothing, the handler throws NullReferenceException. A value outside the
    ''' target's range is rejected by that control.
    ''' </summary>
    Friend Slider4 As Object

    Friend Numeric2 As Object

    Friend Slider2 As Object

    Friend Slider1 As Object

    ''' <summary>
    ''' ShowTotals reads Series from this object late bound. While it is Nothing, that call throws,
    ''' and ShowTotals catches the error and logs it instead of raising it.
    ''' </summary>
    Friend chartTotals As Object

    Friend Numeric3 As Object

    Friend Slider3 As Object

    Friend Numeric4 As Object

    Friend Numeric1 As Object

    ''' <summary>The form's contract selector, under the name the option code reads it by.</summary>
    Friend ReadOnly Property ContractSelector As Global.ContractSelector.ContractSelector
        Get
            ' Returns cmbShareBroker itself, so its WithEvents handlers also see changes made
            ' through this name.
            Return cmbShareBroker
        End Get
    End Property

    ''' <summary>The exchange and market tables.</summary>
    Private ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' GetInstance is called on every access and nothing is cached on the form.
            ' UtilityScript below works the same way.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>The scrip tables.</summary>
    Private ReadOnly Property UtilityScript As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

End Class
