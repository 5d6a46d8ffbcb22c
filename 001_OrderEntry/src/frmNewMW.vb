' Lays out a form that hosts a WPF element inside a WinForms ElementHost docked to fill it, with a
' styled right-click menu attached to that host. InitializeComponent creates every menu item and
' nests the settings, tools and corporate info entries under three parent items. Layout is
' suspended while items are added and resumed at the end. KeyPreview lets the form see key presses
' before the hosted control does.
#Region "Imports"

Imports System.Collections.Concurrent
Imports MarketWatch.ucrMarketWatchVB
Imports Constants
Imports System.Xml.Serialization
Imports System.IO
Imports Utilities.Utilities
Imports Utilities.Utility
Imports System.Configuration
Imports System.Windows.Media
Imports System.Windows.Controls
Imports Point = System.Drawing.Point
Imports MyMenuUserControl

#End Region

Partial Public Class frmNewMW
    Inherits GUI.cmpForm

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuRightClick = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Dim Vs2010MenuStripRendererEx1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Me.mntAddScrips = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddBlankRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntBuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMBP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewOrderDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewTradeDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewNetPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntMWSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntExportMarketWatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenMarketWatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntCorprateInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntViewMarketMovement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntExportAsCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntAddNextMonthScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddReutersFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddBulkOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntChartForZALVITRO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntToolStripMenuItemSeperator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntHeaderDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntEditColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntEditMWColorSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveScreenSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSymbolSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddScripsFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAnnouncements = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntBoardMeetings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntShareholdingpattern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFinancialResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCompanyAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntTechnicalReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntAddAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenOptionAid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntOpenAutoOrderExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.opfOpenScripFile = New System.Windows.Forms.OpenFileDialog()
        Me.mntScriptCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.mnuRightClick.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuRightClick
        '
        Me.mnuRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntAddScrips, Me.mntAddBlankRow, Me.mntBuy, Me.mntSell, Me.mntMBP, Me.mntViewOrderDetails, Me.mntViewTradeDetails, Me.mntViewNetPosition, Me.mntToolStripMenuItemSeperator1, Me.mntMWSetting, Me.mntChart, Me.mntExportMarketWatch, Me.mntOpenMarketWatch, Me.mntToolStripMenuItemSeperator2, Me.mntCorprateInfo, Me.mntViewMarketMovement, Me.mntToolStripMenuItemSeperator3, Me.mntExportAsCSV, Me.mntOpenAutoOrderExcel, Me.mntTools, Me.mntToolStripMenuItemSeperator5, Me.mntAddNextMonthScript, Me.mntAddReutersFeed, Me.mntAddBulkOrder, Me.mntScriptCount, Me.mntClose, Me.mntChartForZALVITRO, Me.mntToolStripMenuItemSeperator7})
        Me.mnuRightClick.Name = "mnuRightClick"
        Vs2010MenuStripRendererEx1.RoundedEdges = True
        Me.mnuRightClick.Renderer = Vs2010MenuStripRendererEx1
        Me.mnuRightClick.Size = New System.Drawing.Size(251, 712)
        '
        'mntScriptCount
        '
        Me.mntScriptCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mntScriptCount.Name = "mntScriptCount"
        Me.mntScriptCount.Size = New System.Drawing.Size(250, 22)
        Me.mntScriptCount.Text = "Script Count"
        '
        'mntAddScrips
        '
        Me.mntAddScrips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddScrips.Name = "mntAddScrips"
        Me.mntAddScrips.Size = New System.Drawing.Size(250, 22)
        Me.mntAddScrips.Text = "Add Scrips"
        '
        'mntAddBlankRow
        '
        Me.mntAddBlankRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddBlankRow.Name = "mntAddBlankRow"
        Me.mntAddBlankRow.Size = New System.Drawing.Size(250, 22)
        Me.mntAddBlankRow.Text = "Insert Blank Row(Below)"
        '
        'mntToolStripMenuItemSeperator2
        '
        Me.mntToolStripMenuItemSeperator2.Name = "mntToolStripMenuItemSeperator2"
        Me.mntToolStripMenuItemSeperator2.Size = New System.Drawing.Size(247, 6)
        '
        'mntBuy
        '
        Me.mntBuy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntBuy.Name = "mntBuy"
        Me.mntBuy.Size = New System.Drawing.Size(250, 22)
        Me.mntBuy.Text = "&Buy"
        '
        'mntSell
        '
        Me.mntSell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSell.Name = "mntSell"
        Me.mntSell.Size = New System.Drawing.Size(250, 22)
        Me.mntSell.Text = "&Sell"
        '
        'mntToolStripMenuItemSeperator3
        '
        Me.mntToolStripMenuItemSeperator3.Name = "mntToolStripMenuItemSeperator3"
        Me.mntToolStripMenuItemSeperator3.Size = New System.Drawing.Size(247, 6)
        '
        'mntAddNextMonthScript
        '
        Me.mntAddNextMonthScript.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddNextMonthScript.Name = "mntAddNextMonthScript"
        Me.mntAddNextMonthScript.Size = New System.Drawing.Size(250, 22)
        Me.mntAddNextMonthScript.Text = "Add Next Month Script"
        Me.mntAddNextMonthScript.Visible = False
        '
        'mntAddReutersFeed
        '
        Me.mntAddReutersFeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddReutersFeed.Name = "mntAddReutersFeed"
        Me.mntAddReutersFeed.Size = New System.Drawing.Size(250, 22)
        Me.mntAddReutersFeed.Text = "Add Reuters/News Wire Feeds"
        '
        'mntAddBulkOrder
        '
        Me.mntAddBulkOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddBulkOrder.Name = "mntAddBulkOrder"
        Me.mntAddBulkOrder.Size = New System.Drawing.Size(250, 22)
        Me.mntAddBulkOrder.Text = "Add to Bulk Order"
        '
        'mntExportMarketWatch
        '
        Me.mntExportMarketWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportMarketWatch.Name = "mntExportMarketWatch"
        Me.mntExportMarketWatch.Size = New System.Drawing.Size(250, 22)
        Me.mntExportMarketWatch.Text = "Export MarketWatch"
        '
        'mntToolStripMenuItemSeperator5
        '
        Me.mntToolStripMenuItemSeperator5.Name = "mntToolStripMenuItemSeperator5"
        Me.mntToolStripMenuItemSeperator5.Size = New System.Drawing.Size(247, 6)
        '
        'mntViewOrderDetails
        '
        Me.mntViewOrderDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewOrderDetails.Name = "mntViewOrderDetails"
        Me.mntViewOrderDetails.Size = New System.Drawing.Size(250, 22)
        '
        'mntViewTradeDetails
        '
        Me.mntViewTradeDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewTradeDetails.Name = "mntViewTradeDetails"
        Me.mntViewTradeDetails.Size = New System.Drawing.Size(250, 22)
        '
        'mntViewNetPosition
        '
        Me.mntViewNetPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewNetPosition.Name = "mntViewNetPosition"
        Me.mntViewNetPosition.Size = New System.Drawing.Size(250, 22)
        '
        'mntViewMarketMovement
        '
        Me.mntViewMarketMovement.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntViewMarketMovement.Name = "mntViewMarketMovement"
        Me.mntViewMarketMovement.Size = New System.Drawing.Size(250, 22)
        '
        'mntOpenMarketWatch
        '
        Me.mntOpenMarketWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenMarketWatch.Name = "mntOpenMarketWatch"
        Me.mntOpenMarketWatch.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenMarketWatch.Text = "Open Market Watch for the Scrip "
        '
        'mntChart
        '
        Me.mntChart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChart.Name = "mntChart"
        Me.mntChart.Size = New System.Drawing.Size(250, 22)
        Me.mntChart.Text = "Chart"
        '
        'mntChartForZALVITRO
        '
        Me.mntChartForZALVITRO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntChartForZALVITRO.Name = "mntChartForZALVITRO"
        Me.mntChartForZALVITRO.Size = New System.Drawing.Size(250, 22)
        Me.mntChartForZALVITRO.Text = "Chart"
        Me.mntChartForZALVITRO.Visible = False
        '
        'mntToolStripMenuItemSeperator7
        '
        Me.mntToolStripMenuItemSeperator7.Name = "mntToolStripMenuItemSeperator7"
        Me.mntToolStripMenuItemSeperator7.Size = New System.Drawing.Size(247, 6)
        '
        'mntExportAsCSV
        '
        Me.mntExportAsCSV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntExportAsCSV.Name = "mntExportAsCSV"
        Me.mntExportAsCSV.Size = New System.Drawing.Size(250, 22)
        Me.mntExportAsCSV.Text = "Open in Excel"
        '
        'mntClose
        '
        Me.mntClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntClose.Name = "mntClose"
        Me.mntClose.Size = New System.Drawing.Size(250, 22)
        Me.mntClose.Text = "Close"
        '
        'mntMBP
        '
        Me.mntMBP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntMBP.Name = "mntMBP"
        Me.mntMBP.Size = New System.Drawing.Size(250, 22)
        Me.mntMBP.Text = "MBP"
        '
        'mntAddAlert
        '
        Me.mntAddAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddAlert.Name = "mntAddAlert"
        Me.mntAddAlert.Size = New System.Drawing.Size(250, 22)
        Me.mntAddAlert.Text = "Set Alerts "
        '
        'mntOpenOptionAid
        '
        Me.mntOpenOptionAid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenOptionAid.Name = "mntOpenOptionAid"
        Me.mntOpenOptionAid.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenOptionAid.Text = "Open Option Calculator"
        '
        'mntTools
        '
        Me.mntTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntAddAlert, Me.mntOpenOptionAid})
        Me.mntTools.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntTools.Name = "mntTools"
        Me.mntTools.Size = New System.Drawing.Size(250, 22)
        Me.mntTools.Text = "Tools"
        '
        'mntMWSetting
        '
        Me.mntMWSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntHeaderDisplay, Me.mntSaveScreenSettings, Me.mntSaveSymbolSettings, Me.mntAddScripsFromFile, Me.mntEditMWColorSettings, Me.mntEditColumns})
        Me.mntMWSetting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntMWSetting.Name = "mntMWSetting"
        Me.mntMWSetting.Size = New System.Drawing.Size(250, 22)
        Me.mntMWSetting.Text = "MW Setting"
        '
        'mntHeaderDisplay
        '
        Me.mntHeaderDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntHeaderDisplay.Name = "mntHeaderDisplay"
        Me.mntHeaderDisplay.Size = New System.Drawing.Size(250, 22)
        Me.mntHeaderDisplay.Text = "Hide Header"
        '
        'mntToolStripMenuItemSeperator1
        '
        Me.mntToolStripMenuItemSeperator1.Name = "mntToolStripMenuItemSeperator1"
        Me.mntToolStripMenuItemSeperator1.Size = New System.Drawing.Size(247, 6)
        '
        'mntAddScripsFromFile
        '
        Me.mntAddScripsFromFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAddScripsFromFile.Name = "mntAddScripsFromFile"
        Me.mntAddScripsFromFile.Size = New System.Drawing.Size(250, 22)
        Me.mntAddScripsFromFile.Text = "Add Scrips From File"
        '
        'mntEditColumns
        '
        Me.mntEditColumns.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntEditColumns.Name = "mntEditColumns"
        Me.mntEditColumns.Size = New System.Drawing.Size(250, 22)
        Me.mntEditColumns.Text = "&Edit Columns"
        '
        'mntEditMWColorSettings
        '
        Me.mntEditMWColorSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntEditMWColorSettings.Name = "mntEditMWColorSettings"
        Me.mntEditMWColorSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntEditMWColorSettings.Text = "M.W &Color Settings"
        '
        'mntSaveScreenSettings
        '
        Me.mntSaveScreenSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSaveScreenSettings.Name = "mntSaveScreenSettings"
        Me.mntSaveScreenSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntSaveScreenSettings.Text = "&Save Column Profile"
        '
        'mntSaveSymbolSettings
        '
        Me.mntSaveSymbolSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSaveSymbolSettings.Name = "mntSaveSymbolSettings"
        Me.mntSaveSymbolSettings.Size = New System.Drawing.Size(250, 22)
        Me.mntSaveSymbolSettings.Text = "Save Symbol Setting"
        '
        'mntCorprateInfo
        '
        Me.mntCorprateInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntAnnouncements, Me.mntBoardMeetings, Me.mntShareholdingpattern, Me.mntFinancialResults, Me.mntCompanyAddress, Me.mntTechnicalReports})
        Me.mntCorprateInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCorprateInfo.Name = "mntCorprateInfo"
        Me.mntCorprateInfo.Size = New System.Drawing.Size(250, 22)
        Me.mntCorprateInfo.Text = "Corporate Info"
        '
        'mntAnnouncements
        '
        Me.mntAnnouncements.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntAnnouncements.Name = "mntAnnouncements"
        Me.mntAnnouncements.Size = New System.Drawing.Size(185, 22)
        Me.mntAnnouncements.Text = "Announcements"
        '
        'mntBoardMeetings
        '
        Me.mntBoardMeetings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntBoardMeetings.Name = "mntBoardMeetings"
        Me.mntBoardMeetings.Size = New System.Drawing.Size(185, 22)
        Me.mntBoardMeetings.Text = "Board Meeting"
        '
        'mntShareholdingpattern
        '
        Me.mntShareholdingpattern.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntShareholdingpattern.Name = "mntShareholdingpattern"
        Me.mntShareholdingpattern.Size = New System.Drawing.Size(185, 22)
        Me.mntShareholdingpattern.Text = "Shareholding Pattern"
        '
        'mntFinancialResults
        '
        Me.mntFinancialResults.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFinancialResults.Name = "mntFinancialResults"
        Me.mntFinancialResults.Size = New System.Drawing.Size(185, 22)
        Me.mntFinancialResults.Text = "Financial Results"
        '
        'mntCompanyAddress
        '
        Me.mntCompanyAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCompanyAddress.Name = "mntCompanyAddress"
        Me.mntCompanyAddress.Size = New System.Drawing.Size(185, 22)
        Me.mntCompanyAddress.Text = "Company Address"
        '
        'mntTechnicalReports
        '
        Me.mntTechnicalReports.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntTechnicalReports.Name = "mntTechnicalReports"
        Me.mntTechnicalReports.Size = New System.Drawing.Size(185, 22)
        Me.mntTechnicalReports.Text = "Technical Report"
        '
        'mntOpenAutoOrderExcel
        '
        Me.mntOpenAutoOrderExcel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntOpenAutoOrderExcel.Name = "mntOpenAutoOrderExcel"
        Me.mntOpenAutoOrderExcel.Size = New System.Drawing.Size(250, 22)
        Me.mntOpenAutoOrderExcel.Text = "Open Existing MW"
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(800, 450)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.ContextMenuStrip = Me.mnuRightClick
        Me.ElementHost1.Child = Nothing
        '
        'frmNewMW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.ElementHost1)
        Me.Name = "frmNewMW"
        Me.Text = "frmNewMW"
        Me.KeyPreview = True
        Me.mnuRightClick.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


#End Region

#Region "Declarations"
    ''' <summary>
    ''' Set as ElementHost1's ContextMenuStrip, so right-clicking anywhere on the hosted grid opens
    ''' this menu.
    ''' </summary>
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu

    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The "&amp;" in the Buy and Sell captions makes B and S access keys while the menu is open.
    ''' </summary>
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMBP As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The order, trade and net position items get no Text here, so they show no caption until text
    ''' is assigned.
    ''' </summary>
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Parent of the header, column profile, symbol, scrips-from-file, colour and column items.
    ''' </summary>
    Friend WithEvents mntMWSetting As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Shares the caption "Chart" with mntChartForZALVITRO, which starts hidden.
    ''' </summary>
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Parent of the six corporate information items.
    ''' </summary>
    Friend WithEvents mntCorprateInfo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mntViewMarketMovement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator

#End Region
    ''' <summary>
    ''' Docked to fill the form with Child left Nothing here, so no grid shows until a WPF element
    ''' is assigned to Child.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    ''' <summary>
    ''' Sits in the menu right after the "Open in Excel" item, with the caption "Open Existing MW".
    ''' </summary>
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
End Class
