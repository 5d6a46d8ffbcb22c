<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStarMFBuySell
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
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.cmbKyc = New GUI.cmpCombobox(Me.components)
        Me.txtRemarks = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.txtFolio = New GUI.cmpTextbox(Me.components)
        Me.cmbSchemeCode = New GUI.AutoCompleteTextBox()
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.cmbTransactionType = New GUI.cmpCombobox(Me.components)
        Me.lblAmountQty = New GUI.cmpLabel(Me.components)
        Me.txtAmountorQty = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.cmbTransactionMode = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.BackOffice1 = New LoginBackOfficeIdControl.BackOffice()
        Me.lblSubBrCode = New GUI.cmpLabel(Me.components)
        Me.txtSubBrCode = New GUI.cmpTextbox(Me.components)
        Me.lblEUINs = New GUI.cmpLabel(Me.components)
        Me.txtEUINs = New GUI.cmpTextbox(Me.components)
        Me.lblEUINDecl = New GUI.cmpLabel(Me.components)
        Me.lblMinRedemption = New GUI.cmpLabel(Me.components)
        Me.cboEUINDecl = New GUI.cmpCombobox(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMinRedemption = New GUI.cmpCheckbox(Me.components)
        Me.btnPlaceOrder = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Coral
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel11, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbKyc, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtRemarks, 7, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel12, 6, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel6, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel8, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtFolio, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbSchemeCode, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbTransactionType, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAmountQty, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAmountorQty, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel7, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbTransactionMode, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CmpLabel10, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.BackOffice1, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSubBrCode, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSubBrCode, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEUINs, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtEUINs, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEUINDecl, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblMinRedemption, 6, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cboEUINDecl, 5, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 7, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.78688!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.78689!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.42623!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(899, 66)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'CmpLabel11
        '
        Me.CmpLabel11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.ForeColor = System.Drawing.Color.White
        Me.CmpLabel11.Location = New System.Drawing.Point(413, 25)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(34, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = True
        Me.CmpLabel11.SkipForeColorOverride = True
        Me.CmpLabel11.TabIndex = 21
        Me.CmpLabel11.Text = "Mode"
        '
        'cmbKyc
        '
        Me.cmbKyc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbKyc.BackColor = System.Drawing.Color.White
        Me.cmbKyc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKyc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbKyc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbKyc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbKyc.FormattingEnabled = True
        Me.cmbKyc.IS_ReadOnly = False
        Me.cmbKyc.Location = New System.Drawing.Point(483, 24)
        Me.cmbKyc.Name = "cmbKyc"
        Me.cmbKyc.Size = New System.Drawing.Size(112, 21)
        Me.cmbKyc.TabIndex = 5
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRemarks.BackColor = System.Drawing.Color.White
        Me.txtRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemarks.Location = New System.Drawing.Point(741, 24)
        Me.txtRemarks.MaxLength = 200
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(150, 20)
        Me.txtRemarks.TabIndex = 6
        '
        'CmpLabel12
        '
        Me.CmpLabel12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.ForeColor = System.Drawing.Color.White
        Me.CmpLabel12.Location = New System.Drawing.Point(651, 25)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(55, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = True
        Me.CmpLabel12.SkipForeColorOverride = True
        Me.CmpLabel12.TabIndex = 23
        Me.CmpLabel12.Text = "RM Code"
        '
        'CmpLabel6
        '
        Me.CmpLabel6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.Color.White
        Me.CmpLabel6.Location = New System.Drawing.Point(3, 4)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(80, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = True
        Me.CmpLabel6.SkipForeColorOverride = True
        Me.CmpLabel6.TabIndex = 10
        Me.CmpLabel6.Text = "Scheme Code"
        '
        'CmpLabel8
        '
        Me.CmpLabel8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.ForeColor = System.Drawing.Color.White
        Me.CmpLabel8.Location = New System.Drawing.Point(651, 4)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(35, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = True
        Me.CmpLabel8.SkipForeColorOverride = True
        Me.CmpLabel8.TabIndex = 15
        Me.CmpLabel8.Text = "SubBr"
        '
        'txtFolio
        '
        Me.txtFolio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtFolio.BackColor = System.Drawing.Color.White
        Me.txtFolio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFolio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFolio.Location = New System.Drawing.Point(741, 3)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.Size = New System.Drawing.Size(100, 20)
        Me.txtFolio.TabIndex = 2
        '
        'cmbSchemeCode
        '
        Me.cmbSchemeCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbSchemeCode.BackColor = System.Drawing.Color.White
        Me.cmbSchemeCode.Choices = New String(-1) {}
        Me.cmbSchemeCode.ChoiceswithBlank = New String(-1) {}
        Me.cmbSchemeCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSchemeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSchemeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSchemeCode.FormattingEnabled = True
        Me.cmbSchemeCode.IS_ReadOnly = False
        Me.cmbSchemeCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cmbSchemeCode.Location = New System.Drawing.Point(89, 3)
        Me.cmbSchemeCode.Name = "cmbSchemeCode"
        Me.cmbSchemeCode.Size = New System.Drawing.Size(130, 21)
        Me.cmbSchemeCode.TabIndex = 8
        '
        'CmpLabel4
        '
        Me.CmpLabel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.ForeColor = System.Drawing.Color.White
        Me.CmpLabel4.Location = New System.Drawing.Point(3, 25)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = True
        Me.CmpLabel4.SkipForeColorOverride = True
        Me.CmpLabel4.TabIndex = 4
        Me.CmpLabel4.Text = "Folio No"
        '
        'cmbTransactionType
        '
        Me.cmbTransactionType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbTransactionType.BackColor = System.Drawing.Color.White
        Me.cmbTransactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransactionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTransactionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbTransactionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTransactionType.FormattingEnabled = True
        Me.cmbTransactionType.IS_ReadOnly = False
        Me.cmbTransactionType.Location = New System.Drawing.Point(89, 24)
        Me.cmbTransactionType.Name = "cmbTransactionType"
        Me.cmbTransactionType.Size = New System.Drawing.Size(130, 21)
        Me.cmbTransactionType.TabIndex = 3
        '
        'lblAmountQty
        '
        Me.lblAmountQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAmountQty.AutoSize = True
        Me.lblAmountQty.BackColor = System.Drawing.Color.Coral
        Me.lblAmountQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAmountQty.ForeColor = System.Drawing.Color.White
        Me.lblAmountQty.Location = New System.Drawing.Point(225, 4)
        Me.lblAmountQty.Name = "lblAmountQty"
        Me.lblAmountQty.Size = New System.Drawing.Size(49, 13)
        Me.lblAmountQty.SkipBackColorOverride = False
        Me.lblAmountQty.SkipFontOverride = True
        Me.lblAmountQty.SkipForeColorOverride = True
        Me.lblAmountQty.TabIndex = 17
        Me.lblAmountQty.Text = "Amount"
        '
        'txtAmountorQty
        '
        Me.txtAmountorQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAmountorQty.BackColor = System.Drawing.Color.White
        Me.txtAmountorQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmountorQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAmountorQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAmountorQty.Location = New System.Drawing.Point(295, 3)
        Me.txtAmountorQty.Name = "txtAmountorQty"
        Me.txtAmountorQty.Size = New System.Drawing.Size(112, 20)
        Me.txtAmountorQty.TabIndex = 0
        '
        'CmpLabel7
        '
        Me.CmpLabel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.ForeColor = System.Drawing.Color.White
        Me.CmpLabel7.Location = New System.Drawing.Point(225, 25)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(64, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = True
        Me.CmpLabel7.SkipForeColorOverride = True
        Me.CmpLabel7.TabIndex = 13
        Me.CmpLabel7.Text = "Amount ="
        '
        'cmbTransactionMode
        '
        Me.cmbTransactionMode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbTransactionMode.BackColor = System.Drawing.Color.White
        Me.cmbTransactionMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransactionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTransactionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbTransactionMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTransactionMode.FormattingEnabled = True
        Me.cmbTransactionMode.IS_ReadOnly = False
        Me.cmbTransactionMode.Location = New System.Drawing.Point(295, 24)
        Me.cmbTransactionMode.Name = "cmbTransactionMode"
        Me.cmbTransactionMode.Size = New System.Drawing.Size(112, 21)
        Me.cmbTransactionMode.TabIndex = 4
        '
        'CmpLabel10
        '
        Me.CmpLabel10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.Color.Coral
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.ForeColor = System.Drawing.Color.White
        Me.CmpLabel10.Location = New System.Drawing.Point(413, 4)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = True
        Me.CmpLabel10.SkipForeColorOverride = True
        Me.CmpLabel10.TabIndex = 19
        Me.CmpLabel10.Text = "BO ID / Name"
        '
        'BackOffice1
        '
        Me.BackOffice1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BackOffice1.BackColor = System.Drawing.Color.Coral
        Me.BackOffice1.CheckInstrumentFlag = False
        Me.BackOffice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BackOffice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackOffice1.Location = New System.Drawing.Point(481, 1)
        Me.BackOffice1.LoginDetails = Nothing
        Me.BackOffice1.Margin = New System.Windows.Forms.Padding(1)
        Me.BackOffice1.Name = "BackOffice1"
        Me.BackOffice1.SearchInstitutionalClientsOnly = False
        Me.BackOffice1.ShowAccountPrefix = False
        Me.BackOffice1.Size = New System.Drawing.Size(166, 19)
        Me.BackOffice1.SkipOverride = False
        Me.BackOffice1.TabIndex = 1
        Me.BackOffice1.UserId = 0
        '
        'lblSubBrCode
        '
        Me.lblSubBrCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSubBrCode.AutoSize = True
        Me.lblSubBrCode.BackColor = System.Drawing.Color.Coral
        Me.lblSubBrCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSubBrCode.ForeColor = System.Drawing.Color.White
        Me.lblSubBrCode.Location = New System.Drawing.Point(3, 47)
        Me.lblSubBrCode.Name = "lblSubBrCode"
        Me.lblSubBrCode.Size = New System.Drawing.Size(67, 13)
        Me.lblSubBrCode.SkipBackColorOverride = False
        Me.lblSubBrCode.SkipFontOverride = True
        Me.lblSubBrCode.SkipForeColorOverride = True
        Me.lblSubBrCode.TabIndex = 24
        Me.lblSubBrCode.Text = "EUIN Type"
        '
        'txtSubBrCode
        '
        Me.txtSubBrCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSubBrCode.BackColor = System.Drawing.Color.White
        Me.txtSubBrCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubBrCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSubBrCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSubBrCode.Location = New System.Drawing.Point(89, 45)
        Me.txtSubBrCode.MaxLength = 20
        Me.txtSubBrCode.Name = "txtSubBrCode"
        Me.txtSubBrCode.Size = New System.Drawing.Size(130, 20)
        Me.txtSubBrCode.TabIndex = 7
        '
        'lblEUINs
        '
        Me.lblEUINs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEUINs.AutoSize = True
        Me.lblEUINs.BackColor = System.Drawing.Color.Coral
        Me.lblEUINs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEUINs.ForeColor = System.Drawing.Color.White
        Me.lblEUINs.Location = New System.Drawing.Point(225, 47)
        Me.lblEUINs.Name = "lblEUINs"
        Me.lblEUINs.Size = New System.Drawing.Size(44, 13)
        Me.lblEUINs.SkipBackColorOverride = False
        Me.lblEUINs.SkipFontOverride = True
        Me.lblEUINs.SkipForeColorOverride = True
        Me.lblEUINs.TabIndex = 26
        Me.lblEUINs.Text = "EUIN Decl"
        '
        'txtEUINs
        '
        Me.txtEUINs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEUINs.BackColor = System.Drawing.Color.White
        Me.txtEUINs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEUINs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEUINs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEUINs.Location = New System.Drawing.Point(295, 45)
        Me.txtEUINs.MaxLength = 20
        Me.txtEUINs.Name = "txtEUINs"
        Me.txtEUINs.Size = New System.Drawing.Size(112, 20)
        Me.txtEUINs.TabIndex = 8
        '
        'lblEUINDecl
        '
        Me.lblEUINDecl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEUINDecl.AutoSize = True
        Me.lblEUINDecl.BackColor = System.Drawing.Color.Coral
        Me.lblEUINDecl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEUINDecl.ForeColor = System.Drawing.Color.White
        Me.lblEUINDecl.Location = New System.Drawing.Point(413, 47)
        Me.lblEUINDecl.Name = "lblEUINDecl"
        Me.lblEUINDecl.Size = New System.Drawing.Size(64, 13)
        Me.lblEUINDecl.SkipBackColorOverride = False
        Me.lblEUINDecl.SkipFontOverride = True
        Me.lblEUINDecl.SkipForeColorOverride = True
        Me.lblEUINDecl.TabIndex = 28
        Me.lblEUINDecl.Text = "Min Redemp"
        '
        'lblMinRedemption
        '
        Me.lblMinRedemption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMinRedemption.AutoSize = True
        Me.lblMinRedemption.BackColor = System.Drawing.Color.Coral
        Me.lblMinRedemption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinRedemption.ForeColor = System.Drawing.Color.White
        Me.lblMinRedemption.Location = New System.Drawing.Point(651, 47)
        Me.lblMinRedemption.Name = "lblMinRedemption"
        Me.lblMinRedemption.Size = New System.Drawing.Size(84, 13)
        Me.lblMinRedemption.SkipBackColorOverride = False
        Me.lblMinRedemption.SkipFontOverride = True
        Me.lblMinRedemption.SkipForeColorOverride = True
        Me.lblMinRedemption.TabIndex = 29
        Me.lblMinRedemption.Text = ""
        '
        'cboEUINDecl
        '
        Me.cboEUINDecl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboEUINDecl.BackColor = System.Drawing.Color.White
        Me.cboEUINDecl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEUINDecl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboEUINDecl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEUINDecl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEUINDecl.FormattingEnabled = True
        Me.cboEUINDecl.IS_ReadOnly = False
        Me.cboEUINDecl.Items.AddRange(New Object() {"Yes", "No"})
        Me.cboEUINDecl.Location = New System.Drawing.Point(483, 45)
        Me.cboEUINDecl.Name = "cboEUINDecl"
        Me.cboEUINDecl.Size = New System.Drawing.Size(112, 21)
        Me.cboEUINDecl.TabIndex = 9
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 87.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkMinRedemption, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPlaceOrder, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(741, 45)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(155, 18)
        Me.TableLayoutPanel1.TabIndex = 32
        '
        'chkMinRedemption
        '
        Me.chkMinRedemption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMinRedemption.AutoSize = True
        Me.chkMinRedemption.BackColor = System.Drawing.Color.Coral
        Me.chkMinRedemption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMinRedemption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMinRedemption.Location = New System.Drawing.Point(3, 3)
        Me.chkMinRedemption.Name = "chkMinRedemption"
        Me.chkMinRedemption.Size = New System.Drawing.Size(14, 12)
        Me.chkMinRedemption.SkipBackColorOverride = False
        Me.chkMinRedemption.SkipFontOverride = False
        Me.chkMinRedemption.SkipForeColorOverride = False
        Me.chkMinRedemption.TabIndex = 10
        Me.chkMinRedemption.UseVisualStyleBackColor = False
        '
        'btnPlaceOrder
        '
        Me.btnPlaceOrder.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPlaceOrder.AutoSize = True
        Me.btnPlaceOrder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPlaceOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlaceOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlaceOrder.Location = New System.Drawing.Point(60, 0)
        Me.btnPlaceOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPlaceOrder.Name = "btnSubmitOrder"
        Me.btnPlaceOrder.Size = New System.Drawing.Size(95, 18)
        Me.btnPlaceOrder.TabIndex = 11
        Me.btnPlaceOrder.Text = "Submit Order"
        Me.btnPlaceOrder.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPlaceOrder.UseVisualStyleBackColor = False
        '
        'frmStarMFBuySell
        '
        Me.AcceptButton = Me.btnPlaceOrder
        Me.AllowWinStateSave = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 88)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(905, 110)
        Me.MinimumSize = New System.Drawing.Size(905, 110)
        Me.MyText = "Star Transaction"
        Me.Name = "Star Transaction"
        Me.Text = "Star Transaction"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel3, 0)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAmountQty As GUI.cmpLabel
    Friend WithEvents txtAmountorQty As GUI.cmpTextbox
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents cmbKyc As GUI.cmpCombobox
    Friend WithEvents txtRemarks As GUI.cmpTextbox
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents btnPlaceOrder As System.Windows.Forms.Button
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents cmbTransactionType As GUI.cmpCombobox
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents cmbTransactionMode As GUI.cmpCombobox
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents txtFolio As GUI.cmpTextbox
    Friend WithEvents cmbSchemeCode As GUI.AutoCompleteTextBox
    Friend WithEvents BackOffice1 As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblSubBrCode As GUI.cmpLabel
    Friend WithEvents txtSubBrCode As GUI.cmpTextbox
    Friend WithEvents lblEUINs As GUI.cmpLabel
    Friend WithEvents txtEUINs As GUI.cmpTextbox
    Friend WithEvents lblEUINDecl As GUI.cmpLabel
    Friend WithEvents lblMinRedemption As GUI.cmpLabel
    Friend WithEvents cboEUINDecl As GUI.cmpCombobox
    Friend WithEvents chkMinRedemption As GUI.cmpCheckbox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
