' Defines the net-position window's layout and a few flags and presets that other code sets on it.
' InitializeComponent docks a 228-pixel left panel, which holds the search control, the Filter row
' and the three legend checkboxes, beside a fill panel with a 25-pixel button strip above the
' owner-drawn, filtered position list. SetSymbol and SetSeries push preset values into the search
' control. NetPositionHash is one table shared by every open instance of the form.
Imports System.Runtime.InteropServices

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Owns the panels, buttons, labels, combo box and timers built with it, so disposing it
    ''' releases them together; the list, checkboxes, layout tables, search control and status
    ''' labels are created without it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.panelContainer = New GUI.cmpPanel(Me.components)
        Me.NetPositionList = New InheritedList.InheritedVirtualListfast()
        Me.TopControlPanel = New GUI.cmpPanel(Me.components)
        Me.lblLTP = New GUI.cmpLabel(Me.components)
        Me.btnOptionChain = New GUI.cmpButton(Me.components)
        Me.btnSLM = New GUI.cmpButton(Me.components)
        Me.btnSL = New GUI.cmpButton(Me.components)
        Me.btnProduct = New GUI.cmpButton(Me.components)
        Me.btnNetQty = New GUI.cmpButton(Me.components)
        Me.btnBuyQty = New GUI.cmpButton(Me.components)
        Me.btnBuyValue = New GUI.cmpButton(Me.components)
        Me.BottomPanel = New GUI.cmpPanel(Me.components)
        Me.LegendPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.chkBuy = New System.Windows.Forms.CheckBox()
        Me.chkSell = New System.Windows.Forms.CheckBox()
        Me.chkNeutral = New System.Windows.Forms.CheckBox()
        Me.totalPanel = New GUI.cmpPanel(Me.components)
        Me.pBottomRight = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbFilters = New GUI.cmpCombobox(Me.components)
        Me.btnFilter = New GUI.cmpLabel(Me.components)
        Me.spActivateColorConfig = New SearchControl.SearchControl()
        Me.stNetPositionListCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SpaceBetweenNetPositionListCountAndSearch = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SpaceBetweenNextSearchAndMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NextSearchCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLeftPad = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBOName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBOId = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrOrderRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEnableButton = New System.Windows.Forms.Timer(Me.components)
        Me.panelContainer.SuspendLayout()
        CType(Me.NetPositionList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopControlPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.LegendPanel.SuspendLayout()
        Me.totalPanel.SuspendLayout()
        Me.pBottomRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelContainer
        '
        Me.panelContainer.BackColor = System.Drawing.SystemColors.Control
        Me.panelContainer.Controls.Add(Me.NetPositionList)
        Me.panelContainer.Controls.Add(Me.TopControlPanel)
        Me.panelContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelContainer.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelContainer.Location = New System.Drawing.Point(228, 0)
        Me.panelContainer.Name = Global.Utilities.Constants.PanelName
        Me.panelContainer.Size = New System.Drawing.Size(948, 491)
        Me.panelContainer.SkipBackColorOverride = False
        Me.panelContainer.SkipForeColorOverride = False
        Me.panelContainer.TabIndex = 8
        '
        'NetPositionList
        '
        Me.NetPositionList.AllowColumnReorder = True
        Me.NetPositionList.AllowTextFileSaveOption = True
        Me.NetPositionList.AutoAdjustSize = False
        Me.NetPositionList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.NetPositionList.ColumnsChanged = True
        Me.NetPositionList.ControlIndex = CType(1, Short)
        Me.NetPositionList.DisableRightClick = False
        Me.NetPositionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NetPositionList.FetchNSaveToZALRORO = False
        Me.NetPositionList.ForeColor = System.Drawing.Color.Black
        Me.NetPositionList.FullRowSelect = True
        Me.NetPositionList.GetSearchText = GlobalConstants.EmptyString
        Me.NetPositionList.HideSelection = False
        Me.NetPositionList.IsCollapsed = False
        Me.NetPositionList.IsSkipOverrideBackColor = False
        Me.NetPositionList.IsSkipOverrideFont = False
        Me.NetPositionList.IsSkipOverrideForeColor = False
        Me.NetPositionList.IsTotalIncluded = False
        Me.NetPositionList.Location = New System.Drawing.Point(0, 25)
        Me.NetPositionList.Name = Global.Utilities.Constants.ListName
        CType(Me.NetPositionList.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.NetPositionList.OverriddeFont = Nothing
        Me.NetPositionList.OwnerDraw = True
        Me.NetPositionList.RowIndexOfTotals = -1
        Me.NetPositionList.SaveCheckBoxColumn = False
        Me.NetPositionList.ScreenId = BOLTTypes.ScreenID.NONE
        Me.NetPositionList.ShowCommandMenuOnRightClick = True
        Me.NetPositionList.ShowContextMenu = True
        Me.NetPositionList.ShowGetColumnsWidth = False
        Me.NetPositionList.ShowGroups = False
        Me.NetPositionList.ShowImagesOnSubItems = True
        Me.NetPositionList.ShowListviewColorSetting = True
        Me.NetPositionList.ShowSaveSettings = True
        Me.NetPositionList.ShowSaveToTextFile = True
        Me.NetPositionList.ShowSelectColumns = True
        Me.NetPositionList.Size = New System.Drawing.Size(948, 466)
        Me.NetPositionList.stopFlicker = False
        Me.NetPositionList.TabIndex = 5
        Me.NetPositionList.Title = GlobalConstants.EmptyString
        Me.NetPositionList.TotalIncluded = False
        Me.NetPositionList.UseCompatibleStateImageBehavior = False
        Me.NetPositionList.UseFiltering = True
        Me.NetPositionList.View = System.Windows.Forms.View.Details
        Me.NetPositionList.VirtualMode = True
        Me.NetPositionList.RetainListViewEvenAfterClosingForm = True
        '
        'TopControlPanel
        '
        Me.TopControlPanel.BackColor = System.Drawing.SystemColors.Control
        Me.TopControlPanel.Controls.Add(Me.lblLTP)
        Me.TopControlPanel.Controls.Add(Me.btnOptionChain)
        Me.TopControlPanel.Controls.Add(Me.btnSLM)
        Me.TopControlPanel.Controls.Add(Me.btnSL)
        Me.TopControlPanel.Controls.Add(Me.btnProduct)
        Me.TopControlPanel.Controls.Add(Me.btnNetQty)
        Me.TopControlPanel.Controls.Add(Me.btnBuyQty)
        Me.TopControlPanel.Controls.Add(Me.btnBuyValue)
        Me.TopControlPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopControlPanel.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.TopControlPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TopControlPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopControlPanel.Name = Global.Utilities.Constants.PanelNameTop
        Me.TopControlPanel.Size = New System.Drawing.Size(948, 25)
        Me.TopControlPanel.SkipBackColorOverride = False
        Me.TopControlPanel.SkipForeColorOverride = False
        Me.TopControlPanel.TabIndex = 3
        '
        'lblLTP
        '
        Me.lblLTP.BackColor = System.Drawing.Color.Transparent
        Me.lblLTP.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLTP.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLTP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblLTP.Location = New System.Drawing.Point(595, 0)
        Me.lblLTP.Name = Global.Utilities.Constants.LabelName
        Me.lblLTP.Size = New System.Drawing.Size(371, 25)
        Me.lblLTP.TabIndex = 16
        Me.lblLTP.Text = "ltp"
        Me.lblLTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOptionChain
        '
        Me.btnOptionChain.ChangeBackGroundImageAtRunTime = False
        Me.btnOptionChain.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOptionChain.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnOptionChain.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOptionChain.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOptionChain.Location = New System.Drawing.Point(518, 0)
        Me.btnOptionChain.Name = Global.Utilities.Constants.ButtonName
        Me.btnOptionChain.OverrideForeColor = False
        Me.btnOptionChain.Size = New System.Drawing.Size(77, 25)
        Me.btnOptionChain.TabIndex = 21
        Me.btnOptionChain.Text = "Option Chain"
        '
        'btnSLM
        '
        Me.btnSLM.ChangeBackGroundImageAtRunTime = False
        Me.btnSLM.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSLM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSLM.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSLM.Location = New System.Drawing.Point(441, 0)
        Me.btnSLM.Name = Global.Utilities.Constants.ButtonNameSLM
        Me.btnSLM.OverrideForeColor = False
        Me.btnSLM.Size = New System.Drawing.Size(77, 25)
        Me.btnSLM.TabIndex = 20
        Me.btnSLM.Text = "SL-M"
        Me.btnSLM.UseVisualStyleBackColor = True
        '
        'btnSL
        '
        Me.btnSL.ChangeBackGroundImageAtRunTime = False
        Me.btnSL.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSL.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSL.Location = New System.Drawing.Point(323, 0)
        Me.btnSL.Name = Global.Utilities.Constants.ButtonNameSL
        Me.btnSL.OverrideForeColor = False
        Me.btnSL.Size = New System.Drawing.Size(118, 25)
        Me.btnSL.TabIndex = 19
        Me.btnSL.Text = "Stop Loss"
        '
        'btnProduct
        '
        Me.btnProduct.ChangeBackGroundImageAtRunTime = False
        Me.btnProduct.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnProduct.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProduct.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProduct.Location = New System.Drawing.Point(233, 0)
        Me.btnProduct.Name = Global.Utilities.Constants.ButtonNameProduct
        Me.btnProduct.OverrideForeColor = False
        Me.btnProduct.Size = New System.Drawing.Size(90, 25)
        Me.btnProduct.TabIndex = 4
        Me.btnProduct.Text = "Product Type"
        '
        'btnNetQty
        '
        Me.btnNetQty.ChangeBackGroundImageAtRunTime = False
        Me.btnNetQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNetQty.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNetQty.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNetQty.Location = New System.Drawing.Point(168, 0)
        Me.btnNetQty.Name = Global.Utilities.Constants.ButtonNameNetQty
        Me.btnNetQty.OverrideForeColor = False
        Me.btnNetQty.Size = New System.Drawing.Size(65, 25)
        Me.btnNetQty.TabIndex = 3
        Me.btnNetQty.Text = "NetQty"
        '
        'btnBuyQty
        '
        Me.btnBuyQty.ChangeBackGroundImageAtRunTime = False
        Me.btnBuyQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnBuyQty.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBuyQty.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuyQty.Location = New System.Drawing.Point(65, 0)
        Me.btnBuyQty.Name = Global.Utilities.Constants.ButtonName
        Me.btnBuyQty.OverrideForeColor = False
        Me.btnBuyQty.Size = New System.Drawing.Size(103, 25)
        Me.btnBuyQty.TabIndex = 17
        Me.btnBuyQty.Text = "BuyQty/Sell"
        '
        'btnBuyValue
        '
        Me.btnBuyValue.ChangeBackGroundImageAtRunTime = False
        Me.btnBuyValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnBuyValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuyValue.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuyValue.Location = New System.Drawing.Point(0, 0)
        Me.btnBuyValue.Name = Global.Utilities.Constants.ButtonNameBuyUPValue
        Me.btnBuyValue.OverrideForeColor = False
        Me.btnBuyValue.Size = New System.Drawing.Size(65, 25)
        Me.btnBuyValue.TabIndex = 2
        Me.btnBuyValue.Text = "BuyValue"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.LegendPanel)
        Me.BottomPanel.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.BottomPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BottomPanel.Location = New System.Drawing.Point(3, 397)
        Me.BottomPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Name = Global.Utilities.Constants.PanelNameBottom
        Me.BottomPanel.Size = New System.Drawing.Size(225, 75)
        Me.BottomPanel.SkipBackColorOverride = True
        Me.BottomPanel.SkipForeColorOverride = False
        Me.BottomPanel.TabIndex = 2
        '
        'LegendPanel
        '
        Me.LegendPanel.ColumnCount = 2
        Me.LegendPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.LegendPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.LegendPanel.Controls.Add(Me.chkBuy, 1, 2)
        Me.LegendPanel.Controls.Add(Me.chkSell, 1, 0)
        Me.LegendPanel.Controls.Add(Me.chkNeutral, 1, 1)
        Me.LegendPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendPanel.Location = New System.Drawing.Point(0, 0)
        Me.LegendPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.LegendPanel.Name = Global.Utilities.Constants.TablePanel
        Me.LegendPanel.RowCount = 3
        Me.LegendPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LegendPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LegendPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LegendPanel.Size = New System.Drawing.Size(225, 75)
        Me.LegendPanel.TabIndex = 0
        '
        'chkBuy
        '
        Me.chkBuy.Checked = True
        Me.chkBuy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBuy.Location = New System.Drawing.Point(70, 53)
        Me.chkBuy.Name = Global.Utilities.Constants.CheckBoxName2
        Me.chkBuy.Size = New System.Drawing.Size(152, 19)
        Me.chkBuy.TabIndex = 2
        Me.chkBuy.Text = "LONG(Up Value)"
        '
        'chkSell
        '
        Me.chkSell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSell.Location = New System.Drawing.Point(70, 3)
        Me.chkSell.Name = Global.Utilities.Constants.CheckBoxName
        Me.chkSell.Size = New System.Drawing.Size(152, 19)
        Me.chkSell.TabIndex = 0
        Me.chkSell.Text = "SHORT(Down Value)"
        '
        'chkNeutral
        '
        Me.chkNeutral.Checked = True
        Me.chkNeutral.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNeutral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNeutral.Location = New System.Drawing.Point(70, 28)
        Me.chkNeutral.Name = Global.Utilities.Constants.CheckBoxName1
        Me.chkNeutral.Size = New System.Drawing.Size(152, 19)
        Me.chkNeutral.TabIndex = 1
        Me.chkNeutral.Text = "NEUTRAL(Unchanged Total)"
        '
        'totalPanel
        '
        Me.totalPanel.AutoScroll = True
        Me.totalPanel.Controls.Add(Me.BottomPanel)
        Me.totalPanel.Controls.Add(Me.pBottomRight)
        Me.totalPanel.Controls.Add(Me.spActivateColorConfig)
        Me.totalPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.totalPanel.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.totalPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.totalPanel.Location = New System.Drawing.Point(0, 0)
        Me.totalPanel.Name = Global.Utilities.Constants.PanelNameTotal
        Me.totalPanel.Size = New System.Drawing.Size(228, 491)
        Me.totalPanel.SkipBackColorOverride = True
        Me.totalPanel.SkipForeColorOverride = True
        Me.totalPanel.TabIndex = 5
        Me.totalPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'pBottomRight
        '
        Me.pBottomRight.ColumnCount = 2
        Me.pBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.pBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.pBottomRight.Controls.Add(Me.cmbFilters, 1, 0)
        Me.pBottomRight.Controls.Add(Me.btnFilter, 0, 0)
        Me.pBottomRight.Location = New System.Drawing.Point(3, 369)
        Me.pBottomRight.Margin = New System.Windows.Forms.Padding(0)
        Me.pBottomRight.Name = Global.Utilities.Constants.BottomRightPanel
        Me.pBottomRight.RowCount = 1
        Me.pBottomRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pBottomRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.pBottomRight.Size = New System.Drawing.Size(225, 27)
        Me.pBottomRight.TabIndex = 1
        '
        'cmbFilters
        '
        Me.cmbFilters.BackColor = System.Drawing.Color.White
        Me.cmbFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFilters.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!)
        Me.cmbFilters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilters.IS_ReadOnly = False
        Me.cmbFilters.Location = New System.Drawing.Point(70, 3)
        Me.cmbFilters.Name = Global.Utilities.Constants.ComboBoxName1
        Me.cmbFilters.Size = New System.Drawing.Size(152, 21)
        Me.cmbFilters.TabIndex = 0
        '
        'btnFilter
        '
        Me.btnFilter.AutoSize = True
        Me.btnFilter.BackColor = System.Drawing.SystemColors.Control
        Me.btnFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilter.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!)
        Me.btnFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnFilter.Location = New System.Drawing.Point(3, 0)
        Me.btnFilter.Name = Global.Utilities.Constants.LabelNameFilter
        Me.btnFilter.Size = New System.Drawing.Size(61, 27)
        Me.btnFilter.SkipBackColorOverride = False
        Me.btnFilter.SkipFontOverride = False
        Me.btnFilter.SkipForeColorOverride = False
        Me.btnFilter.TabIndex = 0
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'spActivateColorConfig
        '
        Me.spActivateColorConfig.Account = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.Aggregate = False
        Me.spActivateColorConfig.AutoSize = True
        Me.spActivateColorConfig.BackColor = System.Drawing.SystemColors.Control
        Me.spActivateColorConfig.DisableBuyIntra = True
        Me.spActivateColorConfig.DisableFields = True
        Me.spActivateColorConfig.Font = New System.Drawing.Font(GlobalConstants.FontName, 8.25!)
        Me.spActivateColorConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.spActivateColorConfig.Group = True
        Me.spActivateColorConfig.Individual = False
        Me.spActivateColorConfig.Location = New System.Drawing.Point(0, -3)
        Me.spActivateColorConfig.LoginDetails = Nothing
        Me.spActivateColorConfig.Name = Global.Utilities.Constants.SearchControlName
        Me.spActivateColorConfig.SelectedAccount = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedBuySell = BOLTTypes.BuySell.BUY
        Me.spActivateColorConfig.SelectedDisplayExpiryDate = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedDisplayStrikePrice = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.selectedExchange = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedExchangeId = BOLTTypes.ExchangeID.NONE
        Me.spActivateColorConfig.SelectedId = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedInstrumentName = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.selectedMarket = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedMarketId = BOLTTypes.MarketID.NONE
        Me.spActivateColorConfig.SelectedOptionType = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.selectedSegment = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedSegmentId = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedSeries = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.SelectedSymbol = Global.Utilities.Constants.EmptyString
        Me.spActivateColorConfig.ShowAccount = True
        Me.spActivateColorConfig.ShowAggregate = False
        Me.spActivateColorConfig.ShowBackOfficeNProfile = True
        Me.spActivateColorConfig.ShowBuySell = False
        Me.spActivateColorConfig.ShowExchange = True
        Me.spActivateColorConfig.ShowExpiryDate = True
        Me.spActivateColorConfig.ShowId = False
        Me.spActivateColorConfig.ShowInstrumentType = True
        Me.spActivateColorConfig.ShowIntraDay = True
        Me.spActivateColorConfig.ShowIntraDayBuySell = True
        Me.spActivateColorConfig.ShowOptionType = True
        Me.spActivateColorConfig.ShowProfile = False
        Me.spActivateColorConfig.ShowSegment = True
        Me.spActivateColorConfig.ShowSeries = False
        Me.spActivateColorConfig.ShowStrikePrice = True
        Me.spActivateColorConfig.ShowSymbol = True
        Me.spActivateColorConfig.ShowUserTypeSelection = True
        Me.spActivateColorConfig.Size = New System.Drawing.Size(292, 544)
        Me.spActivateColorConfig.SkipOverride = False
        Me.spActivateColorConfig.TabIndex = 0
        '
        'stNetPositionListCount
        '
        Me.stNetPositionListCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stNetPositionListCount.Name = Global.Utilities.Constants.netPositionListCount
        Me.stNetPositionListCount.Size = New System.Drawing.Size(4, 17)
        Me.stNetPositionListCount.Text = GlobalConstants.EmptyString
        '
        'SpaceBetweenNetPositionListCountAndSearch
        '
        Me.SpaceBetweenNetPositionListCountAndSearch.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SpaceBetweenNetPositionListCountAndSearch.Name = Global.Utilities.Constants.spaceBetweenPriceSearch
        Me.SpaceBetweenNetPositionListCountAndSearch.Size = New System.Drawing.Size(4, 17)
        '
        'SpaceBetweenNextSearchAndMessage
        '
        Me.SpaceBetweenNextSearchAndMessage.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.SpaceBetweenNextSearchAndMessage.Name = Global.Utilities.Constants.spaceBetweenNextSearschAndMessage
        Me.SpaceBetweenNextSearchAndMessage.Size = New System.Drawing.Size(0, 17)
        '
        'NextSearchCount
        '
        Me.NextSearchCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.NextSearchCount.Name = Global.Utilities.Constants.nextSearchCount
        Me.NextSearchCount.Size = New System.Drawing.Size(0, 17)
        '
        'tsLeftPad
        '
        Me.tsLeftPad.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsLeftPad.Name = Global.Utilities.Constants.TsLeftPad
        Me.tsLeftPad.Size = New System.Drawing.Size(0, 17)
        '
        'stData
        '
        Me.stData.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stData.Name = Global.Utilities.Constants.stData
        Me.stData.Size = New System.Drawing.Size(0, 17)
        '
        'stBOName
        '
        Me.stBOName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stBOName.Name = Global.Utilities.Constants.stBOName
        Me.stBOName.Size = New System.Drawing.Size(0, 17)
        '
        'stBOId
        '
        Me.stBOId.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stBOId.Name = Global.Utilities.Constants.stBOId
        Me.stBOId.Size = New System.Drawing.Size(0, 17)
        '
        'tmrOrderRefresh
        '
        Me.tmrOrderRefresh.Interval = 5000
        '
        'tmrEnableButton
        '
        Me.tmrEnableButton.Interval = 5000
        '
        'frmListNetPosition
        '
        Me.AcceptButton = Me.btnBuyValue
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1176, 513)
        Me.Controls.Add(Me.panelContainer)
        Me.Controls.Add(Me.totalPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.IS_OpenInTab = False
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.MyText = GlobalConstants.FormNetPositionName
        Me.Name = GlobalConstants.FormNameNetPosition
        Me.ShowInTaskbar = False
        Me.Tag = CType(2, Object)
        Me.Text = GlobalConstants.FormNetPositionName
        Me.Controls.SetChildIndex(Me.totalPanel, 0)
        Me.Controls.SetChildIndex(Me.panelContainer, 0)
        Me.panelContainer.ResumeLayout(False)
        CType(Me.NetPositionList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopControlPanel.ResumeLayout(False)
        Me.TopControlPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.LegendPanel.ResumeLayout(False)
        Me.totalPanel.ResumeLayout(False)
        Me.totalPanel.PerformLayout()
        Me.pBottomRight.ResumeLayout(False)
        Me.pBottomRight.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#Region "Variables"
    ''' <summary>
    ''' Backing field with a plain getter and setter and no side effects; it defaults to False until
    ''' a caller sets it.
    ''' </summary>
    Private fromNetPosMenuClick_F As Boolean
    Public Property FromNetPosMenuClick() As Boolean
        Get
            Return Me.fromNetPosMenuClick_F
        End Get
        Set(ByVal value As Boolean)
            Me.fromNetPosMenuClick_F = value
        End Set
    End Property

    Private isShiftF1_F As Boolean
    Public Property IsShiftF1() As Boolean
        Get
            Return Me.isShiftF1_F
        End Get
        Set(ByVal value As Boolean)
            Me.isShiftF1_F = value
        End Set
    End Property

    Private fullDownload_F As Boolean
    Public Property FullDownload() As Boolean
        Get
            Return Me.fullDownload_F
        End Get
        Set(ByVal value As Boolean)
            Me.fullDownload_F = value
        End Set
    End Property

    Private isOwnFiltered_F As Boolean
    Public Property IsOwnFiltered() As Boolean
        Get
            Return Me.isOwnFiltered_F
        End Get
        Set(ByVal value As Boolean)
            Me.isOwnFiltered_F = value
        End Set
    End Property

    ''' <summary>
    ''' Only code inside this class can change this flag, because the property has no setter; it
    ''' starts as False.
    ''' </summary>
    Private manualRefresh_F As Boolean
    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return manualRefresh_F
        End Get
    End Property

    ''' <summary>
    ''' Shared, so every open instance of this form sees the same table; the read-only property
    ''' stops callers replacing it, but they can still add or remove entries.
    ''' </summary>
    Private Shared netPositionHash_F As Hashtable
    ''' <summary>
    ''' The shared field has no initializer, so this returns Nothing until code in the class assigns
    ''' a table.
    ''' </summary>
    Public Shared ReadOnly Property NetPositionHash() As Hashtable
        Get
            Return netPositionHash_F
        End Get
    End Property

    ''' <summary>
    ''' The entry point is named explicitly so the wide-character version is bound.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInt32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function
#End Region

    ''' <summary>
    ''' Setting a symbol also forces the symbol field visible, so the preset value is shown.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            Me.spActivateColorConfig.SelectedSymbol = value
            ' The designer already shows the symbol field, so this matters only if something hid
            ' it after construction.
            Me.spActivateColorConfig.ShowSymbol = True
        End Set
    End Property

    ''' <summary>
    ''' The designer starts with the series field hidden, so setting a series must also show it, or
    ''' the preset value would be invisible.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ' The value is stored before the field is made visible, so it is in place when the
            ' field appears.
            Me.spActivateColorConfig.SelectedSeries = value
            Me.spActivateColorConfig.ShowSeries = True

        End Set
    End Property
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls, and assigning a new
    ''' object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents BottomPanel As GUI.cmpPanel
    Friend WithEvents btnBuyQty As GUI.cmpButton
    Friend WithEvents btnBuyValue As GUI.cmpButton
    Friend WithEvents btnFilter As GUI.cmpLabel
    Friend WithEvents btnNetQty As GUI.cmpButton
    Friend WithEvents btnOptionChain As GUI.cmpButton
    Friend WithEvents btnProduct As GUI.cmpButton
    Friend WithEvents btnSL As GUI.cmpButton
    Friend WithEvents btnSLM As GUI.cmpButton
    ''' <summary>
    ''' These sit in column 1 of the legend table with Sell in row 0, Neutral in row 1 and Buy in
    ''' row 2; Buy and Neutral start checked and Sell starts unchecked.
    ''' </summary>
    Friend WithEvents chkBuy As System.Windows.Forms.CheckBox
    Friend WithEvents chkNeutral As System.Windows.Forms.CheckBox
    Friend WithEvents chkSell As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFilters As GUI.cmpCombobox
    Friend WithEvents lblLTP As GUI.cmpLabel
    Friend WithEvents LegendPanel As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Set up with VirtualMode, owner drawing, filtering and RetainListViewEvenAfterClosingForm
    ''' turned on.
    ''' </summary>
    Friend WithEvents NetPositionList As InheritedList.InheritedVirtualListfast
    Friend WithEvents NextSearchCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents panelContainer As GUI.cmpPanel
    Friend WithEvents pBottomRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SpaceBetweenNetPositionListCountAndSearch As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SpaceBetweenNextSearchAndMessage As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The designer hides the series, id, profile, buy/sell and aggregate fields here, which is why
    ''' SetSeries must show the series field itself.
    ''' </summary>
    Friend WithEvents spActivateColorConfig As SearchControl.SearchControl
    Friend WithEvents stBOId As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stBOName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stNetPositionListCount As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Both timers use a 5000 ms interval but are not enabled here, so neither ticks until other
    ''' code starts it.
    ''' </summary>
    Friend WithEvents tmrEnableButton As System.Windows.Forms.Timer
    Friend WithEvents tmrOrderRefresh As System.Windows.Forms.Timer
    Friend WithEvents TopControlPanel As GUI.cmpPanel
    Friend WithEvents totalPanel As GUI.cmpPanel
    Friend WithEvents tsLeftPad As System.Windows.Forms.ToolStripStatusLabel
End Class
