Imports System.Runtime.InteropServices
Imports ResourceStrings

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnQuit = New GUI.cmpButton(Me.components)
        Me.panel8 = New GUI.cmpPanel(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmpLabel1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnRedraw = New GUI.cmpButton(Me.components)
        Me.listView = New InheritedList.InheritedVirtualListfast()
        Me.PanelBorder1 = New GUI.cmpPanel(Me.components)
        Me.PanelBorder3 = New GUI.cmpPanel(Me.components)
        Me.cmpList1 = New InheritedList.InheritedVirtualListfast()
        Me.panel10 = New GUI.cmpPanel(Me.components)
        Me.lblSortingInfo = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.cmpPanel3 = New GUI.cmpPanel(Me.components)
        Me.statusBarPnl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusBarPnl6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusBarPnl5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusBarPnl4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusBarPnl3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmpPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmpTextbox8 = New GUI.cmpLabel(Me.components)
        Me.cmpCombobox3 = New GUI.cmpCombobox(Me.components)
        Me.cmpPanel10 = New GUI.cmpPanel(Me.components)
        Me.SearchTextbox = New SearchControl.SearchControl()
        Me.cmpPanel14 = New GUI.cmpPanel(Me.components)
        Me.panel8.SuspendLayout()
        CType(Me.listView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBorder1.SuspendLayout()
        Me.PanelBorder3.SuspendLayout()
        CType(Me.cmpList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel10.SuspendLayout()
        Me.cmpPanel3.SuspendLayout()
        Me.cmpPanel11.SuspendLayout()
        Me.cmpPanel10.SuspendLayout()
        Me.SearchTextbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnQuit
        '
        Me.btnQuit.ChangeBackGroundImageAtRunTime = False
        Me.btnQuit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuit.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuit.Location = New System.Drawing.Point(0, 0)
        Me.btnQuit.Name = fn.QuitButtonName()
        Me.btnQuit.OverrideForeColor = False
        Me.btnQuit.Size = New System.Drawing.Size(65, 27)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = fn.QuitButtonText()
        '
        'panel8
        '
        Me.panel8.BackColor = System.Drawing.SystemColors.Control
        Me.panel8.Controls.Add(Me.Label1)
        Me.panel8.Controls.Add(Me.cmpLabel1)
        Me.panel8.Controls.Add(Me.btnRefresh)
        Me.panel8.Controls.Add(Me.btnRedraw)
        Me.panel8.Controls.Add(Me.btnQuit)
        Me.panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel8.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.panel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panel8.Location = New System.Drawing.Point(0, 0)
        Me.panel8.Name = fn.TopPanelName()
        Me.panel8.Size = New System.Drawing.Size(987, 27)
        Me.panel8.SkipBackColorOverride = False
        Me.panel8.SkipForeColorOverride = False
        Me.panel8.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.FormColors.Palette.NoticeRed, Byte), Integer), CType(CType(Global.FormColors.Palette.NoticeGreen, Byte), Integer), CType(CType(Global.FormColors.Palette.NoticeBlue, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(215, 0)
        Me.Label1.Name = fn.NoticeLabelName()
        Me.Label1.Size = New System.Drawing.Size(331, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = fn.NoticeLabelText()
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpLabel1
        '
        Me.cmpLabel1.AutoSize = True
        Me.cmpLabel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmpLabel1.Location = New System.Drawing.Point(899, 0)
        Me.cmpLabel1.Name = fn.TitleLabelName()
        Me.cmpLabel1.Size = New System.Drawing.Size(88, 13)
        Me.cmpLabel1.TabIndex = 15
        Me.cmpLabel1.Text = fn.TitleText()
        Me.cmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(150, 0)
        Me.btnRefresh.Name = fn.RefreshButtonName()
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(65, 27)
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.Text = fn.RefreshButtonText()
        '
        'btnRedraw
        '
        Me.btnRedraw.ChangeBackGroundImageAtRunTime = False
        Me.btnRedraw.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRedraw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRedraw.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRedraw.Location = New System.Drawing.Point(65, 0)
        Me.btnRedraw.Name = fn.RedrawButtonName()
        Me.btnRedraw.OverrideForeColor = False
        Me.btnRedraw.Size = New System.Drawing.Size(85, 27)
        Me.btnRedraw.TabIndex = 1
        Me.btnRedraw.Text = fn.RedrawButtonText()
        '
        'listView
        '
        Me.listView.AllowColumnReorder = True
        Me.listView.AllowTextFileSaveOption = False
        Me.listView.AutoAdjustSize = False
        Me.listView.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.listView.CheckBoxes = False
        Me.listView.ColumnsChanged = True
        Me.listView.ControlIndex = CType(1, Short)
        Me.listView.DisableRightClick = False
        Me.listView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listView.FetchNSaveToZALRORO = False
        Me.listView.Font = New System.Drawing.Font(fn.ListFontName(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.listView.ForeColor = System.Drawing.Color.Black
        Me.listView.FullRowSelect = True
        Me.listView.HideSelection = False
        Me.listView.IsCollapsed = False
        Me.listView.IsSkipOverrideBackColor = False
        Me.listView.IsSkipOverrideFont = False
        Me.listView.IsSkipOverrideForeColor = False
        Me.listView.IsTotalIncluded = False
        Me.listView.LabelEdit = True
        Me.listView.Location = New System.Drawing.Point(0, 0)
        Me.listView.MaxID = CType(0, Long)
        Me.listView.MaxIdColumnIndex = 0
        Me.listView.MaxIdColumnName = Nothing
        Me.listView.Name = fn.MainListName()
        Me.listView.OverlayText.TextColor = System.Drawing.Color.Red
        Me.listView.OverriddeFont = Nothing
        Me.listView.RetainListViewEvenAfterClosingForm = False
        Me.listView.RowIndexOfTotals = -1
        Me.listView.SaveCheckBoxColumn = False
        Me.listView.ScreenId = fn.MainListScreenId()
        Me.listView.ShowCommandMenuOnRightClick = True
        Me.listView.ShowContextMenu = True
        Me.listView.ShowGetColumnsWidth = False
        Me.listView.ShowGroups = False
        Me.listView.ShowListviewColorSetting = True
        Me.listView.ShowSaveSettings = True
        Me.listView.ShowSaveToTextFile = True
        Me.listView.ShowSelectColumns = True
        Me.listView.Size = New System.Drawing.Size(987, 101)
        Me.listView.stopFlicker = False
        Me.listView.TabIndex = 2
        Me.listView.Title = fn.EmptyText()
        Me.listView.TotalIncluded = False
        Me.listView.UseCompatibleStateImageBehavior = False
        Me.listView.View = System.Windows.Forms.View.Details
        Me.listView.VirtualMode = True
        '
        'PanelBorder1
        '
        Me.PanelBorder1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelBorder1.Controls.Add(Me.PanelBorder3)
        Me.PanelBorder1.Controls.Add(Me.Splitter1)
        Me.PanelBorder1.Controls.Add(Me.cmpPanel3)
        Me.PanelBorder1.Controls.Add(Me.panel8)
        Me.PanelBorder1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBorder1.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.PanelBorder1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBorder1.Location = New System.Drawing.Point(0, 0)
        Me.PanelBorder1.Name = fn.OuterPanelName()
        Me.PanelBorder1.Size = New System.Drawing.Size(987, 483)
        Me.PanelBorder1.SkipBackColorOverride = False
        Me.PanelBorder1.SkipForeColorOverride = False
        Me.PanelBorder1.TabIndex = 1
        '
        'PanelBorder3
        '
        Me.PanelBorder3.BackColor = System.Drawing.SystemColors.Control
        Me.PanelBorder3.Controls.Add(Me.cmpList1)
        Me.PanelBorder3.Controls.Add(Me.panel10)
        Me.PanelBorder3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBorder3.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.PanelBorder3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBorder3.Location = New System.Drawing.Point(0, 133)
        Me.PanelBorder3.Name = fn.DetailPanelName()
        Me.PanelBorder3.Size = New System.Drawing.Size(987, 350)
        Me.PanelBorder3.SkipBackColorOverride = False
        Me.PanelBorder3.SkipForeColorOverride = False
        Me.PanelBorder3.TabIndex = 3
        Me.PanelBorder3.Visible = False
        '
        'cmpList1
        '
        Me.cmpList1.AllowColumnReorder = True
        Me.cmpList1.AllowTextFileSaveOption = False
        Me.cmpList1.AutoAdjustSize = False
        Me.cmpList1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.cmpList1.CheckBoxes = False
        Me.cmpList1.ColumnsChanged = True
        Me.cmpList1.ControlIndex = CType(1, Short)
        Me.cmpList1.DisableRightClick = False
        Me.cmpList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpList1.FetchNSaveToZALRORO = False
        Me.cmpList1.Font = New System.Drawing.Font(fn.ListFontName(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmpList1.ForeColor = System.Drawing.Color.Black
        Me.cmpList1.FullRowSelect = True
        Me.cmpList1.HideSelection = False
        Me.cmpList1.IsCollapsed = False
        Me.cmpList1.IsSkipOverrideBackColor = False
        Me.cmpList1.IsSkipOverrideFont = False
        Me.cmpList1.IsSkipOverrideForeColor = False
        Me.cmpList1.IsTotalIncluded = False
        Me.cmpList1.LabelEdit = True
        Me.cmpList1.Location = New System.Drawing.Point(0, 15)
        Me.cmpList1.MaxID = CType(0, Long)
        Me.cmpList1.MaxIdColumnIndex = 0
        Me.cmpList1.MaxIdColumnName = Nothing
        Me.cmpList1.Name = fn.DetailListName()
        Me.cmpList1.OverlayText.TextColor = System.Drawing.Color.Red
        Me.cmpList1.OverriddeFont = Nothing
        Me.cmpList1.RetainListViewEvenAfterClosingForm = False
        Me.cmpList1.RowIndexOfTotals = -1
        Me.cmpList1.SaveCheckBoxColumn = False
        Me.cmpList1.ScreenId = fn.DetailListScreenId()
        Me.cmpList1.ShowCommandMenuOnRightClick = True
        Me.cmpList1.ShowContextMenu = True
        Me.cmpList1.ShowGetColumnsWidth = False
        Me.cmpList1.ShowGroups = False
        Me.cmpList1.ShowListviewColorSetting = False
        Me.cmpList1.ShowSaveSettings = True
        Me.cmpList1.ShowSaveToTextFile = True
        Me.cmpList1.ShowSelectColumns = True
        Me.cmpList1.Size = New System.Drawing.Size(987, 335)
        Me.cmpList1.stopFlicker = False
        Me.cmpList1.TabIndex = 3
        Me.cmpList1.Title = fn.EmptyText()
        Me.cmpList1.TotalIncluded = False
        Me.cmpList1.UseCompatibleStateImageBehavior = False
        Me.cmpList1.View = System.Windows.Forms.View.Details
        Me.cmpList1.VirtualMode = True
        '
        'panel10
        '
        Me.panel10.BackColor = System.Drawing.SystemColors.Control
        Me.panel10.Controls.Add(Me.lblSortingInfo)
        Me.panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel10.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.panel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panel10.Location = New System.Drawing.Point(0, 0)
        Me.panel10.Name = fn.SortingPanelName()
        Me.panel10.Size = New System.Drawing.Size(987, 15)
        Me.panel10.SkipBackColorOverride = False
        Me.panel10.SkipForeColorOverride = False
        Me.panel10.TabIndex = 14
        Me.panel10.Visible = False
        '
        'lblSortingInfo
        '
        Me.lblSortingInfo.AutoSize = True
        Me.lblSortingInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSortingInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSortingInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSortingInfo.Location = New System.Drawing.Point(987, 0)
        Me.lblSortingInfo.Name = fn.SortingLabelName()
        Me.lblSortingInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblSortingInfo.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 128)
        Me.Splitter1.Name = fn.SplitterName()
        Me.Splitter1.Size = New System.Drawing.Size(987, 5)
        Me.Splitter1.TabIndex = 13
        Me.Splitter1.TabStop = False
        '
        'cmpPanel3
        '
        Me.cmpPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanel3.Controls.Add(Me.listView)
        Me.cmpPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmpPanel3.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel3.Location = New System.Drawing.Point(0, 27)
        Me.cmpPanel3.Name = fn.ListPanelName()
        Me.cmpPanel3.Size = New System.Drawing.Size(987, 101)
        Me.cmpPanel3.SkipBackColorOverride = False
        Me.cmpPanel3.SkipForeColorOverride = False
        Me.cmpPanel3.TabIndex = 1
        '
        'statusBarPnl1
        '
        Me.statusBarPnl1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statusBarPnl1.Name = fn.StatusPanel1Name()
        Me.statusBarPnl1.Size = New System.Drawing.Size(4, 17)
        '
        'statusBarPnl6
        '
        Me.statusBarPnl6.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statusBarPnl6.Name = fn.StatusPanel6Name()
        Me.statusBarPnl6.Size = New System.Drawing.Size(4, 17)
        '
        'statusBarPnl5
        '
        Me.statusBarPnl5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statusBarPnl5.Name = fn.StatusPanel5Name()
        Me.statusBarPnl5.Size = New System.Drawing.Size(4, 17)
        '
        'statusBarPnl4
        '
        Me.statusBarPnl4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statusBarPnl4.Name = fn.StatusPanel4Name()
        Me.statusBarPnl4.Size = New System.Drawing.Size(4, 17)
        '
        'statusBarPnl3
        '
        Me.statusBarPnl3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statusBarPnl3.Name = fn.StatusPanel3Name()
        Me.statusBarPnl3.Size = New System.Drawing.Size(4, 17)
        '
        'cmpPanel11
        '
        Me.cmpPanel11.ColumnCount = 2
        Me.cmpPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.cmpPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.cmpPanel11.Controls.Add(Me.cmpTextbox8, 0, 1)
        Me.cmpPanel11.Controls.Add(Me.cmpCombobox3, 1, 1)
        Me.cmpPanel11.Location = New System.Drawing.Point(0, 9)
        Me.cmpPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.cmpPanel11.Name = fn.FilterTableName()
        Me.cmpPanel11.RowCount = 1
        Me.cmpPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.cmpPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.cmpPanel11.Size = New System.Drawing.Size(223, 22)
        Me.cmpPanel11.TabIndex = 19
        '
        'cmpTextbox8
        '
        Me.cmpTextbox8.AutoSize = True
        Me.cmpTextbox8.BackColor = System.Drawing.SystemColors.Control
        Me.cmpTextbox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpTextbox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpTextbox8.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!)
        Me.cmpTextbox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpTextbox8.Location = New System.Drawing.Point(3, 0)
        Me.cmpTextbox8.Name = fn.FilterLabelName()
        Me.cmpTextbox8.Size = New System.Drawing.Size(60, 22)
        Me.cmpTextbox8.SkipBackColorOverride = False
        Me.cmpTextbox8.SkipFontOverride = False
        Me.cmpTextbox8.SkipForeColorOverride = False
        Me.cmpTextbox8.TabIndex = 14
        Me.cmpTextbox8.Text = fn.FilterLabelText()
        Me.cmpTextbox8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpCombobox3
        '
        Me.cmpCombobox3.BackColor = System.Drawing.Color.White
        Me.cmpCombobox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpCombobox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmpCombobox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmpCombobox3.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!)
        Me.cmpCombobox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpCombobox3.IS_ReadOnly = False
        Me.cmpCombobox3.Location = New System.Drawing.Point(69, 3)
        Me.cmpCombobox3.Name = fn.FilterComboName()
        Me.cmpCombobox3.Size = New System.Drawing.Size(151, 21)
        Me.cmpCombobox3.TabIndex = 15
        '
        'cmpPanel10
        '
        Me.cmpPanel10.AutoScroll = True
        Me.cmpPanel10.Controls.Add(Me.cmpPanel11)
        Me.cmpPanel10.Controls.Add(Me.SearchTextbox)
        Me.cmpPanel10.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpPanel10.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel10.Location = New System.Drawing.Point(0, 0)
        Me.cmpPanel10.Name = fn.LeftPanelName()
        Me.cmpPanel10.Size = New System.Drawing.Size(245, 483)
        Me.cmpPanel10.SkipBackColorOverride = True
        Me.cmpPanel10.SkipForeColorOverride = False
        Me.cmpPanel10.TabIndex = 2
        '
        'SearchTextbox
        '
        Me.SearchTextbox.Account = fn.EmptyText()
        Me.SearchTextbox.Aggregate = False
        Me.SearchTextbox.AutoSize = True
        Me.SearchTextbox.BackColor = System.Drawing.SystemColors.Control
        Me.SearchTextbox.Controls.Add(Me.cmpPanel14)
        Me.SearchTextbox.DisableBuyIntra = True
        Me.SearchTextbox.DisableFields = True
        Me.SearchTextbox.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!)
        Me.SearchTextbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchTextbox.Group = True
        Me.SearchTextbox.Individual = False
        Me.SearchTextbox.Location = New System.Drawing.Point(-9, 31)
        Me.SearchTextbox.LoginDetails = Nothing
        Me.SearchTextbox.Name = fn.SearchControlName()
        Me.SearchTextbox.SelectedAccount = fn.EmptyText()
        Me.SearchTextbox.SelectedBuySell = fn.DefaultIdText()
        Me.SearchTextbox.SelectedDisplayExpiryDate = fn.EmptyText()
        Me.SearchTextbox.SelectedDisplayStrikePrice = fn.EmptyText()
        Me.SearchTextbox.selectedExchange = fn.EmptyText()
        Me.SearchTextbox.SelectedExchangeId = fn.DefaultIdText()
        Me.SearchTextbox.SelectedId = fn.EmptyText()
        Me.SearchTextbox.SelectedInstrumentName = fn.EmptyText()
        Me.SearchTextbox.selectedMarket = fn.EmptyText()
        Me.SearchTextbox.SelectedMarketId = fn.DefaultIdText()
        Me.SearchTextbox.SelectedOptionType = fn.EmptyText()
        Me.SearchTextbox.selectedSegment = fn.EmptyText()
        Me.SearchTextbox.SelectedSegmentId = fn.EmptyText()
        Me.SearchTextbox.SelectedSeries = fn.EmptyText()
        Me.SearchTextbox.SelectedSymbol = fn.EmptyText()
        Me.SearchTextbox.ShowAccount = True
        Me.SearchTextbox.ShowAggregate = False
        Me.SearchTextbox.ShowAggregate_PaymentForm = False
        Me.SearchTextbox.ShowBackOfficeNProfile = True
        Me.SearchTextbox.ShowBuySell = False
        Me.SearchTextbox.ShowDeliverySegments = False
        Me.SearchTextbox.ShowExchange = False
        Me.SearchTextbox.ShowExpiryDate = False
        Me.SearchTextbox.ShowExpiryDate_PaymentForm = False
        Me.SearchTextbox.ShowId = False
        Me.SearchTextbox.ShowInstrumentType = False
        Me.SearchTextbox.ShowIntraDay = False
        Me.SearchTextbox.ShowIntraDayBuySell = False
        Me.SearchTextbox.ShowIntraDayBuySell_PaymentForm = False
        Me.SearchTextbox.ShowMarket = False
        Me.SearchTextbox.ShowOptionType = False
        Me.SearchTextbox.ShowOptionType_PaymentForm = False
        Me.SearchTextbox.ShowProfile = False
        Me.SearchTextbox.ShowSegment = False
        Me.SearchTextbox.ShowSeries = False
        Me.SearchTextbox.ShowStrikePrice = False
        Me.SearchTextbox.ShowStrikePrice_PaymentForm = False
        Me.SearchTextbox.ShowSymbol = False
        Me.SearchTextbox.ShowUserTypeSelection = False
        Me.SearchTextbox.Size = New System.Drawing.Size(248, 544)
        Me.SearchTextbox.SkipOverride = False
        Me.SearchTextbox.TabIndex = 0
        '
        'cmpPanel14
        '
        Me.cmpPanel14.AutoSize = True
        Me.cmpPanel14.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanel14.Font = New System.Drawing.Font(fn.DefaultFontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel14.Location = New System.Drawing.Point(5, 15)
        Me.cmpPanel14.Name = fn.SearchInnerPanelName()
        Me.cmpPanel14.Size = New System.Drawing.Size(240, 456)
        Me.cmpPanel14.SkipBackColorOverride = False
        Me.cmpPanel14.SkipForeColorOverride = False
        Me.cmpPanel14.TabIndex = 0
        '
        'frmListBankTransactions
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 505)
        Me.Controls.Add(Me.cmpPanel10)
        Me.Controls.Add(Me.PanelBorder1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = False
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.MyText = fn.TitleText()
        Me.Name = fn.FormName()
        Me.ShowInTaskbar = False
        Me.Text = fn.TitleText()
        Me.Controls.SetChildIndex(Me.PanelBorder1, 0)
        Me.Controls.SetChildIndex(Me.cmpPanel10, 0)
        Me.panel8.ResumeLayout(False)
        Me.panel8.PerformLayout()
        CType(Me.listView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBorder1.ResumeLayout(False)
        Me.PanelBorder3.ResumeLayout(False)
        CType(Me.cmpList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel10.ResumeLayout(False)
        Me.panel10.PerformLayout()
        Me.cmpPanel3.ResumeLayout(False)
        Me.cmpPanel11.ResumeLayout(False)
        Me.cmpPanel11.PerformLayout()
        Me.cmpPanel10.ResumeLayout(False)
        Me.cmpPanel10.PerformLayout()
        Me.SearchTextbox.ResumeLayout(False)
        Me.SearchTextbox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
