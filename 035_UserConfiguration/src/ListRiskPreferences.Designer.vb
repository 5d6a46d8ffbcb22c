Partial Class ListRiskPreferences

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents ctlRPSearchControl As SearchControl.SearchControl
    Friend WithEvents cboURPProduct As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents mnuContextAdd As System.Windows.Forms.ContextMenu
    Friend WithEvents mntContextUserDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mntContextUserGroup As System.Windows.Forms.MenuItem
    Friend WithEvents mntContextSecurity As System.Windows.Forms.MenuItem
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlRiskPreferences As GUI.cmpPanel
    Friend WithEvents ctlRiskPreferences As RiskPreferences

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuContextAdd = New System.Windows.Forms.ContextMenu()
        Me.mntContextUserDetail = New System.Windows.Forms.MenuItem()
        Me.mntContextSecurity = New System.Windows.Forms.MenuItem()
        Me.mntContextUserGroup = New System.Windows.Forms.MenuItem()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.cboURPProduct = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.ctlRPSearchControl = New SearchControl.SearchControl()
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlRiskPreferences = New GUI.cmpPanel(Me.components)
        Me.ctlRiskPreferences = New RiskPreferences()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlRiskPreferences.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuContextAdd
        '
        Me.mnuContextAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntContextUserDetail, Me.mntContextSecurity})
        '
        'mntContextUserDetail
        '
        Me.mntContextUserDetail.Index = 0
        Me.mntContextUserDetail.Text = ""
        '
        'mntContextSecurity
        '
        Me.mntContextSecurity.Index = 1
        Me.mntContextSecurity.Text = ""
        '
        'mntContextUserGroup
        '
        Me.mntContextUserGroup.Index = -1
        Me.mntContextUserGroup.Text = ""
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.cboURPProduct)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.ctlRPSearchControl)
        Me.pnlSearch.Controls.Add(Me.Panel1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(264, 440)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 8
        '
        'cboURPProduct
        '
        Me.cboURPProduct.BackColor = System.Drawing.Color.White
        Me.cboURPProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboURPProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboURPProduct.Font = New System.Drawing.Font("", 8.25!)
        Me.cboURPProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboURPProduct.IS_ReadOnly = False
        Me.cboURPProduct.Location = New System.Drawing.Point(81, 73)
        Me.cboURPProduct.Name = "cboURPProduct"
        Me.cboURPProduct.Size = New System.Drawing.Size(162, 21)
        Me.cboURPProduct.TabIndex = 12
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(10, 77)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 11
        Me.lblSegment.Text = ""
        '
        'ctlRPSearchControl
        '
        Me.ctlRPSearchControl.Account = ""
        Me.ctlRPSearchControl.Aggregate = False
        Me.ctlRPSearchControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlRPSearchControl.DisableBuyIntra = True
        Me.ctlRPSearchControl.DisableFields = True
        Me.ctlRPSearchControl.Font = New System.Drawing.Font("", 8.25!)
        Me.ctlRPSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRPSearchControl.Group = True
        Me.ctlRPSearchControl.Individual = False
        Me.ctlRPSearchControl.Location = New System.Drawing.Point(3, 14)
        Me.ctlRPSearchControl.LoginDetails = Nothing
        Me.ctlRPSearchControl.Name = "ctlRPSearchControl"
        Me.ctlRPSearchControl.SelectedAccount = ""
        Me.ctlRPSearchControl.SelectedBuySell = ""
        Me.ctlRPSearchControl.SelectedDisplayExpiryDate = ""
        Me.ctlRPSearchControl.SelectedDisplayStrikePrice = ""
        Me.ctlRPSearchControl.selectedExchange = ""
        Me.ctlRPSearchControl.SelectedExchangeId = ""
        Me.ctlRPSearchControl.SelectedId = ""
        Me.ctlRPSearchControl.SelectedInstrumentName = ""
        Me.ctlRPSearchControl.selectedMarket = ""
        Me.ctlRPSearchControl.SelectedMarketId = ""
        Me.ctlRPSearchControl.SelectedOptionType = ""
        Me.ctlRPSearchControl.selectedProduct = ""
        Me.ctlRPSearchControl.SelectedProductId = ""
        Me.ctlRPSearchControl.selectedSegment = ""
        Me.ctlRPSearchControl.SelectedSegmentId = ""
        Me.ctlRPSearchControl.SelectedSeries = ""
        Me.ctlRPSearchControl.SelectedSymbol = ""
        Me.ctlRPSearchControl.ShowAccount = True
        Me.ctlRPSearchControl.ShowAggregate = False
        Me.ctlRPSearchControl.ShowAggregate_PaymentForm = False
        Me.ctlRPSearchControl.ShowBackOfficeNProfile = True
        Me.ctlRPSearchControl.ShowBuySell = False
        Me.ctlRPSearchControl.ShowDeliverySegments = False
        Me.ctlRPSearchControl.ShowExchange = True
        Me.ctlRPSearchControl.ShowExpiryDate = False
        Me.ctlRPSearchControl.ShowExpiryDate_PaymentForm = False
        Me.ctlRPSearchControl.ShowId = False
        Me.ctlRPSearchControl.ShowInstrumentType = False
        Me.ctlRPSearchControl.ShowIntraDay = False
        Me.ctlRPSearchControl.ShowIntraDayBuySell = True
        Me.ctlRPSearchControl.ShowIntraDayBuySell_PaymentForm = True
        Me.ctlRPSearchControl.ShowMarket = True
        Me.ctlRPSearchControl.ShowOptionType = False
        Me.ctlRPSearchControl.ShowOptionType_PaymentForm = False
        Me.ctlRPSearchControl.ShowProduct = False
        Me.ctlRPSearchControl.ShowProfile = True
        Me.ctlRPSearchControl.ShowSegment = False
        Me.ctlRPSearchControl.ShowSeries = False
        Me.ctlRPSearchControl.ShowStrikePrice = True
        Me.ctlRPSearchControl.ShowStrikePrice_PaymentForm = True
        Me.ctlRPSearchControl.ShowSymbol = False
        Me.ctlRPSearchControl.ShowUserTypeSelection = False
        Me.ctlRPSearchControl.Size = New System.Drawing.Size(248, 242)
        Me.ctlRPSearchControl.SkipOverride = False
        Me.ctlRPSearchControl.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 266)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 67)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.SkipForeColorOverride = False
        Me.Panel1.TabIndex = 9
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(92, 36)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(92, 8)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(169, 36)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = ""
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(17, 8)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 24)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(169, 8)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(64, 24)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = ""
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(264, 415)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = ""
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(392, 25)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlRiskPreferences
        '
        Me.pnlRiskPreferences.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRiskPreferences.Controls.Add(Me.ctlRiskPreferences)
        Me.pnlRiskPreferences.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRiskPreferences.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRiskPreferences.Location = New System.Drawing.Point(264, 0)
        Me.pnlRiskPreferences.Name = "pnlRiskPreferences"
        Me.pnlRiskPreferences.Size = New System.Drawing.Size(392, 415)
        Me.pnlRiskPreferences.SkipBackColorOverride = False
        Me.pnlRiskPreferences.SkipForeColorOverride = False
        Me.pnlRiskPreferences.TabIndex = 9
        '
        'ctlRiskPreferences
        '
        Me.ctlRiskPreferences.AutoScroll = True
        Me.ctlRiskPreferences.BackColor = System.Drawing.SystemColors.Window
        Me.ctlRiskPreferences.CallingForm = Nothing
        Me.ctlRiskPreferences.Font = New System.Drawing.Font("", 8.25!)
        Me.ctlRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRiskPreferences.GetCallerName = Nothing
        Me.ctlRiskPreferences.Id = -1L
        Me.ctlRiskPreferences.IsMdiChild = False
        Me.ctlRiskPreferences.Level = 0
        Me.ctlRiskPreferences.ListRiskPreferences = Nothing
        Me.ctlRiskPreferences.Location = New System.Drawing.Point(2, 3)
        Me.ctlRiskPreferences.Name = "ctlRiskPreferences"
        Me.ctlRiskPreferences.ProfileId = Nothing
        Me.ctlRiskPreferences.ProfileName = Nothing
        Me.ctlRiskPreferences.ProfileVisible = False
        Me.ctlRiskPreferences.Size = New System.Drawing.Size(731, 412)
        Me.ctlRiskPreferences.SkipOverride = False
        Me.ctlRiskPreferences.TabIndex = 0
        Me.ctlRiskPreferences.UseAcceptButton = True
        Me.ctlRiskPreferences.UseCancelButton = True
        '
        'ListRiskPreferences
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlRiskPreferences)
        Me.Controls.Add(Me.pnlSearch)
        Me.Font = New System.Drawing.Font("", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ListRiskPreferences"
        Me.Size = New System.Drawing.Size(656, 440)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlRiskPreferences.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
