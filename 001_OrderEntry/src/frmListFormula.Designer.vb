Imports Utilities, LoginBackOfficeIdControl, GUI

Partial Class frmListFormula
      Inherits cmpForm

      'Form overrides dispose to clean up the component list.
      <System.Diagnostics.DebuggerNonUserCode()> _
      Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
      Friend WithEvents ctlInheritedList As InheritedList.InheritedList
      Friend WithEvents ctlBackOfficeId As BackOffice
      Friend WithEvents Label2 As GUI.cmpLabel
      Friend WithEvents cmdClose As GUI.cmpButton
      Friend WithEvents cmdEdit As GUI.cmpButton
      Friend WithEvents cmdAdd As GUI.cmpButton
      Friend WithEvents cmdFind As GUI.cmpButton
      Friend WithEvents Label1 As GUI.cmpLabel
      Friend WithEvents pnlSearch As GUI.cmpPanel
      Friend WithEvents txtFormulaName As GUI.cmpTextbox
      Friend WithEvents cmdDelete As GUI.cmpButton
      <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ctlInheritedList = New InheritedList.InheritedList()
            Me.pnlSearch = New GUI.cmpPanel(Me.components)
            Me.cmdDelete = New GUI.cmpButton(Me.components)
            Me.txtFormulaName = New GUI.cmpTextbox(Me.components)
            Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
            Me.Label2 = New GUI.cmpLabel(Me.components)
            Me.cmdClose = New GUI.cmpButton(Me.components)
            Me.cmdEdit = New GUI.cmpButton(Me.components)
            Me.cmdAdd = New GUI.cmpButton(Me.components)
            Me.cmdFind = New GUI.cmpButton(Me.components)
            Me.Label1 = New GUI.cmpLabel(Me.components)
            Me.pnlSearch.SuspendLayout()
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
            Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
            Me.ctlInheritedList.FullRowSelect = True
            Me.ctlInheritedList.GridLines = True
            Me.ctlInheritedList.HideSelection = False
            Me.ctlInheritedList.Location = New System.Drawing.Point(0, 45)
            Me.ctlInheritedList.Name = "ctlInheritedList"
            Me.ctlInheritedList.RowIndexOfTotals = -1
            Me.ctlInheritedList.SaveCheckBoxColumn = False
            Me.ctlInheritedList.ScreenId = "Screen_List_Formula"
            Me.ctlInheritedList.ShowGetColumnsWidth = False
            Me.ctlInheritedList.ShowSaveSettings = True
            Me.ctlInheritedList.ShowSaveToTextFile = True
            Me.ctlInheritedList.ShowSelectColumns = True
            Me.ctlInheritedList.Size = New System.Drawing.Size(714, 297)
            Me.ctlInheritedList.stopFlicker = False
            Me.ctlInheritedList.TabIndex = 12
            Me.ctlInheritedList.Title = ""
            Me.ctlInheritedList.TotalIncluded = False
            Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
            Me.ctlInheritedList.View = System.Windows.Forms.View.Details
            '
            'pnlSearch
            '
            Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
            Me.pnlSearch.Controls.Add(Me.cmdDelete)
            Me.pnlSearch.Controls.Add(Me.txtFormulaName)
            Me.pnlSearch.Controls.Add(Me.ctlBackOfficeId)
            Me.pnlSearch.Controls.Add(Me.Label2)
            Me.pnlSearch.Controls.Add(Me.cmdClose)
            Me.pnlSearch.Controls.Add(Me.cmdEdit)
            Me.pnlSearch.Controls.Add(Me.cmdAdd)
            Me.pnlSearch.Controls.Add(Me.cmdFind)
            Me.pnlSearch.Controls.Add(Me.Label1)
            Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlSearch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
            Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
            Me.pnlSearch.Name = "pnlSearch"
            Me.pnlSearch.Size = New System.Drawing.Size(714, 45)
            Me.pnlSearch.SkipBackColorOverride = False
            Me.pnlSearch.SkipForeColorOverride = False
            Me.pnlSearch.TabIndex = 8
            '
            'cmdDelete
            '
            Me.cmdDelete.AutoSize = True
            Me.cmdDelete.ChangeBackGroundImageAtRunTime = False
            Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.cmdDelete.Location = New System.Drawing.Point(587, 14)
            Me.cmdDelete.Name = "cmdDelete"
            Me.cmdDelete.OverrideForeColor = False
            Me.cmdDelete.Size = New System.Drawing.Size(56, 26)
            Me.cmdDelete.TabIndex = 10
            Me.cmdDelete.Text = "Delete"
            '
            'txtFormulaName
            '
            Me.txtFormulaName.BackColor = System.Drawing.Color.White
            Me.txtFormulaName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.txtFormulaName.Font = New System.Drawing.Font("Verdana", 8.25!)
            Me.txtFormulaName.ForeColor = System.Drawing.SystemColors.ControlText
            Me.txtFormulaName.Location = New System.Drawing.Point(287, 16)
            Me.txtFormulaName.Name = "txtFormulaName"
            Me.txtFormulaName.Size = New System.Drawing.Size(96, 20)
            Me.txtFormulaName.TabIndex = 6
            '
            'ctlBackOfficeId
            '
            Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
            Me.ctlBackOfficeId.CheckInstrumentFlag = False
            Me.ctlBackOfficeId.Font = New System.Drawing.Font("Verdana", 8.25!)
            Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
            Me.ctlBackOfficeId.Location = New System.Drawing.Point(88, 16)
            Me.ctlBackOfficeId.LoginDetails = Nothing
            Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
            Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
            Me.ctlBackOfficeId.ShowAccountPrefix = False
            Me.ctlBackOfficeId.Size = New System.Drawing.Size(104, 21)
            Me.ctlBackOfficeId.SkipOverride = False
            Me.ctlBackOfficeId.TabIndex = 4
            Me.ctlBackOfficeId.UserId = 0
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!)
            Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Label2.Location = New System.Drawing.Point(193, 19)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(86, 14)
            Me.Label2.SkipBackColorOverride = False
            Me.Label2.SkipFontOverride = True
            Me.Label2.SkipForeColorOverride = False
            Me.Label2.TabIndex = 5
            Me.Label2.Text = "Formula Name"
            '
            'cmdClose
            '
            Me.cmdClose.AutoSize = True
            Me.cmdClose.ChangeBackGroundImageAtRunTime = False
            Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.cmdClose.Location = New System.Drawing.Point(651, 14)
            Me.cmdClose.Name = "cmdClose"
            Me.cmdClose.OverrideForeColor = False
            Me.cmdClose.Size = New System.Drawing.Size(56, 26)
            Me.cmdClose.TabIndex = 11
            Me.cmdClose.Text = "Close"
            '
            'cmdEdit
            '
            Me.cmdEdit.AutoSize = True
            Me.cmdEdit.ChangeBackGroundImageAtRunTime = False
            Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.cmdEdit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.cmdEdit.Location = New System.Drawing.Point(523, 14)
            Me.cmdEdit.Name = "cmdEdit"
            Me.cmdEdit.OverrideForeColor = False
            Me.cmdEdit.Size = New System.Drawing.Size(56, 26)
            Me.cmdEdit.TabIndex = 9
            Me.cmdEdit.Text = "Edit"
            '
            'cmdAdd
            '
            Me.cmdAdd.AutoSize = True
            Me.cmdAdd.ChangeBackGroundImageAtRunTime = False
            Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.cmdAdd.Location = New System.Drawing.Point(459, 14)
            Me.cmdAdd.Name = "cmdAdd"
            Me.cmdAdd.OverrideForeColor = False
            Me.cmdAdd.Size = New System.Drawing.Size(56, 26)
            Me.cmdAdd.TabIndex = 8
            Me.cmdAdd.Text = "Add"
            '
            'cmdFind
            '
            Me.cmdFind.AutoSize = True
            Me.cmdFind.ChangeBackGroundImageAtRunTime = False
            Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.cmdFind.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
            Me.cmdFind.Location = New System.Drawing.Point(387, 14)
            Me.cmdFind.Name = "cmdFind"
            Me.cmdFind.OverrideForeColor = False
            Me.cmdFind.Size = New System.Drawing.Size(64, 26)
            Me.cmdFind.TabIndex = 7
            Me.cmdFind.Text = "Find"
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!)
            Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Label1.Location = New System.Drawing.Point(2, 19)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(77, 14)
            Me.Label1.SkipBackColorOverride = False
            Me.Label1.SkipFontOverride = True
            Me.Label1.SkipForeColorOverride = False
            Me.Label1.TabIndex = 3
            Me.Label1.Text = "BackOfficeId"
            '
            'frmListFormula
            '
            Me.AcceptButton = Me.cmdFind
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.CancelButton = Me.cmdClose
            Me.ClientSize = New System.Drawing.Size(714, 367)
            Me.Controls.Add(Me.ctlInheritedList)
            Me.Controls.Add(Me.pnlSearch)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
            Me.MinimumSize = New System.Drawing.Size(600, 368)
            Me.MyText = "List Formulas"
            Me.Name = "frmListFormula"
            Me.Text = "List Formulas"
            Me.Controls.SetChildIndex(Me.pnlSearch, 0)
            Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
            Me.pnlSearch.ResumeLayout(False)
            Me.pnlSearch.PerformLayout()
            Me.ResumeLayout(False)

      End Sub

End Class
