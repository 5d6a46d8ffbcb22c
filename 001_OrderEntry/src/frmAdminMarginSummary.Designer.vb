Partial Class frmAdminMarginSummary
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents txtUSID As GUI.cmpTextbox
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboDepositLevel As GUI.cmpCombobox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents btnSquareOffAll As GUI.cmpButton
    Friend WithEvents btnCancelAll As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblDepositLevel As GUI.cmpLabel
    Friend WithEvents chkIntraday As System.Windows.Forms.CheckBox
    Friend WithEvents lblexch As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblmkt As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblseg As GUI.cmpLabel
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents cboCategory As GUI.cmpCombobox
    Friend WithEvents cboMTMPFilterType As GUI.cmpCombobox
    Friend WithEvents txtMTMPFilterTypeValue As GUI.cmpTextbox
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents ctlDetailInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtMaxRange As GUI.cmpTextbox
    Friend WithEvents txtMinRange As GUI.cmpTextbox
    Friend WithEvents chkrange As System.Windows.Forms.CheckBox
    Friend WithEvents chkbuyoption As System.Windows.Forms.CheckBox
    Friend WithEvents grpM2MFilter As GUI.cmpGroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtUSID = New GUI.cmpTextbox(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.ctlUSBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.grpM2MFilter = New GUI.cmpGroupBox(Me.components)
        Me.chkbuyoption = New System.Windows.Forms.CheckBox()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtMaxRange = New GUI.cmpTextbox(Me.components)
        Me.txtMinRange = New GUI.cmpTextbox(Me.components)
        Me.chkrange = New System.Windows.Forms.CheckBox()
        Me.cboMTMPFilterType = New GUI.cmpCombobox(Me.components)
        Me.txtMTMPFilterTypeValue = New GUI.cmpTextbox(Me.components)
        Me.cboCategory = New GUI.cmpCombobox(Me.components)
        Me.lblseg = New GUI.cmpLabel(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.lblmkt = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblexch = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.chkIntraday = New System.Windows.Forms.CheckBox()
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnSquareOff = New GUI.cmpButton(Me.components)
        Me.btnSquareOffAll = New GUI.cmpButton(Me.components)
        Me.btnCancelAll = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.cboDepositLevel = New GUI.cmpCombobox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnResetFilters = New GUI.cmpButton(Me.components)
        Me.lblDepositLevel = New GUI.cmpLabel(Me.components)
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.ctlDetailInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlSearch.SuspendLayout()
        Me.grpM2MFilter.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlDetailInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUSID
        '
        Me.txtUSID.BackColor = System.Drawing.Color.White
        Me.txtUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSID.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.txtUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSID.Location = New System.Drawing.Point(122, 261)
        Me.txtUSID.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.txtUSID.Size = New System.Drawing.Size(64, 20)
        Me.txtUSID.TabIndex = 7
        Me.txtUSID.Visible = False
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.chkAutoRefresh)
        Me.pnlSearch.Controls.Add(Me.ctlUSBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.lblBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.grpM2MFilter)
        Me.pnlSearch.Controls.Add(Me.cboCategory)
        Me.pnlSearch.Controls.Add(Me.lblseg)
        Me.pnlSearch.Controls.Add(Me.cboSegment)
        Me.pnlSearch.Controls.Add(Me.lblmkt)
        Me.pnlSearch.Controls.Add(Me.cboMarket)
        Me.pnlSearch.Controls.Add(Me.lblexch)
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.chkIntraday)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.btnSquareOff)
        Me.pnlSearch.Controls.Add(Me.btnSquareOffAll)
        Me.pnlSearch.Controls.Add(Me.btnCancelAll)
        Me.pnlSearch.Controls.Add(Me.btnCancel)
        Me.pnlSearch.Controls.Add(Me.cboDepositLevel)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.btnResetFilters)
        Me.pnlSearch.Controls.Add(Me.txtUSID)
        Me.pnlSearch.Controls.Add(Me.lblDepositLevel)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.pnlSearch.Size = New System.Drawing.Size(208, 366)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkAutoRefresh.Location = New System.Drawing.Point(12, 243)
        Me.chkAutoRefresh.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.chkAutoRefresh.Size = New System.Drawing.Size(102, 18)
        Me.chkAutoRefresh.TabIndex = 5
        Me.chkAutoRefresh.Text = "Auto Refresh"
        '
        'ctlUSBackOfficeId
        '
        Me.ctlUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUSBackOfficeId.CheckInstrumentFlag = False
        Me.ctlUSBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlUSBackOfficeId.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.ctlUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUSBackOfficeId.Location = New System.Drawing.Point(104, 97)
        Me.ctlUSBackOfficeId.LoginDetails = Nothing
        Me.ctlUSBackOfficeId.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.ctlUSBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlUSBackOfficeId.ShowAccountPrefix = False
        Me.ctlUSBackOfficeId.Size = New System.Drawing.Size(104, 21)
        Me.ctlUSBackOfficeId.SkipOverride = False
        Me.ctlUSBackOfficeId.TabIndex = 20
        Me.ctlUSBackOfficeId.UserId = 0
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(4, 97)
        Me.lblBackOfficeId.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.lblBackOfficeId.Size = New System.Drawing.Size(75, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 5
        Me.lblBackOfficeId.Text = "Back Office Id"
        '
        'grpM2MFilter
        '
        Me.grpM2MFilter.BackColor = System.Drawing.SystemColors.Control
        Me.grpM2MFilter.Controls.Add(Me.chkbuyoption)
        Me.grpM2MFilter.Controls.Add(Me.CmpLabel1)
        Me.grpM2MFilter.Controls.Add(Me.txtMaxRange)
        Me.grpM2MFilter.Controls.Add(Me.txtMinRange)
        Me.grpM2MFilter.Controls.Add(Me.chkrange)
        Me.grpM2MFilter.Controls.Add(Me.cboMTMPFilterType)
        Me.grpM2MFilter.Controls.Add(Me.txtMTMPFilterTypeValue)
        Me.grpM2MFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpM2MFilter.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.grpM2MFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpM2MFilter.Location = New System.Drawing.Point(0, 118)
        Me.grpM2MFilter.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.grpM2MFilter.Size = New System.Drawing.Size(208, 119)
        Me.grpM2MFilter.SkipBackColorOverride = False
        Me.grpM2MFilter.SkipFontOverride = False
        Me.grpM2MFilter.SkipForeColorOverride = False
        Me.grpM2MFilter.TabIndex = 4
        Me.grpM2MFilter.TabStop = False
        Me.grpM2MFilter.Text = "Advanced Filters"
        '
        'chkbuyoption
        '
        Me.chkbuyoption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkbuyoption.Location = New System.Drawing.Point(7, 78)
        Me.chkbuyoption.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.chkbuyoption.Size = New System.Drawing.Size(189, 35)
        Me.chkbuyoption.TabIndex = 6
        Me.chkbuyoption.Text = "Exclude Buy Option (MTM On Close LTP)"
        Me.chkbuyoption.Visible = False
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(139, 27)
        Me.CmpLabel1.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.CmpLabel1.Size = New System.Drawing.Size(10, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 39
        Me.CmpLabel1.Text = "-"
        '
        'txtMaxRange
        '
        Me.txtMaxRange.BackColor = System.Drawing.Color.White
        Me.txtMaxRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxRange.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.txtMaxRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxRange.Location = New System.Drawing.Point(152, 25)
        Me.txtMaxRange.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.txtMaxRange.Size = New System.Drawing.Size(50, 20)
        Me.txtMaxRange.TabIndex = 3
        '
        'txtMinRange
        '
        Me.txtMinRange.BackColor = System.Drawing.Color.White
        Me.txtMinRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinRange.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.txtMinRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMinRange.Location = New System.Drawing.Point(85, 25)
        Me.txtMinRange.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.txtMinRange.Size = New System.Drawing.Size(50, 20)
        Me.txtMinRange.TabIndex = 2
        '
        'chkrange
        '
        Me.chkrange.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkrange.Location = New System.Drawing.Point(4, 25)
        Me.chkrange.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.chkrange.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkrange.Size = New System.Drawing.Size(76, 18)
        Me.chkrange.TabIndex = 1
        Me.chkrange.Text = "Range"
        '
        'cboMTMPFilterType
        '
        Me.cboMTMPFilterType.BackColor = System.Drawing.Color.White
        Me.cboMTMPFilterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMTMPFilterType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMTMPFilterType.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboMTMPFilterType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMTMPFilterType.IS_ReadOnly = False
        Me.cboMTMPFilterType.Items.AddRange(New Object() {Global.Utilities.UtilGen.GetNonDisplayString, Global.Utilities.UtilGen.GetDisplayString, Global.Utilities.UtilGen.GetShortDisplayString})
        Me.cboMTMPFilterType.Location = New System.Drawing.Point(2, 49)
        Me.cboMTMPFilterType.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboMTMPFilterType.Size = New System.Drawing.Size(96, 21)
        Me.cboMTMPFilterType.TabIndex = 4
        '
        'txtMTMPFilterTypeValue
        '
        Me.txtMTMPFilterTypeValue.BackColor = System.Drawing.Color.White
        Me.txtMTMPFilterTypeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMTMPFilterTypeValue.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.txtMTMPFilterTypeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMTMPFilterTypeValue.Location = New System.Drawing.Point(98, 49)
        Me.txtMTMPFilterTypeValue.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.txtMTMPFilterTypeValue.Size = New System.Drawing.Size(104, 20)
        Me.txtMTMPFilterTypeValue.TabIndex = 5
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.Color.White
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCategory.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCategory.IS_ReadOnly = False
        Me.cboCategory.ItemHeight = 13
        Me.cboCategory.Location = New System.Drawing.Point(104, 7)
        Me.cboCategory.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboCategory.Size = New System.Drawing.Size(104, 21)
        Me.cboCategory.TabIndex = 0
        '
        'lblseg
        '
        Me.lblseg.AutoSize = True
        Me.lblseg.BackColor = System.Drawing.SystemColors.Control
        Me.lblseg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblseg.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.lblseg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblseg.Location = New System.Drawing.Point(4, 74)
        Me.lblseg.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.lblseg.Size = New System.Drawing.Size(49, 13)
        Me.lblseg.SkipBackColorOverride = False
        Me.lblseg.SkipFontOverride = False
        Me.lblseg.SkipForeColorOverride = False
        Me.lblseg.TabIndex = 38
        Me.lblseg.Text = "Segment"
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSegment.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.IS_ReadOnly = False
        Me.cboSegment.Location = New System.Drawing.Point(104, 74)
        Me.cboSegment.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboSegment.Size = New System.Drawing.Size(104, 21)
        Me.cboSegment.TabIndex = 3
        '
        'lblmkt
        '
        Me.lblmkt.AutoSize = True
        Me.lblmkt.BackColor = System.Drawing.SystemColors.Control
        Me.lblmkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmkt.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.lblmkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmkt.Location = New System.Drawing.Point(4, 52)
        Me.lblmkt.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.lblmkt.Size = New System.Drawing.Size(40, 13)
        Me.lblmkt.SkipBackColorOverride = False
        Me.lblmkt.SkipFontOverride = False
        Me.lblmkt.SkipForeColorOverride = False
        Me.lblmkt.TabIndex = 36
        Me.lblmkt.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.ItemHeight = 13
        Me.cboMarket.Location = New System.Drawing.Point(104, 52)
        Me.cboMarket.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboMarket.Size = New System.Drawing.Size(104, 21)
        Me.cboMarket.TabIndex = 2
        '
        'lblexch
        '
        Me.lblexch.AutoSize = True
        Me.lblexch.BackColor = System.Drawing.SystemColors.Control
        Me.lblexch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblexch.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.lblexch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblexch.Location = New System.Drawing.Point(4, 30)
        Me.lblexch.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.lblexch.Size = New System.Drawing.Size(55, 13)
        Me.lblexch.SkipBackColorOverride = False
        Me.lblexch.SkipFontOverride = False
        Me.lblexch.SkipForeColorOverride = False
        Me.lblexch.TabIndex = 34
        Me.lblexch.Text = "Exchange"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.ItemHeight = 13
        Me.cboExchange.Location = New System.Drawing.Point(104, 30)
        Me.cboExchange.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboExchange.Size = New System.Drawing.Size(104, 21)
        Me.cboExchange.TabIndex = 1
        '
        'chkIntraday
        '
        Me.chkIntraday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkIntraday.Location = New System.Drawing.Point(122, 245)
        Me.chkIntraday.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.chkIntraday.Size = New System.Drawing.Size(86, 16)
        Me.chkIntraday.TabIndex = 6
        Me.chkIntraday.Text = "Intraday"
        Me.chkIntraday.Visible = False
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(108, 283)
        Me.btnClose.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(88, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close Search"
        '
        'btnSquareOff
        '
        Me.btnSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOff.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOff.Location = New System.Drawing.Point(108, 311)
        Me.btnSquareOff.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnSquareOff.OverrideForeColor = False
        Me.btnSquareOff.Size = New System.Drawing.Size(88, 24)
        Me.btnSquareOff.TabIndex = 11
        Me.btnSquareOff.Text = "Square Off"
        Me.btnSquareOff.Visible = False
        '
        'btnSquareOffAll
        '
        Me.btnSquareOffAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOffAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOffAll.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOffAll.Location = New System.Drawing.Point(108, 339)
        Me.btnSquareOffAll.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnSquareOffAll.OverrideForeColor = False
        Me.btnSquareOffAll.Size = New System.Drawing.Size(88, 24)
        Me.btnSquareOffAll.TabIndex = 13
        Me.btnSquareOffAll.Text = "Square Off All"
        Me.btnSquareOffAll.Visible = False
        '
        'btnCancelAll
        '
        Me.btnCancelAll.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelAll.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelAll.Location = New System.Drawing.Point(12, 339)
        Me.btnCancelAll.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnCancelAll.OverrideForeColor = False
        Me.btnCancelAll.Size = New System.Drawing.Size(88, 24)
        Me.btnCancelAll.TabIndex = 12
        Me.btnCancelAll.Tag = UserAction.Cancel_All
        Me.btnCancelAll.Text = "Cancel All"
        Me.btnCancelAll.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(12, 311)
        Me.btnCancel.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'cboDepositLevel
        '
        Me.cboDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDepositLevel.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.cboDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDepositLevel.IS_ReadOnly = False
        Me.cboDepositLevel.ItemHeight = 13
        Me.cboDepositLevel.Location = New System.Drawing.Point(104, 7)
        Me.cboDepositLevel.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.cboDepositLevel.Size = New System.Drawing.Size(104, 21)
        Me.cboDepositLevel.TabIndex = 3
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(12, 283)
        Me.btnFind.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(88, 24)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "Refresh"
        '
        'btnResetFilters
        '
        Me.btnResetFilters.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilters.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnResetFilters.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilters.Location = New System.Drawing.Point(12, 310)
        Me.btnResetFilters.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.btnResetFilters.OverrideForeColor = False
        Me.btnResetFilters.Size = New System.Drawing.Size(88, 24)
        Me.btnResetFilters.TabIndex = 8
        Me.btnResetFilters.Text = "Reset Filters"
        '
        'lblDepositLevel
        '
        Me.lblDepositLevel.AutoSize = True
        Me.lblDepositLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevel.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 8.25!)
        Me.lblDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevel.Location = New System.Drawing.Point(4, 7)
        Me.lblDepositLevel.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.lblDepositLevel.Size = New System.Drawing.Size(49, 13)
        Me.lblDepositLevel.SkipBackColorOverride = False
        Me.lblDepositLevel.SkipFontOverride = False
        Me.lblDepositLevel.SkipForeColorOverride = False
        Me.lblDepositLevel.TabIndex = 17
        Me.lblDepositLevel.Text = "Category"
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 2000
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(208, 0)
        Me.SplitContainer1.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ctlInheritedList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ctlDetailInheritedList)
        Me.SplitContainer1.Size = New System.Drawing.Size(768, 366)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 67
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = True
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MaxID = 0
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Global.Utilities.UtilGen.GetNonDisplayString
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowImagesOnSubItems = True
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(768, 310)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 71
        Me.ctlInheritedList.Title = "Position Summary"
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseFiltering = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'ctlDetailInheritedList
        '
        Me.ctlDetailInheritedList.AllowColumnReorder = True
        Me.ctlDetailInheritedList.AllowTextFileSaveOption = False
        Me.ctlDetailInheritedList.AutoAdjustSize = False
        Me.ctlDetailInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlDetailInheritedList.CheckBoxes = False
        Me.ctlDetailInheritedList.ColumnsChanged = True
        Me.ctlDetailInheritedList.ControlIndex = CType(2, Short)
        Me.ctlDetailInheritedList.DisableRightClick = False
        Me.ctlDetailInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDetailInheritedList.FetchNSaveToZALRORO = False
        Me.ctlDetailInheritedList.Font = New System.Drawing.Font(Global.Utilities.UtilGen.GetFontName, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlDetailInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlDetailInheritedList.FullRowSelect = True
        Me.ctlDetailInheritedList.HideSelection = False
        Me.ctlDetailInheritedList.IsCollapsed = False
        Me.ctlDetailInheritedList.IsSkipOverrideBackColor = False
        Me.ctlDetailInheritedList.IsSkipOverrideFont = False
        Me.ctlDetailInheritedList.IsSkipOverrideForeColor = False
        Me.ctlDetailInheritedList.IsTotalIncluded = False
        Me.ctlDetailInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlDetailInheritedList.MaxID = 0
        Me.ctlDetailInheritedList.MaxIdColumnIndex = 0
        Me.ctlDetailInheritedList.MaxIdColumnName = Nothing
        Me.ctlDetailInheritedList.MultiSelect = False
        Me.ctlDetailInheritedList.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.ctlDetailInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlDetailInheritedList.OverriddeFont = Nothing
        Me.ctlDetailInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlDetailInheritedList.RowIndexOfTotals = -1
        Me.ctlDetailInheritedList.SaveCheckBoxColumn = False
        Me.ctlDetailInheritedList.ScreenId = Global.Utilities.UtilGen.GetNonDisplayString
        Me.ctlDetailInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlDetailInheritedList.ShowContextMenu = True
        Me.ctlDetailInheritedList.ShowGetColumnsWidth = False
        Me.ctlDetailInheritedList.ShowGroups = False
        Me.ctlDetailInheritedList.ShowImagesOnSubItems = True
        Me.ctlDetailInheritedList.ShowListviewColorSetting = False
        Me.ctlDetailInheritedList.ShowSaveSettings = True
        Me.ctlDetailInheritedList.ShowSaveToTextFile = True
        Me.ctlDetailInheritedList.ShowSelectColumns = True
        Me.ctlDetailInheritedList.Size = New System.Drawing.Size(768, 52)
        Me.ctlDetailInheritedList.stopFlicker = False
        Me.ctlDetailInheritedList.TabIndex = 74
        Me.ctlDetailInheritedList.Title = "Open Positions"
        Me.ctlDetailInheritedList.TotalIncluded = False
        Me.ctlDetailInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlDetailInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlDetailInheritedList.VirtualMode = True
        Me.ctlDetailInheritedList.Visible = False
        '
        'frmAdminMarginSummary
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(976, 388)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.IS_MWLinked = False
        Me.MyText = "Position Summary"
        Me.Name = Global.Utilities.UtilGen.GetNonDisplayString
        Me.Text = "Position Summary"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.grpM2MFilter.ResumeLayout(False)
        Me.grpM2MFilter.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlDetailInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
