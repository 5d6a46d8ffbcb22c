Partial Class frmNSECurrSpdContract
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

    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    Friend WithEvents txtNCURSPNAME As GUI.cmpTextbox
    Friend WithEvents NCURSPNAME As GUI.cmpLabel
    Friend WithEvents txtNCURSPTOKEN2 As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtNCURSPEXPIRYDATE1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPOptionType2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPTICKSIZE2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPDAYHIGHPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCURSPOPHIGHPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNCURSPTOKEN1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPInstrumentName1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSymbol1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSeries1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSTRIKEPRICE1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPOptionType1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPBOARDLOTQTY1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPTICKSIZE1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPCALEVEL1 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPDAYLOWPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCURSPOPLOWPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCURSPInstrumentName2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSTRIKEPRICE2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSymbol2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPSeries2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPEXPIRYDATE2 As GUI.cmpTextbox
    Friend WithEvents NCNToken1 As GUI.cmpLabel
    Friend WithEvents NCNInstrumentName1 As GUI.cmpLabel
    Friend WithEvents NCURSPSymbol1 As GUI.cmpLabel
    Friend WithEvents NCURSPSeries1 As GUI.cmpLabel
    Friend WithEvents NCURSPEXPIRYDATE1 As GUI.cmpLabel
    Friend WithEvents NCURSPSTRIKEPRICE1 As GUI.cmpLabel
    Friend WithEvents NCURSPOptionType1 As GUI.cmpLabel
    Friend WithEvents NCURSPBOARDLOTQTY1 As GUI.cmpLabel
    Friend WithEvents NCURSPTICKSIZE1 As GUI.cmpLabel
    Friend WithEvents NCURSPCALEVEL1 As GUI.cmpLabel
    Friend WithEvents NCURSPDAYLOWPRICEDIFFERENCERANGE As GUI.cmpLabel
    Friend WithEvents NCNNormalStatus As GUI.cmpLabel
    Friend WithEvents InstrumentName2 As GUI.cmpLabel
    Friend WithEvents NCURSPSTRIKEPRICE2 As GUI.cmpLabel
    Friend WithEvents NCNIssueStartDate As GUI.cmpLabel
    Friend WithEvents NCURSPBOARDLOTQTY2 As GUI.cmpLabel
    Friend WithEvents NCURSPSymbol2 As GUI.cmpLabel
    Friend WithEvents NCURSPSeries2 As GUI.cmpLabel
    Friend WithEvents NCURSPEXPIRYDATE2 As GUI.cmpLabel
    Friend WithEvents NCNReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCURSPDAYHIGHPRICEDIFFERENCERANGE As GUI.cmpLabel
    Friend WithEvents NCURSPTICKSIZE2 As GUI.cmpLabel
    Friend WithEvents NCURSPCALEVEL2 As GUI.cmpLabel
    Friend WithEvents txtNCURSPCALEVEL2 As GUI.cmpTextbox
    Friend WithEvents txtNCURSPBOARDLOTQTY2 As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapNSEContract = New GUI.cmpTabPage(Me.components)
        Me.txtNCURSPNAME = New GUI.cmpTextbox(Me.components)
        Me.NCURSPNAME = New GUI.cmpLabel(Me.components)
        Me.txtNCURSPTOKEN2 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtNCURSPEXPIRYDATE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPOptionType2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPTICKSIZE2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtNCURSPTOKEN1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPInstrumentName1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSymbol1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSeries1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSTRIKEPRICE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPOptionType1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPBOARDLOTQTY1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPTICKSIZE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPCALEVEL1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPInstrumentName2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSTRIKEPRICE2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSymbol2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPSeries2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPEXPIRYDATE2 = New GUI.cmpTextbox(Me.components)
        Me.NCNToken1 = New GUI.cmpLabel(Me.components)
        Me.NCNInstrumentName1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSymbol1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSeries1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPEXPIRYDATE1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSTRIKEPRICE1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPOptionType1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPBOARDLOTQTY1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPTICKSIZE1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPCALEVEL1 = New GUI.cmpLabel(Me.components)
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE = New GUI.cmpLabel(Me.components)
        Me.NCNNormalStatus = New GUI.cmpLabel(Me.components)
        Me.InstrumentName2 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSTRIKEPRICE2 = New GUI.cmpLabel(Me.components)
        Me.NCNIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.NCURSPBOARDLOTQTY2 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSymbol2 = New GUI.cmpLabel(Me.components)
        Me.NCURSPSeries2 = New GUI.cmpLabel(Me.components)
        Me.NCURSPEXPIRYDATE2 = New GUI.cmpLabel(Me.components)
        Me.NCNReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE = New GUI.cmpLabel(Me.components)
        Me.NCURSPTICKSIZE2 = New GUI.cmpLabel(Me.components)
        Me.NCURSPCALEVEL2 = New GUI.cmpLabel(Me.components)
        Me.txtNCURSPCALEVEL2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCURSPBOARDLOTQTY2 = New GUI.cmpTextbox(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tapNSEContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.Controls.Add(Me.tapNSEContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(626, 351)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapNSEContract
        '
        Me.tapNSEContract.AutoScroll = True
        Me.tapNSEContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNSEContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPNAME)
        Me.tapNSEContract.Controls.Add(Me.NCURSPNAME)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPTOKEN2)
        Me.tapNSEContract.Controls.Add(Me.CmpLabel1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPEXPIRYDATE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPOptionType2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPTICKSIZE2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.lblMandatory)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPTOKEN1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPInstrumentName1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSymbol1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSeries1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSTRIKEPRICE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPOptionType1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPBOARDLOTQTY1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPTICKSIZE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPCALEVEL1)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPInstrumentName2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSTRIKEPRICE2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSymbol2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPSeries2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPEXPIRYDATE2)
        Me.tapNSEContract.Controls.Add(Me.NCNToken1)
        Me.tapNSEContract.Controls.Add(Me.NCNInstrumentName1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSymbol1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSeries1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPEXPIRYDATE1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSTRIKEPRICE1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPOptionType1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPBOARDLOTQTY1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPTICKSIZE1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPCALEVEL1)
        Me.tapNSEContract.Controls.Add(Me.NCURSPDAYLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.NCNNormalStatus)
        Me.tapNSEContract.Controls.Add(Me.InstrumentName2)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSTRIKEPRICE2)
        Me.tapNSEContract.Controls.Add(Me.NCNIssueStartDate)
        Me.tapNSEContract.Controls.Add(Me.NCURSPBOARDLOTQTY2)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSymbol2)
        Me.tapNSEContract.Controls.Add(Me.NCURSPSeries2)
        Me.tapNSEContract.Controls.Add(Me.NCURSPEXPIRYDATE2)
        Me.tapNSEContract.Controls.Add(Me.NCNReAdmissionDate)
        Me.tapNSEContract.Controls.Add(Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.NCURSPTICKSIZE2)
        Me.tapNSEContract.Controls.Add(Me.NCURSPCALEVEL2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPCALEVEL2)
        Me.tapNSEContract.Controls.Add(Me.txtNCURSPBOARDLOTQTY2)
        Me.tapNSEContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNSEContract.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.tapNSEContract.Location = New System.Drawing.Point(4, 30)
        Me.tapNSEContract.MyText = "Spread Contract Details"
        Me.tapNSEContract.Name = "tapNSEContract"
        Me.tapNSEContract.ShowCloseButton = False
        Me.tapNSEContract.Size = New System.Drawing.Size(618, 317)
        Me.tapNSEContract.TabIndex = 0
        Me.tapNSEContract.Text = "Contract Details"
        '
        'txtNCURSPNAME
        '
        Me.txtNCURSPNAME.BackColor = System.Drawing.Color.White
        Me.txtNCURSPNAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPNAME.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPNAME.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPNAME.Location = New System.Drawing.Point(157, 269)
        Me.txtNCURSPNAME.Name = "txtNCURSPNAME"
        Me.txtNCURSPNAME.Size = New System.Drawing.Size(261, 20)
        Me.txtNCURSPNAME.TabIndex = 267
        '
        'NCURSPNAME
        '
        Me.NCURSPNAME.AutoSize = True
        Me.NCURSPNAME.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPNAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPNAME.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPNAME.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPNAME.Location = New System.Drawing.Point(15, 271)
        Me.NCURSPNAME.Name = "NCURSPNAME"
        Me.NCURSPNAME.Size = New System.Drawing.Size(41, 13)
        Me.NCURSPNAME.SkipBackColorOverride = False
        Me.NCURSPNAME.SkipFontOverride = False
        Me.NCURSPNAME.SkipForeColorOverride = False
        Me.NCURSPNAME.TabIndex = 266
        Me.NCURSPNAME.Text = "Name"
        '
        'txtNCURSPTOKEN2
        '
        Me.txtNCURSPTOKEN2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPTOKEN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPTOKEN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPTOKEN2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPTOKEN2.Location = New System.Drawing.Point(456, 6)
        Me.txtNCURSPTOKEN2.Name = "txtNCURSPTOKEN2"
        Me.txtNCURSPTOKEN2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPTOKEN2.TabIndex = 265
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.CmpLabel1.Location = New System.Drawing.Point(306, 8)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(47, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 264
        Me.CmpLabel1.Text = "Token 2"
        '
        'txtNCURSPEXPIRYDATE1
        '
        Me.txtNCURSPEXPIRYDATE1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPEXPIRYDATE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPEXPIRYDATE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPEXPIRYDATE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPEXPIRYDATE1.Location = New System.Drawing.Point(157, 95)
        Me.txtNCURSPEXPIRYDATE1.Name = "txtNCURSPEXPIRYDATE1"
        Me.txtNCURSPEXPIRYDATE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPEXPIRYDATE1.TabIndex = 263
        '
        'txtNCURSPOptionType2
        '
        Me.txtNCURSPOptionType2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPOptionType2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPOptionType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPOptionType2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPOptionType2.Location = New System.Drawing.Point(456, 140)
        Me.txtNCURSPOptionType2.Name = "txtNCURSPOptionType2"
        Me.txtNCURSPOptionType2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPOptionType2.TabIndex = 262
        '
        'txtNCURSPTICKSIZE2
        '
        Me.txtNCURSPTICKSIZE2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPTICKSIZE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPTICKSIZE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPTICKSIZE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPTICKSIZE2.Location = New System.Drawing.Point(456, 183)
        Me.txtNCURSPTICKSIZE2.Name = "txtNCURSPTICKSIZE2"
        Me.txtNCURSPTICKSIZE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPTICKSIZE2.TabIndex = 261
        '
        'txtNCURSPDAYHIGHPRICEDIFFERENCERANGE
        '
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(456, 225)
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.Name = "txtNCURSPDAYHIGHPRICEDIFFERENCERANGE"
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPDAYHIGHPRICEDIFFERENCERANGE.TabIndex = 258
        '
        'txtNCURSPOPHIGHPRICEDIFFERENCERANGE
        '
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(456, 248)
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.Name = "txtNCURSPOPHIGHPRICEDIFFERENCERANGE"
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPOPHIGHPRICEDIFFERENCERANGE.TabIndex = 257
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblMandatory.Location = New System.Drawing.Point(16, 395)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(0, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        '
        'txtNCURSPTOKEN1
        '
        Me.txtNCURSPTOKEN1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPTOKEN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPTOKEN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPTOKEN1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPTOKEN1.Location = New System.Drawing.Point(157, 8)
        Me.txtNCURSPTOKEN1.Name = "txtNCURSPTOKEN1"
        Me.txtNCURSPTOKEN1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPTOKEN1.TabIndex = 193
        '
        'txtNCURSPInstrumentName1
        '
        Me.txtNCURSPInstrumentName1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPInstrumentName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPInstrumentName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPInstrumentName1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPInstrumentName1.Location = New System.Drawing.Point(157, 29)
        Me.txtNCURSPInstrumentName1.Name = "txtNCURSPInstrumentName1"
        Me.txtNCURSPInstrumentName1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPInstrumentName1.TabIndex = 194
        '
        'txtNCURSPSymbol1
        '
        Me.txtNCURSPSymbol1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSymbol1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSymbol1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSymbol1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSymbol1.Location = New System.Drawing.Point(157, 51)
        Me.txtNCURSPSymbol1.Name = "txtNCURSPSymbol1"
        Me.txtNCURSPSymbol1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSymbol1.TabIndex = 195
        '
        'txtNCURSPSeries1
        '
        Me.txtNCURSPSeries1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSeries1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSeries1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSeries1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSeries1.Location = New System.Drawing.Point(157, 73)
        Me.txtNCURSPSeries1.Name = "txtNCURSPSeries1"
        Me.txtNCURSPSeries1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSeries1.TabIndex = 196
        '
        'txtNCURSPSTRIKEPRICE1
        '
        Me.txtNCURSPSTRIKEPRICE1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSTRIKEPRICE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSTRIKEPRICE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSTRIKEPRICE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSTRIKEPRICE1.Location = New System.Drawing.Point(157, 117)
        Me.txtNCURSPSTRIKEPRICE1.Name = "txtNCURSPSTRIKEPRICE1"
        Me.txtNCURSPSTRIKEPRICE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSTRIKEPRICE1.TabIndex = 197
        '
        'txtNCURSPOptionType1
        '
        Me.txtNCURSPOptionType1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPOptionType1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPOptionType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPOptionType1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPOptionType1.Location = New System.Drawing.Point(157, 139)
        Me.txtNCURSPOptionType1.Name = "txtNCURSPOptionType1"
        Me.txtNCURSPOptionType1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPOptionType1.TabIndex = 198
        '
        'txtNCURSPBOARDLOTQTY1
        '
        Me.txtNCURSPBOARDLOTQTY1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPBOARDLOTQTY1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPBOARDLOTQTY1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPBOARDLOTQTY1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPBOARDLOTQTY1.Location = New System.Drawing.Point(157, 161)
        Me.txtNCURSPBOARDLOTQTY1.Name = "txtNCURSPBOARDLOTQTY1"
        Me.txtNCURSPBOARDLOTQTY1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPBOARDLOTQTY1.TabIndex = 199
        '
        'txtNCURSPTICKSIZE1
        '
        Me.txtNCURSPTICKSIZE1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPTICKSIZE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPTICKSIZE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPTICKSIZE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPTICKSIZE1.Location = New System.Drawing.Point(157, 183)
        Me.txtNCURSPTICKSIZE1.Name = "txtNCURSPTICKSIZE1"
        Me.txtNCURSPTICKSIZE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPTICKSIZE1.TabIndex = 200
        '
        'txtNCURSPCALEVEL1
        '
        Me.txtNCURSPCALEVEL1.BackColor = System.Drawing.Color.White
        Me.txtNCURSPCALEVEL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPCALEVEL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPCALEVEL1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPCALEVEL1.Location = New System.Drawing.Point(157, 205)
        Me.txtNCURSPCALEVEL1.Name = "txtNCURSPCALEVEL1"
        Me.txtNCURSPCALEVEL1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPCALEVEL1.TabIndex = 201
        '
        'txtNCURSPDAYLOWPRICEDIFFERENCERANGE
        '
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(157, 226)
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.Name = "txtNCURSPDAYLOWPRICEDIFFERENCERANGE"
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPDAYLOWPRICEDIFFERENCERANGE.TabIndex = 204
        '
        'txtNCURSPOPLOWPRICEDIFFERENCERANGE
        '
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(157, 247)
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.Name = "txtNCURSPOPLOWPRICEDIFFERENCERANGE"
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPOPLOWPRICEDIFFERENCERANGE.TabIndex = 205
        '
        'txtNCURSPInstrumentName2
        '
        Me.txtNCURSPInstrumentName2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPInstrumentName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPInstrumentName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPInstrumentName2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPInstrumentName2.Location = New System.Drawing.Point(456, 28)
        Me.txtNCURSPInstrumentName2.Name = "txtNCURSPInstrumentName2"
        Me.txtNCURSPInstrumentName2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPInstrumentName2.TabIndex = 208
        '
        'txtNCURSPSTRIKEPRICE2
        '
        Me.txtNCURSPSTRIKEPRICE2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSTRIKEPRICE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSTRIKEPRICE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSTRIKEPRICE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSTRIKEPRICE2.Location = New System.Drawing.Point(456, 117)
        Me.txtNCURSPSTRIKEPRICE2.Name = "txtNCURSPSTRIKEPRICE2"
        Me.txtNCURSPSTRIKEPRICE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSTRIKEPRICE2.TabIndex = 209
        '
        'txtNCURSPSymbol2
        '
        Me.txtNCURSPSymbol2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSymbol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSymbol2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSymbol2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSymbol2.Location = New System.Drawing.Point(456, 50)
        Me.txtNCURSPSymbol2.Name = "txtNCURSPSymbol2"
        Me.txtNCURSPSymbol2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSymbol2.TabIndex = 211
        '
        'txtNCURSPSeries2
        '
        Me.txtNCURSPSeries2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPSeries2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPSeries2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPSeries2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPSeries2.Location = New System.Drawing.Point(456, 72)
        Me.txtNCURSPSeries2.Name = "txtNCURSPSeries2"
        Me.txtNCURSPSeries2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPSeries2.TabIndex = 212
        '
        'txtNCURSPEXPIRYDATE2
        '
        Me.txtNCURSPEXPIRYDATE2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPEXPIRYDATE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPEXPIRYDATE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPEXPIRYDATE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPEXPIRYDATE2.Location = New System.Drawing.Point(456, 95)
        Me.txtNCURSPEXPIRYDATE2.Name = "txtNCURSPEXPIRYDATE2"
        Me.txtNCURSPEXPIRYDATE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPEXPIRYDATE2.TabIndex = 213
        '
        'NCNToken1
        '
        Me.NCNToken1.AutoSize = True
        Me.NCNToken1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNToken1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNToken1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNToken1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCNToken1.Location = New System.Drawing.Point(16, 8)
        Me.NCNToken1.Name = "NCNToken1"
        Me.NCNToken1.Size = New System.Drawing.Size(47, 13)
        Me.NCNToken1.SkipBackColorOverride = False
        Me.NCNToken1.SkipFontOverride = False
        Me.NCNToken1.SkipForeColorOverride = False
        Me.NCNToken1.TabIndex = 145
        Me.NCNToken1.Text = "Token 1"
        '
        'NCNInstrumentName1
        '
        Me.NCNInstrumentName1.AutoSize = True
        Me.NCNInstrumentName1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNInstrumentName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNInstrumentName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNInstrumentName1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCNInstrumentName1.Location = New System.Drawing.Point(17, 30)
        Me.NCNInstrumentName1.Name = "NCNInstrumentName1"
        Me.NCNInstrumentName1.Size = New System.Drawing.Size(96, 13)
        Me.NCNInstrumentName1.SkipBackColorOverride = False
        Me.NCNInstrumentName1.SkipFontOverride = False
        Me.NCNInstrumentName1.SkipForeColorOverride = False
        Me.NCNInstrumentName1.TabIndex = 146
        Me.NCNInstrumentName1.Text = "Instrument Name 1"
        '
        'NCURSPSymbol1
        '
        Me.NCURSPSymbol1.AutoSize = True
        Me.NCURSPSymbol1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSymbol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSymbol1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSymbol1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSymbol1.Location = New System.Drawing.Point(14, 52)
        Me.NCURSPSymbol1.Name = "NCURSPSymbol1"
        Me.NCURSPSymbol1.Size = New System.Drawing.Size(53, 13)
        Me.NCURSPSymbol1.SkipBackColorOverride = False
        Me.NCURSPSymbol1.SkipFontOverride = False
        Me.NCURSPSymbol1.SkipForeColorOverride = False
        Me.NCURSPSymbol1.TabIndex = 147
        Me.NCURSPSymbol1.Text = "Symbol 1"
        '
        'NCURSPSeries1
        '
        Me.NCURSPSeries1.AutoSize = True
        Me.NCURSPSeries1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSeries1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSeries1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSeries1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSeries1.Location = New System.Drawing.Point(13, 74)
        Me.NCURSPSeries1.Name = "NCURSPSeries1"
        Me.NCURSPSeries1.Size = New System.Drawing.Size(51, 13)
        Me.NCURSPSeries1.SkipBackColorOverride = False
        Me.NCURSPSeries1.SkipFontOverride = False
        Me.NCURSPSeries1.SkipForeColorOverride = False
        Me.NCURSPSeries1.TabIndex = 148
        Me.NCURSPSeries1.Text = "Series 1"
        '
        'NCURSPEXPIRYDATE1
        '
        Me.NCURSPEXPIRYDATE1.AutoSize = True
        Me.NCURSPEXPIRYDATE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPEXPIRYDATE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPEXPIRYDATE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPEXPIRYDATE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPEXPIRYDATE1.Location = New System.Drawing.Point(16, 97)
        Me.NCURSPEXPIRYDATE1.Name = "NCURSPEXPIRYDATE1"
        Me.NCURSPEXPIRYDATE1.Size = New System.Drawing.Size(70, 13)
        Me.NCURSPEXPIRYDATE1.SkipBackColorOverride = False
        Me.NCURSPEXPIRYDATE1.SkipFontOverride = False
        Me.NCURSPEXPIRYDATE1.SkipForeColorOverride = False
        Me.NCURSPEXPIRYDATE1.TabIndex = 149
        Me.NCURSPEXPIRYDATE1.Text = "Expiry Date 1"
        '
        'NCURSPSTRIKEPRICE1
        '
        Me.NCURSPSTRIKEPRICE1.AutoSize = True
        Me.NCURSPSTRIKEPRICE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSTRIKEPRICE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSTRIKEPRICE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSTRIKEPRICE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSTRIKEPRICE1.Location = New System.Drawing.Point(16, 119)
        Me.NCURSPSTRIKEPRICE1.Name = "NCURSPSTRIKEPRICE1"
        Me.NCURSPSTRIKEPRICE1.Size = New System.Drawing.Size(70, 13)
        Me.NCURSPSTRIKEPRICE1.SkipBackColorOverride = False
        Me.NCURSPSTRIKEPRICE1.SkipFontOverride = False
        Me.NCURSPSTRIKEPRICE1.SkipForeColorOverride = False
        Me.NCURSPSTRIKEPRICE1.TabIndex = 150
        Me.NCURSPSTRIKEPRICE1.Text = "Strike Price 1"
        '
        'NCURSPOptionType1
        '
        Me.NCURSPOptionType1.AutoSize = True
        Me.NCURSPOptionType1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPOptionType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPOptionType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPOptionType1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPOptionType1.Location = New System.Drawing.Point(16, 141)
        Me.NCURSPOptionType1.Name = "NCURSPOptionType1"
        Me.NCURSPOptionType1.Size = New System.Drawing.Size(74, 13)
        Me.NCURSPOptionType1.SkipBackColorOverride = False
        Me.NCURSPOptionType1.SkipFontOverride = False
        Me.NCURSPOptionType1.SkipForeColorOverride = False
        Me.NCURSPOptionType1.TabIndex = 151
        Me.NCURSPOptionType1.Text = "Option Type 1"
        '
        'NCURSPBOARDLOTQTY1
        '
        Me.NCURSPBOARDLOTQTY1.AutoSize = True
        Me.NCURSPBOARDLOTQTY1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPBOARDLOTQTY1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPBOARDLOTQTY1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPBOARDLOTQTY1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPBOARDLOTQTY1.Location = New System.Drawing.Point(16, 163)
        Me.NCURSPBOARDLOTQTY1.Name = "NCURSPBOARDLOTQTY1"
        Me.NCURSPBOARDLOTQTY1.Size = New System.Drawing.Size(84, 13)
        Me.NCURSPBOARDLOTQTY1.SkipBackColorOverride = False
        Me.NCURSPBOARDLOTQTY1.SkipFontOverride = False
        Me.NCURSPBOARDLOTQTY1.SkipForeColorOverride = False
        Me.NCURSPBOARDLOTQTY1.TabIndex = 152
        Me.NCURSPBOARDLOTQTY1.Text = "Board Lot Qty 1"
        '
        'NCURSPTICKSIZE1
        '
        Me.NCURSPTICKSIZE1.AutoSize = True
        Me.NCURSPTICKSIZE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPTICKSIZE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPTICKSIZE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPTICKSIZE1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPTICKSIZE1.Location = New System.Drawing.Point(16, 186)
        Me.NCURSPTICKSIZE1.Name = "NCURSPTICKSIZE1"
        Me.NCURSPTICKSIZE1.Size = New System.Drawing.Size(60, 13)
        Me.NCURSPTICKSIZE1.SkipBackColorOverride = False
        Me.NCURSPTICKSIZE1.SkipFontOverride = False
        Me.NCURSPTICKSIZE1.SkipForeColorOverride = False
        Me.NCURSPTICKSIZE1.TabIndex = 153
        Me.NCURSPTICKSIZE1.Text = "Tick Size 1"
        '
        'NCURSPCALEVEL1
        '
        Me.NCURSPCALEVEL1.AutoSize = True
        Me.NCURSPCALEVEL1.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPCALEVEL1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPCALEVEL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPCALEVEL1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPCALEVEL1.Location = New System.Drawing.Point(16, 208)
        Me.NCURSPCALEVEL1.Name = "NCURSPCALEVEL1"
        Me.NCURSPCALEVEL1.Size = New System.Drawing.Size(62, 13)
        Me.NCURSPCALEVEL1.SkipBackColorOverride = False
        Me.NCURSPCALEVEL1.SkipFontOverride = False
        Me.NCURSPCALEVEL1.SkipForeColorOverride = False
        Me.NCURSPCALEVEL1.TabIndex = 154
        Me.NCURSPCALEVEL1.Text = "CA Level 1"
        '
        'NCURSPDAYLOWPRICEDIFFERENCERANGE
        '
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.AutoSize = True
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(16, 230)
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.Name = "NCURSPDAYLOWPRICEDIFFERENCERANGE"
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(117, 13)
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.SkipBackColorOverride = False
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.SkipFontOverride = False
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.SkipForeColorOverride = False
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.TabIndex = 157
        Me.NCURSPDAYLOWPRICEDIFFERENCERANGE.Text = "Day Low Price Diff Range"
        '
        'NCNNormalStatus
        '
        Me.NCNNormalStatus.AutoSize = True
        Me.NCNNormalStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNNormalStatus.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCNNormalStatus.Location = New System.Drawing.Point(18, 251)
        Me.NCNNormalStatus.Name = "NCNNormalStatus"
        Me.NCNNormalStatus.Size = New System.Drawing.Size(110, 13)
        Me.NCNNormalStatus.SkipBackColorOverride = False
        Me.NCNNormalStatus.SkipFontOverride = False
        Me.NCNNormalStatus.SkipForeColorOverride = False
        Me.NCNNormalStatus.TabIndex = 158
        Me.NCNNormalStatus.Text = "Op Low Price Diff Range"
        '
        'InstrumentName2
        '
        Me.InstrumentName2.AutoSize = True
        Me.InstrumentName2.BackColor = System.Drawing.SystemColors.Control
        Me.InstrumentName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InstrumentName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InstrumentName2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.InstrumentName2.Location = New System.Drawing.Point(308, 31)
        Me.InstrumentName2.Name = "InstrumentName2"
        Me.InstrumentName2.Size = New System.Drawing.Size(93, 13)
        Me.InstrumentName2.SkipBackColorOverride = False
        Me.InstrumentName2.SkipFontOverride = False
        Me.InstrumentName2.SkipForeColorOverride = False
        Me.InstrumentName2.TabIndex = 161
        Me.InstrumentName2.Text = "Instrument Name 2"
        '
        'NCURSPSTRIKEPRICE2
        '
        Me.NCURSPSTRIKEPRICE2.AutoSize = True
        Me.NCURSPSTRIKEPRICE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSTRIKEPRICE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSTRIKEPRICE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSTRIKEPRICE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSTRIKEPRICE2.Location = New System.Drawing.Point(304, 120)
        Me.NCURSPSTRIKEPRICE2.Name = "NCURSPSTRIKEPRICE2"
        Me.NCURSPSTRIKEPRICE2.Size = New System.Drawing.Size(70, 13)
        Me.NCURSPSTRIKEPRICE2.SkipBackColorOverride = False
        Me.NCURSPSTRIKEPRICE2.SkipFontOverride = False
        Me.NCURSPSTRIKEPRICE2.SkipForeColorOverride = False
        Me.NCURSPSTRIKEPRICE2.TabIndex = 162
        Me.NCURSPSTRIKEPRICE2.Text = "Strike Price 2"
        '
        'NCNIssueStartDate
        '
        Me.NCNIssueStartDate.AutoSize = True
        Me.NCNIssueStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNIssueStartDate.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCNIssueStartDate.Location = New System.Drawing.Point(304, 142)
        Me.NCNIssueStartDate.Name = "NCNIssueStartDate"
        Me.NCNIssueStartDate.Size = New System.Drawing.Size(74, 13)
        Me.NCNIssueStartDate.SkipBackColorOverride = False
        Me.NCNIssueStartDate.SkipFontOverride = False
        Me.NCNIssueStartDate.SkipForeColorOverride = False
        Me.NCNIssueStartDate.TabIndex = 163
        Me.NCNIssueStartDate.Text = "Option Type 2"
        '
        'NCURSPBOARDLOTQTY2
        '
        Me.NCURSPBOARDLOTQTY2.AutoSize = True
        Me.NCURSPBOARDLOTQTY2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPBOARDLOTQTY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPBOARDLOTQTY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPBOARDLOTQTY2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPBOARDLOTQTY2.Location = New System.Drawing.Point(304, 164)
        Me.NCURSPBOARDLOTQTY2.Name = "NCURSPBOARDLOTQTY2"
        Me.NCURSPBOARDLOTQTY2.Size = New System.Drawing.Size(84, 13)
        Me.NCURSPBOARDLOTQTY2.SkipBackColorOverride = False
        Me.NCURSPBOARDLOTQTY2.SkipFontOverride = False
        Me.NCURSPBOARDLOTQTY2.SkipForeColorOverride = False
        Me.NCURSPBOARDLOTQTY2.TabIndex = 165
        Me.NCURSPBOARDLOTQTY2.Text = "Board Lot Qty 2"
        '
        'NCURSPSymbol2
        '
        Me.NCURSPSymbol2.AutoSize = True
        Me.NCURSPSymbol2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSymbol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSymbol2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSymbol2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSymbol2.Location = New System.Drawing.Point(308, 53)
        Me.NCURSPSymbol2.Name = "NCURSPSymbol2"
        Me.NCURSPSymbol2.Size = New System.Drawing.Size(47, 13)
        Me.NCURSPSymbol2.SkipBackColorOverride = False
        Me.NCURSPSymbol2.SkipFontOverride = False
        Me.NCURSPSymbol2.SkipForeColorOverride = False
        Me.NCURSPSymbol2.TabIndex = 166
        Me.NCURSPSymbol2.Text = "Symbol 2"
        '
        'NCURSPSeries2
        '
        Me.NCURSPSeries2.AutoSize = True
        Me.NCURSPSeries2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPSeries2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPSeries2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPSeries2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPSeries2.Location = New System.Drawing.Point(304, 75)
        Me.NCURSPSeries2.Name = "NCURSPSeries2"
        Me.NCURSPSeries2.Size = New System.Drawing.Size(48, 13)
        Me.NCURSPSeries2.SkipBackColorOverride = False
        Me.NCURSPSeries2.SkipFontOverride = False
        Me.NCURSPSeries2.SkipForeColorOverride = False
        Me.NCURSPSeries2.TabIndex = 167
        Me.NCURSPSeries2.Text = "Series 2"
        '
        'NCURSPEXPIRYDATE2
        '
        Me.NCURSPEXPIRYDATE2.AutoSize = True
        Me.NCURSPEXPIRYDATE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPEXPIRYDATE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPEXPIRYDATE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPEXPIRYDATE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPEXPIRYDATE2.Location = New System.Drawing.Point(304, 98)
        Me.NCURSPEXPIRYDATE2.Name = "NCURSPEXPIRYDATE2"
        Me.NCURSPEXPIRYDATE2.Size = New System.Drawing.Size(68, 13)
        Me.NCURSPEXPIRYDATE2.SkipBackColorOverride = False
        Me.NCURSPEXPIRYDATE2.SkipFontOverride = False
        Me.NCURSPEXPIRYDATE2.SkipForeColorOverride = False
        Me.NCURSPEXPIRYDATE2.TabIndex = 168
        Me.NCURSPEXPIRYDATE2.Text = "Expiry Date 2"
        '
        'NCNReAdmissionDate
        '
        Me.NCNReAdmissionDate.AutoSize = True
        Me.NCNReAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCNReAdmissionDate.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCNReAdmissionDate.Location = New System.Drawing.Point(304, 254)
        Me.NCNReAdmissionDate.Name = "NCNReAdmissionDate"
        Me.NCNReAdmissionDate.Size = New System.Drawing.Size(115, 13)
        Me.NCNReAdmissionDate.SkipBackColorOverride = False
        Me.NCNReAdmissionDate.SkipFontOverride = False
        Me.NCNReAdmissionDate.SkipForeColorOverride = False
        Me.NCNReAdmissionDate.TabIndex = 171
        Me.NCNReAdmissionDate.Text = "Op High Price Diff Range"
        '
        'NCURSPDAYHIGHPRICEDIFFERENCERANGE
        '
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.AutoSize = True
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(304, 231)
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.Name = "NCURSPDAYHIGHPRICEDIFFERENCERANGE"
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(119, 13)
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.SkipBackColorOverride = False
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.SkipFontOverride = False
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.SkipForeColorOverride = False
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.TabIndex = 172
        Me.NCURSPDAYHIGHPRICEDIFFERENCERANGE.Text = "Day High Price Diff Range"
        '
        'NCURSPTICKSIZE2
        '
        Me.NCURSPTICKSIZE2.AutoSize = True
        Me.NCURSPTICKSIZE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPTICKSIZE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPTICKSIZE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPTICKSIZE2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPTICKSIZE2.Location = New System.Drawing.Point(304, 187)
        Me.NCURSPTICKSIZE2.Name = "NCURSPTICKSIZE2"
        Me.NCURSPTICKSIZE2.Size = New System.Drawing.Size(60, 13)
        Me.NCURSPTICKSIZE2.SkipBackColorOverride = False
        Me.NCURSPTICKSIZE2.SkipFontOverride = False
        Me.NCURSPTICKSIZE2.SkipForeColorOverride = False
        Me.NCURSPTICKSIZE2.TabIndex = 179
        Me.NCURSPTICKSIZE2.Text = "Tick Size 2"
        '
        'NCURSPCALEVEL2
        '
        Me.NCURSPCALEVEL2.AutoSize = True
        Me.NCURSPCALEVEL2.BackColor = System.Drawing.SystemColors.Control
        Me.NCURSPCALEVEL2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCURSPCALEVEL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCURSPCALEVEL2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.NCURSPCALEVEL2.Location = New System.Drawing.Point(304, 209)
        Me.NCURSPCALEVEL2.Name = "NCURSPCALEVEL2"
        Me.NCURSPCALEVEL2.Size = New System.Drawing.Size(62, 13)
        Me.NCURSPCALEVEL2.SkipBackColorOverride = False
        Me.NCURSPCALEVEL2.SkipFontOverride = False
        Me.NCURSPCALEVEL2.SkipForeColorOverride = False
        Me.NCURSPCALEVEL2.TabIndex = 180
        Me.NCURSPCALEVEL2.Text = "CA Level 2"
        '
        'txtNCURSPCALEVEL2
        '
        Me.txtNCURSPCALEVEL2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPCALEVEL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPCALEVEL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPCALEVEL2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPCALEVEL2.Location = New System.Drawing.Point(456, 204)
        Me.txtNCURSPCALEVEL2.Name = "txtNCURSPCALEVEL2"
        Me.txtNCURSPCALEVEL2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPCALEVEL2.TabIndex = 261
        '
        'txtNCURSPBOARDLOTQTY2
        '
        Me.txtNCURSPBOARDLOTQTY2.BackColor = System.Drawing.Color.White
        Me.txtNCURSPBOARDLOTQTY2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCURSPBOARDLOTQTY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCURSPBOARDLOTQTY2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtNCURSPBOARDLOTQTY2.Location = New System.Drawing.Point(456, 161)
        Me.txtNCURSPBOARDLOTQTY2.Name = "txtNCURSPBOARDLOTQTY2"
        Me.txtNCURSPBOARDLOTQTY2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCURSPBOARDLOTQTY2.TabIndex = 262
        '
        'pnlFindContract
        '
        Me.pnlFindContract.AutoScroll = True
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 351)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.SkipForeColorOverride = False
        Me.pnlFindContract.TabIndex = 1
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 151)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 151)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.pnlFind.Location = New System.Drawing.Point(0, 158)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 193)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtToken.Location = New System.Drawing.Point(65, 80)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtOptionType.Location = New System.Drawing.Point(64, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Instrument"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(64, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(120, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(127, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "Clear"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(51, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(142, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Expiry"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(50, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(64, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtInstrumentName.Location = New System.Drawing.Point(64, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Option"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(626, 351)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 4
        '
        'frmNSECurrSpdContract
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(871, 373)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "NSE Currency Spread Contract"
        Me.Name = "frmNSECurrSpdContract"
        Me.Text = "NSE Currency Spread Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapNSEContract.ResumeLayout(False)
        Me.tapNSEContract.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
