Partial Class frmSpanMarginReport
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblReport As GUI.cmpLabel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblInfo = New GUI.cmpLabel(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.lblReport = New GUI.cmpLabel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 338)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(888, 22)
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.lblInfo)
        Me.pnlSearch.Controls.Add(Me.btnRefresh)
        Me.pnlSearch.Controls.Add(Me.cmbMarket)
        Me.pnlSearch.Controls.Add(Me.lblReport)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(888, 35)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 99
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(472, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(264, 16)
        Me.lblInfo.SkipBackColorOverride = False
        Me.lblInfo.SkipFontOverride = False
        Me.lblInfo.SkipForeColorOverride = False
        Me.lblInfo.TabIndex = 4
        Me.lblInfo.Text = "Updates occurs every first week of every month"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(208, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(68, 20)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DisplayMember = "Text"
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Items.AddRange(New Object() {"Classic", "P1"})
        Me.cmbMarket.Location = New System.Drawing.Point(96, 8)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(104, 21)
        Me.cmbMarket.TabIndex = 2
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.BackColor = System.Drawing.SystemColors.Control
        Me.lblReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReport.Location = New System.Drawing.Point(40, 8)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(45, 16)
        Me.lblReport.SkipBackColorOverride = False
        Me.lblReport.SkipFontOverride = False
        Me.lblReport.SkipForeColorOverride = False
        Me.lblReport.TabIndex = 1
        Me.lblReport.Text = "Report:"
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = True
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 54)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(888, 284)
        Me.ctlInheritedList.TabIndex = 100
        Me.ctlInheritedList.Title = "ctlInheritedList1"
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'frmSpanMarginReport
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 360)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.MyText = "Span Margin Report"
        Me.Name = "frmSpanMarginReport"
        Me.Text = "Span Margin Report"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblInfo As GUI.cmpLabel
End Class
