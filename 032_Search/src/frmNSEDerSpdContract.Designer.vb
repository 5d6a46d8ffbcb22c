Partial Class frmNSEDerSpdContract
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

    ' Required by the Windows Form Designer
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
    Friend WithEvents txtNCNSPNAME As GUI.cmpTextbox
    Friend WithEvents NCNSPNAME As GUI.cmpLabel
    Friend WithEvents txtNCNSPTOKEN2 As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtNCNSPEXPIRYDATE1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpOptionType2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPTICKSIZE2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPDAYHIGHPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCNSPOPHIGHPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNCNSPTOKEN1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpInstrumentName1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpSymbol1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpSeries1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPSTRIKEPRICE1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpOptionType1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPBOARDLOTQTY1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPTICKSIZE1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPCALEVEL1 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPDAYLOWPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCNSPOPLOWPRICEDIFFERENCERANGE As GUI.cmpTextbox
    Friend WithEvents txtNCNSpInstrumentName2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPSTRIKEPRICE2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpSymbol2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSpSeries2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPEXPIRYDATE2 As GUI.cmpTextbox
    Friend WithEvents NCNToken1 As GUI.cmpLabel
    Friend WithEvents NCNInstrumentName1 As GUI.cmpLabel
    Friend WithEvents NCNSpSymbol1 As GUI.cmpLabel
    Friend WithEvents NCNSpSeries1 As GUI.cmpLabel
    Friend WithEvents NCNSPEXPIRYDATE1 As GUI.cmpLabel
    Friend WithEvents NCNSPSTRIKEPRICE1 As GUI.cmpLabel
    Friend WithEvents NCNSpOptionType1 As GUI.cmpLabel
    Friend WithEvents NCNSPBOARDLOTQTY1 As GUI.cmpLabel
    Friend WithEvents NCNSPTICKSIZE1 As GUI.cmpLabel
    Friend WithEvents NCNSPCALEVEL1 As GUI.cmpLabel
    Friend WithEvents NCNSPDAYLOWPRICEDIFFERENCERANGE As GUI.cmpLabel
    Friend WithEvents NCNNormalStatus As GUI.cmpLabel
    Friend WithEvents InstrumentName2 As GUI.cmpLabel
    Friend WithEvents NCNSPSTRIKEPRICE2 As GUI.cmpLabel
    Friend WithEvents NCNIssueStartDate As GUI.cmpLabel
    Friend WithEvents NCNSPBOARDLOTQTY2 As GUI.cmpLabel
    Friend WithEvents NCNSpSymbol2 As GUI.cmpLabel
    Friend WithEvents NCNSpSeries2 As GUI.cmpLabel
    Friend WithEvents NCNSPEXPIRYDATE2 As GUI.cmpLabel
    Friend WithEvents NCNReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCNSPDAYHIGHPRICEDIFFERENCERANGE As GUI.cmpLabel
    Friend WithEvents NCNSPTICKSIZE2 As GUI.cmpLabel
    Friend WithEvents NCNSPCALEVEL2 As GUI.cmpLabel
    Friend WithEvents txtNCNSPCALEVEL2 As GUI.cmpTextbox
    Friend WithEvents txtNCNSPBOARDLOTQTY2 As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapNSEContract = New GUI.cmpTabPage(Me.components)
        Me.txtNCNSPNAME = New GUI.cmpTextbox(Me.components)
        Me.NCNSPNAME = New GUI.cmpLabel(Me.components)
        Me.txtNCNSPTOKEN2 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtNCNSPEXPIRYDATE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpOptionType2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPTICKSIZE2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtNCNSPTOKEN1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpInstrumentName1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpSymbol1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpSeries1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPSTRIKEPRICE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpOptionType1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPBOARDLOTQTY1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPTICKSIZE1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPCALEVEL1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpInstrumentName2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPSTRIKEPRICE2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpSymbol2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSpSeries2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPEXPIRYDATE2 = New GUI.cmpTextbox(Me.components)
        Me.NCNToken1 = New GUI.cmpLabel(Me.components)
        Me.NCNInstrumentName1 = New GUI.cmpLabel(Me.components)
        Me.NCNSpSymbol1 = New GUI.cmpLabel(Me.components)
        Me.NCNSpSeries1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPEXPIRYDATE1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPSTRIKEPRICE1 = New GUI.cmpLabel(Me.components)
        Me.NCNSpOptionType1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPBOARDLOTQTY1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPTICKSIZE1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPCALEVEL1 = New GUI.cmpLabel(Me.components)
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE = New GUI.cmpLabel(Me.components)
        Me.NCNNormalStatus = New GUI.cmpLabel(Me.components)
        Me.InstrumentName2 = New GUI.cmpLabel(Me.components)
        Me.NCNSPSTRIKEPRICE2 = New GUI.cmpLabel(Me.components)
        Me.NCNIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.NCNSPBOARDLOTQTY2 = New GUI.cmpLabel(Me.components)
        Me.NCNSpSymbol2 = New GUI.cmpLabel(Me.components)
        Me.NCNSpSeries2 = New GUI.cmpLabel(Me.components)
        Me.NCNSPEXPIRYDATE2 = New GUI.cmpLabel(Me.components)
        Me.NCNReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE = New GUI.cmpLabel(Me.components)
        Me.NCNSPTICKSIZE2 = New GUI.cmpLabel(Me.components)
        Me.NCNSPCALEVEL2 = New GUI.cmpLabel(Me.components)
        Me.txtNCNSPCALEVEL2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCNSPBOARDLOTQTY2 = New GUI.cmpTextbox(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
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
        Me.tabContract.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.tabContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = My.Resources.StringTable.TabContractName()
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(617, 416)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapNSEContract
        '
        Me.tapNSEContract.AutoScroll = True
        Me.tapNSEContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNSEContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPNAME)
        Me.tapNSEContract.Controls.Add(Me.NCNSPNAME)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPTOKEN2)
        Me.tapNSEContract.Controls.Add(Me.CmpLabel1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPEXPIRYDATE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpOptionType2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPTICKSIZE2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.lblMandatory)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPTOKEN1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpInstrumentName1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpSymbol1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpSeries1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPSTRIKEPRICE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpOptionType1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPBOARDLOTQTY1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPTICKSIZE1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPCALEVEL1)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpInstrumentName2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPSTRIKEPRICE2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpSymbol2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSpSeries2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPEXPIRYDATE2)
        Me.tapNSEContract.Controls.Add(Me.NCNToken1)
        Me.tapNSEContract.Controls.Add(Me.NCNInstrumentName1)
        Me.tapNSEContract.Controls.Add(Me.NCNSpSymbol1)
        Me.tapNSEContract.Controls.Add(Me.NCNSpSeries1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPEXPIRYDATE1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPSTRIKEPRICE1)
        Me.tapNSEContract.Controls.Add(Me.NCNSpOptionType1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPBOARDLOTQTY1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPTICKSIZE1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPCALEVEL1)
        Me.tapNSEContract.Controls.Add(Me.NCNSPDAYLOWPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.NCNNormalStatus)
        Me.tapNSEContract.Controls.Add(Me.InstrumentName2)
        Me.tapNSEContract.Controls.Add(Me.NCNSPSTRIKEPRICE2)
        Me.tapNSEContract.Controls.Add(Me.NCNIssueStartDate)
        Me.tapNSEContract.Controls.Add(Me.NCNSPBOARDLOTQTY2)
        Me.tapNSEContract.Controls.Add(Me.NCNSpSymbol2)
        Me.tapNSEContract.Controls.Add(Me.NCNSpSeries2)
        Me.tapNSEContract.Controls.Add(Me.NCNSPEXPIRYDATE2)
        Me.tapNSEContract.Controls.Add(Me.NCNReAdmissionDate)
        Me.tapNSEContract.Controls.Add(Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE)
        Me.tapNSEContract.Controls.Add(Me.NCNSPTICKSIZE2)
        Me.tapNSEContract.Controls.Add(Me.NCNSPCALEVEL2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPCALEVEL2)
        Me.tapNSEContract.Controls.Add(Me.txtNCNSPBOARDLOTQTY2)
        Me.tapNSEContract.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNSEContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tapNSEContract.Location = New System.Drawing.Point(4, 30)
        Me.tapNSEContract.MyText = My.Resources.StringTable.TapNSEContractText()
        Me.tapNSEContract.Name = My.Resources.StringTable.TapNSEContractName()
        Me.tapNSEContract.ShowCloseButton = False
        Me.tapNSEContract.Size = New System.Drawing.Size(609, 382)
        Me.tapNSEContract.TabIndex = 0
        Me.tapNSEContract.Text = My.Resources.StringTable.TapNSEContractText()
        '
        'txtNCNSPNAME
        '
        Me.txtNCNSPNAME.BackColor = System.Drawing.Color.White
        Me.txtNCNSPNAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPNAME.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPNAME.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPNAME.Location = New System.Drawing.Point(157, 269)
        Me.txtNCNSPNAME.Name = My.Resources.StringTable.TxtNCNSPNAMEName()
        Me.txtNCNSPNAME.Size = New System.Drawing.Size(261, 20)
        Me.txtNCNSPNAME.TabIndex = 267
        '
        'NCNSPNAME
        '
        Me.NCNSPNAME.AutoSize = True
        Me.NCNSPNAME.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPNAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPNAME.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPNAME.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPNAME.Location = New System.Drawing.Point(15, 271)
        Me.NCNSPNAME.Name = My.Resources.StringTable.NCNSPNAMEName()
        Me.NCNSPNAME.Size = New System.Drawing.Size(44, 13)
        Me.NCNSPNAME.SkipBackColorOverride = False
        Me.NCNSPNAME.SkipFontOverride = False
        Me.NCNSPNAME.SkipForeColorOverride = False
        Me.NCNSPNAME.TabIndex = 266
        Me.NCNSPNAME.Text = My.Resources.StringTable.NCNSPNAMEText()
        '
        'txtNCNSPTOKEN2
        '
        Me.txtNCNSPTOKEN2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPTOKEN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPTOKEN2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPTOKEN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPTOKEN2.Location = New System.Drawing.Point(456, 6)
        Me.txtNCNSPTOKEN2.Name = My.Resources.StringTable.TxtNCNSPTOKEN2Name()
        Me.txtNCNSPTOKEN2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPTOKEN2.TabIndex = 265
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(306, 8)
        Me.CmpLabel1.Name = My.Resources.StringTable.CmpLabel1Name()
        Me.CmpLabel1.Size = New System.Drawing.Size(47, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 264
        Me.CmpLabel1.Text = My.Resources.StringTable.CmpLabel1Text()
        '
        'txtNCNSPEXPIRYDATE1
        '
        Me.txtNCNSPEXPIRYDATE1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPEXPIRYDATE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPEXPIRYDATE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPEXPIRYDATE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPEXPIRYDATE1.Location = New System.Drawing.Point(157, 95)
        Me.txtNCNSPEXPIRYDATE1.Name = My.Resources.StringTable.TxtNCNSPEXPIRYDATE1Name()
        Me.txtNCNSPEXPIRYDATE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPEXPIRYDATE1.TabIndex = 263
        '
        'txtNCNSpOptionType2
        '
        Me.txtNCNSpOptionType2.BackColor = System.Drawing.Color.White
        Me.txtNCNSpOptionType2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpOptionType2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpOptionType2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpOptionType2.Location = New System.Drawing.Point(456, 140)
        Me.txtNCNSpOptionType2.Name = My.Resources.StringTable.TxtNCNSpOptionType2Name()
        Me.txtNCNSpOptionType2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpOptionType2.TabIndex = 262
        '
        'txtNCNSPTICKSIZE2
        '
        Me.txtNCNSPTICKSIZE2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPTICKSIZE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPTICKSIZE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPTICKSIZE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPTICKSIZE2.Location = New System.Drawing.Point(456, 183)
        Me.txtNCNSPTICKSIZE2.Name = My.Resources.StringTable.TxtNCNSPTICKSIZE2Name()
        Me.txtNCNSPTICKSIZE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPTICKSIZE2.TabIndex = 261
        '
        'txtNCNSPDAYHIGHPRICEDIFFERENCERANGE
        '
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(456, 225)
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.TxtNCNSPDAYHIGHPRICEDIFFERENCERANGEName()
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPDAYHIGHPRICEDIFFERENCERANGE.TabIndex = 258
        '
        'txtNCNSPOPHIGHPRICEDIFFERENCERANGE
        '
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(456, 248)
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.TxtNCNSPOPHIGHPRICEDIFFERENCERANGEName()
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPOPHIGHPRICEDIFFERENCERANGE.TabIndex = 257
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMandatory.Location = New System.Drawing.Point(16, 395)
        Me.lblMandatory.Name = My.Resources.StringTable.LblMandatoryName()
        Me.lblMandatory.Size = New System.Drawing.Size(0, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        '
        'txtNCNSPTOKEN1
        '
        Me.txtNCNSPTOKEN1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPTOKEN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPTOKEN1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPTOKEN1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPTOKEN1.Location = New System.Drawing.Point(157, 8)
        Me.txtNCNSPTOKEN1.Name = My.Resources.StringTable.TxtNCNSPTOKEN1Name()
        Me.txtNCNSPTOKEN1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPTOKEN1.TabIndex = 193
        '
        'txtNCNSpInstrumentName1
        '
        Me.txtNCNSpInstrumentName1.BackColor = System.Drawing.Color.White
        Me.txtNCNSpInstrumentName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpInstrumentName1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpInstrumentName1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpInstrumentName1.Location = New System.Drawing.Point(157, 29)
        Me.txtNCNSpInstrumentName1.Name = My.Resources.StringTable.TxtNCNSpInstrumentName1Name()
        Me.txtNCNSpInstrumentName1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpInstrumentName1.TabIndex = 194
        '
        'txtNCNSpSymbol1
        '
        Me.txtNCNSpSymbol1.BackColor = System.Drawing.Color.White
        Me.txtNCNSpSymbol1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpSymbol1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpSymbol1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpSymbol1.Location = New System.Drawing.Point(157, 51)
        Me.txtNCNSpSymbol1.Name = My.Resources.StringTable.TxtNCNSpSymbol1Name()
        Me.txtNCNSpSymbol1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpSymbol1.TabIndex = 195
        '
        'txtNCNSpSeries1
        '
        Me.txtNCNSpSeries1.BackColor = System.Drawing.Color.White
        Me.txtNCNSpSeries1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpSeries1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpSeries1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpSeries1.Location = New System.Drawing.Point(157, 73)
        Me.txtNCNSpSeries1.Name = My.Resources.StringTable.TxtNCNSpSeries1Name()
        Me.txtNCNSpSeries1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpSeries1.TabIndex = 196
        '
        'txtNCNSPSTRIKEPRICE1
        '
        Me.txtNCNSPSTRIKEPRICE1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPSTRIKEPRICE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPSTRIKEPRICE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPSTRIKEPRICE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPSTRIKEPRICE1.Location = New System.Drawing.Point(157, 117)
        Me.txtNCNSPSTRIKEPRICE1.Name = My.Resources.StringTable.TxtNCNSPSTRIKEPRICE1Name()
        Me.txtNCNSPSTRIKEPRICE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPSTRIKEPRICE1.TabIndex = 197
        '
        'txtNCNSpOptionType1
        '
        Me.txtNCNSpOptionType1.BackColor = System.Drawing.Color.White
        Me.txtNCNSpOptionType1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpOptionType1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpOptionType1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpOptionType1.Location = New System.Drawing.Point(157, 139)
        Me.txtNCNSpOptionType1.Name = My.Resources.StringTable.TxtNCNSpOptionType1Name()
        Me.txtNCNSpOptionType1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpOptionType1.TabIndex = 198
        '
        'txtNCNSPBOARDLOTQTY1
        '
        Me.txtNCNSPBOARDLOTQTY1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPBOARDLOTQTY1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPBOARDLOTQTY1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPBOARDLOTQTY1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPBOARDLOTQTY1.Location = New System.Drawing.Point(157, 161)
        Me.txtNCNSPBOARDLOTQTY1.Name = My.Resources.StringTable.TxtNCNSPBOARDLOTQTY1Name()
        Me.txtNCNSPBOARDLOTQTY1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPBOARDLOTQTY1.TabIndex = 199
        '
        'txtNCNSPTICKSIZE1
        '
        Me.txtNCNSPTICKSIZE1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPTICKSIZE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPTICKSIZE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPTICKSIZE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPTICKSIZE1.Location = New System.Drawing.Point(157, 183)
        Me.txtNCNSPTICKSIZE1.Name = My.Resources.StringTable.TxtNCNSPTICKSIZE1Name()
        Me.txtNCNSPTICKSIZE1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPTICKSIZE1.TabIndex = 200
        '
        'txtNCNSPCALEVEL1
        '
        Me.txtNCNSPCALEVEL1.BackColor = System.Drawing.Color.White
        Me.txtNCNSPCALEVEL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPCALEVEL1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPCALEVEL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPCALEVEL1.Location = New System.Drawing.Point(157, 205)
        Me.txtNCNSPCALEVEL1.Name = My.Resources.StringTable.TxtNCNSPCALEVEL1Name()
        Me.txtNCNSPCALEVEL1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPCALEVEL1.TabIndex = 201
        '
        'txtNCNSPDAYLOWPRICEDIFFERENCERANGE
        '
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(157, 226)
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.TxtNCNSPDAYLOWPRICEDIFFERENCERANGEName()
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPDAYLOWPRICEDIFFERENCERANGE.TabIndex = 204
        '
        'txtNCNSPOPLOWPRICEDIFFERENCERANGE
        '
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.Color.White
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(157, 247)
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.TxtNCNSPOPLOWPRICEDIFFERENCERANGEName()
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPOPLOWPRICEDIFFERENCERANGE.TabIndex = 205
        '
        'txtNCNSpInstrumentName2
        '
        Me.txtNCNSpInstrumentName2.BackColor = System.Drawing.Color.White
        Me.txtNCNSpInstrumentName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpInstrumentName2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpInstrumentName2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpInstrumentName2.Location = New System.Drawing.Point(456, 28)
        Me.txtNCNSpInstrumentName2.Name = My.Resources.StringTable.TxtNCNSpInstrumentName2Name()
        Me.txtNCNSpInstrumentName2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpInstrumentName2.TabIndex = 208
        '
        'txtNCNSPSTRIKEPRICE2
        '
        Me.txtNCNSPSTRIKEPRICE2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPSTRIKEPRICE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPSTRIKEPRICE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPSTRIKEPRICE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPSTRIKEPRICE2.Location = New System.Drawing.Point(456, 117)
        Me.txtNCNSPSTRIKEPRICE2.Name = My.Resources.StringTable.TxtNCNSPSTRIKEPRICE2Name()
        Me.txtNCNSPSTRIKEPRICE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPSTRIKEPRICE2.TabIndex = 209
        '
        'txtNCNSpSymbol2
        '
        Me.txtNCNSpSymbol2.BackColor = System.Drawing.Color.White
        Me.txtNCNSpSymbol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpSymbol2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpSymbol2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpSymbol2.Location = New System.Drawing.Point(456, 50)
        Me.txtNCNSpSymbol2.Name = My.Resources.StringTable.TxtNCNSpSymbol2Name()
        Me.txtNCNSpSymbol2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpSymbol2.TabIndex = 211
        '
        'txtNCNSpSeries2
        '
        Me.txtNCNSpSeries2.BackColor = System.Drawing.Color.White
        Me.txtNCNSpSeries2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSpSeries2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSpSeries2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSpSeries2.Location = New System.Drawing.Point(456, 72)
        Me.txtNCNSpSeries2.Name = My.Resources.StringTable.TxtNCNSpSeries2Name()
        Me.txtNCNSpSeries2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSpSeries2.TabIndex = 212
        '
        'txtNCNSPEXPIRYDATE2
        '
        Me.txtNCNSPEXPIRYDATE2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPEXPIRYDATE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPEXPIRYDATE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPEXPIRYDATE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPEXPIRYDATE2.Location = New System.Drawing.Point(456, 95)
        Me.txtNCNSPEXPIRYDATE2.Name = My.Resources.StringTable.TxtNCNSPEXPIRYDATE2Name()
        Me.txtNCNSPEXPIRYDATE2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPEXPIRYDATE2.TabIndex = 213
        '
        'NCNToken1
        '
        Me.NCNToken1.AutoSize = True
        Me.NCNToken1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNToken1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNToken1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNToken1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNToken1.Location = New System.Drawing.Point(16, 8)
        Me.NCNToken1.Name = My.Resources.StringTable.NCNToken1Name()
        Me.NCNToken1.Size = New System.Drawing.Size(47, 13)
        Me.NCNToken1.SkipBackColorOverride = False
        Me.NCNToken1.SkipFontOverride = False
        Me.NCNToken1.SkipForeColorOverride = False
        Me.NCNToken1.TabIndex = 145
        Me.NCNToken1.Text = My.Resources.StringTable.NCNToken1Text()
        '
        'NCNInstrumentName1
        '
        Me.NCNInstrumentName1.AutoSize = True
        Me.NCNInstrumentName1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNInstrumentName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNInstrumentName1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNInstrumentName1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNInstrumentName1.Location = New System.Drawing.Point(17, 30)
        Me.NCNInstrumentName1.Name = My.Resources.StringTable.NCNInstrumentName1Name()
        Me.NCNInstrumentName1.Size = New System.Drawing.Size(96, 13)
        Me.NCNInstrumentName1.SkipBackColorOverride = False
        Me.NCNInstrumentName1.SkipFontOverride = False
        Me.NCNInstrumentName1.SkipForeColorOverride = False
        Me.NCNInstrumentName1.TabIndex = 146
        Me.NCNInstrumentName1.Text = My.Resources.StringTable.NCNInstrumentName1Text()
        '
        'NCNSpSymbol1
        '
        Me.NCNSpSymbol1.AutoSize = True
        Me.NCNSpSymbol1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpSymbol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpSymbol1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSpSymbol1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSpSymbol1.Location = New System.Drawing.Point(14, 52)
        Me.NCNSpSymbol1.Name = My.Resources.StringTable.NCNSpSymbol1Name()
        Me.NCNSpSymbol1.Size = New System.Drawing.Size(53, 13)
        Me.NCNSpSymbol1.SkipBackColorOverride = False
        Me.NCNSpSymbol1.SkipFontOverride = False
        Me.NCNSpSymbol1.SkipForeColorOverride = False
        Me.NCNSpSymbol1.TabIndex = 147
        Me.NCNSpSymbol1.Text = My.Resources.StringTable.NCNSpSymbol1Text()
        '
        'NCNSpSeries1
        '
        Me.NCNSpSeries1.AutoSize = True
        Me.NCNSpSeries1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpSeries1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpSeries1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSpSeries1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSpSeries1.Location = New System.Drawing.Point(13, 74)
        Me.NCNSpSeries1.Name = My.Resources.StringTable.NCNSpSeries1Name()
        Me.NCNSpSeries1.Size = New System.Drawing.Size(51, 13)
        Me.NCNSpSeries1.SkipBackColorOverride = False
        Me.NCNSpSeries1.SkipFontOverride = False
        Me.NCNSpSeries1.SkipForeColorOverride = False
        Me.NCNSpSeries1.TabIndex = 148
        Me.NCNSpSeries1.Text = My.Resources.StringTable.NCNSpSeries1Text()
        '
        'NCNSPEXPIRYDATE1
        '
        Me.NCNSPEXPIRYDATE1.AutoSize = True
        Me.NCNSPEXPIRYDATE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPEXPIRYDATE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPEXPIRYDATE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPEXPIRYDATE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPEXPIRYDATE1.Location = New System.Drawing.Point(16, 97)
        Me.NCNSPEXPIRYDATE1.Name = My.Resources.StringTable.NCNSPEXPIRYDATE1Name()
        Me.NCNSPEXPIRYDATE1.Size = New System.Drawing.Size(70, 13)
        Me.NCNSPEXPIRYDATE1.SkipBackColorOverride = False
        Me.NCNSPEXPIRYDATE1.SkipFontOverride = False
        Me.NCNSPEXPIRYDATE1.SkipForeColorOverride = False
        Me.NCNSPEXPIRYDATE1.TabIndex = 149
        Me.NCNSPEXPIRYDATE1.Text = My.Resources.StringTable.NCNSPEXPIRYDATE1Text()
        '
        'NCNSPSTRIKEPRICE1
        '
        Me.NCNSPSTRIKEPRICE1.AutoSize = True
        Me.NCNSPSTRIKEPRICE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPSTRIKEPRICE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPSTRIKEPRICE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPSTRIKEPRICE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPSTRIKEPRICE1.Location = New System.Drawing.Point(16, 119)
        Me.NCNSPSTRIKEPRICE1.Name = My.Resources.StringTable.NCNSPSTRIKEPRICE1Name()
        Me.NCNSPSTRIKEPRICE1.Size = New System.Drawing.Size(70, 13)
        Me.NCNSPSTRIKEPRICE1.SkipBackColorOverride = False
        Me.NCNSPSTRIKEPRICE1.SkipFontOverride = False
        Me.NCNSPSTRIKEPRICE1.SkipForeColorOverride = False
        Me.NCNSPSTRIKEPRICE1.TabIndex = 150
        Me.NCNSPSTRIKEPRICE1.Text = My.Resources.StringTable.NCNSPSTRIKEPRICE1Text()
        '
        'NCNSpOptionType1
        '
        Me.NCNSpOptionType1.AutoSize = True
        Me.NCNSpOptionType1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpOptionType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpOptionType1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSpOptionType1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSpOptionType1.Location = New System.Drawing.Point(16, 141)
        Me.NCNSpOptionType1.Name = My.Resources.StringTable.NCNSpOptionType1Name()
        Me.NCNSpOptionType1.Size = New System.Drawing.Size(74, 13)
        Me.NCNSpOptionType1.SkipBackColorOverride = False
        Me.NCNSpOptionType1.SkipFontOverride = False
        Me.NCNSpOptionType1.SkipForeColorOverride = False
        Me.NCNSpOptionType1.TabIndex = 151
        Me.NCNSpOptionType1.Text = My.Resources.StringTable.NCNSpOptionType1Text()
        '
        'NCNSPBOARDLOTQTY1
        '
        Me.NCNSPBOARDLOTQTY1.AutoSize = True
        Me.NCNSPBOARDLOTQTY1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPBOARDLOTQTY1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPBOARDLOTQTY1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPBOARDLOTQTY1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPBOARDLOTQTY1.Location = New System.Drawing.Point(16, 163)
        Me.NCNSPBOARDLOTQTY1.Name = My.Resources.StringTable.NCNSPBOARDLOTQTY1Name()
        Me.NCNSPBOARDLOTQTY1.Size = New System.Drawing.Size(84, 13)
        Me.NCNSPBOARDLOTQTY1.SkipBackColorOverride = False
        Me.NCNSPBOARDLOTQTY1.SkipFontOverride = False
        Me.NCNSPBOARDLOTQTY1.SkipForeColorOverride = False
        Me.NCNSPBOARDLOTQTY1.TabIndex = 152
        Me.NCNSPBOARDLOTQTY1.Text = My.Resources.StringTable.NCNSPBOARDLOTQTY1Text()
        '
        'NCNSPTICKSIZE1
        '
        Me.NCNSPTICKSIZE1.AutoSize = True
        Me.NCNSPTICKSIZE1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPTICKSIZE1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPTICKSIZE1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPTICKSIZE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPTICKSIZE1.Location = New System.Drawing.Point(16, 186)
        Me.NCNSPTICKSIZE1.Name = My.Resources.StringTable.NCNSPTICKSIZE1Name()
        Me.NCNSPTICKSIZE1.Size = New System.Drawing.Size(60, 13)
        Me.NCNSPTICKSIZE1.SkipBackColorOverride = False
        Me.NCNSPTICKSIZE1.SkipFontOverride = False
        Me.NCNSPTICKSIZE1.SkipForeColorOverride = False
        Me.NCNSPTICKSIZE1.TabIndex = 153
        Me.NCNSPTICKSIZE1.Text = My.Resources.StringTable.NCNSPTICKSIZE1Text()
        '
        'NCNSPCALEVEL1
        '
        Me.NCNSPCALEVEL1.AutoSize = True
        Me.NCNSPCALEVEL1.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPCALEVEL1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPCALEVEL1.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPCALEVEL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPCALEVEL1.Location = New System.Drawing.Point(16, 208)
        Me.NCNSPCALEVEL1.Name = My.Resources.StringTable.NCNSPCALEVEL1Name()
        Me.NCNSPCALEVEL1.Size = New System.Drawing.Size(62, 13)
        Me.NCNSPCALEVEL1.SkipBackColorOverride = False
        Me.NCNSPCALEVEL1.SkipFontOverride = False
        Me.NCNSPCALEVEL1.SkipForeColorOverride = False
        Me.NCNSPCALEVEL1.TabIndex = 154
        Me.NCNSPCALEVEL1.Text = My.Resources.StringTable.NCNSPCALEVEL1Text()
        '
        'NCNSPDAYLOWPRICEDIFFERENCERANGE
        '
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.AutoSize = True
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(16, 230)
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.NCNSPDAYLOWPRICEDIFFERENCERANGEName()
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(117, 13)
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.SkipBackColorOverride = False
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.SkipFontOverride = False
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.SkipForeColorOverride = False
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.TabIndex = 157
        Me.NCNSPDAYLOWPRICEDIFFERENCERANGE.Text = My.Resources.StringTable.NCNSPDAYLOWPRICEDIFFERENCERANGEText()
        '
        'NCNNormalStatus
        '
        Me.NCNNormalStatus.AutoSize = True
        Me.NCNNormalStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCNNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNNormalStatus.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNNormalStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNNormalStatus.Location = New System.Drawing.Point(18, 251)
        Me.NCNNormalStatus.Name = My.Resources.StringTable.NCNNormalStatusName()
        Me.NCNNormalStatus.Size = New System.Drawing.Size(110, 13)
        Me.NCNNormalStatus.SkipBackColorOverride = False
        Me.NCNNormalStatus.SkipFontOverride = False
        Me.NCNNormalStatus.SkipForeColorOverride = False
        Me.NCNNormalStatus.TabIndex = 158
        Me.NCNNormalStatus.Text = My.Resources.StringTable.NCNNormalStatusText()
        '
        'InstrumentName2
        '
        Me.InstrumentName2.AutoSize = True
        Me.InstrumentName2.BackColor = System.Drawing.SystemColors.Control
        Me.InstrumentName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InstrumentName2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.InstrumentName2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InstrumentName2.Location = New System.Drawing.Point(308, 31)
        Me.InstrumentName2.Name = My.Resources.StringTable.InstrumentName2Name()
        Me.InstrumentName2.Size = New System.Drawing.Size(93, 13)
        Me.InstrumentName2.SkipBackColorOverride = False
        Me.InstrumentName2.SkipFontOverride = False
        Me.InstrumentName2.SkipForeColorOverride = False
        Me.InstrumentName2.TabIndex = 161
        Me.InstrumentName2.Text = My.Resources.StringTable.InstrumentName2Text()
        '
        'NCNSPSTRIKEPRICE2
        '
        Me.NCNSPSTRIKEPRICE2.AutoSize = True
        Me.NCNSPSTRIKEPRICE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPSTRIKEPRICE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPSTRIKEPRICE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPSTRIKEPRICE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPSTRIKEPRICE2.Location = New System.Drawing.Point(304, 120)
        Me.NCNSPSTRIKEPRICE2.Name = My.Resources.StringTable.NCNSPSTRIKEPRICE2Name()
        Me.NCNSPSTRIKEPRICE2.Size = New System.Drawing.Size(70, 13)
        Me.NCNSPSTRIKEPRICE2.SkipBackColorOverride = False
        Me.NCNSPSTRIKEPRICE2.SkipFontOverride = False
        Me.NCNSPSTRIKEPRICE2.SkipForeColorOverride = False
        Me.NCNSPSTRIKEPRICE2.TabIndex = 162
        Me.NCNSPSTRIKEPRICE2.Text = My.Resources.StringTable.NCNSPSTRIKEPRICE2Text()
        '
        'NCNIssueStartDate
        '
        Me.NCNIssueStartDate.AutoSize = True
        Me.NCNIssueStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNIssueStartDate.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNIssueStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNIssueStartDate.Location = New System.Drawing.Point(304, 142)
        Me.NCNIssueStartDate.Name = My.Resources.StringTable.NCNIssueStartDateName()
        Me.NCNIssueStartDate.Size = New System.Drawing.Size(74, 13)
        Me.NCNIssueStartDate.SkipBackColorOverride = False
        Me.NCNIssueStartDate.SkipFontOverride = False
        Me.NCNIssueStartDate.SkipForeColorOverride = False
        Me.NCNIssueStartDate.TabIndex = 163
        Me.NCNIssueStartDate.Text = My.Resources.StringTable.NCNIssueStartDateText()
        '
        'NCNSPBOARDLOTQTY2
        '
        Me.NCNSPBOARDLOTQTY2.AutoSize = True
        Me.NCNSPBOARDLOTQTY2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPBOARDLOTQTY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPBOARDLOTQTY2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPBOARDLOTQTY2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPBOARDLOTQTY2.Location = New System.Drawing.Point(304, 164)
        Me.NCNSPBOARDLOTQTY2.Name = My.Resources.StringTable.NCNSPBOARDLOTQTY2Name()
        Me.NCNSPBOARDLOTQTY2.Size = New System.Drawing.Size(84, 13)
        Me.NCNSPBOARDLOTQTY2.SkipBackColorOverride = False
        Me.NCNSPBOARDLOTQTY2.SkipFontOverride = False
        Me.NCNSPBOARDLOTQTY2.SkipForeColorOverride = False
        Me.NCNSPBOARDLOTQTY2.TabIndex = 165
        Me.NCNSPBOARDLOTQTY2.Text = My.Resources.StringTable.NCNSPBOARDLOTQTY2Text()
        '
        'NCNSpSymbol2
        '
        Me.NCNSpSymbol2.AutoSize = True
        Me.NCNSpSymbol2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpSymbol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpSymbol2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSpSymbol2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSpSymbol2.Location = New System.Drawing.Point(308, 53)
        Me.NCNSpSymbol2.Name = My.Resources.StringTable.NCNSpSymbol2Name()
        Me.NCNSpSymbol2.Size = New System.Drawing.Size(47, 13)
        Me.NCNSpSymbol2.SkipBackColorOverride = False
        Me.NCNSpSymbol2.SkipFontOverride = False
        Me.NCNSpSymbol2.SkipForeColorOverride = False
        Me.NCNSpSymbol2.TabIndex = 166
        Me.NCNSpSymbol2.Text = My.Resources.StringTable.NCNSpSymbol2Text()
        '
        'NCNSpSeries2
        '
        Me.NCNSpSeries2.AutoSize = True
        Me.NCNSpSeries2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSpSeries2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSpSeries2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSpSeries2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSpSeries2.Location = New System.Drawing.Point(304, 75)
        Me.NCNSpSeries2.Name = My.Resources.StringTable.NCNSpSeries2Name()
        Me.NCNSpSeries2.Size = New System.Drawing.Size(48, 13)
        Me.NCNSpSeries2.SkipBackColorOverride = False
        Me.NCNSpSeries2.SkipFontOverride = False
        Me.NCNSpSeries2.SkipForeColorOverride = False
        Me.NCNSpSeries2.TabIndex = 167
        Me.NCNSpSeries2.Text = My.Resources.StringTable.NCNSpSeries2Text()
        '
        'NCNSPEXPIRYDATE2
        '
        Me.NCNSPEXPIRYDATE2.AutoSize = True
        Me.NCNSPEXPIRYDATE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPEXPIRYDATE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPEXPIRYDATE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPEXPIRYDATE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPEXPIRYDATE2.Location = New System.Drawing.Point(304, 98)
        Me.NCNSPEXPIRYDATE2.Name = My.Resources.StringTable.NCNSPEXPIRYDATE2Name()
        Me.NCNSPEXPIRYDATE2.Size = New System.Drawing.Size(68, 13)
        Me.NCNSPEXPIRYDATE2.SkipBackColorOverride = False
        Me.NCNSPEXPIRYDATE2.SkipFontOverride = False
        Me.NCNSPEXPIRYDATE2.SkipForeColorOverride = False
        Me.NCNSPEXPIRYDATE2.TabIndex = 168
        Me.NCNSPEXPIRYDATE2.Text = My.Resources.StringTable.NCNSPEXPIRYDATE2Text()
        '
        'NCNReAdmissionDate
        '
        Me.NCNReAdmissionDate.AutoSize = True
        Me.NCNReAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCNReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNReAdmissionDate.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNReAdmissionDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNReAdmissionDate.Location = New System.Drawing.Point(304, 254)
        Me.NCNReAdmissionDate.Name = My.Resources.StringTable.NCNReAdmissionDateName()
        Me.NCNReAdmissionDate.Size = New System.Drawing.Size(115, 13)
        Me.NCNReAdmissionDate.SkipBackColorOverride = False
        Me.NCNReAdmissionDate.SkipFontOverride = False
        Me.NCNReAdmissionDate.SkipForeColorOverride = False
        Me.NCNReAdmissionDate.TabIndex = 171
        Me.NCNReAdmissionDate.Text = My.Resources.StringTable.NCNReAdmissionDateText()
        '
        'NCNSPDAYHIGHPRICEDIFFERENCERANGE
        '
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.AutoSize = True
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.Location = New System.Drawing.Point(304, 231)
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.Name = My.Resources.StringTable.NCNSPDAYHIGHPRICEDIFFERENCERANGEName()
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.Size = New System.Drawing.Size(119, 13)
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.SkipBackColorOverride = False
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.SkipFontOverride = False
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.SkipForeColorOverride = False
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.TabIndex = 172
        Me.NCNSPDAYHIGHPRICEDIFFERENCERANGE.Text = My.Resources.StringTable.NCNSPDAYHIGHPRICEDIFFERENCERANGEText()
        '
        'NCNSPTICKSIZE2
        '
        Me.NCNSPTICKSIZE2.AutoSize = True
        Me.NCNSPTICKSIZE2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPTICKSIZE2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPTICKSIZE2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPTICKSIZE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPTICKSIZE2.Location = New System.Drawing.Point(304, 187)
        Me.NCNSPTICKSIZE2.Name = My.Resources.StringTable.NCNSPTICKSIZE2Name()
        Me.NCNSPTICKSIZE2.Size = New System.Drawing.Size(60, 13)
        Me.NCNSPTICKSIZE2.SkipBackColorOverride = False
        Me.NCNSPTICKSIZE2.SkipFontOverride = False
        Me.NCNSPTICKSIZE2.SkipForeColorOverride = False
        Me.NCNSPTICKSIZE2.TabIndex = 179
        Me.NCNSPTICKSIZE2.Text = My.Resources.StringTable.NCNSPTICKSIZE2Text()
        '
        'NCNSPCALEVEL2
        '
        Me.NCNSPCALEVEL2.AutoSize = True
        Me.NCNSPCALEVEL2.BackColor = System.Drawing.SystemColors.Control
        Me.NCNSPCALEVEL2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCNSPCALEVEL2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.NCNSPCALEVEL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NCNSPCALEVEL2.Location = New System.Drawing.Point(304, 209)
        Me.NCNSPCALEVEL2.Name = My.Resources.StringTable.NCNSPCALEVEL2Name()
        Me.NCNSPCALEVEL2.Size = New System.Drawing.Size(62, 13)
        Me.NCNSPCALEVEL2.SkipBackColorOverride = False
        Me.NCNSPCALEVEL2.SkipFontOverride = False
        Me.NCNSPCALEVEL2.SkipForeColorOverride = False
        Me.NCNSPCALEVEL2.TabIndex = 180
        Me.NCNSPCALEVEL2.Text = My.Resources.StringTable.NCNSPCALEVEL2Text()
        '
        'txtNCNSPCALEVEL2
        '
        Me.txtNCNSPCALEVEL2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPCALEVEL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPCALEVEL2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPCALEVEL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPCALEVEL2.Location = New System.Drawing.Point(456, 204)
        Me.txtNCNSPCALEVEL2.Name = My.Resources.StringTable.TxtNCNSPCALEVEL2Name()
        Me.txtNCNSPCALEVEL2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPCALEVEL2.TabIndex = 261
        '
        'txtNCNSPBOARDLOTQTY2
        '
        Me.txtNCNSPBOARDLOTQTY2.BackColor = System.Drawing.Color.White
        Me.txtNCNSPBOARDLOTQTY2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCNSPBOARDLOTQTY2.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtNCNSPBOARDLOTQTY2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNCNSPBOARDLOTQTY2.Location = New System.Drawing.Point(456, 161)
        Me.txtNCNSPBOARDLOTQTY2.Name = My.Resources.StringTable.TxtNCNSPBOARDLOTQTY2Name()
        Me.txtNCNSPBOARDLOTQTY2.Size = New System.Drawing.Size(125, 20)
        Me.txtNCNSPBOARDLOTQTY2.TabIndex = 262
        '
        'pnlFindContract
        '
        Me.pnlFindContract.AutoScroll = True
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = My.Resources.StringTable.PnlFindContractName()
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 416)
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
        Me.lstContract.Name = My.Resources.StringTable.LstContractName()
        Me.lstContract.Size = New System.Drawing.Size(245, 216)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 216)
        Me.splContract2.Name = My.Resources.StringTable.SplContract2Name()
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
        Me.pnlFind.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlFind.Location = New System.Drawing.Point(0, 223)
        Me.pnlFind.Name = My.Resources.StringTable.PnlFindName()
        Me.pnlFind.Size = New System.Drawing.Size(245, 193)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtToken.Location = New System.Drawing.Point(65, 80)
        Me.txtToken.Name = My.Resources.StringTable.TxtTokenName()
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOptionType.Location = New System.Drawing.Point(64, 80)
        Me.txtOptionType.Name = My.Resources.StringTable.TxtOptionTypeName()
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = My.Resources.StringTable.LblInstrumentName()
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = My.Resources.StringTable.LblInstrumentText()
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = My.Resources.StringTable.LblSymbolName()
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = My.Resources.StringTable.LblSymbolText()
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(127, 112)
        Me.btnClearAll.Name = My.Resources.StringTable.BtnClearAllName()
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = My.Resources.StringTable.BtnClearAllText()
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(51, 135)
        Me.btnGetSelectedContract.Name = My.Resources.StringTable.BtnGetSelectedContractName()
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(142, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = My.Resources.StringTable.BtnGetSelectedContractText()
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = My.Resources.StringTable.LblExpiryDateName()
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = My.Resources.StringTable.LblExpiryDateText()
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(50, 112)
        Me.btnFind.Name = My.Resources.StringTable.BtnFindName()
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = My.Resources.StringTable.BtnFindText()
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {My.Resources.StringTable.NoValue(), My.Resources.StringTable.NoValue()})
        Me.txtSymbol.Location = New System.Drawing.Point(64, 6)
        Me.txtSymbol.Name = My.Resources.StringTable.TxtSymbolName()
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtInstrumentName.Location = New System.Drawing.Point(64, 32)
        Me.txtInstrumentName.Name = My.Resources.StringTable.TxtInstrumentNameName()
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = My.Resources.StringTable.LblOptionTypeName()
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = My.Resources.StringTable.LblOptionTypeText()
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font(My.Resources.StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = My.Resources.StringTable.PnlAllControlsName()
        Me.pnlAllControls.Size = New System.Drawing.Size(617, 416)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 4
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = My.Resources.StringTable.NoValue()
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(64, 56)
        Me.ctlExpiryDate.Name = My.Resources.StringTable.CtlExpiryDateName()
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(120, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'frmNSEDerSpdContract
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(862, 438)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = My.Resources.StringTable.FormText()
        Me.Name = My.Resources.StringTable.FormName()
        Me.Text = My.Resources.StringTable.FormText()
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
