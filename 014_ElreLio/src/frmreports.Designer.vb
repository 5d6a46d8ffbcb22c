<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreports
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtOwnerLoginId = New GUI.cmpTextbox(Me.components)
        Me.lblownerId = New GUI.cmpLabel(Me.components)
        Me.lblLogin = New GUI.cmpLabel(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.cboUserStatus = New GUI.cmpCombobox(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.dtpfrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpto = New System.Windows.Forms.DateTimePicker()
        Me.Cmplblfrom = New GUI.cmpLabel(Me.components)
        Me.Cmplblto = New GUI.cmpLabel(Me.components)
        Me.Cmpbtnview = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ReportViewer1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(989, 450)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportViewer1.Location = New System.Drawing.Point(3, 48)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(983, 399)
        Me.ReportViewer1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtOwnerLoginId)
        Me.GroupBox1.Controls.Add(Me.lblownerId)
        Me.GroupBox1.Controls.Add(Me.lblLogin)
        Me.GroupBox1.Controls.Add(Me.lblStatus)
        Me.GroupBox1.Controls.Add(Me.cboUserStatus)
        Me.GroupBox1.Controls.Add(Me.txtLoginId)
        Me.GroupBox1.Controls.Add(Me.dtpfrom)
        Me.GroupBox1.Controls.Add(Me.dtpto)
        Me.GroupBox1.Controls.Add(Me.Cmplblfrom)
        Me.GroupBox1.Controls.Add(Me.Cmplblto)
        Me.GroupBox1.Controls.Add(Me.Cmpbtnview)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(983, 39)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtOwnerLoginId
        '
        Me.txtOwnerLoginId.BackColor = System.Drawing.Color.White
        Me.txtOwnerLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOwnerLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOwnerLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOwnerLoginId.Location = New System.Drawing.Point(411, 13)
        Me.txtOwnerLoginId.Name = "txtOwnerLoginId"
        Me.txtOwnerLoginId.Size = New System.Drawing.Size(109, 20)
        Me.txtOwnerLoginId.TabIndex = 2
        '
        'lblownerId
        '
        Me.lblownerId.AutoSize = True
        Me.lblownerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblownerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblownerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblownerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblownerId.Location = New System.Drawing.Point(328, 16)
        Me.lblownerId.Name = "lblownerId"
        Me.lblownerId.Size = New System.Drawing.Size(76, 13)
        Me.lblownerId.SkipBackColorOverride = False
        Me.lblownerId.SkipFontOverride = False
        Me.lblownerId.SkipForeColorOverride = False
        Me.lblownerId.TabIndex = 35
        Me.lblownerId.Text = "Owner Login Id"
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogin.Location = New System.Drawing.Point(3, 16)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(42, 13)
        Me.lblLogin.SkipBackColorOverride = False
        Me.lblLogin.SkipFontOverride = False
        Me.lblLogin.SkipForeColorOverride = False
        Me.lblLogin.TabIndex = 34
        Me.lblLogin.Text = "Login Id"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(168, 17)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 32
        Me.lblStatus.Text = "Search By"
        '
        'cboUserStatus
        '
        Me.cboUserStatus.BackColor = System.Drawing.Color.White
        Me.cboUserStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserStatus.Items.AddRange(New Object() {"Login Id", "Status", "Role Type"})
        Me.cboUserStatus.Location = New System.Drawing.Point(212, 14)
        Me.cboUserStatus.Name = "cboUserStatus"
        Me.cboUserStatus.Size = New System.Drawing.Size(109, 21)
        Me.cboUserStatus.TabIndex = 1
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginId.Location = New System.Drawing.Point(52, 15)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(109, 20)
        Me.txtLoginId.TabIndex = 0
        '
        'dtpfrom
        '
        Me.dtpfrom.CustomFormat = "MM-dd-yyyy"
        Me.dtpfrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpfrom.Location = New System.Drawing.Point(564, 13)
        Me.dtpfrom.Name = "dtpfrom"
        Me.dtpfrom.Size = New System.Drawing.Size(109, 20)
        Me.dtpfrom.TabIndex = 3
        '
        'dtpto
        '
        Me.dtpto.CustomFormat = "MM-dd-yyyy"
        Me.dtpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpto.Location = New System.Drawing.Point(707, 12)
        Me.dtpto.Name = "dtpto"
        Me.dtpto.Size = New System.Drawing.Size(109, 20)
        Me.dtpto.TabIndex = 4
        '
        'Cmplblfrom
        '
        Me.Cmplblfrom.AutoSize = True
        Me.Cmplblfrom.BackColor = System.Drawing.SystemColors.Control
        Me.Cmplblfrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmplblfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cmplblfrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmplblfrom.Location = New System.Drawing.Point(527, 15)
        Me.Cmplblfrom.Name = "Cmplblfrom"
        Me.Cmplblfrom.Size = New System.Drawing.Size(30, 13)
        Me.Cmplblfrom.SkipBackColorOverride = False
        Me.Cmplblfrom.SkipFontOverride = False
        Me.Cmplblfrom.SkipForeColorOverride = False
        Me.Cmplblfrom.TabIndex = 7
        Me.Cmplblfrom.Text = "From"
        '
        'Cmplblto
        '
        Me.Cmplblto.AutoSize = True
        Me.Cmplblto.BackColor = System.Drawing.SystemColors.Control
        Me.Cmplblto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmplblto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cmplblto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmplblto.Location = New System.Drawing.Point(680, 15)
        Me.Cmplblto.Name = "Cmplblto"
        Me.Cmplblto.Size = New System.Drawing.Size(20, 13)
        Me.Cmplblto.SkipBackColorOverride = False
        Me.Cmplblto.SkipFontOverride = False
        Me.Cmplblto.SkipForeColorOverride = False
        Me.Cmplblto.TabIndex = 8
        Me.Cmplblto.Text = "To"
        '
        'Cmpbtnview
        '
        Me.Cmpbtnview.ChangeBackGroundImageAtRunTime = False
        Me.Cmpbtnview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmpbtnview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Cmpbtnview.Location = New System.Drawing.Point(823, 10)
        Me.Cmpbtnview.Name = "Cmpbtnview"
        Me.Cmpbtnview.OverrideForeColor = False
        Me.Cmpbtnview.Size = New System.Drawing.Size(77, 22)
        Me.Cmpbtnview.TabIndex = 5
        Me.Cmpbtnview.Text = "View"
        Me.Cmpbtnview.UseVisualStyleBackColor = True
        '
        'frmreports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(989, 472)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MyText = "User Reports"
        Me.Name = "frmreports"
        Me.Text = "User Reports"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cmplblfrom As GUI.cmpLabel
    Friend WithEvents Cmplblto As GUI.cmpLabel
    Friend WithEvents Cmpbtnview As GUI.cmpButton
    Friend WithEvents txtOwnerLoginId As GUI.cmpTextbox
    Friend WithEvents lblownerId As GUI.cmpLabel
    Friend WithEvents lblLogin As GUI.cmpLabel
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents cboUserStatus As GUI.cmpCombobox
    Friend WithEvents txtLoginId As GUI.cmpTextbox
End Class
