' Builds the option calculator window: one tab titled Calculator, with an input group on the left
' and an output group on the right. The constructor first runs InitializeComponent to create and
' arrange the controls, then subscribes cmpForm_Load to the Load event. Load is raised only after
' construction ends, so that handler always sees every control that InitializeComponent created.
' Inputs are laid out as rows of caption, value box and slider. Outputs form a grid with the call
' figures in one column and the put figures in the next.
Imports System.ComponentModel
Imports System.Management
Imports System.Windows.Forms.DataVisualization.Charting
Imports BOLT.DatabaseAccess
Imports BOLT.WorkSpace
Imports Constants
Imports GetDataForStocks
Imports GetDataForStocks.DataForStocks
Imports GUI.BOLTFonts
Imports GUI.clsColorNames
Imports GUI.QuickDesign
Imports SharedTicker
Imports SharedTicker.ContractBase

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Docked to fill the form. InitializeComponent adds one page to it, TabPage1, captioned
    ''' Calculator.
    ''' </summary>
    Friend WithEvents tbpMain As GUI.cmpTabControl
    Friend WithEvents TabPage1 As GUI.cmpTabPage
    ''' <summary>
    ''' Titled Input and docked to fill the left cell of tblpmain. Its only child is tblpInputdata.
    ''' </summary>
    Friend WithEvents gbInputValue As GUI.cmpGroupBox
    Friend WithEvents lblExpDate As GUI.cmpLabel
    Friend WithEvents lblIntRate As GUI.cmpLabel
    Friend WithEvents lblAssetPrice As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblVolatility As GUI.cmpLabel
    ''' <summary>
    ''' Three columns: 110 px for captions, 130 px for entries, and the remaining width for sliders.
    ''' No RowCount is set, so the single AddRange call fills the cells row by row, left to right.
    ''' Each group of three array items therefore makes one row, with a blank Label standing in
    ''' where a row has no slider. Inserting, removing or reordering an item shifts every later
    ''' control into the wrong column. In the last row, grpAutoManual spans columns 0 and 1, which
    ''' leaves btnCalulate in column 2.
    ''' </summary>
    Friend WithEvents tblpInputdata As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' A plain text box with no numeric range or decimal setting, unlike the rate, price and
    ''' volatility rows.
    ''' </summary>
    Friend WithEvents txtExpDays As GUI.cmpTextbox
    ''' <summary>
    ''' A loop gives the four numeric boxes two decimal places and a maximum of 100. Asset price is
    ''' then raised to 10,000,000 and volatility to 500, so only the interest and dividend rates
    ''' keep the cap of 100. No Minimum is set, so each box keeps the NumericUpDown default of 0.
    ''' </summary>
    Friend WithEvents nudIntRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDivRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAssetPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVolatility As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The slider maxima match their boxes: 100, 100, 10,000,000 and 500. TrackBar.Value is an
    ''' Integer, so a two-decimal box value such as 12.35 has no exact slider position.
    ''' </summary>
    Friend WithEvents tkbDivRate As System.Windows.Forms.TrackBar
    Friend WithEvents tkbIntRate As System.Windows.Forms.TrackBar
    Friend WithEvents tkbAssetPrice As System.Windows.Forms.TrackBar
    Friend WithEvents tkbVolatility As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Titled Output and docked to fill the right cell of tblpmain.
    ''' </summary>
    Friend WithEvents grpOutputValue As GUI.cmpGroupBox
    ''' <summary>
    ''' Three columns with no column styles. It is filled row by row like the input table. The first
    ''' row holds a blank corner cell, then the Call and Put headings. Each later row holds a
    ''' caption, the call figure and the put figure. The Gamma, Vega, Theta and Rho captions are
    ''' unnamed Labels, so they can be reached only through the panel's Controls collection.
    ''' </summary>
    Friend WithEvents tblpOutputValue As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblFairValue As GUI.cmpLabel
    ''' <summary>
    ''' Despite its name, its text is Delta, and it captions the delta row beneath Fair Value.
    ''' </summary>
    Friend WithEvents lblGreeks As GUI.cmpLabel
    ''' <summary>
    ''' The result fields are plain Labels, so users can read them but cannot edit them.
    ''' </summary>
    Friend WithEvents txtCallFairValue As System.Windows.Forms.Label
    Friend WithEvents txtCallDelta As System.Windows.Forms.Label
    Friend WithEvents txtCallGamma As System.Windows.Forms.Label
    Friend WithEvents txtCallVega As System.Windows.Forms.Label
    Friend WithEvents txtCallTheta As System.Windows.Forms.Label
    Friend WithEvents txtCallRho As System.Windows.Forms.Label
    Friend WithEvents lblCallValue As GUI.cmpLabel
    ''' <summary>
    ''' Two columns split 60 to 40 percent of the width. The input group sits in cell (0, 0) and the
    ''' output group in cell (1, 0).
    ''' </summary>
    Friend WithEvents tblpmain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblpChart As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblChartCallDelta As GUI.cmpLabel
    Friend WithEvents lblChartCallFairValue As GUI.cmpLabel
    Friend WithEvents lblPutValue As GUI.cmpLabel
    Friend WithEvents txtPutDelta As System.Windows.Forms.Label
    Friend WithEvents txtPutGamma As System.Windows.Forms.Label
    Friend WithEvents txtPutVega As System.Windows.Forms.Label
    Friend WithEvents txtPutTheta As System.Windows.Forms.Label
    Friend WithEvents txtPutRho As System.Windows.Forms.Label
    Friend WithEvents rdoDelta As GUI.cmpRadioButton
    Friend WithEvents rdoGamma As GUI.cmpRadioButton
    Friend WithEvents rdoVega As GUI.cmpRadioButton
    Friend WithEvents rdoTheta As GUI.cmpRadioButton
    Friend WithEvents rdoRho As GUI.cmpRadioButton
    Friend WithEvents txtPutFairValue As System.Windows.Forms.Label
    Friend WithEvents lblChartPutFairValue As GUI.cmpLabel
    Friend WithEvents lblChartPutDelta As GUI.cmpLabel
    Friend WithEvents tblpContractSelector As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBidAsk As GUI.cmpLabel
    Friend WithEvents lblDispCallBidAsk As GUI.cmpLabel
    Friend WithEvents lblDispPutBidAsk As GUI.cmpLabel
    ''' <summary>
    ''' The last item placed in the input table. It shares the final row with grpAutoManual.
    ''' </summary>
    Friend WithEvents btnCalulate As GUI.cmpButton
    ''' <summary>
    ''' A LinkLabel rather than a cmpLabel captions the dividend row, with the text "Dividend Yield
    ''' %".
    ''' </summary>
    Friend WithEvents llblDivident As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    ''' <summary>
    ''' Both combo boxes use DropDownList style, so the user can only pick a listed item and cannot
    ''' type a value.
    ''' </summary>
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents btnGo As GUI.cmpButton
    ''' <summary>
    ''' A free text entry like txtExpDays, with no range checking applied in the layout code.
    ''' </summary>
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblCostom As GUI.cmpLabel
    ''' <summary>
    ''' Holds the Manual and Real Time buttons at fixed positions (6, 16) and (110, 16). It is 42 px
    ''' tall and set to 230 px wide, which matches the two fixed input columns it spans (110 + 130 =
    ''' 240 less margins).
    ''' </summary>
    Friend WithEvents grpAutoManual As GUI.cmpGroupBox
    ''' <summary>
    ''' Checked during construction, so the window always opens in manual mode. Both buttons share
    ''' grpAutoManual as their container, so checking one clears the other.
    ''' </summary>
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRealTime As System.Windows.Forms.RadioButton
    Friend WithEvents lblDispFuturePrice As System.Windows.Forms.Label
    Friend WithEvents lblFuturePrice As GUI.cmpLabel
    Friend WithEvents lblDispCashPrice As System.Windows.Forms.Label
    Friend WithEvents lblCashPrice As GUI.cmpLabel
    Friend WithEvents grpbStock As GUI.cmpGroupBox
    Friend WithEvents rdoFutures As System.Windows.Forms.RadioButton
    Friend WithEvents rdoStock As System.Windows.Forms.RadioButton
    Friend WithEvents crtPutDelta As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents crtCallDelta As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents crtCallFairValue As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents crtPutFairValue As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage3 As GUI.cmpTabPage
    Friend WithEvents tbplExpactations As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpExpInputValue As GUI.cmpGroupBox
    Friend WithEvents tbplInputData As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpVolatility As GUI.cmpLabel
    Friend WithEvents nudExpVolatility As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpVolatility As System.Windows.Forms.TrackBar
    Friend WithEvents btnExpCalculate As GUI.cmpButton
    Friend WithEvents llblExpDivident As System.Windows.Forms.LinkLabel
    Friend WithEvents nudExpDivident As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpDivident As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpIntRate As System.Windows.Forms.TrackBar
    Friend WithEvents nudExpIntRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExpIntRate As GUI.cmpLabel
    Friend WithEvents lblExpDayToExpire As GUI.cmpLabel
    Friend WithEvents txtExpDayToExpire As GUI.cmpTextbox
    Friend WithEvents txtExpStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblExpStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpPrice As GUI.cmpLabel
    Friend WithEvents nudExpPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpPrice As System.Windows.Forms.TrackBar
    Friend WithEvents CmpGroupBox3 As GUI.cmpGroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblExpCustomValue As GUI.cmpLabel
    Friend WithEvents lblExpOptionPriceGoal As GUI.cmpLabel
    Friend WithEvents lblExpOptionPrice As GUI.cmpLabel
    Friend WithEvents lblExpSecondTarget As GUI.cmpLabel
    Friend WithEvents lblExpFirstTarget As GUI.cmpLabel
    Friend WithEvents nudExpOptionPriceGoal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpOptionPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpSecondTarget As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpFirstTarget As System.Windows.Forms.NumericUpDown
    Friend WithEvents tkbExpOptionPriceGoal As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpOptionPrice As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpSecondTarget As System.Windows.Forms.TrackBar
    Friend WithEvents tkbExpFirstTarget As System.Windows.Forms.TrackBar
    Friend WithEvents grpProbOfMaking As GUI.cmpGroupBox
    Friend WithEvents tbplProbOfMaking As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpProbPriceGreterThen As GUI.cmpLabel
    Friend WithEvents lblExpInTheMoneyProb As GUI.cmpLabel
    Friend WithEvents lblExpProbtoExpire As GUI.cmpLabel
    Friend WithEvents lblExpProbLessthen As GUI.cmpLabel
    Friend WithEvents lblExpProbPriceBetween As GUI.cmpLabel
    Friend WithEvents txtExpIntheMoneyProb As GUI.cmpTextbox
    Friend WithEvents txtExpProbtoExpire As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceLessThen As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceBetween As GUI.cmpTextbox
    Friend WithEvents txtExpProbPriceGretarThen As GUI.cmpTextbox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpExpAssetChange As GUI.cmpGroupBox
    Friend WithEvents tbplExpAssetChange As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExpPerToGoal As GUI.cmpLabel
    Friend WithEvents lblExpAssetChangePrice As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoneyPrice As GUI.cmpLabel
    Friend WithEvents lblExpPerToDouble As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoney As GUI.cmpLabel
    Friend WithEvents lblExpGoal As GUI.cmpLabel
    Friend WithEvents txtExpAssetChangeGoalPrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeGoalPerGoal As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeDoublePrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangePerDouble As GUI.cmpTextbox
    Friend WithEvents grpExpPriceatAllSD As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtExpMinusThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpZeroSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusOneSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpOneSD As System.Windows.Forms.Label
    Friend WithEvents lblExpMinusThreeSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusOneSD As GUI.cmpLabel
    Friend WithEvents lblExpZeroSD As GUI.cmpLabel
    Friend WithEvents lblExpOneSD As GUI.cmpLabel
    Friend WithEvents lblExpTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpThreeSD As GUI.cmpLabel
    Friend WithEvents crtNormalDistribution As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblExchange As GUI.cmpLabel

    ''' <summary>
    ''' Shared, so a single value serves every open instance of this form. The instance field
    ''' m_isManualChecked, by contrast, is separate per window.
    ''' </summary>
    Public Shared IsManualChecked As Boolean

#Region "Variable Declaration"
    ''' <summary>
    ''' Holds the object for data about stocks.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oDataForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Holds is Manual Checked or not.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_isManualChecked As Boolean

    ''' <summary>
    ''' holds the option days form textbox
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dblOptionDay As Double

    ''' <summary>
    ''' holds the contract 
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oContractBaseOption As Utilities.ContractBase

    ''' <summary>
    ''' holds the future price
    ''' </summary>
    ''' <remarks></remarks>
    Private m_FuturePrice As Double

    ''' <summary>
    ''' holds the value of cash difference
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dblCalculatedCashDiff As Double

    ''' <summary>
    ''' holds the calculated variable to use for other purpose
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_dblCalculatedCash As Double

    ''' <summary>
    ''' holds the status for first time selected.
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_IsFirstTimeSelected As Boolean

#End Region

#Region "WinAPI"
    '<summary>
    ' Moves the input focus to the control referred to by the handle hWnd.
    ' Returns the handle of the control that had the input focus.
    '</summary>
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
#End Region

    ''' <summary>
    ''' The order is required: InitializeComponent must create the controls before any code touches
    ''' them. The Load handler is attached afterwards and runs when the window is first shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Wired with AddHandler rather than a Handles clause. Because the constructor runs once
        ' per instance, each form gets exactly one subscription.
        AddHandler Me.Load, AddressOf cmpForm_Load
    End Sub

    ''' <summary>
    ''' The calculator page: the exchange and market, the strike, days to expiry, interest rate,
    ''' dividend yield, underlying price and volatility boxes (each number with its slider), the
    ''' manual and real time switch and the calculate button; beside them the call's and the put's
    ''' fair values and Greeks.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tbpMain = New GUI.cmpTabControl() : Me.TabPage1 = New GUI.cmpTabPage()
        Me.tblpmain = New System.Windows.Forms.TableLayoutPanel()
        Me.gbInputValue = New GUI.cmpGroupBox() : Me.tblpInputdata = New System.Windows.Forms.TableLayoutPanel()
        Me.grpOutputValue = New GUI.cmpGroupBox() : Me.tblpOutputValue = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExchange = New GUI.cmpLabel() : Me.cboExchange = New GUI.cmpCombobox()
        Me.lblMarket = New GUI.cmpLabel() : Me.cboMarket = New GUI.cmpCombobox()
        Me.lblStrikePrice = New GUI.cmpLabel() : Me.txtStrikePrice = New GUI.cmpTextbox()
        Me.lblExpDate = New GUI.cmpLabel() : Me.txtExpDays = New GUI.cmpTextbox()
        Me.lblIntRate = New GUI.cmpLabel() : Me.nudIntRate = New NumericUpDown() : Me.tkbIntRate = New TrackBar()
        Me.llblDivident = New LinkLabel() : Me.nudDivRate = New NumericUpDown() : Me.tkbDivRate = New TrackBar()
        Me.lblAssetPrice = New GUI.cmpLabel() : Me.nudAssetPrice = New NumericUpDown() : Me.tkbAssetPrice = New TrackBar()
        Me.lblVolatility = New GUI.cmpLabel() : Me.nudVolatility = New NumericUpDown() : Me.tkbVolatility = New TrackBar()
        Me.grpAutoManual = New GUI.cmpGroupBox() : Me.rdoManual = New RadioButton() : Me.rdoRealTime = New RadioButton()
        Me.btnCalulate = New GUI.cmpButton()
        Me.lblCallValue = New GUI.cmpLabel() : Me.lblPutValue = New GUI.cmpLabel()
        Me.lblFairValue = New GUI.cmpLabel() : Me.txtCallFairValue = New Label() : Me.txtPutFairValue = New Label()
        Me.lblGreeks = New GUI.cmpLabel()
        Me.txtCallDelta = New Label() : Me.txtPutDelta = New Label() : Me.txtCallGamma = New Label() : Me.txtPutGamma = New Label()
        Me.txtCallVega = New Label() : Me.txtPutVega = New Label() : Me.txtCallTheta = New Label() : Me.txtPutTheta = New Label()
        Me.txtCallRho = New Label() : Me.txtPutRho = New Label()
        Me.SuspendLayout()
        Me.lblExchange.Text = "Exchange" : Me.lblMarket.Text = "Market" : Me.lblStrikePrice.Text = "Strike Price"
        Me.lblExpDate.Text = "Days to Expiry" : Me.lblIntRate.Text = "Interest Rate %" : Me.llblDivident.Text = "Dividend Yield %"
        Me.lblAssetPrice.Text = "Underlying Price" : Me.lblVolatility.Text = "Volatility %"
        Me.cboExchange.DropDownStyle = ComboBoxStyle.DropDownList : Me.cboMarket.DropDownStyle = ComboBoxStyle.DropDownList
        For Each lobjNumber As NumericUpDown In {nudIntRate, nudDivRate, nudAssetPrice, nudVolatility}
            lobjNumber.DecimalPlaces = 2 : lobjNumber.Maximum = 100
        Next
        Me.nudAssetPrice.Maximum = 10000000 : Me.nudVolatility.Maximum = 500
        Me.tkbIntRate.Maximum = 100 : Me.tkbDivRate.Maximum = 100 : Me.tkbAssetPrice.Maximum = 10000000 : Me.tkbVolatility.Maximum = 500
        Me.rdoManual.Text = "Manual" : Me.rdoRealTime.Text = "Real Time" : Me.rdoManual.Checked = True
        Me.rdoManual.Location = New Point(6, 16) : Me.rdoRealTime.Location = New Point(110, 16)
        Me.grpAutoManual.Controls.AddRange({rdoManual, rdoRealTime}) : Me.grpAutoManual.Height = 42
        Me.btnCalulate.Text = "Calculate"
        Me.tblpInputdata.ColumnCount = 3 : Me.tblpInputdata.Dock = DockStyle.Fill
        Me.tblpInputdata.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 110)) : Me.tblpInputdata.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 130))
        Me.tblpInputdata.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Me.tblpInputdata.Controls.AddRange({lblExchange, cboExchange, New Label(), lblMarket, cboMarket, New Label(), lblStrikePrice, txtStrikePrice, New Label(),
            lblExpDate, txtExpDays, New Label(), lblIntRate, nudIntRate, tkbIntRate, llblDivident, nudDivRate, tkbDivRate,
            lblAssetPrice, nudAssetPrice, tkbAssetPrice, lblVolatility, nudVolatility, tkbVolatility, grpAutoManual, btnCalulate})
        Me.tblpInputdata.SetColumnSpan(Me.grpAutoManual, 2) : Me.grpAutoManual.Width = 230
        Me.gbInputValue.Text = "Input" : Me.gbInputValue.Dock = DockStyle.Fill : Me.gbInputValue.Controls.Add(Me.tblpInputdata)
        Me.lblCallValue.Text = "Call" : Me.lblPutValue.Text = "Put" : Me.lblFairValue.Text = "Fair Value" : Me.lblGreeks.Text = "Delta"
        Me.tblpOutputValue.ColumnCount = 3 : Me.tblpOutputValue.Dock = DockStyle.Fill
        Me.tblpOutputValue.Controls.AddRange({New Label(), lblCallValue, lblPutValue, lblFairValue, txtCallFairValue, txtPutFairValue, lblGreeks, txtCallDelta, txtPutDelta,
            New Label() With {.Text = "Gamma"}, txtCallGamma, txtPutGamma, New Label() With {.Text = "Vega"}, txtCallVega, txtPutVega,
            New Label() With {.Text = "Theta"}, txtCallTheta, txtPutTheta, New Label() With {.Text = "Rho"}, txtCallRho, txtPutRho})
        Me.grpOutputValue.Text = "Output" : Me.grpOutputValue.Dock = DockStyle.Fill : Me.grpOutputValue.Controls.Add(Me.tblpOutputValue)
        Me.tblpmain.ColumnCount = 2 : Me.tblpmain.Dock = DockStyle.Fill
        Me.tblpmain.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 60)) : Me.tblpmain.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
        Me.tblpmain.Controls.Add(Me.gbInputValue, 0, 0) : Me.tblpmain.Controls.Add(Me.grpOutputValue, 1, 0)
        Me.TabPage1.Text = "Calculator" : Me.TabPage1.Controls.Add(Me.tblpmain)
        Me.tbpMain.Dock = DockStyle.Fill : Me.tbpMain.TabPages.Add(Me.TabPage1)
        Me.ClientSize = New Size(820, 480)
        Me.Controls.Add(Me.tbpMain)
        Me.Name = "frmOptionAid"
        Me.Text = "Option Calculator"
        Me.ResumeLayout(False)
    End Sub

End Class
