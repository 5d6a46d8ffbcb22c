Imports AppText
Imports AppTheme

Partial Class frmListOrders
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmpbtninsert = New GUI.cmpButton(Me.components)
        Me.cmpbtnmodify = New GUI.cmpButton(Me.components)
        Me.cmpbtndelete = New GUI.cmpButton(Me.components)
        Me.cmppnllistfilter = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmplbl2 = New GUI.cmpLabel(Me.components)
        Me.cmplblxchange = New GUI.cmpCheckbox(Me.components)
        Me.cmplblcombosubtype = New GUI.cmpCombobox(Me.components)
        Me.cmplbltextsugam = New GUI.cmpTextbox(Me.components)
        Me.cmplblcombotranstype = New GUI.cmpLabel(Me.components)
        Me.cmplbl3 = New GUI.cmpLabel(Me.components)
        Me.cmplblcombomarket = New GUI.cmpCombobox(Me.components)
        Me.cmplblxchangecombo = New GUI.cmpCheckbox(Me.components)
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.cmplbllblsugam = New GUI.cmpLabel(Me.components)
        Me.cmplbl = New GUI.cmpLabel(Me.components)
        Me.cmpaccntdetails = New SearchControl.SearchControl()
        Me.cmppnlquicksearch = New GUI.cmpPanel(Me.components)
        Me.cmplblquicksearch = New GUI.cmpLabel(Me.components)
        Me.cmpbtnquicksearch = New GUI.cmpButton(Me.components)
        Me.cmplblquicksearchline = New System.Windows.Forms.Label()
        Me.cmpbtndown = New GUI.cmpButton(Me.components)
        Me.cmpbtnUp = New GUI.cmpButton(Me.components)
        Me.cmpbtnmakeentry = New GUI.cmpButton(Me.components)
        Me.cmpbtnskiplogin = New GUI.cmpButton(Me.components)
        Me.vsvlistOrders = New InheritedList.InheritedVirtualListfast()
        Me.cmppnlquicksearchConntainer = New GUI.cmpPanel(Me.components)
        Me.cmppnllist = New GUI.cmpPanel(Me.components)
        Me.vsvlistOrdersCopy = New InheritedList.InheritedVirtualListfast()
        Me.cmppnlquicksearchListContainer = New GUI.cmpPanel(Me.components)
        Me.cmplblfrmheader = New System.Windows.Forms.Label()
        Me.sptrsubdetail = New System.Windows.Forms.Splitter()
        Me.cmppnlconnection = New GUI.cmpPanel(Me.components)
        Me.Label7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblLTPOrder = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblconnectionOrder = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSymbolOrder = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPercentChange = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmppnllistfilter.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.cmppnlquicksearch.SuspendLayout()
        CType(Me.vsvlistOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmppnlquicksearchConntainer.SuspendLayout()
        Me.cmppnllist.SuspendLayout()
        CType(Me.vsvlistOrdersCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmppnlconnection.SuspendLayout()
        Me.cmppnlquicksearchListContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmpbtninsert
        '
        Me.cmpbtninsert.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtninsert.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtninsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtninsert.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtninsert.Location = New System.Drawing.Point(0, 0)
        Me.cmpbtninsert.Name = StringTable.InsertButtonName()
        Me.cmpbtninsert.OverrideForeColor = False
        Me.cmpbtninsert.Size = New System.Drawing.Size(65, 25)
        Me.cmpbtninsert.TabIndex = 1
        Me.cmpbtninsert.Text = StringTable.InsertButtonText()
        '
        'cmpbtnmodify
        '
        Me.cmpbtnmodify.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtnmodify.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtnmodify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtnmodify.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtnmodify.Location = New System.Drawing.Point(345, 0)
        Me.cmpbtnmodify.Name = StringTable.ModifyButtonName()
        Me.cmpbtnmodify.OverrideForeColor = False
        Me.cmpbtnmodify.Size = New System.Drawing.Size(65, 25)
        Me.cmpbtnmodify.TabIndex = 5
        Me.cmpbtnmodify.Text = StringTable.ModifyButtonText()
        '
        'cmpbtndelete
        '
        Me.cmpbtndelete.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtndelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtndelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtndelete.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtndelete.Location = New System.Drawing.Point(260, 0)
        Me.cmpbtndelete.Name = StringTable.DeleteButtonName()
        Me.cmpbtndelete.OverrideForeColor = False
        Me.cmpbtndelete.Size = New System.Drawing.Size(85, 25)
        Me.cmpbtndelete.TabIndex = 4
        Me.cmpbtndelete.Text = StringTable.DeleteButtonText()
        '
        'cmppnllistfilter
        '
        Me.cmppnllistfilter.AutoScroll = True
        Me.cmppnllistfilter.Controls.Add(Me.TableLayoutPanel2)
        Me.cmppnllistfilter.Controls.Add(Me.cmpaccntdetails)
        Me.cmppnllistfilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmppnllistfilter.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnllistfilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnllistfilter.Location = New System.Drawing.Point(0, 0)
        Me.cmppnllistfilter.Name = StringTable.ListFilterPanelName()
        Me.cmppnllistfilter.Size = New System.Drawing.Size(245, 515)
        Me.cmppnllistfilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.BackRed, Byte), Integer), CType(CType(ThemeColors.BackGreen, Byte), Integer), CType(CType(ThemeColors.BackBlue, Byte), Integer))
        Me.cmppnllistfilter.SkipBackColorOverride = True
        Me.cmppnllistfilter.SkipForeColorOverride = True
        Me.cmppnllistfilter.TabIndex = 0
        Me.cmppnllistfilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmplbl2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplblxchange, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplblcombosubtype, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplbltextsugam, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplblcombotranstype, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplbl3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplblcombomarket, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplblxchangecombo, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimePicker1, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpDateTo, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplbllblsugam, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmplbl, 0, 6)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 320)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = StringTable.TableLayoutPanel2Name()
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(230, 200)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'cmplbl2
        '
        Me.cmplbl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmplbl2.AutoSize = True
        Me.cmplbl2.BackColor = System.Drawing.SystemColors.Control
        Me.cmplbl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplbl2.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplbl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplbl2.Location = New System.Drawing.Point(3, 7)
        Me.cmplbl2.Name = StringTable.Label2Name()
        Me.cmplbl2.Size = New System.Drawing.Size(63, 13)
        Me.cmplbl2.SkipBackColorOverride = False
        Me.cmplbl2.SkipFontOverride = False
        Me.cmplbl2.SkipForeColorOverride = False
        Me.cmplbl2.TabIndex = 12
        Me.cmplbl2.Text = StringTable.Label2Text()
        Me.cmplbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmplbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmplblxchange
        '
        Me.cmplblxchange.BackColor = System.Drawing.SystemColors.Control
        Me.cmplblxchange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplblxchange.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplblxchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblxchange.Location = New System.Drawing.Point(72, 87)
        Me.cmplblxchange.Name = StringTable.ExchangeCheckboxName()
        Me.cmplblxchange.Size = New System.Drawing.Size(155, 22)
        Me.cmplblxchange.SkipBackColorOverride = False
        Me.cmplblxchange.SkipFontOverride = False
        Me.cmplblxchange.SkipForeColorOverride = False
        Me.cmplblxchange.TabIndex = 18
        Me.cmplblxchange.Text = StringTable.ExchangeCheckboxText()
        Me.cmplblxchange.UseVisualStyleBackColor = False
        Me.cmplblxchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmplblcombosubtype
        '
        Me.cmplblcombosubtype.BackColor = System.Drawing.Color.White
        Me.cmplblcombosubtype.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplblcombosubtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmplblcombosubtype.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmplblcombosubtype.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplblcombosubtype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblcombosubtype.IS_ReadOnly = False
        Me.cmplblcombosubtype.Location = New System.Drawing.Point(72, 3)
        Me.cmplblcombosubtype.Name = StringTable.SubTypeComboName()
        Me.cmplblcombosubtype.Size = New System.Drawing.Size(155, 21)
        Me.cmplblcombosubtype.TabIndex = 13
        '
        'cmplbltextsugam
        '
        Me.cmplbltextsugam.BackColor = System.Drawing.Color.White
        Me.cmplbltextsugam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmplbltextsugam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplbltextsugam.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplbltextsugam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplbltextsugam.Location = New System.Drawing.Point(72, 59)
        Me.cmplbltextsugam.Name = StringTable.SugamTextboxName()
        Me.cmplbltextsugam.Size = New System.Drawing.Size(155, 20)
        Me.cmplbltextsugam.TabIndex = 17
        '
        'cmplblcombotranstype
        '
        Me.cmplblcombotranstype.AutoSize = True
        Me.cmplblcombotranstype.BackColor = System.Drawing.SystemColors.Control
        Me.cmplblcombotranstype.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplblcombotranstype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplblcombotranstype.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplblcombotranstype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblcombotranstype.Location = New System.Drawing.Point(3, 35)
        Me.cmplblcombotranstype.Name = StringTable.TransTypeLabelName()
        Me.cmplblcombotranstype.Size = New System.Drawing.Size(63, 13)
        Me.cmplblcombotranstype.SkipBackColorOverride = False
        Me.cmplblcombotranstype.SkipFontOverride = False
        Me.cmplblcombotranstype.SkipForeColorOverride = False
        Me.cmplblcombotranstype.TabIndex = 14
        Me.cmplblcombotranstype.Text = StringTable.TransTypeLabelText()
        Me.cmplblcombotranstype.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmplblcombotranstype.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmplbl3
        '
        Me.cmplbl3.AutoSize = True
        Me.cmplbl3.BackColor = System.Drawing.SystemColors.Control
        Me.cmplbl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplbl3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplbl3.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplbl3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplbl3.Location = New System.Drawing.Point(3, 63)
        Me.cmplbl3.Name = StringTable.Label3Name()
        Me.cmplbl3.Size = New System.Drawing.Size(63, 13)
        Me.cmplbl3.SkipBackColorOverride = False
        Me.cmplbl3.SkipFontOverride = False
        Me.cmplbl3.SkipForeColorOverride = False
        Me.cmplbl3.TabIndex = 16
        Me.cmplbl3.Text = StringTable.Label3Text()
        Me.cmplbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmplbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmplblcombomarket
        '
        Me.cmplblcombomarket.BackColor = System.Drawing.Color.White
        Me.cmplblcombomarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplblcombomarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmplblcombomarket.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmplblcombomarket.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplblcombomarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblcombomarket.IS_ReadOnly = False
        Me.cmplblcombomarket.Location = New System.Drawing.Point(72, 31)
        Me.cmplblcombomarket.Name = StringTable.MarketComboName()
        Me.cmplblcombomarket.Size = New System.Drawing.Size(155, 21)
        Me.cmplblcombomarket.TabIndex = 15
        '
        'cmplblxchangecombo
        '
        Me.cmplblxchangecombo.AutoSize = True
        Me.cmplblxchangecombo.BackColor = System.Drawing.SystemColors.Control
        Me.cmplblxchangecombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmplblxchangecombo.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplblxchangecombo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblxchangecombo.Location = New System.Drawing.Point(72, 115)
        Me.cmplblxchangecombo.Name = StringTable.ExchangeComboCheckboxName()
        Me.cmplblxchangecombo.Size = New System.Drawing.Size(155, 22)
        Me.cmplblxchangecombo.SkipBackColorOverride = False
        Me.cmplblxchangecombo.SkipFontOverride = False
        Me.cmplblxchangecombo.SkipForeColorOverride = False
        Me.cmplblxchangecombo.TabIndex = 19
        Me.cmplblxchangecombo.Text = StringTable.ExchangeComboCheckboxText()
        Me.cmplblxchangecombo.UseVisualStyleBackColor = False
        Me.cmplblxchangecombo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Checked = False
        Me.DateTimePicker1.CustomFormat = StringTable.TimeFormat()
        Me.DateTimePicker1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker1.Location = New System.Drawing.Point(72, 143)
        Me.DateTimePicker1.Name = StringTable.TimeFromPickerName()
        Me.DateTimePicker1.ShowCheckBox = True
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(117, 20)
        Me.DateTimePicker1.TabIndex = 20
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = StringTable.TimeFormat()
        Me.dtpDateTo.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpDateTo.Location = New System.Drawing.Point(72, 171)
        Me.dtpDateTo.Name = StringTable.TimeToPickerName()
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.ShowUpDown = True
        Me.dtpDateTo.Size = New System.Drawing.Size(117, 20)
        Me.dtpDateTo.TabIndex = 21
        '
        'cmplbllblsugam
        '
        Me.cmplbllblsugam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmplbllblsugam.AutoSize = True
        Me.cmplbllblsugam.BackColor = System.Drawing.SystemColors.Control
        Me.cmplbllblsugam.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplbllblsugam.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplbllblsugam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplbllblsugam.Location = New System.Drawing.Point(3, 147)
        Me.cmplbllblsugam.Name = StringTable.SugamLabelName()
        Me.cmplbllblsugam.Size = New System.Drawing.Size(63, 13)
        Me.cmplbllblsugam.SkipBackColorOverride = False
        Me.cmplbllblsugam.SkipFontOverride = False
        Me.cmplbllblsugam.SkipForeColorOverride = False
        Me.cmplbllblsugam.TabIndex = 22
        Me.cmplbllblsugam.Text = StringTable.SugamLabelText()
        Me.cmplbllblsugam.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmplbl
        '
        Me.cmplbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmplbl.AutoSize = False
        Me.cmplbl.BackColor = System.Drawing.SystemColors.Control
        Me.cmplbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplbl.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmplbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplbl.Location = New System.Drawing.Point(3, 168)
        Me.cmplbl.Name = StringTable.LabelName()
        Me.cmplbl.Size = New System.Drawing.Size(63, 13)
        Me.cmplbl.SkipBackColorOverride = False
        Me.cmplbl.SkipFontOverride = False
        Me.cmplbl.SkipForeColorOverride = False
        Me.cmplbl.TabIndex = 23
        Me.cmplbl.Text = StringTable.LabelText()
        Me.cmplbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        '
        'cmpaccntdetails
        '
        Me.cmpaccntdetails.Account = StringTable.EmptyValue()
        Me.cmpaccntdetails.Aggregate = False
        Me.cmpaccntdetails.AutoSize = True
        Me.cmpaccntdetails.BackColor = System.Drawing.SystemColors.Control
        Me.cmpaccntdetails.DisableBuyIntra = True
        Me.cmpaccntdetails.DisableFields = True
        Me.cmpaccntdetails.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmpaccntdetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpaccntdetails.Group = True
        Me.cmpaccntdetails.Individual = False
        Me.cmpaccntdetails.Location = New System.Drawing.Point(0, 0)
        Me.cmpaccntdetails.LoginDetails = Nothing
        Me.cmpaccntdetails.Name = StringTable.AccountDetailsName()
        Me.cmpaccntdetails.SelectedAccount = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedBuySell = StringTable.DefaultSelectionId()
        Me.cmpaccntdetails.SelectedDisplayExpiryDate = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedDisplayStrikePrice = StringTable.EmptyValue()
        Me.cmpaccntdetails.selectedExchange = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedExchangeId = StringTable.DefaultSelectionId()
        Me.cmpaccntdetails.SelectedId = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedInstrumentName = StringTable.EmptyValue()
        Me.cmpaccntdetails.selectedMarket = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedMarketId = StringTable.DefaultSelectionId()
        Me.cmpaccntdetails.SelectedMaturityDate = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedOptionType = StringTable.EmptyValue()
        Me.cmpaccntdetails.selectedProduct = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedProductId = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedRepoSymbol = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedRepoTenure = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedRepoType = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedSecurityType = StringTable.EmptyValue()
        Me.cmpaccntdetails.selectedSegment = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedSegmentId = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedSeries = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedSettlementType = StringTable.EmptyValue()
        Me.cmpaccntdetails.SelectedSymbol = StringTable.EmptyValue()
        Me.cmpaccntdetails.ShowAccount = True
        Me.cmpaccntdetails.ShowAggregate = False
        Me.cmpaccntdetails.ShowAggregate_PaymentForm = False
        Me.cmpaccntdetails.ShowBackOfficeNProfile = True
        Me.cmpaccntdetails.ShowBuySell = True
        Me.cmpaccntdetails.ShowDeliverySegments = False
        Me.cmpaccntdetails.ShowExchange = True
        Me.cmpaccntdetails.ShowExpiryDate = True
        Me.cmpaccntdetails.ShowExpiryDate_PaymentForm = True
        Me.cmpaccntdetails.ShowId = False
        Me.cmpaccntdetails.ShowInstrumentType = True
        Me.cmpaccntdetails.ShowIntraDay = True
        Me.cmpaccntdetails.ShowIntraDayBuySell = True
        Me.cmpaccntdetails.ShowIntraDayBuySell_PaymentForm = True
        Me.cmpaccntdetails.ShowMarket = True
        Me.cmpaccntdetails.ShowOptionType = True
        Me.cmpaccntdetails.ShowOptionType_PaymentForm = True
        Me.cmpaccntdetails.ShowProduct = False
        Me.cmpaccntdetails.ShowProfile = False
        Me.cmpaccntdetails.ShowSegment = True
        Me.cmpaccntdetails.ShowSeries = True
        Me.cmpaccntdetails.ShowStrikePrice = True
        Me.cmpaccntdetails.ShowStrikePrice_PaymentForm = True
        Me.cmpaccntdetails.ShowSymbol = True
        Me.cmpaccntdetails.ShowUserTypeSelection = True
        Me.cmpaccntdetails.Size = New System.Drawing.Size(250, 544)
        Me.cmpaccntdetails.SkipOverride = False
        Me.cmpaccntdetails.TabIndex = 0
        '
        'cmppnlquicksearch
        '
        Me.cmppnlquicksearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmppnlquicksearch.Controls.Add(Me.cmplblquicksearch)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtnquicksearch)
        Me.cmppnlquicksearch.Controls.Add(Me.cmplblquicksearchline)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtndown)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtnmodify)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtndelete)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtnUp)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtnmakeentry)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtnskiplogin)
        Me.cmppnlquicksearch.Controls.Add(Me.cmpbtninsert)
        Me.cmppnlquicksearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmppnlquicksearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnlquicksearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnlquicksearch.Location = New System.Drawing.Point(0, 0)
        Me.cmppnlquicksearch.Name = StringTable.QuickSearchPanelName()
        Me.cmppnlquicksearch.Size = New System.Drawing.Size(987, 25)
        Me.cmppnlquicksearch.SkipBackColorOverride = False
        Me.cmppnlquicksearch.SkipForeColorOverride = False
        Me.cmppnlquicksearch.TabIndex = 0
        '
        'cmplblquicksearch
        '
        Me.cmplblquicksearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmplblquicksearch.AutoSize = True
        Me.cmplblquicksearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmplblquicksearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmplblquicksearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ThemeColors.ForeRed, Byte), Integer), CType(CType(ThemeColors.ForeGreen, Byte), Integer), CType(CType(ThemeColors.ForeBlue, Byte), Integer))
        Me.cmplblquicksearch.Location = New System.Drawing.Point(566, 0)
        Me.cmplblquicksearch.Name = StringTable.QuickSearchLabelName()
        Me.cmplblquicksearch.Size = New System.Drawing.Size(331, 13)
        Me.cmplblquicksearch.TabIndex = 17
        Me.cmplblquicksearch.Text = StringTable.QuickSearchLabelText()
        Me.cmplblquicksearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpbtnquicksearch
        '
        Me.cmpbtnquicksearch.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtnquicksearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtnquicksearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtnquicksearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtnquicksearch.Location = New System.Drawing.Point(489, 0)
        Me.cmpbtnquicksearch.Name = StringTable.QuickSearchButtonName()
        Me.cmpbtnquicksearch.OverrideForeColor = False
        Me.cmpbtnquicksearch.Size = New System.Drawing.Size(77, 25)
        Me.cmpbtnquicksearch.TabIndex = 18
        Me.cmpbtnquicksearch.Text = StringTable.QuickSearchButtonText()
        Me.cmpbtnquicksearch.UseVisualStyleBackColor = True
        '
        'cmplblquicksearchline
        '
        Me.cmplblquicksearchline.AutoSize = True
        Me.cmplblquicksearchline.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmplblquicksearchline.Location = New System.Drawing.Point(916, 0)
        Me.cmplblquicksearchline.Name = StringTable.QuickSearchLineLabelName()
        Me.cmplblquicksearchline.Size = New System.Drawing.Size(71, 13)
        Me.cmplblquicksearchline.TabIndex = 15
        Me.cmplblquicksearchline.Text = StringTable.QuickSearchLineLabelText()
        Me.cmplblquicksearchline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpbtndown
        '
        Me.cmpbtndown.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtndown.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtndown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtndown.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtndown.Location = New System.Drawing.Point(410, 0)
        Me.cmpbtndown.Name = StringTable.DownButtonName()
        Me.cmpbtndown.OverrideForeColor = False
        Me.cmpbtndown.Size = New System.Drawing.Size(79, 25)
        Me.cmpbtndown.TabIndex = 6
        Me.cmpbtndown.Text = StringTable.DownButtonText()
        '
        'cmpbtnUp
        '
        Me.cmpbtnUp.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtnUp.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtnUp.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtnUp.Location = New System.Drawing.Point(195, 0)
        Me.cmpbtnUp.Name = StringTable.UpButtonName()
        Me.cmpbtnUp.OverrideForeColor = False
        Me.cmpbtnUp.Size = New System.Drawing.Size(65, 25)
        Me.cmpbtnUp.TabIndex = 3
        Me.cmpbtnUp.Text = StringTable.UpButtonText()
        Me.cmpbtnUp.Visible = False
        '
        'cmpbtnmakeentry
        '
        Me.cmpbtnmakeentry.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtnmakeentry.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtnmakeentry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtnmakeentry.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtnmakeentry.Location = New System.Drawing.Point(130, 0)
        Me.cmpbtnmakeentry.Name = StringTable.MakeEntryButtonName()
        Me.cmpbtnmakeentry.OverrideForeColor = False
        Me.cmpbtnmakeentry.Size = New System.Drawing.Size(65, 25)
        Me.cmpbtnmakeentry.TabIndex = 2
        Me.cmpbtnmakeentry.Text = StringTable.MakeEntryButtonText()
        Me.cmpbtnmakeentry.Visible = False
        '
        'cmpbtnskiplogin
        '
        Me.cmpbtnskiplogin.ChangeBackGroundImageAtRunTime = False
        Me.cmpbtnskiplogin.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpbtnskiplogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpbtnskiplogin.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpbtnskiplogin.Location = New System.Drawing.Point(65, 0)
        Me.cmpbtnskiplogin.Name = StringTable.SkipLoginButtonName()
        Me.cmpbtnskiplogin.OverrideForeColor = False
        Me.cmpbtnskiplogin.Size = New System.Drawing.Size(65, 25)
        Me.cmpbtnskiplogin.TabIndex = 1
        Me.cmpbtnskiplogin.Text = StringTable.SkipLoginButtonText()
        '
        'vsvlistOrders
        '
        Me.vsvlistOrders.AllowColumnReorder = True
        Me.vsvlistOrders.AllowTextFileSaveOption = False
        Me.vsvlistOrders.AutoAdjustSize = False
        Me.vsvlistOrders.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.vsvlistOrders.CheckBoxes = False
        Me.vsvlistOrders.ColumnsChanged = True
        Me.vsvlistOrders.ContractInfo = Nothing
        Me.vsvlistOrders.ControlIndex = CType(1, Short)
        Me.vsvlistOrders.DisableRightClick = False
        Me.vsvlistOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsvlistOrders.FetchNSaveToZALRORO = False
        Me.vsvlistOrders.Font = New System.Drawing.Font(StringTable.ListFontName(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.vsvlistOrders.ForeColor = System.Drawing.Color.Black
        Me.vsvlistOrders.FullRowSelect = True
        Me.vsvlistOrders.GetSearchText = StringTable.EmptyValue()
        Me.vsvlistOrders.HideSelection = False
        Me.vsvlistOrders.IsCollapsed = False
        Me.vsvlistOrders.IsSkipOverrideBackColor = False
        Me.vsvlistOrders.IsSkipOverrideFont = False
        Me.vsvlistOrders.IsSkipOverrideForeColor = False
        Me.vsvlistOrders.IsTotalIncluded = False
        Me.vsvlistOrders.LabelEdit = True
        Me.vsvlistOrders.Location = New System.Drawing.Point(0, 0)
        Me.vsvlistOrders.MaxID = CType(0, Long)
        Me.vsvlistOrders.MaxIdColumnIndex = 0
        Me.vsvlistOrders.MaxIdColumnName = Nothing
        Me.vsvlistOrders.Name = StringTable.OrdersListName()
        CType(Me.vsvlistOrders.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.vsvlistOrders.OverriddeFont = Nothing
        Me.vsvlistOrders.RetainListViewEvenAfterClosingForm = False
        Me.vsvlistOrders.RowIndexOfTotals = -1
        Me.vsvlistOrders.SaveCheckBoxColumn = False
        Me.vsvlistOrders.ScreenId = StringTable.OrdersListScreenId()
        Me.vsvlistOrders.SecurityInfo = Nothing
        Me.vsvlistOrders.ShowCommandMenuOnRightClick = True
        Me.vsvlistOrders.ShowContextMenu = True
        Me.vsvlistOrders.ShowGetColumnsWidth = False
        Me.vsvlistOrders.ShowGroups = False
        Me.vsvlistOrders.ShowListviewColorSetting = True
        Me.vsvlistOrders.ShowSaveSettings = True
        Me.vsvlistOrders.ShowSaveToTextFile = True
        Me.vsvlistOrders.ShowSelectColumns = True
        Me.vsvlistOrders.Size = New System.Drawing.Size(987, 101)
        Me.vsvlistOrders.stopFlicker = False
        Me.vsvlistOrders.TabIndex = 0
        Me.vsvlistOrders.Title = StringTable.EmptyValue()
        Me.vsvlistOrders.TotalIncluded = False
        Me.vsvlistOrders.UseCompatibleStateImageBehavior = False
        Me.vsvlistOrders.UseFiltering = True
        Me.vsvlistOrders.View = System.Windows.Forms.View.Details
        Me.vsvlistOrders.VirtualMode = True
        '
        'cmppnlquicksearchConntainer
        '
        Me.cmppnlquicksearchConntainer.BackColor = System.Drawing.SystemColors.Control
        Me.cmppnlquicksearchConntainer.Controls.Add(Me.cmppnllist)
        Me.cmppnlquicksearchConntainer.Controls.Add(Me.sptrsubdetail)
        Me.cmppnlquicksearchConntainer.Controls.Add(Me.cmppnlquicksearchListContainer)
        Me.cmppnlquicksearchConntainer.Controls.Add(Me.cmppnlquicksearch)
        Me.cmppnlquicksearchConntainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmppnlquicksearchConntainer.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnlquicksearchConntainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnlquicksearchConntainer.Location = New System.Drawing.Point(0, 0)
        Me.cmppnlquicksearchConntainer.Name = StringTable.QuickSearchContainerName()
        Me.cmppnlquicksearchConntainer.Size = New System.Drawing.Size(987, 515)
        Me.cmppnlquicksearchConntainer.SkipBackColorOverride = False
        Me.cmppnlquicksearchConntainer.SkipForeColorOverride = False
        Me.cmppnlquicksearchConntainer.TabIndex = 1
        '
        'cmppnllist
        '
        Me.cmppnllist.BackColor = System.Drawing.SystemColors.Control
        Me.cmppnllist.Controls.Add(Me.vsvlistOrdersCopy)
        Me.cmppnllist.Controls.Add(Me.cmppnlconnection)
        Me.cmppnllist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmppnllist.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnllist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnllist.Location = New System.Drawing.Point(0, 131)
        Me.cmppnllist.Name = StringTable.ListPanelName()
        Me.cmppnllist.Size = New System.Drawing.Size(987, 384)
        Me.cmppnllist.SkipBackColorOverride = False
        Me.cmppnllist.SkipForeColorOverride = False
        Me.cmppnllist.TabIndex = 3
        Me.cmppnllist.Visible = False
        '
        'vsvlistOrdersCopy
        '
        Me.vsvlistOrdersCopy.AllowColumnReorder = True
        Me.vsvlistOrdersCopy.AllowTextFileSaveOption = False
        Me.vsvlistOrdersCopy.AutoAdjustSize = False
        Me.vsvlistOrdersCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.vsvlistOrdersCopy.CheckBoxes = False
        Me.vsvlistOrdersCopy.ColumnsChanged = True
        Me.vsvlistOrdersCopy.ContractInfo = Nothing
        Me.vsvlistOrdersCopy.ControlIndex = CType(1, Short)
        Me.vsvlistOrdersCopy.DisableRightClick = False
        Me.vsvlistOrdersCopy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsvlistOrdersCopy.FetchNSaveToZALRORO = False
        Me.vsvlistOrdersCopy.Font = New System.Drawing.Font(StringTable.ListFontName(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.vsvlistOrdersCopy.ForeColor = System.Drawing.Color.Black
        Me.vsvlistOrdersCopy.FullRowSelect = True
        Me.vsvlistOrdersCopy.GetSearchText = StringTable.EmptyValue()
        Me.vsvlistOrdersCopy.HideSelection = False
        Me.vsvlistOrdersCopy.IsCollapsed = False
        Me.vsvlistOrdersCopy.IsSkipOverrideBackColor = False
        Me.vsvlistOrdersCopy.IsSkipOverrideFont = False
        Me.vsvlistOrdersCopy.IsSkipOverrideForeColor = False
        Me.vsvlistOrdersCopy.IsTotalIncluded = False
        Me.vsvlistOrdersCopy.LabelEdit = True
        Me.vsvlistOrdersCopy.Location = New System.Drawing.Point(0, 15)
        Me.vsvlistOrdersCopy.MaxID = CType(0, Long)
        Me.vsvlistOrdersCopy.MaxIdColumnIndex = 0
        Me.vsvlistOrdersCopy.MaxIdColumnName = Nothing
        Me.vsvlistOrdersCopy.Name = StringTable.OrdersListCopyName()
        CType(Me.vsvlistOrdersCopy.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.vsvlistOrdersCopy.OverriddeFont = Nothing
        Me.vsvlistOrdersCopy.RetainListViewEvenAfterClosingForm = False
        Me.vsvlistOrdersCopy.RowIndexOfTotals = -1
        Me.vsvlistOrdersCopy.SaveCheckBoxColumn = False
        Me.vsvlistOrdersCopy.ScreenId = StringTable.OrdersListCopyScreenId()
        Me.vsvlistOrdersCopy.SecurityInfo = Nothing
        Me.vsvlistOrdersCopy.ShowCommandMenuOnRightClick = True
        Me.vsvlistOrdersCopy.ShowContextMenu = True
        Me.vsvlistOrdersCopy.ShowGetColumnsWidth = False
        Me.vsvlistOrdersCopy.ShowGroups = False
        Me.vsvlistOrdersCopy.ShowListviewColorSetting = False
        Me.vsvlistOrdersCopy.ShowSaveSettings = True
        Me.vsvlistOrdersCopy.ShowSaveToTextFile = True
        Me.vsvlistOrdersCopy.ShowSelectColumns = True
        Me.vsvlistOrdersCopy.Size = New System.Drawing.Size(987, 369)
        Me.vsvlistOrdersCopy.stopFlicker = False
        Me.vsvlistOrdersCopy.TabIndex = 3
        Me.vsvlistOrdersCopy.Title = StringTable.EmptyValue()
        Me.vsvlistOrdersCopy.TotalIncluded = False
        Me.vsvlistOrdersCopy.UseCompatibleStateImageBehavior = False
        Me.vsvlistOrdersCopy.UseFiltering = True
        Me.vsvlistOrdersCopy.UseHotItem = True
        Me.vsvlistOrdersCopy.UseTranslucentHotItem = True
        Me.vsvlistOrdersCopy.View = System.Windows.Forms.View.Details
        Me.vsvlistOrdersCopy.VirtualMode = True
        '
        'cmppnlconnection
        '
        Me.cmppnlconnection.BackColor = System.Drawing.SystemColors.Control
        Me.cmppnlconnection.Controls.Add(Me.cmplblfrmheader)
        Me.cmppnlconnection.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmppnlconnection.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnlconnection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnlconnection.Location = New System.Drawing.Point(0, 0)
        Me.cmppnlconnection.Name = StringTable.HeaderPanelName()
        Me.cmppnlconnection.Size = New System.Drawing.Size(987, 15)
        Me.cmppnlconnection.SkipBackColorOverride = False
        Me.cmppnlconnection.SkipForeColorOverride = False
        Me.cmppnlconnection.TabIndex = 14
        Me.cmppnlconnection.Visible = False
        '
        'cmplblfrmheader
        '
        Me.cmplblfrmheader.AutoSize = True
        Me.cmplblfrmheader.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmplblfrmheader.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmplblfrmheader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmplblfrmheader.Location = New System.Drawing.Point(841, 0)
        Me.cmplblfrmheader.Name = StringTable.FormHeaderLabelName()
        Me.cmplblfrmheader.Size = New System.Drawing.Size(146, 13)
        Me.cmplblfrmheader.TabIndex = 0
        Me.cmplblfrmheader.Text = StringTable.FormHeaderLabelText()
        '
        'sptrsubdetail
        '
        Me.sptrsubdetail.BackColor = System.Drawing.SystemColors.GrayText
        Me.sptrsubdetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sptrsubdetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.sptrsubdetail.Location = New System.Drawing.Point(0, 126)
        Me.sptrsubdetail.Name = StringTable.SplitterName()
        Me.sptrsubdetail.Size = New System.Drawing.Size(987, 5)
        Me.sptrsubdetail.TabIndex = 13
        Me.sptrsubdetail.TabStop = False
        '
        'cmppnlquicksearchListContainer
        '
        Me.cmppnlquicksearchListContainer.BackColor = System.Drawing.SystemColors.Control
        Me.cmppnlquicksearchListContainer.Controls.Add(Me.vsvlistOrders)
        Me.cmppnlquicksearchListContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmppnlquicksearchListContainer.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmppnlquicksearchListContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmppnlquicksearchListContainer.Location = New System.Drawing.Point(0, 25)
        Me.cmppnlquicksearchListContainer.Name = StringTable.ListContainerPanelName()
        Me.cmppnlquicksearchListContainer.Size = New System.Drawing.Size(987, 101)
        Me.cmppnlquicksearchListContainer.SkipBackColorOverride = False
        Me.cmppnlquicksearchListContainer.SkipForeColorOverride = False
        Me.cmppnlquicksearchListContainer.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.Label7.Name = StringTable.Label7Name()
        Me.Label7.Size = New System.Drawing.Size(4, 17)
        '
        'lblLTPOrder
        '
        Me.lblLTPOrder.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblLTPOrder.Name = StringTable.LtpLabelName()
        Me.lblLTPOrder.Size = New System.Drawing.Size(4, 17)
        '
        'lblconnectionOrder
        '
        Me.lblconnectionOrder.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblconnectionOrder.Name = StringTable.ConnectionLabelName()
        Me.lblconnectionOrder.Size = New System.Drawing.Size(4, 17)
        '
        'lblSymbolOrder
        '
        Me.lblSymbolOrder.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblSymbolOrder.Name = StringTable.SymbolLabelName()
        Me.lblSymbolOrder.Size = New System.Drawing.Size(4, 17)
        '
        'lblPercentChange
        '
        Me.lblPercentChange.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblPercentChange.Name = StringTable.PercentChangeLabelName()
        Me.lblPercentChange.Size = New System.Drawing.Size(4, 17)
        '
        'frmListOrders
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 537)
        Me.Controls.Add(Me.cmppnllistfilter)
        Me.Controls.Add(Me.cmppnlquicksearchConntainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.IS_OpenInTab = False
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.MyText = StringTable.FormTitle()
        Me.Name = StringTable.FormName()
        Me.ShowInTaskbar = False
        Me.Tag = CType(1, Object)
        Me.Text = StringTable.FormTitle()
        Me.Controls.SetChildIndex(Me.cmppnlquicksearchConntainer, 0)
        Me.Controls.SetChildIndex(Me.cmppnllistfilter, 0)
        Me.cmppnllistfilter.ResumeLayout(False)
        Me.cmppnllistfilter.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.cmppnlquicksearch.ResumeLayout(False)
        Me.cmppnlquicksearch.PerformLayout()
        CType(Me.vsvlistOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmppnlquicksearchConntainer.ResumeLayout(False)
        Me.cmppnllist.ResumeLayout(False)
        CType(Me.vsvlistOrdersCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmppnlconnection.ResumeLayout(False)
        Me.cmppnlconnection.PerformLayout()
        Me.cmppnlquicksearchListContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmpaccntdetails As SearchControl.SearchControl
    Friend WithEvents cmpbtndelete As GUI.cmpButton
    Friend WithEvents cmpbtndown As GUI.cmpButton
    Friend WithEvents cmpbtninsert As GUI.cmpButton
    Friend WithEvents cmpbtnmakeentry As GUI.cmpButton
    Friend WithEvents cmpbtnmodify As GUI.cmpButton
    Friend WithEvents cmpbtnquicksearch As GUI.cmpButton
    Friend WithEvents cmpbtnskiplogin As GUI.cmpButton
    Friend WithEvents cmpbtnUp As GUI.cmpButton
    Friend WithEvents cmplbl As GUI.cmpLabel
    Friend WithEvents cmplbl2 As GUI.cmpLabel
    Friend WithEvents cmplbl3 As GUI.cmpLabel
    Friend WithEvents cmplblcombomarket As GUI.cmpCombobox
    Friend WithEvents cmplblcombosubtype As GUI.cmpCombobox
    Friend WithEvents cmplblcombotranstype As GUI.cmpLabel
    Friend WithEvents cmplblfrmheader As System.Windows.Forms.Label
    Friend WithEvents cmplbllblsugam As GUI.cmpLabel
    Friend WithEvents cmplblquicksearch As GUI.cmpLabel
    Friend WithEvents cmplblquicksearchline As System.Windows.Forms.Label
    Friend WithEvents cmplbltextsugam As GUI.cmpTextbox
    Friend WithEvents cmplblxchange As GUI.cmpCheckbox
    Friend WithEvents cmplblxchangecombo As GUI.cmpCheckbox
    Friend WithEvents cmppnlconnection As GUI.cmpPanel
    Friend WithEvents cmppnllist As GUI.cmpPanel
    Friend WithEvents cmppnllistfilter As GUI.cmpPanel
    Friend WithEvents cmppnlquicksearch As GUI.cmpPanel
    Friend WithEvents cmppnlquicksearchConntainer As GUI.cmpPanel
    Friend WithEvents cmppnlquicksearchListContainer As GUI.cmpPanel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblconnectionOrder As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLTPOrder As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPercentChange As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSymbolOrder As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sptrsubdetail As System.Windows.Forms.Splitter
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents vsvlistOrders As InheritedList.InheritedVirtualListfast
    Friend WithEvents vsvlistOrdersCopy As InheritedList.InheritedVirtualListfast
End Class
