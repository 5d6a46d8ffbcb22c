<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListIndicesByQuarter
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

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents lblIndex As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents btnQuery As GUI.cmpButton
    Friend WithEvents cmbIndexName As GUI.cmpCombobox
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblIndex = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.btnQuery = New GUI.cmpButton(Me.components)
        Me.cmbIndexName = New GUI.cmpCombobox(Me.components)
        Me.cmbExchange = New GUI.cmpCombobox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font(a.fn.큓(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(245, 19)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(347, 299)
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblIndex)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.btnQuery)
        Me.pnlSearch.Controls.Add(Me.cmbIndexName)
        Me.pnlSearch.Controls.Add(Me.cmbExchange)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(a.fn.큓(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 299)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 6
        '
        'lblIndex
        '
        Me.lblIndex.AutoSize = True
        Me.lblIndex.BackColor = System.Drawing.SystemColors.Control
        Me.lblIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndex.Font = New System.Drawing.Font(a.fn.큓(), 8.25!)
        Me.lblIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex.Location = New System.Drawing.Point(7, 34)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(65, 16)
        Me.lblIndex.SkipBackColorOverride = False
        Me.lblIndex.SkipFontOverride = False
        Me.lblIndex.SkipForeColorOverride = False
        Me.lblIndex.TabIndex = 9
        Me.lblIndex.Text = "Index Name"
        Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font(a.fn.큓(), 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(8, 10)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 8
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuery
        '
        Me.btnQuery.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery.Font = New System.Drawing.Font(a.fn.큓(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnQuery.Location = New System.Drawing.Point(8, 64)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(50, 24)
        Me.btnQuery.TabIndex = 2
        Me.btnQuery.Text = "Query"
        '
        'cmbIndexName
        '
        Me.cmbIndexName.BackColor = System.Drawing.Color.White
        Me.cmbIndexName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndexName.Font = New System.Drawing.Font(a.fn.큓(), 8.25!)
        Me.cmbIndexName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbIndexName.Location = New System.Drawing.Point(80, 32)
        Me.cmbIndexName.Name = "cmbIndexName"
        Me.cmbIndexName.Size = New System.Drawing.Size(125, 21)
        Me.cmbIndexName.TabIndex = 1
        '
        'cmbExchange
        '
        Me.cmbExchange.BackColor = System.Drawing.Color.White
        Me.cmbExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchange.Font = New System.Drawing.Font(a.fn.큓(), 8.25!)
        Me.cmbExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchange.Location = New System.Drawing.Point(80, 9)
        Me.cmbExchange.Name = "cmbExchange"
        Me.cmbExchange.Size = New System.Drawing.Size(125, 21)
        Me.cmbExchange.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font(a.fn.큓(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(66, 64)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(50, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close "
        '
        'frmListIndicesByQuarter
        '
        Me.AcceptButton = Me.btnQuery
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(592, 340)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(600, 349)
        Me.MyText = "List Indices By Quarter"
        Me.Name = "frmListIndicesByQuarter"
        Me.Text = "List Indices By Quarter"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
