<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadOrders
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnDownload = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.SaveDwnldOrders = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'btnDownload
        '
        Me.btnDownload.BackColor = System.Drawing.SystemColors.Control
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(200, 60)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(112, 24)
        Me.btnDownload.TabIndex = 4
        Me.btnDownload.Text = "Download Orders"
        Me.btnDownload.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(328, 101)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(56, 8)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        Me.btnClose.Visible = False
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.CheckInstrumentFlag = False
        Me.ctlBackOffice.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(75, 12)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.SearchInstitutionalClientsOnly = False
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(120, 20)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 7
        Me.ctlBackOffice.UserId = CType(0, Long)
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(75, 42)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(120, 21)
        Me.cboExchange.TabIndex = 8
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(75, 64)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(120, 21)
        Me.cboMarket.TabIndex = 9
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(1, 43)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 10
        Me.lblExchange.Text = "Exchange"
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(1, 66)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 11
        Me.lblMarket.Text = "Market"
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(1, 15)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(49, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 12
        Me.lblBackOfficeId.Text = "Back Office"
        '
        'frmDownloadOrders
        '
        Me.AcceptButton = Me.btnDownload
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(321, 102)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.ctlBackOffice)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Download Orders"
        Me.Name = "frmDownloadOrders"
        Me.Text = "Download Orders"
        Me.Controls.SetChildIndex(Me.btnDownload, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.ctlBackOffice, 0)
        Me.Controls.SetChildIndex(Me.cboExchange, 0)
        Me.Controls.SetChildIndex(Me.cboMarket, 0)
        Me.Controls.SetChildIndex(Me.lblExchange, 0)
        Me.Controls.SetChildIndex(Me.lblMarket, 0)
        Me.Controls.SetChildIndex(Me.lblBackOfficeId, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnDownload As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents SaveDwnldOrders As System.Windows.Forms.SaveFileDialog
#End Region

End Class
