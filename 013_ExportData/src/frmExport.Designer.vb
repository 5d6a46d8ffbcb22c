Imports GUI
Imports Infrastructure

Partial Class frmExport
    Inherits cmpForm

#Region " Windows Form Designer generated code; don't modify "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents grpList As GUI.cmpGroupBox
    Friend WithEvents rbExcel As GUI.cmpRadioButton
    Friend WithEvents rbWord As GUI.cmpRadioButton
    Friend WithEvents btnExport As GUI.cmpButton
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblExportStatus As GUI.cmpLabel

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpList = New GUI.cmpGroupBox(Me.components)
        Me.rbExcel = New GUI.cmpRadioButton(Me.components)
        Me.rbWord = New GUI.cmpRadioButton(Me.components)
        Me.btnExport = New GUI.cmpButton(Me.components)
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.lblExportStatus = New GUI.cmpLabel(Me.components)
        Me.grpList.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpList
        '
        Me.grpList.BackColor = System.Drawing.SystemColors.Control
        Me.grpList.Controls.Add(Me.rbExcel)
        Me.grpList.Controls.Add(Me.rbWord)
        Me.grpList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpList.Font = New System.Drawing.Font(StringLibarary.FONT_TAHOMA, 8.25!)
        Me.grpList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpList.Location = New System.Drawing.Point(20, 5)
        Me.grpList.Name = StringLibarary.STR_NAME_GROUPLIST
        Me.grpList.Size = New System.Drawing.Size(256, 39)
        Me.grpList.SkipBackColorOverride = False
        Me.grpList.SkipFontOverride = False
        Me.grpList.SkipForeColorOverride = False
        Me.grpList.TabIndex = 1
        Me.grpList.TabStop = False
        Me.grpList.Text = StringLibarary.STR_EXPORT
        '
        'rbExcel
        '
        Me.rbExcel.BackColor = System.Drawing.SystemColors.Control
        Me.rbExcel.Checked = True
        Me.rbExcel.Font = New System.Drawing.Font(StringLibarary.FONT_TAHOMA, 8.25!)
        Me.rbExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbExcel.Location = New System.Drawing.Point(63, 16)
        Me.rbExcel.Name = StringLibarary.STR_NAME_RBEXCEL
        Me.rbExcel.Size = New System.Drawing.Size(50, 16)
        Me.rbExcel.SkipBackColorOverride = False
        Me.rbExcel.SkipFontOverride = False
        Me.rbExcel.SkipForeColorOverride = False
        Me.rbExcel.TabIndex = 1
        Me.rbExcel.TabStop = True
        Me.rbExcel.Text = StringLibarary.STR_EXCEL
        Me.rbExcel.UseVisualStyleBackColor = False
        '
        'rbWord
        '
        Me.rbWord.BackColor = System.Drawing.SystemColors.Control
        Me.rbWord.Font = New System.Drawing.Font(StringLibarary.FONT_TAHOMA, 8.25!)
        Me.rbWord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbWord.Location = New System.Drawing.Point(139, 17)
        Me.rbWord.Name = StringLibarary.STR_NAME_RBWORD
        Me.rbWord.Size = New System.Drawing.Size(54, 16)
        Me.rbWord.SkipBackColorOverride = False
        Me.rbWord.SkipFontOverride = False
        Me.rbWord.SkipForeColorOverride = False
        Me.rbWord.TabIndex = 0
        Me.rbWord.Text = "Word"
        Me.rbWord.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.ChangeBackGroundImageAtRunTime = False
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Font = New System.Drawing.Font(StringLibarary.FONT_TAHOMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExport.Location = New System.Drawing.Point(110, 49)
        Me.btnExport.Name = StringLibarary.STR_NAME_BTNEXPORT
        Me.btnExport.OverrideForeColor = False
        Me.btnExport.Size = New System.Drawing.Size(77, 23)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = StringLibarary.STR_OK
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(24, 57)
        Me.pbar.Name = StringLibarary.STR_NAME_PBAR
        Me.pbar.Size = New System.Drawing.Size(249, 12)
        Me.pbar.TabIndex = 4
        Me.pbar.Visible = False
        '
        'lblExportStatus
        '
        Me.lblExportStatus.AutoSize = True
        Me.lblExportStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblExportStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExportStatus.Font = New System.Drawing.Font(StringLibarary.FONT_TAHOMA, 8.25!)
        Me.lblExportStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExportStatus.Location = New System.Drawing.Point(24, 43)
        Me.lblExportStatus.Name = StringLibarary.STR_NAME_LBLEXPORTSTATUS
        Me.lblExportStatus.Size = New System.Drawing.Size(89, 13)
        Me.lblExportStatus.SkipBackColorOverride = False
        Me.lblExportStatus.SkipFontOverride = False
        Me.lblExportStatus.SkipForeColorOverride = False
        Me.lblExportStatus.TabIndex = 5
        Me.lblExportStatus.Text = StringLibarary.STR_LBLEXPORTSTATUS
        Me.lblExportStatus.Visible = False
        '
        'frmExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 83)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.grpList)
        Me.Controls.Add(Me.lblExportStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = StringLibarary.STR_EX_TITLE
        Me.Name = StringLibarary.STR_NAME_FORM_EX
        Me.ShowInTaskbar = False
        Me.Text = StringLibarary.STR_EX_TITLE
        Me.Controls.SetChildIndex(Me.lblExportStatus, 0)
        Me.Controls.SetChildIndex(Me.grpList, 0)
        Me.Controls.SetChildIndex(Me.pbar, 0)
        Me.Controls.SetChildIndex(Me.btnExport, 0)
        Me.grpList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
