<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListTopGainers
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents cboGroupSeries As GUI.cmpCombobox
    Friend WithEvents lblGroupSeries As GUI.cmpLabel
    Friend WithEvents CboTop As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbhigh As GUI.cmpTextbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents tbLow As GUI.cmpTextbox
    Friend WithEvents chkhistory As GUI.cmpCheckbox
    Friend WithEvents grphistory As GUI.cmpGroupBox
    Friend WithEvents RadioYearly As GUI.cmpRadioButton
    Friend WithEvents RadioQuaterly As GUI.cmpRadioButton
    Friend WithEvents RadioMonthly As GUI.cmpRadioButton
    Friend WithEvents radioWeekly As GUI.cmpRadioButton
    Friend WithEvents btnCreateMW As GUI.cmpButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.chkhistory = New GUI.cmpCheckbox(Me.components)
        Me.grphistory = New GUI.cmpGroupBox(Me.components)
        Me.RadioYearly = New GUI.cmpRadioButton(Me.components)
        Me.RadioQuaterly = New GUI.cmpRadioButton(Me.components)
        Me.RadioMonthly = New GUI.cmpRadioButton(Me.components)
        Me.radioWeekly = New GUI.cmpRadioButton(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.tbLow = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.tbhigh = New GUI.cmpTextbox(Me.components)
        Me.CboTop = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.cboGroupSeries = New GUI.cmpCombobox(Me.components)
        Me.lblGroupSeries = New GUI.cmpLabel(Me.components)
        Me.btnCreateMW = New GUI.cmpButton(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.grphistory.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font(a.fn.큓(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(245, 0)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        CType(Me.ctlInheritedList.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = ""
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(467, 387)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.chkhistory)
        Me.pnlSearch.Controls.Add(Me.grphistory)
        Me.pnlSearch.Controls.Add(Me.CmpGroupBox1)
        Me.pnlSearch.Controls.Add(Me.CboTop)
        Me.pnlSearch.Controls.Add(Me.CmpLabel1)
        Me.pnlSearch.Controls.Add(Me.cboGroupSeries)
        Me.pnlSearch.Controls.Add(Me.lblGroupSeries)
        Me.pnlSearch.Controls.Add(Me.btnCreateMW)
        Me.pnlSearch.Controls.Add(Me.cboSegment)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.cboMarket)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 387)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 3
        '
        'chkhistory
        '
        Me.chkhistory.AutoSize = True
        Me.chkhistory.BackColor = System.Drawing.SystemColors.Control
        Me.chkhistory.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkhistory.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkhistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkhistory.Location = New System.Drawing.Point(3, 191)
        Me.chkhistory.Name = "chkhistory"
        Me.chkhistory.Size = New System.Drawing.Size(58, 17)
        Me.chkhistory.SkipBackColorOverride = False
        Me.chkhistory.SkipFontOverride = False
        Me.chkhistory.SkipForeColorOverride = False
        Me.chkhistory.TabIndex = 5
        Me.chkhistory.Text = "History"
        Me.chkhistory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkhistory.UseVisualStyleBackColor = False
        '
        'grphistory
        '
        Me.grphistory.BackColor = System.Drawing.SystemColors.Control
        Me.grphistory.Controls.Add(Me.RadioYearly)
        Me.grphistory.Controls.Add(Me.RadioQuaterly)
        Me.grphistory.Controls.Add(Me.RadioMonthly)
        Me.grphistory.Controls.Add(Me.radioWeekly)
        Me.grphistory.Enabled = False
        Me.grphistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grphistory.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grphistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grphistory.Location = New System.Drawing.Point(6, 214)
        Me.grphistory.Name = "grphistory"
        Me.grphistory.Size = New System.Drawing.Size(233, 108)
        Me.grphistory.SkipBackColorOverride = False
        Me.grphistory.SkipFontOverride = False
        Me.grphistory.SkipForeColorOverride = False
        Me.grphistory.TabIndex = 6
        Me.grphistory.TabStop = False
        '
        'RadioYearly
        '
        Me.RadioYearly.AutoSize = True
        Me.RadioYearly.BackColor = System.Drawing.SystemColors.Control
        Me.RadioYearly.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RadioYearly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioYearly.Location = New System.Drawing.Point(4, 81)
        Me.RadioYearly.Name = "RadioYearly"
        Me.RadioYearly.Size = New System.Drawing.Size(54, 17)
        Me.RadioYearly.SkipBackColorOverride = False
        Me.RadioYearly.SkipFontOverride = False
        Me.RadioYearly.SkipForeColorOverride = False
        Me.RadioYearly.TabIndex = 3
        Me.RadioYearly.TabStop = True
        Me.RadioYearly.Text = "Yearly"
        Me.RadioYearly.UseVisualStyleBackColor = False
        '
        'RadioQuaterly
        '
        Me.RadioQuaterly.AutoSize = True
        Me.RadioQuaterly.BackColor = System.Drawing.SystemColors.Control
        Me.RadioQuaterly.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RadioQuaterly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioQuaterly.Location = New System.Drawing.Point(4, 58)
        Me.RadioQuaterly.Name = "RadioQuaterly"
        Me.RadioQuaterly.Size = New System.Drawing.Size(64, 17)
        Me.RadioQuaterly.SkipBackColorOverride = False
        Me.RadioQuaterly.SkipFontOverride = False
        Me.RadioQuaterly.SkipForeColorOverride = False
        Me.RadioQuaterly.TabIndex = 2
        Me.RadioQuaterly.TabStop = True
        Me.RadioQuaterly.Text = "Quaterly"
        Me.RadioQuaterly.UseVisualStyleBackColor = False
        '
        'RadioMonthly
        '
        Me.RadioMonthly.AutoSize = True
        Me.RadioMonthly.BackColor = System.Drawing.SystemColors.Control
        Me.RadioMonthly.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RadioMonthly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioMonthly.Location = New System.Drawing.Point(4, 35)
        Me.RadioMonthly.Name = "RadioMonthly"
        Me.RadioMonthly.Size = New System.Drawing.Size(62, 17)
        Me.RadioMonthly.SkipBackColorOverride = False
        Me.RadioMonthly.SkipFontOverride = False
        Me.RadioMonthly.SkipForeColorOverride = False
        Me.RadioMonthly.TabIndex = 1
        Me.RadioMonthly.TabStop = True
        Me.RadioMonthly.Text = "Monthly"
        Me.RadioMonthly.UseVisualStyleBackColor = False
        '
        'radioWeekly
        '
        Me.radioWeekly.AutoSize = True
        Me.radioWeekly.BackColor = System.Drawing.SystemColors.Control
        Me.radioWeekly.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.radioWeekly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioWeekly.Location = New System.Drawing.Point(4, 12)
        Me.radioWeekly.Name = "radioWeekly"
        Me.radioWeekly.Size = New System.Drawing.Size(61, 17)
        Me.radioWeekly.SkipBackColorOverride = False
        Me.radioWeekly.SkipFontOverride = False
        Me.radioWeekly.SkipForeColorOverride = False
        Me.radioWeekly.TabIndex = 0
        Me.radioWeekly.TabStop = True
        Me.radioWeekly.Text = "Weekly"
        Me.radioWeekly.UseVisualStyleBackColor = False
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(3, 103)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(216, 50)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 26
        Me.CmpGroupBox1.TabStop = False
        Me.CmpGroupBox1.Text = "Price Range"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbLow, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbhigh, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(210, 25)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(117, 0)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(27, 25)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 26
        Me.CmpLabel2.Text = "Low"
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbLow
        '
        Me.tbLow.BackColor = System.Drawing.Color.White
        Me.tbLow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbLow.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.tbLow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbLow.Location = New System.Drawing.Point(150, 3)
        Me.tbLow.Name = "tbLow"
        Me.tbLow.Size = New System.Drawing.Size(57, 20)
        Me.tbLow.TabIndex = 1
        '
        'CmpLabel3
        '
        Me.CmpLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(10, 0)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(29, 25)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 27
        Me.CmpLabel3.Text = "High"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbhigh
        '
        Me.tbhigh.BackColor = System.Drawing.Color.White
        Me.tbhigh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbhigh.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.tbhigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbhigh.Location = New System.Drawing.Point(45, 3)
        Me.tbhigh.Name = "tbhigh"
        Me.tbhigh.Size = New System.Drawing.Size(57, 20)
        Me.tbhigh.TabIndex = 0
        '
        'CboTop
        '
        Me.CboTop.BackColor = System.Drawing.Color.White
        Me.CboTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboTop.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CboTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CboTop.IS_ReadOnly = False
        Me.CboTop.Items.AddRange(New Object() {"", a.fn.퀐퀘(), a.fn.큰큡(), a.fn.큖퀷(), a.fn.퀐큓(), a.fn.큖큨(), a.fn.큖큜(), a.fn.퀐퀀(), a.fn.퀝큜(), a.fn.퀟퀇(), a.fn.큖퀰(), a.fn.큖큊()})
        Me.CboTop.Location = New System.Drawing.Point(83, 81)
        Me.CboTop.Name = "CboTop"
        Me.CboTop.Size = New System.Drawing.Size(135, 21)
        Me.CboTop.TabIndex = 3
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(9, 84)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(26, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 25
        Me.CmpLabel1.Text = "Type"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboGroupSeries
        '
        Me.cboGroupSeries.BackColor = System.Drawing.Color.White
        Me.cboGroupSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboGroupSeries.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboGroupSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboGroupSeries.IS_ReadOnly = False
        Me.cboGroupSeries.Location = New System.Drawing.Point(84, 159)
        Me.cboGroupSeries.Name = "cboGroupSeries"
        Me.cboGroupSeries.Size = New System.Drawing.Size(135, 21)
        Me.cboGroupSeries.TabIndex = 4
        '
        'lblGroupSeries
        '
        Me.lblGroupSeries.AutoSize = True
        Me.lblGroupSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblGroupSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGroupSeries.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblGroupSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGroupSeries.Location = New System.Drawing.Point(9, 162)
        Me.lblGroupSeries.Name = "lblGroupSeries"
        Me.lblGroupSeries.Size = New System.Drawing.Size(70, 13)
        Me.lblGroupSeries.SkipBackColorOverride = False
        Me.lblGroupSeries.SkipFontOverride = False
        Me.lblGroupSeries.SkipForeColorOverride = False
        Me.lblGroupSeries.TabIndex = 21
        Me.lblGroupSeries.Text = "Series"
        Me.lblGroupSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCreateMW
        '
        Me.btnCreateMW.ChangeBackGroundImageAtRunTime = False
        Me.btnCreateMW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreateMW.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCreateMW.Location = New System.Drawing.Point(81, 354)
        Me.btnCreateMW.Name = "btnCreateMW"
        Me.btnCreateMW.OverrideForeColor = False
        Me.btnCreateMW.Size = New System.Drawing.Size(138, 24)
        Me.btnCreateMW.TabIndex = 9
        Me.btnCreateMW.Text = "Create Watch &List"
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSegment.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.IS_ReadOnly = False
        Me.cboSegment.Location = New System.Drawing.Point(83, 56)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(135, 21)
        Me.cboSegment.TabIndex = 2
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(8, 56)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(49, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 18
        Me.lblSegment.Text = "Interval"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(8, 32)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 17
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(83, 32)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(135, 21)
        Me.cboMarket.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(152, 326)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(67, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&CLose"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(8, 9)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 10
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(84, 7)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(135, 21)
        Me.cboExchange.TabIndex = 0
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(81, 326)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 24)
        Me.btnFind.TabIndex = 7
        Me.btnFind.Text = "Find"
        '
        'frmListTopGainers
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(712, 409)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.MinimumSize = New System.Drawing.Size(600, 349)
        Me.MyText = "Top Gainers and Loosers"
        Me.Name = "frmListTopGainers"
        Me.Text = "Top Gainers and Loosers"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.grphistory.ResumeLayout(False)
        Me.grphistory.PerformLayout()
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
