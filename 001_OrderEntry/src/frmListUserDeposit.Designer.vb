Imports GUI

Partial Class frmListUserDeposit
    Inherits cmpForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As cmpPanel
    Friend WithEvents btnFind As cmpButton
    Friend WithEvents btnEdit As cmpButton
    Friend WithEvents btnAdd As cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboProduct As cmpCombobox
    Friend WithEvents lblSegment As cmpLabel
    Friend WithEvents btnCancel As cmpButton

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New cmpPanel(components)
        Me.cboProduct = New cmpCombobox(components)
        Me.lblSegment = New cmpLabel(components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFind = New cmpButton(components)
        Me.btnCancel = New cmpButton(components)
        Me.btnEdit = New cmpButton(components)
        Me.btnAdd = New cmpButton(components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font(a.fn.큓(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(247, 0)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = a.fn.퀫큳()
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = a.fn.퀒()
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(580, 411)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = a.fn.퀈()
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.cboProduct)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.Panel1)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = a.fn.퀈큜()
        Me.pnlSearch.Size = New System.Drawing.Size(247, 411)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = True
        Me.pnlSearch.TabIndex = 5
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ForeColorRed, Byte), Integer), CType(CType(ForeColorGreen, Byte), Integer), CType(CType(ForeColorBlue, Byte), Integer))
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(77, 59)
        Me.cboProduct.Name = a.fn.큊큂()
        Me.cboProduct.Size = New System.Drawing.Size(162, 21)
        Me.cboProduct.TabIndex = 14
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(6, 63)
        Me.lblSegment.Name = a.fn.큵큱()
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 13
        Me.lblSegment.Text = a.fn.큊퀧()
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ForeColorRed, Byte), Integer), CType(CType(ForeColorGreen, Byte), Integer), CType(CType(ForeColorBlue, Byte), Integer))
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 259)
        Me.Panel1.Name = a.fn.큗()
        Me.Panel1.Size = New System.Drawing.Size(247, 60)
        Me.Panel1.TabIndex = 6
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(53, 4)
        Me.btnFind.Name = a.fn.퀈큈()
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 24)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = a.fn.클클()
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(127, 32)
        Me.btnCancel.Name = a.fn.퀫큖()
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = a.fn.퀀퀣()
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(53, 32)
        Me.btnEdit.Name = a.fn.퀫큢()
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(68, 24)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = a.fn.퀫퀖()
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(127, 4)
        Me.btnAdd.Name = a.fn.큓퀖()
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(68, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = a.fn.큵퀎()
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = a.fn.퀈()
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearchControl.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = a.fn.큵퀿()
        Me.ctlSearchControl.SelectedAccount = a.fn.퀈()
        Me.ctlSearchControl.SelectedBuySell = a.fn.퀒()
        Me.ctlSearchControl.SelectedDisplayExpiryDate = a.fn.퀈()
        Me.ctlSearchControl.SelectedDisplayStrikePrice = a.fn.퀈()
        Me.ctlSearchControl.selectedExchange = a.fn.퀈()
        Me.ctlSearchControl.SelectedExchangeId = a.fn.퀒()
        Me.ctlSearchControl.SelectedId = a.fn.퀈()
        Me.ctlSearchControl.SelectedInstrumentName = a.fn.퀈()
        Me.ctlSearchControl.selectedMarket = a.fn.퀈()
        Me.ctlSearchControl.SelectedMarketId = a.fn.퀒()
        Me.ctlSearchControl.SelectedOptionType = a.fn.퀈()
        Me.ctlSearchControl.selectedProduct = a.fn.퀈()
        Me.ctlSearchControl.SelectedProductId = a.fn.퀈()
        Me.ctlSearchControl.selectedSegment = a.fn.퀈()
        Me.ctlSearchControl.SelectedSegmentId = a.fn.퀈()
        Me.ctlSearchControl.SelectedSeries = a.fn.퀈()
        Me.ctlSearchControl.SelectedSymbol = a.fn.퀈()
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowAggregate_PaymentForm = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = False
        Me.ctlSearchControl.ShowDeliverySegments = False
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowExpiryDate_PaymentForm = False
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = False
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowIntraDayBuySell_PaymentForm = True
        Me.ctlSearchControl.ShowMarket = True
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowOptionType_PaymentForm = False
        Me.ctlSearchControl.ShowProduct = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = False
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowStrikePrice = False
        Me.ctlSearchControl.ShowStrikePrice_PaymentForm = False
        Me.ctlSearchControl.ShowSymbol = False
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(247, 259)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 9
        '
        'frmListUserDeposit
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(827, 433)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(624, 352)
        Me.MyText = a.fn.큵퀮()
        Me.Name = a.fn.큊큖()
        Me.Text = a.fn.큵퀮()
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
