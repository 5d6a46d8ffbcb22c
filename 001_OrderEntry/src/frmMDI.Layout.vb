' Builds the main MDI window's layout in code. InitializeComponent first calls
' InitializeThemeSettings and writes the resulting theme, book thickness and UI style back to the
' executable's app settings, so each construction saves the current choice before any control
' exists. A missing settings key makes the Value access throw, which is only logged, and layout
' still proceeds. It then creates every control, suspends layout on the containers, sets their
' properties, adds the top-level controls to the form and resumes layout. The fields below hold
' those controls for the rest of the form's partial class.
Imports System.Configuration
Imports Search.SearchControl
Imports Search.frmSearch
Imports System.Threading
Imports Infrastructure
Imports Infrastructure.Constants
Imports Infrastructure.Constants.ColorConstants

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        InitializeThemeSettings()
        Dim objAppSettingReader As New AppSettingsReader
        'Store the last changed theme & other properties.
        Try
            Dim appConfig As System.Configuration.Configuration
            appConfig = System.Configuration.ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            appConfig.AppSettings.Settings(ApplicationConfiguration.SimulatorTheme).Value = SimulatorTheme
            appConfig.AppSettings.Settings(ApplicationConfiguration.SimulatorBooksThickness).Value = BooksTickness

            appConfig.AppSettings.Settings(ApplicationConfiguration.SimulatorUIStyle).Value = SimulatorUIStyle
            appConfig.Save(ConfigurationSaveMode.Modified)
            ConfigurationManager.RefreshSection(ApplicationConfiguration.AppSettings)
        Catch ex As System.Exception
            Logger.WriteLog("frmMDI.InitializeComponent : " & ex.Message)
        End Try


        Me.components = New System.ComponentModel.Container()
        Dim Vs2010MenuStripRenderer1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim Vs2010DefaultMenuStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Dim Vs2010MenuStripRenderer2 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim Vs2010DefaultMenuStripColorTable2 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDI))
        Dim Vs2010ToolStripRenderer1 As Vs2010Renderers.Renderers.Vs2010ToolStripRenderer = New Vs2010Renderers.Renderers.Vs2010ToolStripRenderer()
        Dim Vs2010DefaultToolStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultToolStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultToolStripColorTable()


        Me.mnuPadCellEditOptions = New Vs2010Renderers.Controls.Vs2010ContextMenu
        Me.mnuPadCellCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPadCellSelectall = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPadCellClear = New System.Windows.Forms.ToolStripMenuItem
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip
        Me.objMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu

        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem

        Me.mstrpBoadData = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpConnectionStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.MstrpQuoteLag = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblMktStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpMessages = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpOrders = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpSymOpened = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpPadLogs = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpPrevousLoginTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpNews = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpTickerstripInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpDataStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpScoreUpdate = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpEndMessage = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpUIStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.mstrpAlertIcon = New System.Windows.Forms.ToolStripStatusLabel

        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.ObjTabMain = New GUI.cmpTabControl(Me.components)
        Me.tpgPadLogs = New GUI.cmpTabPage(Me.components)
        Me.txtPadMsgLog = New GUI.MyRichTextBox()
        Me.tpgSymbolData = New GUI.cmpTabPage(Me.components)
        Me.txtSymDataErrorLogs = New GUI.MyRichTextBox()
        Me.Tab_SignalR_ELiteBoard = New GUI.cmpTabPage(Me.components)
        Me.txtEliteBoardErrorLogs = New GUI.MyRichTextBox()
        Me.tpgMessages = New GUI.cmpTabPage(Me.components)
        Me.txtMsgLog = New GUI.MyRichTextBox()
        Me.tpgHTTPLog = New GUI.cmpTabPage(Me.components)
        Me.txtHttpErrorLog = New GUI.MyRichTextBox()
        Me.splMain = New System.Windows.Forms.Splitter()
        Me.PnlData = New GUI.cmpPanel(Me.components)
        Me.PnlDataMain = New System.Windows.Forms.TableLayoutPanel()
        Me.PnlIndici = New System.Windows.Forms.Panel()
        Me.lblIndicesName = New System.Windows.Forms.Label()
        Me.RefreshInfoLink = New System.Windows.Forms.LinkLabel()
        Me.PnlIndicesControl = New System.Windows.Forms.Panel()
        Me.ctrlIndexInforControl = New IndexInfoControl()
        Me.ctrlIndexInforControl_usa = New IndexInfoControl()
        Me.PnlPostMarketData = New GUI.cmpPanel(Me.components)
        Me.btnStartDelay = New GUI.cmpButton(Me.components)
        Me.PnlMedian = New System.Windows.Forms.Panel()
        Me.tmrStockQuoteUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBreakingNewsUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.status_strip = New System.Windows.Forms.StatusStrip()
        Me.PnlTickerHolder = New System.Windows.Forms.Panel()
        Me.pnlTickers = New GUI.cmpPanel(Me.components)
        Me.pnlTickerRow1 = New GUI.cmpPanel(Me.components)
        Me.tickerstrip = New Ticker.Ticker()
        Me.lblDate = New GUI.cmpLabel(Me.components)
        Me.ctxTickerStrip = New System.Windows.Forms.Splitter()
        Me.pnlTickerRow2 = New GUI.cmpPanel(Me.components)
        Me.tickerstrip2 = New Ticker.Ticker()
        Me.lblDate2 = New GUI.cmpLabel(Me.components)
        Me.rchtxtBoxBreakingNews = New System.Windows.Forms.RichTextBox()
        Me.objTabMDIMain = New GUI.cmpTabControl(Me.components)
        Me.BuySellControl = New OrderEntry.BuySellControl()

        Me.statusStrip = New Vs2010Renderers.Controls.Vs2010StatusStrip
        Me.lblLoadMessages = New System.Windows.Forms.ToolStripStatusLabel
        Me.prgLoadMessages = New System.Windows.Forms.ToolStripProgressBar
        Me.lblGenSymbols = New System.Windows.Forms.ToolStripStatusLabel
        Me.pgrBoad = New System.Windows.Forms.ToolStripProgressBar
        Me.lblLoadSymbol = New System.Windows.Forms.ToolStripStatusLabel
        Me.pgrSym = New System.Windows.Forms.ToolStripProgressBar

        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControl11 = NewWpfElement(Of WPFMyMenuUserControl.UserControl1)()
        Me.HideElementHost = New System.Windows.Forms.Integration.ElementHost()
        Me.SignalStrengthControl1 = NewWpfElement(Of SignalStrength.SignalStrengthControl)()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.mnuPadCellEditOptions.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.ObjTabMain.SuspendLayout()
        Me.tpgPadLogs.SuspendLayout()
        Me.tpgSymbolData.SuspendLayout()
        Me.tpgMessages.SuspendLayout()
        Me.tpgHTTPLog.SuspendLayout()
        Me.Tab_SignalR_ELiteBoard.SuspendLayout()
        Me.PnlData.SuspendLayout()
        Me.PnlDataMain.SuspendLayout()
        Me.PnlIndici.SuspendLayout()
        Me.PnlIndicesControl.SuspendLayout()
        Me.PnlTickerHolder.SuspendLayout()
        Me.pnlTickers.SuspendLayout()
        Me.pnlTickerRow2.SuspendLayout()
        Me.pnlTickerRow1.SuspendLayout()
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()

        ' 
        ' mnuPadCellEditOptions
        ' 
        Me.mnuPadCellEditOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPadCellCopy, Me.mnuPadCellSelectall})
        Me.mnuPadCellEditOptions.Name = "mnuPadCellEditOptions"
        Vs2010MenuStripRenderer1.ColorTable = CType(Vs2010DefaultMenuStripColorTable1, Vs2010Renderers.ColorTables.Vs2010MenuStripColorTable)
        Vs2010MenuStripRenderer1.RoundedEdges = True
        Me.mnuPadCellEditOptions.Renderer = Vs2010MenuStripRenderer1
        Me.mnuPadCellEditOptions.Size = New System.Drawing.Size(181, 70)
        ' 
        ' mnuPadCellCopy
        ' 
        Me.mnuPadCellCopy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnuPadCellCopy.Name = "mnuPadCellCopy"
        Me.mnuPadCellCopy.Size = New System.Drawing.Size(180, 22)
        Me.mnuPadCellCopy.Text = "Copy"
        ' 
        ' mnuPadCellSelectall
        ' 
        Me.mnuPadCellSelectall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnuPadCellSelectall.Name = "mnuPadCellSelectall"
        Me.mnuPadCellSelectall.Size = New System.Drawing.Size(180, 22)
        Me.mnuPadCellSelectall.Text = "Select All"
        ' 
        ' mnuPadCellClear
        ' 
        Me.mnuPadCellClear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnuPadCellClear.Name = "mnuPadCellClear"
        ' 
        ' statusStrip1
        ' 
        Me.statusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.statusStrip1.ContextMenuStrip = Me.objMenu
        Me.statusStrip1.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mstrpBoadData, Me.mstrpConnectionStatus, Me.MstrpQuoteLag, Me.lblMktStatus, Me.mstrpMessages, Me.mstrpOrders, Me.mstrpSymOpened, Me.mstrpPadLogs, Me.mstrpPrevousLoginTime, Me.mstrpNews, Me.mstrpTickerstripInfo, Me.mstrpDataStatus, Me.mstrpScoreUpdate, Me.mstrpEndMessage, Me.mstrpUIStatus, Me.lblStatus, Me.mstrpInfo, Me.mstrpAlertIcon})
        Me.statusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.statusStrip1.Location = New System.Drawing.Point(0, 741)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.ShowItemToolTips = True
        Me.statusStrip1.Size = New System.Drawing.Size(1276, 23)
        Me.statusStrip1.TabIndex = 12
        ' 
        ' objMenu
        ' 
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.mnuSelectAll})
        Me.objMenu.Name = "objMenu"
        Vs2010MenuStripRenderer2.ColorTable = CType(Vs2010DefaultMenuStripColorTable2, Vs2010Renderers.ColorTables.Vs2010MenuStripColorTable)
        Vs2010MenuStripRenderer2.RoundedEdges = True
        Me.objMenu.Renderer = Vs2010MenuStripRenderer2
        Me.objMenu.Size = New System.Drawing.Size(186, 48)
        ' 
        ' mnuCopy
        ' 
        Me.mnuCopy.Text = "Copy"
        ' 
        ' mnuSelectAll
        ' 
        Me.mnuSelectAll.Text = "Select All"
        ' 
        ' mstrpBoadData
        ' 
        Me.mstrpBoadData.AutoSize = False
        Me.mstrpBoadData.AutoToolTip = True
        Me.mstrpBoadData.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpBoadData.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpBoadData.Name = "mstrpBoadData"
        Me.mstrpBoadData.Size = New System.Drawing.Size(85, 18)
        Me.mstrpBoadData.Text = "Loading Stocks"
        Me.mstrpBoadData.ToolTipText = "Board Data Status"
        ' 
        ' mstrpConnectionStatus
        ' 
        Me.mstrpConnectionStatus.AutoToolTip = True
        Me.mstrpConnectionStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpConnectionStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpConnectionStatus.Name = "mstrpConnectionStatus"
        Me.mstrpConnectionStatus.Size = New System.Drawing.Size(79, 18)
        Me.mstrpConnectionStatus.Text = "Disconnected"
        Me.mstrpConnectionStatus.ToolTipText = "Disconnected"
        ' 
        ' MstrpQuoteLag
        ' 
        Me.MstrpQuoteLag.AutoSize = False
        Me.MstrpQuoteLag.AutoToolTip = True
        Me.MstrpQuoteLag.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.MstrpQuoteLag.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.MstrpQuoteLag.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 9.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MstrpQuoteLag.Name = "MstrpQuoteLag"
        Me.MstrpQuoteLag.Size = New System.Drawing.Size(40, 18)
        Me.MstrpQuoteLag.ToolTipText = "Quote Lag"
        Me.MstrpQuoteLag.Visible = False
        ' 
        ' lblMktStatus
        ' 
        Me.lblMktStatus.AutoSize = False
        Me.lblMktStatus.AutoToolTip = True
        Me.lblMktStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblMktStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblMktStatus.Name = "lblMktStatus"
        Me.lblMktStatus.Size = New System.Drawing.Size(4, 18)
        Me.lblMktStatus.ToolTipText = "Market Indices Status"
        Me.lblMktStatus.Visible = False
        ' 
        ' mstrpMessages
        ' 
        Me.mstrpMessages.AutoToolTip = True
        Me.mstrpMessages.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpMessages.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpMessages.Name = "mstrpMessages"
        Me.mstrpMessages.Size = New System.Drawing.Size(4, 4)
        Me.mstrpMessages.ToolTipText = "Message Status"
        Me.mstrpMessages.Visible = False
        ' 
        ' mstrpOrders
        ' 
        Me.mstrpOrders.AutoSize = False
        Me.mstrpOrders.AutoToolTip = True
        Me.mstrpOrders.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.mstrpOrders.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpOrders.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 9.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mstrpOrders.ForeColor = System.Drawing.Color.OrangeRed
        Me.mstrpOrders.Name = "mstrpOrders"
        Me.mstrpOrders.Padding = New System.Windows.Forms.Padding(2)
        Me.mstrpOrders.Size = New System.Drawing.Size(40, 18)
        Me.mstrpOrders.Text = "Status"
        Me.mstrpOrders.ToolTipText = "Order Status"
        ' 
        ' mstrpSymOpened
        ' 
        Me.mstrpSymOpened.AutoToolTip = True
        Me.mstrpSymOpened.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpSymOpened.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpSymOpened.Name = "mstrpSymOpened"
        Me.mstrpSymOpened.Size = New System.Drawing.Size(19, 18)
        Me.mstrpSymOpened.Text = "-"
        Me.mstrpSymOpened.ToolTipText = "Symbol(s) Opened"
        Me.mstrpSymOpened.Visible = False
        ' 
        ' mstrpPadLogs
        ' 
        Me.mstrpPadLogs.AutoToolTip = True
        Me.mstrpPadLogs.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpPadLogs.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpPadLogs.Name = "mstrpPadLogs"
        Me.mstrpPadLogs.Size = New System.Drawing.Size(19, 18)
        Me.mstrpPadLogs.Text = "-"
        Me.mstrpPadLogs.ToolTipText = "Logs Status"
        Me.mstrpPadLogs.Visible = False
        ' 
        ' mstrpPrevousLoginTime
        ' 
        Me.mstrpPrevousLoginTime.AutoSize = False
        Me.mstrpPrevousLoginTime.AutoToolTip = True
        Me.mstrpPrevousLoginTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.mstrpPrevousLoginTime.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpPrevousLoginTime.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 9.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mstrpPrevousLoginTime.ForeColor = System.Drawing.Color.OrangeRed
        Me.mstrpPrevousLoginTime.Name = "mstrpPrevousLoginTime"
        Me.mstrpPrevousLoginTime.Size = New System.Drawing.Size(40, 18)
        Me.mstrpPrevousLoginTime.Text = "Status"
        Me.mstrpPrevousLoginTime.ToolTipText = "Broadcast Status"
        ' 
        ' mstrpNews
        ' 
        Me.mstrpNews.AutoSize = False
        Me.mstrpNews.AutoToolTip = True
        Me.mstrpNews.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpNews.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpNews.Name = "mstrpNews"
        Me.mstrpNews.Size = New System.Drawing.Size(10, 18)
        Me.mstrpNews.Visible = False
        ' 
        ' mstrpTickerstripInfo
        ' 
        Me.mstrpTickerstripInfo.AutoToolTip = True
        Me.mstrpTickerstripInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpTickerstripInfo.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpTickerstripInfo.Name = "mstrpTickerstripInfo"
        Me.mstrpTickerstripInfo.Size = New System.Drawing.Size(40, 18)
        Me.mstrpTickerstripInfo.Text = "Details"
        Me.mstrpTickerstripInfo.ToolTipText = "Details..."
        ' 
        ' mstrpDataStatus
        ' 
        Me.mstrpDataStatus.AutoToolTip = True
        Me.mstrpDataStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpDataStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpDataStatus.Name = "mstrpDataStatus"
        Me.mstrpDataStatus.Size = New System.Drawing.Size(80, 18)
        Me.mstrpDataStatus.Text = "Data Status"
        Me.mstrpDataStatus.ToolTipText = "Data Status"
        ' 
        ' mstrpScoreUpdate
        ' 
        Me.mstrpScoreUpdate.AutoToolTip = True
        Me.mstrpScoreUpdate.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpScoreUpdate.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpScoreUpdate.Name = "mstrpScoreUpdate"
        Me.mstrpScoreUpdate.Size = New System.Drawing.Size(91, 18)
        Me.mstrpScoreUpdate.Text = "ScoreUpdateToBO"
        Me.mstrpScoreUpdate.ToolTipText = "Score Updated to Back Office"
        ' 
        ' mstrpEndMessage
        ' 
        Me.mstrpEndMessage.AutoToolTip = True
        Me.mstrpEndMessage.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpEndMessage.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpEndMessage.Name = "mstrpEndMessage"
        Me.mstrpEndMessage.Size = New System.Drawing.Size(58, 18)
        Me.mstrpEndMessage.Text = "USA Status"
        Me.mstrpEndMessage.ToolTipText = "End Message Status"
        ' 
        ' mstrpUIStatus
        ' 
        Me.mstrpUIStatus.AutoToolTip = True
        Me.mstrpUIStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpUIStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpUIStatus.Name = "mstrpUIStatus"
        Me.mstrpUIStatus.Size = New System.Drawing.Size(4, 4)
        ' 
        ' lblStatus
        ' 
        Me.lblStatus.AutoToolTip = True
        Me.lblStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(4, 4)
        ' 
        ' mstrpInfo
        ' 
        Me.mstrpInfo.AutoToolTip = True
        Me.mstrpInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.mstrpInfo.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.mstrpInfo.Name = "mstrpInfo"
        Me.mstrpInfo.Size = New System.Drawing.Size(4, 4)
        Me.mstrpInfo.ToolTipText = "Information"
        ' 
        ' mstrpAlertIcon
        ' 
        Me.mstrpAlertIcon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mstrpAlertIcon.Image = CType(resources.GetObject("mstrpAlertIcon.Image"), System.Drawing.Image)
        Me.mstrpAlertIcon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mstrpAlertIcon.Name = "mstrpAlertIcon"
        Me.mstrpAlertIcon.Size = New System.Drawing.Size(16, 16)
        Me.mstrpAlertIcon.Text = "Alert"
        Me.mstrpAlertIcon.Visible = False
        ' 
        ' pnlMain
        ' 
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ForeColorRed, Byte), Integer), CType(CType(ForeColorGreen, Byte), Integer), CType(CType(ForeColorBlue, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.ObjTabMain)
        Me.pnlMain.Controls.Add(Me.splMain)
        Me.pnlMain.Controls.Add(Me.PnlData)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMain.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pnlMain.Location = New System.Drawing.Point(0, 619)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1276, 69)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.SkipForeColorOverride = False
        Me.pnlMain.TabIndex = 17
        Me.pnlMain.Visible = False

        ' 
        ' ObjTabMain
        ' 
        Me.ObjTabMain.BackColor = System.Drawing.SystemColors.Control
        Me.ObjTabMain.Controls.Add(Me.tpgPadLogs)
        Me.ObjTabMain.Controls.Add(Me.tpgSymbolData)
        Me.ObjTabMain.Controls.Add(Me.tpgMessages)
        Me.ObjTabMain.Controls.Add(Me.tpgHTTPLog)
        Me.ObjTabMain.Controls.Add(Me.Tab_SignalR_ELiteBoard)
        Me.ObjTabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjTabMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.ObjTabMain.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F)
        Me.ObjTabMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ObjTabMain.HotTrack = True
        Me.ObjTabMain.ItemSize = New System.Drawing.Size(0, 26)
        Me.ObjTabMain.Location = New System.Drawing.Point(0, 0)
        Me.ObjTabMain.Multiline = True
        Me.ObjTabMain.Name = "ObjTabMain"
        Me.ObjTabMain.SelectedIndex = 0
        Me.ObjTabMain.Size = New System.Drawing.Size(642, 69)
        Me.ObjTabMain.TabIndex = 61
        Me.ObjTabMain.TabTextAlignment = System.Drawing.StringAlignment.Near
        Me.ObjTabMain.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.ObjTabMain.ContextMenuStrip = Me.mnuPadCellEditOptions
        ' 
        ' tpgPadLogs
        ' 
        Me.tpgPadLogs.BackColor = System.Drawing.SystemColors.Control
        Me.tpgPadLogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgPadLogs.Controls.Add(Me.txtPadMsgLog)
        Me.tpgPadLogs.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.tpgPadLogs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgPadLogs.Location = New System.Drawing.Point(4, 4)
        Me.tpgPadLogs.MyText = "Board Data"
        Me.tpgPadLogs.Name = "tpgPadLogs"
        Me.tpgPadLogs.ShowCloseButton = False
        Me.tpgPadLogs.Size = New System.Drawing.Size(744, 35)
        Me.tpgPadLogs.TabIndex = 0
        Me.tpgPadLogs.Text = "Board Data"

        Me.txtPadMsgLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPadMsgLog.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.txtPadMsgLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPadMsgLog.Location = New System.Drawing.Point(3, 3)
        Me.txtPadMsgLog.MaxLineCount = 0
        Me.txtPadMsgLog.Name = "txtPadMsgLog"
        Me.txtPadMsgLog.ReadOnly = True
        Me.txtPadMsgLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtPadMsgLog.Size = New System.Drawing.Size(742, 33)
        Me.txtPadMsgLog.TabIndex = 0
        Me.txtPadMsgLog.Text = ""

        Me.txtPadMsgLog.Enabled = True
        Me.txtPadMsgLog.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtPadMsgLog.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        ' 
        ' tpgSymbolData
        ' 
        Me.tpgSymbolData.BackColor = System.Drawing.SystemColors.Control
        Me.tpgSymbolData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgSymbolData.Controls.Add(Me.txtSymDataErrorLogs)
        Me.tpgSymbolData.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.tpgSymbolData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgSymbolData.Location = New System.Drawing.Point(4, 4)
        Me.tpgSymbolData.MyText = "Errors And Alerts"
        Me.tpgSymbolData.Name = "tpgSymbolData"
        Me.tpgSymbolData.ShowCloseButton = False
        Me.tpgSymbolData.Size = New System.Drawing.Size(906, 35)
        Me.tpgSymbolData.TabIndex = 1
        Me.tpgSymbolData.Text = "Errors And Alerts"

        Me.txtSymDataErrorLogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymDataErrorLogs.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.txtSymDataErrorLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSymDataErrorLogs.Location = New System.Drawing.Point(3, 3)
        Me.txtSymDataErrorLogs.MaxLineCount = 0
        Me.txtSymDataErrorLogs.Name = "txtSymDataErrorLogs"
        Me.txtSymDataErrorLogs.ReadOnly = True
        Me.txtSymDataErrorLogs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtSymDataErrorLogs.Size = New System.Drawing.Size(904, 33)
        Me.txtSymDataErrorLogs.TabIndex = 0
        Me.txtSymDataErrorLogs.Text = ""

        Me.txtSymDataErrorLogs.Enabled = True
        Me.txtSymDataErrorLogs.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtSymDataErrorLogs.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        ' tpgMessages
        ' 
        Me.tpgMessages.BackColor = System.Drawing.SystemColors.Control
        Me.tpgMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgMessages.Controls.Add(Me.txtMsgLog)
        Me.tpgMessages.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.tpgMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgMessages.Location = New System.Drawing.Point(4, 4)
        Me.tpgMessages.MyText = "Messages"
        Me.tpgMessages.Name = "tpgMessages"
        Me.tpgMessages.ShowCloseButton = False
        Me.tpgMessages.Size = New System.Drawing.Size(914, 35)
        Me.tpgMessages.TabIndex = 2
        Me.tpgMessages.Text = "Messages"

        Me.txtMsgLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMsgLog.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.txtMsgLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMsgLog.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsgLog.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtMsgLog.Location = New System.Drawing.Point(0, 0)
        Me.txtMsgLog.MaxLineCount = 0
        Me.txtMsgLog.Name = "txtMsgLog"
        Me.txtMsgLog.ReadOnly = True
        Me.txtMsgLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtMsgLog.Size = New System.Drawing.Size(912, 33)
        Me.txtMsgLog.TabIndex = 1
        Me.txtMsgLog.Text = ""
        ' 
        ' tpgHTTPLog
        ' 
        Me.tpgHTTPLog.BackColor = System.Drawing.SystemColors.Control
        Me.tpgHTTPLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgHTTPLog.Controls.Add(Me.txtHttpErrorLog)
        Me.tpgHTTPLog.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.tpgHTTPLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgHTTPLog.Location = New System.Drawing.Point(4, 4)
        Me.tpgHTTPLog.MyText = "Http Log"
        Me.tpgHTTPLog.Name = "tpgHTTPLog"
        Me.tpgHTTPLog.ShowCloseButton = False
        Me.tpgHTTPLog.Size = New System.Drawing.Size(634, 35)
        Me.tpgHTTPLog.TabIndex = 3
        Me.tpgHTTPLog.Text = "Http Log"

        Me.txtHttpErrorLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHttpErrorLog.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.txtHttpErrorLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHttpErrorLog.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHttpErrorLog.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtHttpErrorLog.Location = New System.Drawing.Point(0, 0)
        Me.txtHttpErrorLog.MaxLineCount = 0
        Me.txtHttpErrorLog.Name = "txtHttpErrorLog"
        Me.txtHttpErrorLog.ReadOnly = True
        Me.txtHttpErrorLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtHttpErrorLog.Size = New System.Drawing.Size(632, 33)
        Me.txtHttpErrorLog.TabIndex = 1
        Me.txtHttpErrorLog.Text = ""

        Me.txtHttpErrorLog.Enabled = True
        Me.txtHttpErrorLog.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtHttpErrorLog.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        ' Tab_SignalR_ELiteBoard
        '
        Me.Tab_SignalR_ELiteBoard.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_SignalR_ELiteBoard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab_SignalR_ELiteBoard.Controls.Add(Me.txtEliteBoardErrorLogs)
        Me.Tab_SignalR_ELiteBoard.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.Tab_SignalR_ELiteBoard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Tab_SignalR_ELiteBoard.Location = New System.Drawing.Point(4, 4)
        Me.Tab_SignalR_ELiteBoard.MyText = "EliteBoard"
        Me.Tab_SignalR_ELiteBoard.Name = "Tab_SignalR_ELiteBoard"
        Me.Tab_SignalR_ELiteBoard.ShowCloseButton = False
        Me.Tab_SignalR_ELiteBoard.Size = New System.Drawing.Size(914, 35)
        Me.Tab_SignalR_ELiteBoard.TabIndex = 4
        Me.Tab_SignalR_ELiteBoard.Text = "EliteBoard"

        Me.txtEliteBoardErrorLogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEliteBoardErrorLogs.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.txtEliteBoardErrorLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEliteBoardErrorLogs.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEliteBoardErrorLogs.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtEliteBoardErrorLogs.Location = New System.Drawing.Point(0, 0)
        Me.txtEliteBoardErrorLogs.MaxLineCount = 0
        Me.txtEliteBoardErrorLogs.Name = "txtEliteBoardErrorLogs"
        Me.txtEliteBoardErrorLogs.ReadOnly = True
        Me.txtEliteBoardErrorLogs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtEliteBoardErrorLogs.Size = New System.Drawing.Size(912, 33)
        Me.txtEliteBoardErrorLogs.TabIndex = 1
        Me.txtEliteBoardErrorLogs.Text = ""
        Me.txtEliteBoardErrorLogs.Enabled = True
        Me.txtEliteBoardErrorLogs.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtEliteBoardErrorLogs.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        ' 
        ' splMain
        ' 
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Right
        Me.splMain.Location = New System.Drawing.Point(642, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Size = New System.Drawing.Size(10, 69)
        Me.splMain.TabIndex = 58
        Me.splMain.TabStop = False
        ' 
        ' PnlData
        ' 
        Me.PnlData.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.PnlData.Controls.Add(Me.PnlDataMain)
        Me.PnlData.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlData.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.PnlData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PnlData.Location = New System.Drawing.Point(652, 0)
        Me.PnlData.Name = "PnlData"
        Me.PnlData.Size = New System.Drawing.Size(624, 69)
        Me.PnlData.SkipBackColorOverride = False
        Me.PnlData.SkipForeColorOverride = False
        Me.PnlData.TabIndex = 59
        ' 
        ' PnlDataMain
        ' 

        Me.PnlDataMain.ColumnCount = 1
        Me.PnlDataMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.PnlDataMain.Controls.Add(Me.PnlIndici, 0, 0)
        Me.PnlDataMain.Controls.Add(Me.PnlIndicesControl, 0, 1)
        Me.PnlDataMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlDataMain.Location = New System.Drawing.Point(0, 0)
        Me.PnlDataMain.Name = "PnlDataMain"
        Me.PnlDataMain.RowCount = 2
        Me.PnlDataMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0F))
        Me.PnlDataMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.PnlDataMain.Size = New System.Drawing.Size(624, 69)
        Me.PnlDataMain.TabIndex = 0
        ' 
        ' PnlIndici
        ' 
        Me.PnlIndici.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.PnlIndici.Controls.Add(Me.lblIndicesName)
        Me.PnlIndici.Controls.Add(Me.RefreshInfoLink)
        Me.PnlIndici.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlIndici.Location = New System.Drawing.Point(3, 3)
        Me.PnlIndici.Name = "PnlIndici"
        Me.PnlIndici.Size = New System.Drawing.Size(618, 11)
        Me.PnlIndici.TabIndex = 43
        ' 
        ' lblIndicesName
        ' 
        Me.lblIndicesName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIndicesName.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.lblIndicesName.AutoSize = True
        If COLOR_THEME <> ColorConstants.NAME_GRAY Then
            Me.lblIndicesName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(49, Byte), Integer))
        End If
        Me.lblIndicesName.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 10.0F, System.Drawing.FontStyle.Italic)
        Me.lblIndicesName.Location = New System.Drawing.Point(491, -3)
        Me.lblIndicesName.Name = "lblIndicesName"
        Me.lblIndicesName.Size = New System.Drawing.Size(122, 17)
        Me.lblIndicesName.TabIndex = 43
        Me.lblIndicesName.Text = "Breaking News"
        Me.lblIndicesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' RefreshInfoLink
        ' 
        Me.RefreshInfoLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.RefreshInfoLink.AutoSize = True
        If COLOR_THEME <> ColorConstants.NAME_GRAY Then
            Me.RefreshInfoLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(49, Byte), Integer))
        End If
        Me.RefreshInfoLink.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 10.0F, System.Drawing.FontStyle.Italic)
        Me.RefreshInfoLink.Location = New System.Drawing.Point(1, -3)
        Me.RefreshInfoLink.Name = "RefreshInfoLink"
        Me.RefreshInfoLink.Size = New System.Drawing.Size(105, 15)
        Me.RefreshInfoLink.TabIndex = 3
        Me.RefreshInfoLink.TabStop = True
        Me.RefreshInfoLink.Text = "Refresh current info"
        Me.RefreshInfoLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' PnlIndicesControl
        ' 
        Me.PnlIndicesControl.AutoScroll = True
        Me.PnlIndicesControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.PnlIndicesControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ForeColorRed, Byte), Integer), CType(CType(ForeColorGreen, Byte), Integer), CType(CType(ForeColorBlue, Byte), Integer))
        Me.PnlIndicesControl.Controls.Add(Me.ctrlIndexInforControl)
        Me.PnlIndicesControl.Controls.Add(Me.ctrlIndexInforControl_usa)

        Me.PnlIndicesControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlIndicesControl.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 12.0F, System.Drawing.FontStyle.Bold)
        Me.PnlIndicesControl.Location = New System.Drawing.Point(3, 20)
        Me.PnlIndicesControl.Name = "PnlIndicesControl"
        Me.PnlIndicesControl.Size = New System.Drawing.Size(618, 46)
        Me.PnlIndicesControl.TabIndex = 2

        ' 
        ' ctrlIndexInforControl
        ' 
        Me.ctrlIndexInforControl.AllowDrop = True
        Me.ctrlIndexInforControl.AutoScroll = True
        Me.ctrlIndexInforControl.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctrlIndexInforControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctrlIndexInforControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrlIndexInforControl.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 12.0F)
        Me.ctrlIndexInforControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctrlIndexInforControl.IndiceNameTag = Nothing
        Me.ctrlIndexInforControl.IndiceNameText = ""
        Me.ctrlIndexInforControl.IndiceNameValue = ""
        Me.ctrlIndexInforControl.IndicativeValue = ""
        Me.ctrlIndexInforControl.Location = New System.Drawing.Point(0, 30)
        Me.ctrlIndexInforControl.Name = "ctrlIndexInforControl"
        Me.ctrlIndexInforControl.Size = New System.Drawing.Size(601, 30)
        Me.ctrlIndexInforControl.SkipOverride = False
        Me.ctrlIndexInforControl.TabIndex = 39
        ' 
        ' ctrlIndexInforControl_usa
        ' 
        Me.ctrlIndexInforControl_usa.AllowDrop = True
        Me.ctrlIndexInforControl_usa.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctrlIndexInforControl_usa.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctrlIndexInforControl_usa.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrlIndexInforControl_usa.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 12.0F)
        Me.ctrlIndexInforControl_usa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctrlIndexInforControl_usa.IndiceNameTag = Nothing
        Me.ctrlIndexInforControl_usa.IndiceNameText = ""
        Me.ctrlIndexInforControl_usa.IndiceNameValue = ""
        Me.ctrlIndexInforControl_usa.IndicativeValue = ""
        Me.ctrlIndexInforControl_usa.Location = New System.Drawing.Point(0, 0)
        Me.ctrlIndexInforControl_usa.Name = "ctrlIndexInforControl_usa"
        Me.ctrlIndexInforControl_usa.Size = New System.Drawing.Size(601, 30)
        Me.ctrlIndexInforControl_usa.SkipOverride = False
        Me.ctrlIndexInforControl_usa.TabIndex = 38
        '
        'PnlPostMarketData
        '
        Me.PnlPostMarketData.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 11.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.PnlPostMarketData.Location = New System.Drawing.Point(0, 0)
        Me.PnlPostMarketData.Name = "PnlPostMarketData"
        Me.PnlPostMarketData.Size = New System.Drawing.Size(200, 100)
        Me.PnlPostMarketData.SkipBackColorOverride = False
        Me.PnlPostMarketData.SkipForeColorOverride = False
        Me.PnlPostMarketData.TabIndex = 0

        ' 
        ' btnStartDelay
        ' 
        Me.btnStartDelay.ChangeBackGroundImageAtRunTime = False
        Me.btnStartDelay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartDelay.Location = New System.Drawing.Point(0, 0)
        Me.btnStartDelay.Name = "btnStartDelay"
        Me.btnStartDelay.OverrideForeColor = False
        Me.btnStartDelay.Size = New System.Drawing.Size(77, 23)
        Me.btnStartDelay.TabIndex = 0
        ' 
        ' PnlMedian
        ' 
        Me.PnlMedian.AutoScroll = True
        Me.PnlMedian.Location = New System.Drawing.Point(12, 86)
        Me.PnlMedian.Name = "PnlMedian"
        Me.PnlMedian.Size = New System.Drawing.Size(974, 73)
        Me.PnlMedian.TabIndex = 21
        Me.PnlMedian.Visible = False
        '
        'tmrStockQuoteUpdate
        '
        Me.tmrStockQuoteUpdate.Interval = 30000
        '
        'tmrBreakingNewsUpdate
        '
        Me.tmrBreakingNewsUpdate.Interval = 1800
        ' 
        ' status_strip
        ' 
        Me.status_strip.ContextMenuStrip = Me.objMenu
        Me.status_strip.Location = New System.Drawing.Point(0, 462)
        Me.status_strip.Name = "status_strip"
        Me.status_strip.Size = New System.Drawing.Size(1028, 22)
        Me.status_strip.TabIndex = 27
        Me.status_strip.Visible = False
        ' 
        ' PnlTickerHolder
        ' 
        Me.PnlTickerHolder.Controls.Add(Me.pnlTickers)
        Me.PnlTickerHolder.Location = New System.Drawing.Point(0, 0)
        Me.PnlTickerHolder.Name = "PnlTickerHolder"
        Me.PnlTickerHolder.Padding = New System.Windows.Forms.Padding(2)
        Me.PnlTickerHolder.Size = New System.Drawing.Size(1276, 24)
        Me.PnlTickerHolder.TabIndex = 33
        ' 
        ' pnlTickers
        ' 
        Me.pnlTickers.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.pnlTickers.Controls.Add(Me.pnlTickerRow2)
        Me.pnlTickers.Controls.Add(Me.ctxTickerStrip)
        Me.pnlTickers.Controls.Add(Me.pnlTickerRow1)
        Me.pnlTickers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTickers.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.pnlTickers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTickers.Location = New System.Drawing.Point(2, 2)
        Me.pnlTickers.Name = "pnlTickers"
        Me.pnlTickers.Size = New System.Drawing.Size(1272, 20)
        Me.pnlTickers.SkipBackColorOverride = False
        Me.pnlTickers.SkipForeColorOverride = False
        Me.pnlTickers.TabIndex = 35
        ' 
        ' pnlTickerRow2
        ' 
        Me.pnlTickerRow2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlTickerRow2.Controls.Add(Me.tickerstrip2)
        Me.pnlTickerRow2.Controls.Add(Me.lblDate2)

        Me.pnlTickerRow2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTickerRow2.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.pnlTickerRow2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTickerRow2.Location = New System.Drawing.Point(487, 0)
        Me.pnlTickerRow2.Name = "pnlTickerRow2"
        Me.pnlTickerRow2.Size = New System.Drawing.Size(785, 20)
        Me.pnlTickerRow2.SkipBackColorOverride = False
        Me.pnlTickerRow2.SkipForeColorOverride = False
        Me.pnlTickerRow2.TabIndex = 34
        ' 
        ' tickerstrip2
        ' 
        Me.tickerstrip2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.tickerstrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tickerstrip2.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 11.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.tickerstrip2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.tickerstrip2.Location = New System.Drawing.Point(30, 0)
        Me.tickerstrip2.Name = "tickerstrip2"
        Me.tickerstrip2.Size = New System.Drawing.Size(755, 20)
        Me.tickerstrip2.TabIndex = 16
        Me.tickerstrip2.TextFont = Nothing
        Me.tickerstrip2.TickerData = Nothing
        ' 
        ' lblDate2
        ' 
        Me.lblDate2.AutoSize = True
        Me.lblDate2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lblDate2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate2.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F)
        Me.lblDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate2.Location = New System.Drawing.Point(0, 0)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.Size(30, 13)
        Me.lblDate2.SkipBackColorOverride = False
        Me.lblDate2.SkipFontOverride = False
        Me.lblDate2.SkipForeColorOverride = False
        Me.lblDate2.TabIndex = 15
        Me.lblDate2.Text = "Today"
        Me.lblDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' ctxTickerStrip
        ' 
        Me.ctxTickerStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.ctxTickerStrip.Location = New System.Drawing.Point(482, 0)
        Me.ctxTickerStrip.Name = "ctxTickerStrip"
        Me.ctxTickerStrip.Size = New System.Drawing.Size(5, 20)
        Me.ctxTickerStrip.TabIndex = 30
        Me.ctxTickerStrip.TabStop = False
        ' 
        ' pnlTickerRow1
        ' 
        Me.pnlTickerRow1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlTickerRow1.Controls.Add(Me.tickerstrip)
        Me.pnlTickerRow1.Controls.Add(Me.lblDate)
        Me.pnlTickerRow1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTickerRow1.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Bold)
        Me.pnlTickerRow1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTickerRow1.Location = New System.Drawing.Point(0, 0)
        Me.pnlTickerRow1.Name = "pnlTickerRow1"
        Me.pnlTickerRow1.Size = New System.Drawing.Size(482, 20)
        Me.pnlTickerRow1.SkipBackColorOverride = False
        Me.pnlTickerRow1.SkipForeColorOverride = False
        Me.pnlTickerRow1.TabIndex = 29
        ' 
        ' tickerstrip
        ' 
        Me.tickerstrip.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.tickerstrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tickerstrip.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 11.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.tickerstrip.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.tickerstrip.Location = New System.Drawing.Point(34, 0)
        Me.tickerstrip.Name = "tickerstrip"
        Me.tickerstrip.Size = New System.Drawing.Size(448, 20)
        Me.tickerstrip.TabIndex = TickerTabIndex
        Me.tickerstrip.TextFont = Nothing
        Me.tickerstrip.TickerData = Nothing


        ' 
        ' lblDate
        ' 
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lblDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F)
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(0, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 13)
        Me.lblDate.SkipBackColorOverride = False
        Me.lblDate.SkipFontOverride = False
        Me.lblDate.SkipForeColorOverride = False
        Me.lblDate.TabIndex = 15
        Me.lblDate.Text = "Today"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft


        ' 
        ' rchtxtBoxBreakingNews
        ' 
        Me.rchtxtBoxBreakingNews.BackColor = System.Drawing.Color.Black
        Me.rchtxtBoxBreakingNews.ContextMenuStrip = Me.mnuPadCellEditOptions
        Me.rchtxtBoxBreakingNews.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rchtxtBoxBreakingNews.ForeColor = System.Drawing.Color.White
        Me.rchtxtBoxBreakingNews.Location = New System.Drawing.Point(0, 688)
        Me.rchtxtBoxBreakingNews.Name = "rchtxtBoxBreakingNews"
        Me.rchtxtBoxBreakingNews.ReadOnly = True
        Me.rchtxtBoxBreakingNews.Size = New System.Drawing.Size(1276, 35)
        Me.rchtxtBoxBreakingNews.TabIndex = 28
        Me.rchtxtBoxBreakingNews.Text = ""
        ' 
        ' objTabMDIMain
        '
        Me.objTabMDIMain.Active = True
        Me.objTabMDIMain.AllowDrop = True
        Me.objTabMDIMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.objTabMDIMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.objTabMDIMain.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F)
        Me.objTabMDIMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.objTabMDIMain.HotTrack = True
        Me.objTabMDIMain.ItemSize = New System.Drawing.Size(0, 24)
        Me.objTabMDIMain.Location = New System.Drawing.Point(0, 77)
        Me.objTabMDIMain.MinimumSize = New System.Drawing.Size(50, 26)
        Me.objTabMDIMain.Name = "objTabMDIMain"
        Me.objTabMDIMain.SelectedIndex = 0
        Me.objTabMDIMain.Size = New System.Drawing.Size(1276, 28)
        Me.objTabMDIMain.TabIndex = 39
        Me.objTabMDIMain.TabTextAlignment = System.Drawing.StringAlignment.Near
        Me.objTabMDIMain.Text = "objTabMDIMain"
        ' 
        ' BuySellControl
        ' 
        Me.BuySellControl.AutoScroll = True
        Me.BuySellControl.AutoSize = True
        Me.BuySellControl.BusinessLogic = Nothing
        Me.BuySellControl.Font = New System.Drawing.Font(FontConstants.SymbolsForeColor, 11.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.BuySellControl.Location = New System.Drawing.Point(5, 152)
        Me.BuySellControl.Name = "BuySellControl"
        Me.BuySellControl.Size = New System.Drawing.Size(974, 73)
        Me.BuySellControl.TabIndex = 27
        Me.BuySellControl.Visible = False
        ' 
        ' statusStrip
        ' 
        Me.statusStrip.AutoParentBackColor = False
        Me.statusStrip.AutoSize = False
        Me.statusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.statusStrip.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblLoadMessages, Me.prgLoadMessages, Me.lblGenSymbols, Me.pgrBoad, Me.lblLoadSymbol, Me.pgrSym})

        Me.statusStrip.Location = New System.Drawing.Point(0, 723)
        Me.statusStrip.Name = "statusStrip"

        Vs2010ToolStripRenderer1.ColorTable = CType(Vs2010DefaultToolStripColorTable1, Vs2010Renderers.ColorTables.Vs2010ToolStripColorTable)
        Vs2010ToolStripRenderer1.RoundedEdges = True
        Me.statusStrip.Renderer = Vs2010ToolStripRenderer1

        Me.statusStrip.Size = New System.Drawing.Size(1276, 18)
        Me.statusStrip.TabIndex = 37
        Me.statusStrip.Text = "Status Strip"
        ' 
        ' lblLoadMessages
        ' 
        Me.lblLoadMessages.Name = "lblLoadMessages"
        Me.lblLoadMessages.Size = New System.Drawing.Size(82, 13)
        Me.lblLoadMessages.Text = "Load Messages"
        ' 
        ' prgLoadMessages
        ' 
        Me.prgLoadMessages.Name = "prgLoadMessages"
        Me.prgLoadMessages.Size = New System.Drawing.Size(100, 12)
        ' 
        ' lblGenSymbols
        ' 
        Me.lblGenSymbols.Name = "lblGenSymbols"
        Me.lblGenSymbols.Size = New System.Drawing.Size(63, 13)
        Me.lblGenSymbols.Text = "Gen Symbols"
        Me.lblGenSymbols.Visible = False
        ' 
        ' pgrBoad
        ' 
        Me.pgrBoad.Name = "pgrBoad"
        Me.pgrBoad.Size = New System.Drawing.Size(100, 12)
        Me.pgrBoad.Visible = False
        ' 
        ' lblLoadSymbol
        ' 
        Me.lblLoadSymbol.Name = "lblLoadSymbol"
        Me.lblLoadSymbol.Size = New System.Drawing.Size(82, 13)
        Me.lblLoadSymbol.Text = "Load Symbol"
        Me.lblLoadSymbol.Visible = False
        ' 
        ' pgrSym
        ' 
        Me.pgrSym.Name = "pgrSym"
        Me.pgrSym.Size = New System.Drawing.Size(100, 12)
        Me.pgrSym.Value = 2
        Me.pgrSym.Visible = False
        ' 
        ' ElementHost1
        ' 
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 24)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(1920, 77)
        Me.ElementHost1.TabIndex = 41
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.UserControl11
        Me.ElementHost1.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        ' 
        ' HideElementHost
        ' 
        Me.HideElementHost.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.HideElementHost.BackColor = System.Drawing.Color.FromArgb(CType(CType(BackColorRed, Byte), Integer), CType(CType(BackColorGreen, Byte), Integer), CType(CType(BackColorBlue, Byte), Integer))
        Me.HideElementHost.Location = New System.Drawing.Point(1283, 745)
        Me.HideElementHost.Name = "HideElementHost"
        Me.HideElementHost.Size = New System.Drawing.Size(81, 28)
        Me.HideElementHost.TabIndex = 41
        Me.HideElementHost.Child = Me.SignalStrengthControl1
        ' 
        ' frmMDI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1276, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.objTabMDIMain)
        Me.Controls.Add(Me.HideElementHost)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.BuySellControl)
        Me.Controls.Add(Me.PnlTickerHolder)
        Me.Controls.Add(Me.PnlMedian)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.rchtxtBoxBreakingNews)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.status_strip)
        Me.Font = New System.Drawing.Font(FontConstants.FontFamilyName, 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMDI"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnuPadCellEditOptions.ResumeLayout(False)
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.objMenu.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ObjTabMain.ResumeLayout(False)
        Me.tpgPadLogs.ResumeLayout(False)
        Me.tpgSymbolData.ResumeLayout(False)
        Me.tpgMessages.ResumeLayout(False)
        Me.tpgHTTPLog.ResumeLayout(False)
        Me.Tab_SignalR_ELiteBoard.ResumeLayout(False)
        Me.PnlData.ResumeLayout(False)
        Me.PnlDataMain.ResumeLayout(False)
        Me.PnlIndici.ResumeLayout(False)
        Me.PnlIndici.PerformLayout()
        Me.PnlIndicesControl.ResumeLayout(False)
        Me.PnlTickerHolder.ResumeLayout(False)
        Me.pnlTickers.ResumeLayout(False)
        Me.pnlTickerRow2.ResumeLayout(False)
        Me.pnlTickerRow2.PerformLayout()
        Me.pnlTickerRow1.ResumeLayout(False)
        Me.pnlTickerRow1.PerformLayout()
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnStartDelay As GUI.cmpButton
    Friend WithEvents BuySellControl As OrderEntry.BuySellControl
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' The tooltip, both timers and the GUI panels, tab controls and buttons constructed with this
    ''' container are registered in it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Both index controls dock Top in PnlIndicesControl. The control added last is docked first,
    ''' so ctrlIndexInforControl_usa sits above this one.
    ''' </summary>
    Friend WithEvents ctrlIndexInforControl As IndexInfoControl
    Friend WithEvents ctrlIndexInforControl_usa As IndexInfoControl
    ''' <summary>
    ''' Splitter between the ticker rows. pnlTickers adds Row2 (Fill), this splitter, then Row1
    ''' (Left). Docking runs from the last-added control, so Row1 takes 482 pixels on the left, the
    ''' splitter follows, and Row2 fills the rest. Changing the add order changes this layout.
    ''' </summary>
    Friend WithEvents ctxTickerStrip As System.Windows.Forms.Splitter
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents HideElementHost As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents lblDate As GUI.cmpLabel
    Friend WithEvents lblDate2 As GUI.cmpLabel
    Friend WithEvents lblGenSymbols As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Gets its fixed RGB fore colour only when COLOR_THEME is not the gray theme; otherwise it
    ''' keeps its default colour. RefreshInfoLink's link colour follows the same rule.
    ''' </summary>
    Friend WithEvents lblIndicesName As System.Windows.Forms.Label
    Friend WithEvents lblLoadMessages As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLoadSymbol As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblMktStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPadCellClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPadCellCopy As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Copy and select-all menu shared by ObjTabMain, the five log text boxes and
    ''' rchtxtBoxBreakingNews.
    ''' </summary>
    Friend WithEvents mnuPadCellEditOptions As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mnuPadCellSelectall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mstrpAlertIcon As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpBoadData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpConnectionStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpDataStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpEndMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpMessages As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpNews As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpOrders As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpPadLogs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpPrevousLoginTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MstrpQuoteLag As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpScoreUpdate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpSymOpened As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpTickerstripInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mstrpUIStatus As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Context menu shared by statusStrip1 and the hidden status_strip.
    ''' </summary>
    Friend WithEvents objMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents ObjTabMain As GUI.cmpTabControl
    Friend WithEvents objTabMDIMain As GUI.cmpTabControl
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pgrBoad As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' pgrSym is given Value 2 but starts hidden, like pgrBoad and both their labels. Only
    ''' lblLoadMessages and prgLoadMessages are visible at start.
    ''' </summary>
    Friend WithEvents pgrSym As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PnlData As GUI.cmpPanel
    Friend WithEvents PnlDataMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PnlIndicesControl As System.Windows.Forms.Panel
    Friend WithEvents PnlIndici As System.Windows.Forms.Panel
    ''' <summary>
    ''' Docked at the bottom but created hidden. Inside it, ObjTabMain fills the space left of
    ''' splMain and PnlData, which is 624 pixels wide and docked right.
    ''' </summary>
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents PnlMedian As System.Windows.Forms.Panel
    Friend WithEvents PnlPostMarketData As GUI.cmpPanel
    Friend WithEvents PnlTickerHolder As System.Windows.Forms.Panel
    Friend WithEvents pnlTickerRow1 As GUI.cmpPanel
    Friend WithEvents pnlTickerRow2 As GUI.cmpPanel
    Friend WithEvents pnlTickers As GUI.cmpPanel
    Friend WithEvents prgLoadMessages As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents rchtxtBoxBreakingNews As System.Windows.Forms.RichTextBox
    Friend WithEvents RefreshInfoLink As System.Windows.Forms.LinkLabel
    Friend WithEvents splMain As System.Windows.Forms.Splitter
    Friend WithEvents status_strip As System.Windows.Forms.StatusStrip
    Friend WithEvents statusStrip As Vs2010Renderers.Controls.Vs2010StatusStrip
    Friend WithEvents Tab_SignalR_ELiteBoard As GUI.cmpTabPage
    Friend WithEvents tickerController As TradeTickerController
    Friend WithEvents tickerstrip As Ticker.Ticker
    Friend WithEvents tickerstrip2 As Ticker.Ticker
    ''' <summary>
    ''' Interval of 1800 ms, or 1.8 s. Neither timer is enabled here, so both stay idle until they
    ''' are started.
    ''' </summary>
    Friend WithEvents tmrBreakingNewsUpdate As System.Windows.Forms.Timer
    ''' <summary>
    ''' Interval of 30000 ms, or 30 s.
    ''' </summary>
    Friend WithEvents tmrStockQuoteUpdate As System.Windows.Forms.Timer
    Friend WithEvents tpgHTTPLog As GUI.cmpTabPage
    Friend WithEvents tpgMessages As GUI.cmpTabPage
    Friend WithEvents tpgPadLogs As GUI.cmpTabPage
    Friend WithEvents tpgSymbolData As GUI.cmpTabPage
    Friend WithEvents txtEliteBoardErrorLogs As GUI.MyRichTextBox
    Friend WithEvents txtHttpErrorLog As GUI.MyRichTextBox
    Friend WithEvents txtMsgLog As GUI.MyRichTextBox
    Friend WithEvents txtPadMsgLog As GUI.MyRichTextBox
    Friend WithEvents txtSymDataErrorLogs As GUI.MyRichTextBox
    ''' <summary>
    ''' Created through NewWpfElement and hosted as ElementHost1's child. InitializeComponent never
    ''' assigns it to ucMenu, the field that InitializeMenu subscribes through.
    ''' </summary>
    Friend WithEvents UserControl11 As WPFMyMenuUserControl.UserControl1
End Class
