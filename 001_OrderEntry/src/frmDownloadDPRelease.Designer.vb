Partial Class frmDownloadDPRelease
#Region " Windows form designer generated code "

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents btnDownload As GUI.cmpButton
    Friend WithEvents dtpDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDP As GUI.cmpLabel
    Friend WithEvents cboDP As GUI.cmpCombobox
    Friend WithEvents cboBank As GUI.cmpCombobox
    Friend WithEvents lblBank As GUI.cmpLabel
    Friend WithEvents lblDate As GUI.cmpLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDate = New GUI.cmpLabel(Me.components)
        Me.lblDP = New GUI.cmpLabel(Me.components)
        Me.btnDownload = New GUI.cmpButton(Me.components)
        Me.dtpDateTime = New System.Windows.Forms.DateTimePicker
        Me.cboDP = New GUI.cmpCombobox(Me.components)
        Me.cboBank = New GUI.cmpCombobox(Me.components)
        Me.lblBank = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(32, 79)
        Me.lblDate.Name = a.fn.퀭퀌()
        Me.lblDate.Size = New System.Drawing.Size(28, 16)
        Me.lblDate.SkipBackColorOverride = False
        Me.lblDate.SkipFontOverride = False
        Me.lblDate.SkipForeColorOverride = False
        Me.lblDate.TabIndex = 16
        Me.lblDate.Text = a.fn.퀭퀍()
        '
        'lblDP
        '
        Me.lblDP.AutoSize = True
        Me.lblDP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDP.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDP.Location = New System.Drawing.Point(40, 24)
        Me.lblDP.Name = a.fn.퀭퀦()
        Me.lblDP.Size = New System.Drawing.Size(20, 16)
        Me.lblDP.SkipBackColorOverride = False
        Me.lblDP.SkipFontOverride = False
        Me.lblDP.SkipForeColorOverride = False
        Me.lblDP.TabIndex = 15
        Me.lblDP.Text = a.fn.퀭큎()
        '
        'btnDownload
        '
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(48, 109)
        Me.btnDownload.Name = a.fn.큲퀊()
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(168, 18)
        Me.btnDownload.TabIndex = 13
        Me.btnDownload.Text = a.fn.퀭퀓()
        '
        'dtpDateTime
        '
        Me.dtpDateTime.CustomFormat = a.fn.퀭퀆()
        Me.dtpDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime.Location = New System.Drawing.Point(72, 77)
        Me.dtpDateTime.Name = a.fn.퀭큠()
        Me.dtpDateTime.ShowCheckBox = True
        Me.dtpDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpDateTime.TabIndex = 18
        '
        'cboDP
        '
        Me.cboDP.BackColor = System.Drawing.Color.White
        Me.cboDP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDP.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cboDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDP.Location = New System.Drawing.Point(72, 21)
        Me.cboDP.Name = a.fn.퀭쿾()
        Me.cboDP.Size = New System.Drawing.Size(144, 21)
        Me.cboDP.TabIndex = 19
        '
        'cboBank
        '
        Me.cboBank.BackColor = System.Drawing.Color.White
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cboBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBank.Location = New System.Drawing.Point(72, 48)
        Me.cboBank.Name = a.fn.퀭퀔()
        Me.cboBank.Size = New System.Drawing.Size(144, 21)
        Me.cboBank.TabIndex = 20
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.BackColor = System.Drawing.SystemColors.Control
        Me.lblBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBank.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBank.Location = New System.Drawing.Point(32, 52)
        Me.lblBank.Name = a.fn.퀭퀚()
        Me.lblBank.Size = New System.Drawing.Size(30, 16)
        Me.lblBank.SkipBackColorOverride = False
        Me.lblBank.SkipFontOverride = False
        Me.lblBank.SkipForeColorOverride = False
        Me.lblBank.TabIndex = 16
        Me.lblBank.Text = a.fn.쿼퀣()
        '
        'frmDownloadDPRelease
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(249, 142)
        Me.Controls.Add(Me.cboBank)
        Me.Controls.Add(Me.cboDP)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblDP)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.dtpDateTime)
        Me.Controls.Add(Me.lblBank)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = a.fn.퀭퀓()
        Me.Name = a.fn.퀭퀎()
        Me.Text = a.fn.퀭퀓()
        Me.Controls.SetChildIndex(Me.lblBank, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTime, 0)
        Me.Controls.SetChildIndex(Me.btnDownload, 0)
        Me.Controls.SetChildIndex(Me.lblDP, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.cboDP, 0)
        Me.Controls.SetChildIndex(Me.cboBank, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
