Imports Constants.ListRightLimits

Partial Class ListRightLimits
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents cboProduct As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents mnuContextAdd As System.Windows.Forms.ContextMenu
    Friend WithEvents mntContextUserDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mntContextUserGroup As System.Windows.Forms.MenuItem
    Friend WithEvents mntContextSecurity As System.Windows.Forms.MenuItem
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents ctlLimitsSearchControl As SearchControl.SearchControl
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents pnlRightLimits As GUI.cmpPanel
    Friend WithEvents ctlRightsLimits As RightsLimits
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents Panel1 As GUI.cmpPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuContextAdd = New System.Windows.Forms.ContextMenu()
        Me.mntContextUserDetail = New System.Windows.Forms.MenuItem()
        Me.mntContextSecurity = New System.Windows.Forms.MenuItem()
        Me.mntContextUserGroup = New System.Windows.Forms.MenuItem()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.cboProduct = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.ctlLimitsSearchControl = New SearchControl.SearchControl()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlRightLimits = New GUI.cmpPanel(Me.components)
        Me.ctlRightsLimits = New RightsLimits()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlRightLimits.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuContextAdd
        '
        Me.mnuContextAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntContextUserDetail, Me.mntContextSecurity})
        '
        'mntContextUserDetail
        '
        Me.mntContextUserDetail.Index = 0
        Me.mntContextUserDetail.Text = MessageConstants.MENUITEM_USER_DETAILS
        '
        'mntContextSecurity
        '
        Me.mntContextSecurity.Index = 1
        Me.mntContextSecurity.Text = MessageConstants.MENUITEM_SECURITY
        '
        'mntContextUserGroup
        '
        Me.mntContextUserGroup.Index = -1
        Me.mntContextUserGroup.Text = MessageConstants.MENUITEM_USER_GROUP
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.cboProduct)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.Panel1)
        Me.pnlSearch.Controls.Add(Me.ctlLimitsSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(264, 440)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 8
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(77, 59)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(162, 21)
        Me.cboProduct.TabIndex = 16
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(6, 62)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(66, 39)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 15
        Me.lblSegment.Text = "Product Type :"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 317)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 57)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.SkipForeColorOverride = False
        Me.Panel1.TabIndex = 7
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(91, 29)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "&Delete"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(91, 1)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(168, 29)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Cancel"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(16, 1)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 24)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "&Refresh"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(168, 1)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(64, 24)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "&Edit"
        '
        'ctlLimitsSearchControl
        '
        Me.ctlLimitsSearchControl.Account = "All"
        Me.ctlLimitsSearchControl.Aggregate = False
        Me.ctlLimitsSearchControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlLimitsSearchControl.DisableBuyIntra = True
        Me.ctlLimitsSearchControl.DisableFields = True
        Me.ctlLimitsSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlLimitsSearchControl.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!)
        Me.ctlLimitsSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlLimitsSearchControl.Group = True
        Me.ctlLimitsSearchControl.Individual = False
        Me.ctlLimitsSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlLimitsSearchControl.LoginDetails = Nothing
        Me.ctlLimitsSearchControl.Name = "ctlLimitsSearchControl"
        Me.ctlLimitsSearchControl.SelectedAccount = "All"
        Me.ctlLimitsSearchControl.SelectedBuySell = "All"
        Me.ctlLimitsSearchControl.SelectedDisplayExpiryDate = "All"
        Me.ctlLimitsSearchControl.SelectedDisplayStrikePrice = "All"
        Me.ctlLimitsSearchControl.selectedExchange = "All"
        Me.ctlLimitsSearchControl.SelectedExchangeId = "All"
        Me.ctlLimitsSearchControl.SelectedId = "All"
        Me.ctlLimitsSearchControl.SelectedInstrumentName = "All"
        Me.ctlLimitsSearchControl.selectedMarket = "All"
        Me.ctlLimitsSearchControl.SelectedMarketId = "All"
        Me.ctlLimitsSearchControl.SelectedOptionType = "All"
        Me.ctlLimitsSearchControl.selectedProduct = "All"
        Me.ctlLimitsSearchControl.SelectedProductId = "All"
        Me.ctlLimitsSearchControl.selectedSegment = "All"
        Me.ctlLimitsSearchControl.SelectedSegmentId = "All"
        Me.ctlLimitsSearchControl.SelectedSeries = "All"
        Me.ctlLimitsSearchControl.SelectedSymbol = "All"
        Me.ctlLimitsSearchControl.ShowAccount = True
        Me.ctlLimitsSearchControl.ShowAggregate = False
        Me.ctlLimitsSearchControl.ShowBackOfficeNProfile = True
        Me.ctlLimitsSearchControl.ShowBuySell = True
        Me.ctlLimitsSearchControl.ShowExchange = True
        Me.ctlLimitsSearchControl.ShowExpiryDate = False
        Me.ctlLimitsSearchControl.ShowId = True
        Me.ctlLimitsSearchControl.ShowInstrumentType = True
        Me.ctlLimitsSearchControl.ShowIntraDay = True
        Me.ctlLimitsSearchControl.ShowIntraDayBuySell = False
        Me.ctlLimitsSearchControl.ShowOptionType = True
        Me.ctlLimitsSearchControl.ShowProduct = False
        Me.ctlLimitsSearchControl.ShowProfile = False
        Me.ctlLimitsSearchControl.ShowSegment = False
        Me.ctlLimitsSearchControl.ShowSeries = True
        Me.ctlLimitsSearchControl.ShowStrikePrice = True
        Me.ctlLimitsSearchControl.ShowSymbol = True
        Me.ctlLimitsSearchControl.ShowUserTypeSelection = False
        Me.ctlLimitsSearchControl.Size = New System.Drawing.Size(264, 317)
        Me.ctlLimitsSearchControl.SkipOverride = False
        Me.ctlLimitsSearchControl.TabIndex = 5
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
        Me.ctlInheritedList.Font = New System.Drawing.Font(FONT_TAHOMA, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(264, 415)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "All"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(763, 25)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = "All"
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlRightLimits
        '
        Me.pnlRightLimits.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRightLimits.Controls.Add(Me.ctlRightsLimits)
        Me.pnlRightLimits.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRightLimits.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRightLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRightLimits.Location = New System.Drawing.Point(264, 0)
        Me.pnlRightLimits.Name = "pnlRightLimits"
        Me.pnlRightLimits.Size = New System.Drawing.Size(763, 415)
        Me.pnlRightLimits.SkipBackColorOverride = False
        Me.pnlRightLimits.SkipForeColorOverride = False
        Me.pnlRightLimits.TabIndex = 9
        '
        'ctlRightsLimits
        '
        Me.ctlRightsLimits.AutoScroll = True
        Me.ctlRightsLimits.BackColor = System.Drawing.SystemColors.Window
        Me.ctlRightsLimits.CallingForm = Nothing
        Me.ctlRightsLimits.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlRightsLimits.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!)
        Me.ctlRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRightsLimits.GetCallerName = Nothing
        Me.ctlRightsLimits.Id = -1
        Me.ctlRightsLimits.IsMdiChild = False
        Me.ctlRightsLimits.Level = 0
        Me.ctlRightsLimits.ListRightLimits = Nothing
        Me.ctlRightsLimits.Location = New System.Drawing.Point(3, -31)
        Me.ctlRightsLimits.Name = "ctlRightsLimits"
        Me.ctlRightsLimits.ProfileId = Nothing
        Me.ctlRightsLimits.ProfileName = Nothing
        Me.ctlRightsLimits.ProfileVisible = False
        Me.ctlRightsLimits.Size = New System.Drawing.Size(742, 405)
        Me.ctlRightsLimits.SkipOverride = False
        Me.ctlRightsLimits.TabIndex = 0
        Me.ctlRightsLimits.UseAcceptButton = True
        Me.ctlRightsLimits.UseCancelButton = True
        '
        'ListRightLimits
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlRightLimits)
        Me.Controls.Add(Me.pnlSearch)
        Me.Font = New System.Drawing.Font(FONT_TAHOMA, 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ListRightLimits"
        Me.Size = New System.Drawing.Size(1027, 440)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlRightLimits.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
