<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBSEEGRModifyAuction
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.txtPriceDisplay = New GUI.cmpTextbox(Me.components)
        Me.txtQtyDisplay = New GUI.cmpTextbox(Me.components)
        Me.lblSeriesDisplay = New GUI.cmpLabel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.lblExchvalue = New GUI.cmpLabel(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblBackOfficeID1 = New GUI.cmpLabel(Me.components)
        Me.lblExch = New System.Windows.Forms.Label()
        Me.lblAuctionNoDisplay = New GUI.cmpLabel(Me.components)
        Me.lblSymbolDisplay = New GUI.cmpLabel(Me.components)
        Me.lblAuctionNo = New GUI.cmpLabel(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblAuctionId = New GUI.cmpLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkProClient)
        Me.Panel1.Controls.Add(Me.ctlBackOfficeId)
        Me.Panel1.Controls.Add(Me.txtPriceDisplay)
        Me.Panel1.Controls.Add(Me.txtQtyDisplay)
        Me.Panel1.Controls.Add(Me.lblSeriesDisplay)
        Me.Panel1.Controls.Add(Me.lblSeries)
        Me.Panel1.Controls.Add(Me.lblExchvalue)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.lblBackOfficeID1)
        Me.Panel1.Controls.Add(Me.lblExch)
        Me.Panel1.Controls.Add(Me.lblAuctionNoDisplay)
        Me.Panel1.Controls.Add(Me.lblSymbolDisplay)
        Me.Panel1.Controls.Add(Me.lblAuctionNo)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.lblPrice)
        Me.Panel1.Controls.Add(Me.lblSymbol)
        Me.Panel1.Controls.Add(Me.lblAuctionId)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 69)
        Me.Panel1.TabIndex = 25
        Me.Panel1.TabStop = True
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.Font = New System.Drawing.Font("", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(428, 38)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(73, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 3
        Me.chkProClient.Text = ""
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(328, 40)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(96, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 2
        Me.ctlBackOfficeId.UserId = 0
        '
        'txtPriceDisplay
        '
        Me.txtPriceDisplay.BackColor = System.Drawing.Color.White
        Me.txtPriceDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriceDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.txtPriceDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPriceDisplay.Location = New System.Drawing.Point(184, 40)
        Me.txtPriceDisplay.Name = "txtPriceDisplay"
        Me.txtPriceDisplay.Size = New System.Drawing.Size(88, 20)
        Me.txtPriceDisplay.TabIndex = 1
        '
        'txtQtyDisplay
        '
        Me.txtQtyDisplay.BackColor = System.Drawing.Color.White
        Me.txtQtyDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQtyDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.txtQtyDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQtyDisplay.Location = New System.Drawing.Point(40, 40)
        Me.txtQtyDisplay.Name = "txtQtyDisplay"
        Me.txtQtyDisplay.Size = New System.Drawing.Size(88, 20)
        Me.txtQtyDisplay.TabIndex = 0
        '
        'lblSeriesDisplay
        '
        Me.lblSeriesDisplay.AutoSize = True
        Me.lblSeriesDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSeriesDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSeriesDisplay.Location = New System.Drawing.Point(320, 8)
        Me.lblSeriesDisplay.Name = "lblSeriesDisplay"
        Me.lblSeriesDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblSeriesDisplay.SkipBackColorOverride = False
        Me.lblSeriesDisplay.SkipFontOverride = False
        Me.lblSeriesDisplay.SkipForeColorOverride = False
        Me.lblSeriesDisplay.TabIndex = 61
        Me.lblSeriesDisplay.Visible = False
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSeries.Location = New System.Drawing.Point(272, 8)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 60
        Me.lblSeries.Text = ""
        Me.lblSeries.Visible = False
        '
        'lblExchvalue
        '
        Me.lblExchvalue.AutoSize = True
        Me.lblExchvalue.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchvalue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExchvalue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchvalue.Font = New System.Drawing.Font("", 8.25!)
        Me.lblExchvalue.Location = New System.Drawing.Point(40, 8)
        Me.lblExchvalue.Name = "lblExchvalue"
        Me.lblExchvalue.Size = New System.Drawing.Size(2, 15)
        Me.lblExchvalue.SkipBackColorOverride = False
        Me.lblExchvalue.SkipFontOverride = False
        Me.lblExchvalue.SkipForeColorOverride = False
        Me.lblExchvalue.TabIndex = 57
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.btnClose.Location = New System.Drawing.Point(576, 40)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(48, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = ""
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.btnSave.Location = New System.Drawing.Point(520, 40)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(48, 24)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        '
        'lblBackOfficeID1
        '
        Me.lblBackOfficeID1.AutoSize = True
        Me.lblBackOfficeID1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeID1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID1.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBackOfficeID1.Location = New System.Drawing.Point(280, 40)
        Me.lblBackOfficeID1.Name = "lblBackOfficeID1"
        Me.lblBackOfficeID1.Size = New System.Drawing.Size(47, 13)
        Me.lblBackOfficeID1.SkipBackColorOverride = False
        Me.lblBackOfficeID1.SkipFontOverride = False
        Me.lblBackOfficeID1.SkipForeColorOverride = False
        Me.lblBackOfficeID1.TabIndex = 51
        Me.lblBackOfficeID1.Text = ""
        '
        'lblExch
        '
        Me.lblExch.AutoSize = True
        Me.lblExch.Location = New System.Drawing.Point(8, 8)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(31, 13)
        Me.lblExch.TabIndex = 47
        Me.lblExch.Text = ""
        '
        'lblAuctionNoDisplay
        '
        Me.lblAuctionNoDisplay.AutoSize = True
        Me.lblAuctionNoDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuctionNoDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAuctionNoDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuctionNoDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblAuctionNoDisplay.Location = New System.Drawing.Point(528, 8)
        Me.lblAuctionNoDisplay.Name = "lblAuctionNoDisplay"
        Me.lblAuctionNoDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblAuctionNoDisplay.SkipBackColorOverride = False
        Me.lblAuctionNoDisplay.SkipFontOverride = False
        Me.lblAuctionNoDisplay.SkipForeColorOverride = False
        Me.lblAuctionNoDisplay.TabIndex = 46
        '
        'lblSymbolDisplay
        '
        Me.lblSymbolDisplay.AutoSize = True
        Me.lblSymbolDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbolDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSymbolDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbolDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSymbolDisplay.Location = New System.Drawing.Point(152, 8)
        Me.lblSymbolDisplay.Name = "lblSymbolDisplay"
        Me.lblSymbolDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblSymbolDisplay.SkipBackColorOverride = False
        Me.lblSymbolDisplay.SkipFontOverride = False
        Me.lblSymbolDisplay.SkipForeColorOverride = False
        Me.lblSymbolDisplay.TabIndex = 45
        '
        'lblAuctionNo
        '
        Me.lblAuctionNo.AutoSize = True
        Me.lblAuctionNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuctionNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuctionNo.Font = New System.Drawing.Font("", 8.25!)
        Me.lblAuctionNo.Location = New System.Drawing.Point(440, 8)
        Me.lblAuctionNo.Name = "lblAuctionNo"
        Me.lblAuctionNo.Size = New System.Drawing.Size(83, 13)
        Me.lblAuctionNo.SkipBackColorOverride = False
        Me.lblAuctionNo.SkipFontOverride = False
        Me.lblAuctionNo.SkipForeColorOverride = False
        Me.lblAuctionNo.TabIndex = 42
        Me.lblAuctionNo.Text = ""
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font("", 8.25!)
        Me.lblQty.Location = New System.Drawing.Point(8, 40)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(23, 13)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = False
        Me.lblQty.SkipForeColorOverride = False
        Me.lblQty.TabIndex = 40
        Me.lblQty.Text = ""
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("", 8.25!)
        Me.lblPrice.Location = New System.Drawing.Point(152, 40)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 38
        Me.lblPrice.Text = ""
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSymbol.Location = New System.Drawing.Point(104, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 29
        Me.lblSymbol.Text = ""
        '
        'lblAuctionId
        '
        Me.lblAuctionId.AutoSize = True
        Me.lblAuctionId.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuctionId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuctionId.Font = New System.Drawing.Font("", 8.25!)
        Me.lblAuctionId.Location = New System.Drawing.Point(536, 40)
        Me.lblAuctionId.Name = "lblAuctionId"
        Me.lblAuctionId.Size = New System.Drawing.Size(62, 13)
        Me.lblAuctionId.SkipBackColorOverride = False
        Me.lblAuctionId.SkipFontOverride = False
        Me.lblAuctionId.SkipForeColorOverride = False
        Me.lblAuctionId.TabIndex = 64
        Me.lblAuctionId.Text = "lblAuctionId"
        Me.lblAuctionId.Visible = False
        '
        'frmBSEEGRModifyAuction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(640, 96)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = ""
        Me.Name = "frmBSEEGRModifyAuction"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblExch As System.Windows.Forms.Label
    Friend WithEvents lblSymbolDisplay As GUI.cmpLabel
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblBackOfficeID1 As GUI.cmpLabel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblExchvalue As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lblAuctionNoDisplay As GUI.cmpLabel
    Friend WithEvents lblAuctionNo As GUI.cmpLabel
    Friend WithEvents lblSeriesDisplay As GUI.cmpLabel
    Friend WithEvents txtQtyDisplay As GUI.cmpTextbox
    Friend WithEvents txtPriceDisplay As GUI.cmpTextbox
    Friend WithEvents lblAuctionId As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
End Class
