' Builds the multi-leg market watch form: a full-size grid control with a context menu of actions
' and two nested submenus, plus the form's state and event wiring. The Load handler reads optional
' settings from the application config, registers this form as the current global instance and
' attaches the header, row-move and Close handlers. When a scrip row is added, SendInfoOnRowAdd
' stores one token record per leg, all under the same row number, in the local market watch store
' and saves it. It then returns that row's server data through a ByRef string. getToken goes the
' other way: it reads the current row's keys and returns the token of the first leg in the equity
' or derivative market. SHOW_HEADER and SHOW_TITLE_BAR are Shared, so every instance sees the same
' values and receives their change events.
Option Infer Off

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim MWMenuRender As New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer
        Dim mwColor As New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable
        Me.MarketWatchMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu
        Me.MarketWatchMenuMarketDepth = New System.Windows.Forms.ToolStripMenuItem
        Me.mntHeaderDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator92 = New System.Windows.Forms.ToolStripSeparator
        Me.mntRemoveScripsRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mntUpdateXMLFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mntExportData = New System.Windows.Forms.ToolStripMenuItem
        Me.mntImportData = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator93 = New System.Windows.Forms.ToolStripSeparator
        Me.MarketWatchMenuBuy = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuSell = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator51 = New System.Windows.Forms.ToolStripSeparator
        Me.MarketWatchMenuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator29 = New System.Windows.Forms.ToolStripSeparator
        Me.MarketWatchMenuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mntAddScripsFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuColumnPresets = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowIPO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoGetData = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuPrice = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuInsertRow = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator56 = New System.Windows.Forms.ToolStripSeparator
        Me.MarketWatchMenuFreeze = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuUnFreeze = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuFontBold = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuAverage = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuCurrency = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuVolume = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuCope = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuMarketDepthView = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuAddScrip = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuBarColor = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuChart = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuFontSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mntOpenMarketWatch = New System.Windows.Forms.ToolStripMenuItem
        Me.MarketWatchMenuMarketInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator52 = New System.Windows.Forms.ToolStripSeparator
        Me.mntChart = New System.Windows.Forms.ToolStripMenuItem
        Me.mntChartForZALVITRO = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator30 = New System.Windows.Forms.ToolStripSeparator
        Me.MarketWatchMenuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mntHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mntShowUnreadMessages = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator47 = New System.Windows.Forms.ToolStripSeparator
        Me.mntClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mntNews = New System.Windows.Forms.ToolStripMenuItem
        Me.ctlMarketWatch = New MultiLegMW.MultiLegMW
        Me.opfOpenScripFile = New System.Windows.Forms.OpenFileDialog
        Me.MarketWatchMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MarketWatchMenuAddScrip
        '
        Me.MarketWatchMenuAddScrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntHeaderDisplay, Me.mntExportData, Me.mntImportData, Me.mntAddScripsFromFile, Me.mntUpdateXMLFile, Me.mntRemoveScripsRemoveAll})
        Me.MarketWatchMenuAddScrip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuAddScrip.Name = "mnuMarketWatchMenuAddScrip"
        Me.MarketWatchMenuAddScrip.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuAddScrip.Text = "Manage Scrips"
        '
        'MarketWatchMenuBarColor
        '
        Me.MarketWatchMenuBarColor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuBarColor.Name = "MarketWatchMenuBarColor"
        Me.MarketWatchMenuBarColor.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuBarColor.Text = "New 6.0.0.15"
        '
        'MarketWatchMenuChart
        '
        Me.MarketWatchMenuChart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarketWatchMenuPrice, Me.MarketWatchMenuMarketInfo})
        Me.MarketWatchMenuChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuChart.Name = "MarketWatchMenuChart"
        Me.MarketWatchMenuChart.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuChart.Text = "New 6.0.0.24"
        '
        'MarketWatchMenu
        '
        Me.MarketWatchMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarketWatchMenuPaste, Me.mnuAutoGetData, Me.MarketWatchMenuBuy, Me.MarketWatchMenuSell, Me.MarketWatchMenuBarColor, Me.MarketWatchMenuFreeze, Me.MarketWatchMenuUnFreeze, Me.MarketWatchMenuFontBold, Me.Separator92, Me.MarketWatchMenuAddScrip, Me.mntChart, Me.MarketWatchMenuInsertRow, Me.mntOpenMarketWatch, Me.Separator93, Me.MarketWatchMenuSettings, Me.MarketWatchMenuFontSize, Me.Separator51, Me.mntHelp, Me.mntShowUnreadMessages, Me.MarketWatchMenuChart, Me.Separator56, Me.MarketWatchMenuColumnPresets, Me.mnuShowIPO, Me.MarketWatchMenuDelete, Me.mntClose, Me.mntChartForZALVITRO, Me.Separator30})
        Me.MarketWatchMenu.Name = "MarketWatchMenu"
        MWMenuRender.ColorTable = mwColor
        MWMenuRender.RoundedEdges = True
        Me.MarketWatchMenu.Renderer = MWMenuRender
        Me.MarketWatchMenu.Size = New System.Drawing.Size(251, 712)
        '
        'MarketWatchMenuMarketDepth
        '
        Me.MarketWatchMenuMarketDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuMarketDepth.Name = "MarketWatchMenuMarketDepth"
        Me.MarketWatchMenuMarketDepth.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuMarketDepth.Text = "New 6.0.0.30"
        '
        'mntHeaderDisplay
        '
        Me.mntHeaderDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntHeaderDisplay.Name = "mntHeaderDisplay"
        Me.mntHeaderDisplay.Size = New System.Drawing.Size(250, 22)
        Me.mntHeaderDisplay.Text = "New 4.5.1.0"
        '
        'Separator92
        '
        Me.Separator92.Name = "Separator92"
        Me.Separator92.Size = New System.Drawing.Size(247, 6)
        '
        'mntRemoveScripsRemoveAll
        '
        Me.mntRemoveScripsRemoveAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntRemoveScripsRemoveAll.Name = "mntRemoveScripsRemoveAll"
        Me.mntRemoveScripsRemoveAll.Size = New System.Drawing.Size(250, 22)
        Me.mntRemoveScripsRemoveAll.Text = "Remove All Scrips"
        '
        'mntUpdateXMLFile
        '
        Me.mntUpdateXMLFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntUpdateXMLFile.Name = "mntUpdateXMLFile"
        Me.mntUpdateXMLFile.Size = New System.Drawing.Size(250, 22)
        Me.mntUpdateXMLFile.Text = "New 4.5.1.7"
        '
        'mntExportData
        '
        Me.mntExportData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportData.Name = "mntExportData"
        Me.mntExportData.Size = New System.Drawing.Size(250, 22)
        Me.mntExportData.Text = "Export Marketwatch into .bcd file"
        '
        'mntImportData
        '
        Me.mntImportData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntImportData.Name = "mntImportData"
        Me.mntImportData.Size = New System.Drawing.Size(250, 22)
        Me.mntImportData.Text = "Import Marketwatch from .bcd file"
        '
        'Separator93
        '
        Me.Separator93.Name = "Separator93"
        Me.Separator93.Size = New System.Drawing.Size(247, 6)
        '
        'MarketWatchMenuBuy
        '
        Me.MarketWatchMenuBuy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuBuy.Name = "MarketWatchMenuBuy"
        Me.MarketWatchMenuBuy.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuBuy.Text = "Buy"
        '
        'MarketWatchMenuSell
        '
        Me.MarketWatchMenuSell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuSell.Name = "MarketWatchMenuSell"
        Me.MarketWatchMenuSell.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuSell.Text = "Sell"
        '
        'Separator51
        '
        Me.Separator51.Name = "Separator51"
        Me.Separator51.Size = New System.Drawing.Size(247, 6)
        '
        'MarketWatchMenuCut
        '
        Me.MarketWatchMenuCut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuCut.Name = "MarketWatchMenuCut"
        Me.MarketWatchMenuCut.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuCut.Text = "Cut"
        '
        'MarketWatchMenuCopy
        '
        Me.MarketWatchMenuCopy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuCopy.Name = "MarketWatchMenuCopy"
        Me.MarketWatchMenuCopy.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuCopy.Text = "Copy"
        '
        'Separator29
        '
        Me.Separator29.Name = "Separator29"
        Me.Separator29.Size = New System.Drawing.Size(247, 6)
        '
        'MarketWatchMenuPaste
        '
        Me.MarketWatchMenuPaste.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuPaste.Name = "MarketWatchMenuPaste"
        Me.MarketWatchMenuPaste.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuPaste.Text = "Paste"
        '
        'mntAddScripsFromFile
        '
        Me.mntAddScripsFromFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddScripsFromFile.Name = "mntAddScripsFromFile"
        Me.mntAddScripsFromFile.Size = New System.Drawing.Size(250, 22)
        Me.mntAddScripsFromFile.Text = "New 4.5.1.8 "
        '
        'MarketWatchMenuColumnPresets
        '
        Me.MarketWatchMenuColumnPresets.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuColumnPresets.Name = "MarketWatchMenuColumnPresets"
        Me.MarketWatchMenuColumnPresets.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuColumnPresets.Text = "New 6.0.0.14"
        Me.MarketWatchMenuColumnPresets.Visible = False
        '
        'mnuShowIPO
        '
        Me.mnuShowIPO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnuShowIPO.Name = "mnuShowIPO"
        Me.mnuShowIPO.Size = New System.Drawing.Size(250, 22)
        Me.mnuShowIPO.Text = "New 6.0.0.8"
        '
        'mnuAutoGetData
        '
        Me.mnuAutoGetData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnuAutoGetData.Name = "mnuAutoGetData"
        Me.mnuAutoGetData.Size = New System.Drawing.Size(250, 22)
        Me.mnuAutoGetData.Text = "New 4.5.1.7"
        '
        'MarketWatchMenuPrice
        '
        Me.MarketWatchMenuPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuPrice.Name = "MarketWatchMenuPrice"
        Me.MarketWatchMenuPrice.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuPrice.Text = "New 5.2.1.5 "
        '
        'MarketWatchMenuDelete
        '
        Me.MarketWatchMenuDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuDelete.Name = "MarketWatchMenuDelete"
        Me.MarketWatchMenuDelete.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuDelete.Text = "Delete"
        '
        'MarketWatchMenuInsertRow
        '
        Me.MarketWatchMenuInsertRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuInsertRow.Name = "MarketWatchMenuInsertRow"
        Me.MarketWatchMenuInsertRow.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuInsertRow.Text = "Insert row"
        '
        'Separator56
        '
        Me.Separator56.Name = "Separator56"
        Me.Separator56.Size = New System.Drawing.Size(247, 6)
        '
        'MarketWatchMenuFreeze
        '
        Me.MarketWatchMenuFreeze.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuFreeze.Name = "MarketWatchMenuFreeze"
        Me.MarketWatchMenuFreeze.Size = New System.Drawing.Size(250, 22)
        '
        'MarketWatchMenuUnFreeze
        '
        Me.MarketWatchMenuUnFreeze.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuUnFreeze.Name = "MarketWatchMenuUnFreeze"
        Me.MarketWatchMenuUnFreeze.Size = New System.Drawing.Size(250, 22)
        '
        'MarketWatchMenuFontBold
        '
        Me.MarketWatchMenuFontBold.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuFontBold.Name = "MarketWatchMenuFontBold"
        Me.MarketWatchMenuFontBold.Size = New System.Drawing.Size(250, 22)
        '
        'MarketWatchMenuSettings
        '
        Me.MarketWatchMenuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarketWatchMenuAverage, Me.MarketWatchMenuCurrency, Me.MarketWatchMenuVolume, Me.MarketWatchMenuCope, Me.MarketWatchMenuMarketDepthView, Me.MarketWatchMenuFilter})
        Me.MarketWatchMenuSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuSettings.Name = "MarketWatchMenuSettings"
        Me.MarketWatchMenuSettings.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuSettings.Text = "New 6.1.2.0"
        '
        'MarketWatchMenuAverage
        '
        Me.MarketWatchMenuAverage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuAverage.Name = "MarketWatchMenuAverage"
        Me.MarketWatchMenuAverage.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuAverage.Text = "New 6.1.2.0 "
        '
        'MarketWatchMenuCurrency
        '
        Me.MarketWatchMenuCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuCurrency.Name = "MarketWatchMenuCurrency"
        Me.MarketWatchMenuCurrency.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuCurrency.Text = "New 6.1.2.0 "
        '
        'MarketWatchMenuVolume
        '
        Me.MarketWatchMenuVolume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuVolume.Name = "MarketWatchMenuVolume"
        Me.MarketWatchMenuVolume.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuVolume.Text = "New 6.1.2.0 "
        '
        'MarketWatchMenuCope
        '
        Me.MarketWatchMenuCope.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuCope.Name = "MarketWatchMenuCope"
        Me.MarketWatchMenuCope.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuCope.Text = "New 6.1.2.0"
        '
        'MarketWatchMenuMarketDepthView
        '
        Me.MarketWatchMenuMarketDepthView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuMarketDepthView.Name = "MarketWatchMenuMarketDepthView"
        Me.MarketWatchMenuMarketDepthView.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuMarketDepthView.Text = "New 6.1.2.0 "
        '
        'MarketWatchMenuFilter
        '
        Me.MarketWatchMenuFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuFilter.Name = "MarketWatchMenuFilter"
        Me.MarketWatchMenuFilter.Size = New System.Drawing.Size(185, 22)
        Me.MarketWatchMenuFilter.Text = "New 6.1.2.0 "
        '
        'MarketWatchMenuFontSize
        '
        Me.MarketWatchMenuFontSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuFontSize.Name = "MarketWatchMenuFontSize"
        Me.MarketWatchMenuFontSize.Size = New System.Drawing.Size(250, 22)
        '
        'mntOpenMarketWatch
        '
        Me.mntOpenMarketWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenMarketWatch.Name = "mntOpenMarketWatch"
        Me.mntOpenMarketWatch.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenMarketWatch.Text = "Open marketwatch"
        '
        'MarketWatchMenuMarketInfo
        '
        Me.MarketWatchMenuMarketInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuMarketInfo.Name = "MarketWatchMenuMarketInfo"
        Me.MarketWatchMenuMarketInfo.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuMarketInfo.Text = "New 6.0.0.26"
        '
        'Separator52
        '
        Me.Separator52.Name = "Separator52"
        Me.Separator52.Size = New System.Drawing.Size(247, 6)
        '
        'mntChart
        '
        Me.mntChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChart.Name = "mntChart"
        Me.mntChart.Size = New System.Drawing.Size(250, 22)
        Me.mntChart.Text = "New 6.2.0 "
        '
        'mntChartForZALVITRO
        '
        Me.mntChartForZALVITRO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChartForZALVITRO.Name = "mntChartForZALVITRO"
        Me.mntChartForZALVITRO.Size = New System.Drawing.Size(250, 22)
        Me.mntChartForZALVITRO.Text = "New 6.2.0 "
        Me.mntChartForZALVITRO.Visible = False
        '
        'Separator30
        '
        Me.Separator30.Name = "Separator30"
        Me.Separator30.Size = New System.Drawing.Size(247, 6)
        '
        'MarketWatchMenuHelp
        '
        Me.MarketWatchMenuHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchMenuHelp.Name = "MarketWatchMenuHelp"
        Me.MarketWatchMenuHelp.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchMenuHelp.Text = "New 5.2.3.7"
        '
        'mntHelp
        '
        Me.mntHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntHelp.Name = "mntHelp"
        Me.mntHelp.Size = New System.Drawing.Size(250, 22)
        Me.mntHelp.Text = "New 5.2.3.7"
        '
        'mntShowUnreadMessages
        '
        Me.mntShowUnreadMessages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntShowUnreadMessages.Name = "mntShowUnreadMessages"
        Me.mntShowUnreadMessages.Size = New System.Drawing.Size(250, 22)
        Me.mntShowUnreadMessages.Text = "New 5.2.7.13"
        '
        'Separator47
        '
        Me.Separator47.Name = "Separator47"
        Me.Separator47.Size = New System.Drawing.Size(247, 6)
        '
        'mntClose
        '
        Me.mntClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntClose.Name = "mntClose"
        Me.mntClose.Size = New System.Drawing.Size(250, 22)
        Me.mntClose.Text = "Close"
        '
        'mntNews
        '
        Me.mntNews.Name = "mntNews"
        Me.mntNews.Size = New System.Drawing.Size(32, 19)
        Me.mntNews.Text = "New 5.0.15"
        '
        'ctlMarketWatch
        '
        Me.ctlMarketWatch.AllowDrop = True
        Me.ctlMarketWatch.AutoSize = True
        Me.ctlMarketWatch.BackColor = System.Drawing.Color.Black
        Me.ctlMarketWatch.ColumnHeaderBGColor = System.Drawing.Color.FromArgb(CType(CType(COLUMN_HEADER_RED, Byte), Integer), CType(CType(COLUMN_HEADER_GREEN, Byte), Integer), CType(CType(COLUMN_HEADER_BLUE, Byte), Integer))
        Me.ctlMarketWatch.ForeColor = System.Drawing.Color.White
        Me.ctlMarketWatch.ColumnHeaderImage = True
        Me.ctlMarketWatch.ColumnHeaderSpacing = 20
        Me.ctlMarketWatch.ContextMenuStrip = Me.MarketWatchMenu
        Me.ctlMarketWatch.DisallowEventsOnControl = False
        Me.ctlMarketWatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarketWatch.FillStyle = Constant.GridConstants.FillStyleBorder.Both
        Me.ctlMarketWatch.ForceScrollBarCheck = True
        Me.ctlMarketWatch.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlMarketWatch.IsActive = False
        Me.ctlMarketWatch.Location = New System.Drawing.Point(0, 0)
        Me.ctlMarketWatch.MW_Columns_Array = Nothing
        Me.ctlMarketWatch.MW_Rows_Array = Nothing
        Me.ctlMarketWatch.MWData_2D_Array = Nothing
        Me.ctlMarketWatch.Name = "ctlMarketWatch"
        Me.ctlMarketWatch.ReqCommaInMWValues = False
        Me.ctlMarketWatch.SearchColumn = Nothing
        Me.ctlMarketWatch.Size = New System.Drawing.Size(1932, 878)
        Me.ctlMarketWatch.StopAllChangeEffect = False
        Me.ctlMarketWatch.StopBackGroundBorderFill = False
        Me.ctlMarketWatch.StopBackGroundFill = False
        Me.ctlMarketWatch.StopForeGroundBorederFill = False
        Me.ctlMarketWatch.StopForeGroundFill = False
        Me.ctlMarketWatch.StopForeGroundFontFill = False
        Me.ctlMarketWatch.TabIndex = 8
        '
        'frmMultiLegMW
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1932, 900)
        Me.Controls.Add(Me.ctlMarketWatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MyText = "Market Watch"
        Me.Name = "frmMultiLegMW"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Market Watch"
        Me.Controls.SetChildIndex(Me.ctlMarketWatch, 0)
        Me.MarketWatchMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region " Declarations "

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Passed as the width argument by the one-argument RowMoved handler below whenever the grid
    ''' raises RowMoved.
    ''' </summary>
    Private mintLoadTimeWidth As Integer
    ''' <summary>
    ''' Backing field of the read-only Loaded property.
    ''' </summary>
    Private mblnLoaded As Boolean

    Private objMarketWatchHelper As MultiLegMW.MarketWatchHelper
    Private mlngMarketWatchId As Long
    Private mlngMarketWatchType As Long
    Private mblnIsTemporaryMarketWatch As Boolean
    Private mblnISFixedMW As Boolean
    ''' <summary>
    ''' SendInfoOnRowAdd reads MarketWatch.Id from it and appends to its MarketWatchTokens, so it
    ''' must be assigned before any row is added.
    ''' </summary>
    Private objLocalMarketWatch As ZALRORO.LocalMarketWatch.MarketWatchController

    ''' <summary>
    ''' Shared across every form instance; change it only through the Shared properties so the
    ''' events fire.
    ''' </summary>
    Private Shared mblnSHOW_HEADER As Boolean
    Private Shared mblnSHOW_TITLE_BAR As Boolean

#End Region
#Region " Properties "
    ''' <summary>
    ''' Because ctlMarketWatch is WithEvents, assigning a new control moves the Handles-clause
    ''' handlers to it. The RowMoved handler attached with AddHandler in Load stays on the old
    ''' control.
    ''' </summary>
    Public Property MarketWatchControl() As MultiLegMW.MultiLegMW
        Get
            Return ctlMarketWatch
        End Get
        Set(ByVal value As MultiLegMW.MultiLegMW)
            ctlMarketWatch = value
        End Set
    End Property

    Public ReadOnly Property MarketWatchHelper() As MultiLegMW.MarketWatchHelper
        Get
            ' Reads mMarketWatchHelper; the objMarketWatchHelper field declared above is a
            ' separate member that this getter does not touch.
            Return mMarketWatchHelper
        End Get
    End Property

    Public ReadOnly Property Loaded() As Boolean
        Get
            Return mblnLoaded

        End Get
    End Property

    Public Property ISFixedMW() As Boolean

        Get
            Return mblnISFixedMW
        End Get
        Set(ByVal value As Boolean)
            mblnISFixedMW = value
        End Set
    End Property

    Public Property MarketWatchId() As Long
        Get
            Return mlngMarketWatchId

        End Get
        Set(ByVal value As Long)
            ' Both fields are written so they hold the same id; set the id only through this
            ' property.
            mlngMarketWatchId = value
            mMarketWatchId = value
        End Set
    End Property

    Public Property MarketWatchType() As Long
        Get
            Return mlngMarketWatchType

        End Get
        Set(ByVal value As Long)
            mlngMarketWatchType = value
        End Set
    End Property

    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnIsTemporaryMarketWatch

        End Get
        Set(ByVal value As Boolean)
            mblnIsTemporaryMarketWatch = value

        End Set
    End Property

    Public Shared Property SHOW_HEADER() As Boolean
        Get
            Return mblnSHOW_HEADER
        End Get
        Set(ByVal value As Boolean)
            ' The event is raised only on a real change, so setting the same value again notifies
            ' no one.
            If mblnSHOW_HEADER <> value Then
                mblnSHOW_HEADER = value
                RaiseEvent HeaderDisplay(mblnSHOW_HEADER)

            End If

        End Set
    End Property
    Public Shared Property SHOW_TITLE_BAR() As Boolean
        Get
            Return mblnSHOW_TITLE_BAR
        End Get
        Set(ByVal value As Boolean)
            If mblnSHOW_TITLE_BAR <> value Then
                mblnSHOW_TITLE_BAR = value
                RaiseEvent TitleBarDisplay(mblnSHOW_TITLE_BAR)

            End If

        End Set
    End Property

    ''' <summary>
    ''' Reads ctlMarketWatch.MaxRow directly with no Nothing check, so the grid must already exist.
    ''' </summary>
    <ComponentModel.Description("Returns boolean telling if the marketwatch has rows or not.")> Public ReadOnly Property HasScripts() As Boolean
        Get
            ' A zero or negative MaxRow counts as having no rows.
            If ctlMarketWatch.MaxRow <= 0 Then
                Return False
            End If
            Return True

        End Get

    End Property
#End Region

#Region "Populating scrips in MW"

    ''' <summary>
    ''' Set only in Load from the AUTO_GET_DATA_CLI setting; False whenever the setting cannot be
    ''' read.
    ''' </summary>
    Private mblnAutoGetDataCli As Boolean

    ''' <summary>
    ''' The caller must have the leg details ready in gfrmMDIParent.getctlScript, since every token
    ''' field is read from it by leg index.
    ''' </summary>
    Public Sub SendInfoOnRowAdd(ByRef pstrReturnInfo As String)

        Dim intCurrRow As Integer
        Dim mMarketWatchTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Dim IsSuccess As Boolean = True

        ' Uses MaxRow as the row number, so every leg token saved below gets this same RowNumber.
        gfrmMDIParent.getctlScript.RowNo = ctlMarketWatch.MaxRow
        intCurrRow = gfrmMDIParent.getctlScript.RowNo

        ' With zero legs the loop body never runs, and an empty collection is still added and
        ' saved.
        For i As Integer = 0 To gfrmMDIParent.getctlScript.NumberOfLegs - 1
            Dim NewRecord As New ZALRORO.LocalMarketWatch.MarketWatchToken
            With NewRecord
                .MarketWatchId = objLocalMarketWatch.MarketWatch.Id
                .LegId = i
                ' Exchange and market names from the script control are mapped to ids through
                ' ExchangeMaster before they are stored.
                .ExchangeId = ExchangeMaster.GetExchangeId(gfrmMDIParent.getctlScript.GetExchange(i))
                .SegmentId = ExchangeMaster.GetMarketId(gfrmMDIParent.getctlScript.GetMarket(i))
                .Token = gfrmMDIParent.getctlScript.GetToken(i)
                .RowNumber = gfrmMDIParent.getctlScript.RowNo


            End With
            mMarketWatchTokensCollection.Add(NewRecord)
        Next

        If IsSuccess Then
            ' The row's legs are added as one collection, not record by record.
            objLocalMarketWatch.MarketWatchTokens.Add(mMarketWatchTokensCollection)
        End If


        ' Saves straight after the add, so the store holds each row's tokens as soon as the row is
        ' added.
        objLocalMarketWatch.SaveMarketWatchTokens()
        ' The output goes back through the ByRef argument and is built from the row captured
        ' before the loop.
        pstrReturnInfo = getRowDataForServer(intCurrRow, False)

    End Sub

    ''' <summary>
    ''' Returns 0 when the grid or its row array is missing or empty, and also when no leg matches
    ''' the requested market.
    ''' </summary>
    Public Function getToken(ByVal isCM As Boolean) As Short
        Dim l_intCurRow As Integer
        Dim lMWRow As MultiLegMW.MWRow
        If ctlMarketWatch IsNot Nothing Then
            l_intCurRow = ctlMarketWatch.CurRow
            ' CurRow indexes MW_Rows_Array directly. A null or empty array returns 0 before any
            ' key is read.
            If ctlMarketWatch.MW_Rows_Array IsNot Nothing AndAlso ctlMarketWatch.MW_Rows_Array.Length > 0 Then
                ' CurRow is used as a direct index, so it must fall inside MW_Rows_Array.
                lMWRow = ctlMarketWatch.MW_Rows_Array(l_intCurRow)
            Else
                Return 0
            End If
        Else
            Return 0
        End If

        Dim KeysTemp As String() = lMWRow.KeysTEM
        Dim arrSplitKeyTem As String()

        ' Example: with isCM True, a row whose keys are "500^a^X" and "700^b^Y" returns 700 only
        ' if Y equals MKT_EQUITY_VALUE and X does not.
        Dim mWMarket As Short = 0

        ' Also sets the shared ISECSECURITYSTATUS as a side effect, even when no leg matches.
        If isCM Then
            mWMarket = CShort(Constants.General.MKT_EQUITY_VALUE)
            ISECSECURITYSTATUS = CInt(Constants.General.SGT_EQUITY_VALUE)
        Else
            mWMarket = CShort(Constants.General.MKT_DERIVATIVE_VALUE)
            ISECSECURITYSTATUS = CInt(Constants.General.SGT_FUTURES_VALUE)
        End If

        ' Each key is split on "^". Field 0 is the token and field 2 the market, and the first leg
        ' whose market matches wins. If none match, the function falls through and returns 0.
        For j As Short = 0 To CType(KeysTemp.Length - 1, Short)
            arrSplitKeyTem = KeysTemp(j).Split("^"c)
            If arrSplitKeyTem(2) = mWMarket Then
                Return CInt(arrSplitKeyTem(0))
            End If

        Next
    End Function
#End Region

    Private Sub MultiLegMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Try
                ' Reads keys from the appSettings section of the application config file.
                Dim lAppSetting As New System.Configuration.AppSettingsReader()

                ' A missing key makes GetValue throw, so the catch sets auto-get to False and the
                ' IPO and comma settings below are skipped, leaving their designer defaults.
                If CBool(lAppSetting.GetValue("AUTO_GET_DATA_CLI", GetType(System.Boolean))) Then
                    mblnAutoGetDataCli = True
                Else
                    mblnAutoGetDataCli = False
                End If

                ' The IPO menu item's visibility follows this setting directly. If an earlier read
                ' throws, the item keeps its designer default of visible.
                Dim lblnShowIPO As Boolean = CBool(lAppSetting.GetValue("mnuShowIPO", GetType(System.Boolean)))
                mnuShowIPO.Visible = lblnShowIPO

                ' A missing key here throws after the two menu flags are already set, so
                ' mblnAutoGetDataCli is reset to False by the catch.
                ctlMarketWatch.ReqCommaInMWValues = CBool(lAppSetting.GetValue("REQUIRE_COMMA_IN_MARKETWATCH", GetType(System.Boolean)))

                lAppSetting = Nothing
            Catch ex As Exception
                mblnAutoGetDataCli = False
            End Try
            ' Applied outside the inner Try so the menu item always matches the flag, whatever the
            ' settings outcome.
            mnuAutoGetData.Visible = mblnAutoGetDataCli

            ' Assigned on the helper type itself, so every helper in the process uses this color
            ' file path.
            MultiLegMW.MarketWatchHelper.mstrMWColorFilePath = mstrColorFilePath

            IS_LOADING_LAYOUT = False

            ' The global always points at the most recently loaded instance.
            gfrmFormMultiLegMW = Me

            ' Incremented once per Load, so it counts how many times this form type has loaded.
            _initMultilegMarketWatchOnLoginFlag = _initMultilegMarketWatchOnLoginFlag + 1

            ' A Shared event holds a reference to this form for as long as the handler stays
            ' attached. Each Load adds another subscription.
            AddHandler HeaderDisplay, AddressOf HeaderDisplayHandler
            ' Routes through the one-argument overload below, which adds mintLoadTimeWidth before
            ' calling the two-argument version.
            AddHandler ctlMarketWatch.RowMoved, AddressOf ctlMarketWatch_RowMoved
            ' No reference to the lambda is kept, so RemoveHandler cannot detach it later.
            AddHandler mntClose.Click, Sub() CloseWindow()

        Catch ex As Exception
            ' Any failure after the settings block, such as in handler wiring, lands here. The
            ' form still opens, and the exception message is shown to the user.
            CommonDialog.MyMessage.Show("BOLT style MW can't be shown properly. Please contact Systems Administrator for assistance. " & ex.Message, gstrSENDERID, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try

    End Sub


    ''' <summary>
    ''' Gives RowMoved, which passes only the row, the signature of the two-argument handler.
    ''' </summary>
    Private Sub ctlMarketWatch_RowMoved(ByVal pintCurRow As Integer)
        ' Forwards to the two-argument overload, passing the width held in mintLoadTimeWidth.
        ctlMarketWatch_RowMoved(pintCurRow, mintLoadTimeWidth)

    End Sub

    Friend WithEvents ctlMarketWatch As MultiLegMW.MultiLegMW
    ''' <summary>
    ''' Set as the grid's ContextMenuStrip in InitializeComponent, so it opens on a right-click over
    ''' the grid.
    ''' </summary>
    Friend WithEvents MarketWatchMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    ''' <summary>
    ''' Parent of the export, import, add-from-file, update and remove-all items.
    ''' </summary>
    Friend WithEvents MarketWatchMenuAddScrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuAverage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuBarColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuColumnPresets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuCope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuCurrency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuFontBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuFontSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuFreeze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuInsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuMarketDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuMarketDepthView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuMarketInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuPrice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuSell As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Parent of the Average, Currency, Volume, Cope, MarketDepthView and Filter items, which are
    ''' narrower (185) than the top-level items.
    ''' </summary>
    Friend WithEvents MarketWatchMenuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuUnFreeze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchMenuVolume As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntImportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntNews As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRemoveScripsRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShowUnreadMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntUpdateXMLFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoGetData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowIPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator56 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator92 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator93 As System.Windows.Forms.ToolStripSeparator
End Class
