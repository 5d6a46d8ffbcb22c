Partial Public Class frmTransferInstitutionalPosition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Catch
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
        Me.pnlTop = New GUI.cmpPanel(Me.components)
        Me.pnlContractSelector = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.pnlMarket = New GUI.cmpPanel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficID = New LoginBackOfficeIdControl.BackOffice()
        Me.pnlTransferPositon = New GUI.cmpPanel(Me.components)
        Me.btnTransferPosition = New GUI.cmpButton(Me.components)
        Me.pnlCancel = New GUI.cmpPanel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlButtom = New GUI.cmpPanel(Me.components)
        Me.pnlClientType = New GUI.cmpPanel(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.lblClientType = New GUI.cmpLabel(Me.components)
        Me.pnlPrice = New GUI.cmpPanel(Me.components)
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.pnlQuantity = New GUI.cmpPanel(Me.components)
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlContractSelector.SuspendLayout()
        Me.pnlMarket.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.pnlBackOfficeId.SuspendLayout()
        Me.pnlTransferPositon.SuspendLayout()
        Me.pnlCancel.SuspendLayout()
        Me.pnlButtom.SuspendLayout()
        Me.pnlClientType.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.pnlContractSelector)
        Me.pnlTop.Controls.Add(Me.pnlMarket)
        Me.pnlTop.Controls.Add(Me.pnlExchange)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(826, 40)
        Me.pnlTop.SkipBackColorOverride = False
        Me.pnlTop.TabIndex = 0
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContractSelector.Controls.Add(Me.ctlContractSelector)
        Me.pnlContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContractSelector.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSelector.Location = New System.Drawing.Point(176, 0)
        Me.pnlContractSelector.Name = "pnlContractSelector"
        Me.pnlContractSelector.Size = New System.Drawing.Size(648, 40)
        Me.pnlContractSelector.SkipBackColorOverride = False
        Me.pnlContractSelector.TabIndex = 11
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "0"
        Me.ctlContractSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(648, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 0
        '
        'pnlMarket
        '
        Me.pnlMarket.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarket.Controls.Add(Me.cboMarket)
        Me.pnlMarket.Controls.Add(Me.lblMarket)
        Me.pnlMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMarket.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarket.Location = New System.Drawing.Point(80, 0)
        Me.pnlMarket.Name = "pnlMarket"
        Me.pnlMarket.Size = New System.Drawing.Size(96, 40)
        Me.pnlMarket.SkipBackColorOverride = False
        Me.pnlMarket.TabIndex = 1
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(22, 8)
        Me.cboMarket.MaxLength = 5
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(72, 21)
        Me.cboMarket.TabIndex = 1
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(0, 9)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(26, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 1
        Me.lblMarket.Text = "Mkt"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.CmpLabel1)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(80, 40)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(24, 8)
        Me.cboExchange.MaxLength = 5
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(48, 21)
        Me.cboExchange.TabIndex = 0
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(0, 9)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(27, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 1
        Me.CmpLabel1.Text = "Exch"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBackOfficeId
        '
        Me.pnlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackOfficeId.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeId.Controls.Add(Me.ctlBackOfficID)
        Me.pnlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBackOfficeId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(332, 0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(272, 100)
        Me.pnlBackOfficeId.SkipBackColorOverride = False
        Me.pnlBackOfficeId.TabIndex = 4
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(8, 8)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(33, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 2
        Me.lblBackOfficeId.Text = "B.O Id"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBackOfficID
        '
        Me.ctlBackOfficID.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficID.CheckInstrumentFlag = False
        Me.ctlBackOfficID.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlBackOfficID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficID.Location = New System.Drawing.Point(48, 8)
        Me.ctlBackOfficID.LoginDetails = Nothing
        Me.ctlBackOfficID.Name = "ctlBackOfficID"
        Me.ctlBackOfficID.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficID.ShowAccountPrefix = False
        Me.ctlBackOfficID.Size = New System.Drawing.Size(216, 20)
        Me.ctlBackOfficID.SkipOverride = False
        Me.ctlBackOfficID.TabIndex = 0
        Me.ctlBackOfficID.UserId = 0
        '
        'pnlTransferPositon
        '
        Me.pnlTransferPositon.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTransferPositon.Controls.Add(Me.btnTransferPosition)
        Me.pnlTransferPositon.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTransferPositon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTransferPositon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTransferPositon.Location = New System.Drawing.Point(604, 0)
        Me.pnlTransferPositon.Name = "pnlTransferPositon"
        Me.pnlTransferPositon.Size = New System.Drawing.Size(132, 100)
        Me.pnlTransferPositon.SkipBackColorOverride = False
        Me.pnlTransferPositon.TabIndex = 5
        '
        'btnTransferPosition
        '
        Me.btnTransferPosition.CausesValidation = False
        Me.btnTransferPosition.ChangeBackGroundImageAtRunTime = False
        Me.btnTransferPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransferPosition.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransferPosition.Location = New System.Drawing.Point(0, 0)
        Me.btnTransferPosition.Name = "btnTransferPosition"
        Me.btnTransferPosition.OverrideForeColor = True
        Me.btnTransferPosition.Size = New System.Drawing.Size(132, 31)
        Me.btnTransferPosition.TabIndex = 0
        Me.btnTransferPosition.Text = "Transfer"
        '
        'pnlCancel
        '
        Me.pnlCancel.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCancel.Controls.Add(Me.btnClose)
        Me.pnlCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCancel.Location = New System.Drawing.Point(736, 0)
        Me.pnlCancel.Name = "pnlCancel"
        Me.pnlCancel.Size = New System.Drawing.Size(84, 100)
        Me.pnlCancel.SkipBackColorOverride = False
        Me.pnlCancel.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.CausesValidation = False
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = True
        Me.btnClose.Size = New System.Drawing.Size(84, 31)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'pnlButtom
        '
        Me.pnlButtom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtom.Controls.Add(Me.pnlCancel)
        Me.pnlButtom.Controls.Add(Me.pnlTransferPositon)
        Me.pnlButtom.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlButtom.Controls.Add(Me.pnlClientType)
        Me.pnlButtom.Controls.Add(Me.pnlPrice)
        Me.pnlButtom.Controls.Add(Me.pnlQuantity)
        Me.pnlButtom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtom.Location = New System.Drawing.Point(0, 40)
        Me.pnlButtom.Name = "pnlButtom"
        Me.pnlButtom.Size = New System.Drawing.Size(826, 100)
        Me.pnlButtom.SkipBackColorOverride = False
        Me.pnlButtom.TabIndex = 18
        '
        'pnlClientType
        '
        Me.pnlClientType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlClientType.Controls.Add(Me.cboClientType)
        Me.pnlClientType.Controls.Add(Me.lblClientType)
        Me.pnlClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlClientType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlClientType.Location = New System.Drawing.Point(192, 0)
        Me.pnlClientType.Name = "pnlClientType"
        Me.pnlClientType.Size = New System.Drawing.Size(140, 100)
        Me.pnlClientType.SkipBackColorOverride = False
        Me.pnlClientType.TabIndex = 3
        '
        'cboClientType
        '
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientType.Location = New System.Drawing.Point(56, 8)
        Me.cboClientType.MaxLength = 5
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(80, 21)
        Me.cboClientType.TabIndex = 1
        '
        'lblClientType
        '
        Me.lblClientType.AutoSize = True
        Me.lblClientType.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientType.Location = New System.Drawing.Point(2, 8)
        Me.lblClientType.Name = "lblClientType"
        Me.lblClientType.Size = New System.Drawing.Size(58, 16)
        Me.lblClientType.SkipBackColorOverride = False
        Me.lblClientType.SkipFontOverride = False
        Me.lblClientType.SkipForeColorOverride = False
        Me.lblClientType.TabIndex = 0
        Me.lblClientType.Text = "Client Type"
        Me.lblClientType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPrice.Location = New System.Drawing.Point(80, 0)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(112, 100)
        Me.pnlPrice.SkipBackColorOverride = False
        Me.pnlPrice.TabIndex = 2
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.Color.Black
        Me.txtPrice.Location = New System.Drawing.Point(40, 8)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(67, 21)
        Me.txtPrice.TabIndex = 8
        Me.txtPrice.Text = ""
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(3, 8)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(30, 16)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlQuantity
        '
        Me.pnlQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.pnlQuantity.Controls.Add(Me.txtVolume)
        Me.pnlQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlQuantity.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(80, 100)
        Me.pnlQuantity.SkipBackColorOverride = False
        Me.pnlQuantity.TabIndex = 1
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(24, 8)
        Me.txtVolume.MaxLength = 5
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(47, 21)
        Me.txtVolume.TabIndex = 1
        Me.txtVolume.Text = ""
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity.Location = New System.Drawing.Point(2, 8)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 1
        Me.lblQuantity.Text = "Qty"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmTransferInstitutionalPosition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(826, 71)
        Me.Controls.Add(Me.pnlButtom)
        Me.Controls.Add(Me.pnlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferInstitutionalPosition"
        Me.Text = "Transfer Institutional Position"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlContractSelector.ResumeLayout(False)
        Me.pnlMarket.ResumeLayout(False)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlBackOfficeId.ResumeLayout(False)
        Me.pnlTransferPositon.ResumeLayout(False)
        Me.pnlCancel.ResumeLayout(False)
        Me.pnlButtom.ResumeLayout(False)
        Me.pnlClientType.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlQuantity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents pnlTransferPositon As GUI.cmpPanel
    Friend WithEvents btnTransferPosition As GUI.cmpButton
    Friend WithEvents pnlCancel As GUI.cmpPanel
    Friend WithEvents ctlBackOfficID As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlButtom As GUI.cmpPanel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox

End Class
