<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiLegOrderEntryControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlControl = New GUI.cmpPanel(Me.components)
        Me.txtZALVITROCurrScripCode = New GUI.AutoCompleteTextBox()
        Me.txtZALVITROCurrScripID = New GUI.AutoCompleteTextBox()
        Me.txtBSEEQScripCode = New GUI.AutoCompleteTextBox()
        Me.txtBSEEQScripId = New GUI.AutoCompleteTextBox()
        Me.txtZALVITRODerScripCode = New GUI.AutoCompleteTextBox()
        Me.txtZALVITRODerScripId = New GUI.AutoCompleteTextBox()
        Me.txtDerScripcode = New GUI.AutoCompleteTextBox()
        Me.txtDerScripID = New GUI.AutoCompleteTextBox()
        Me.btndelete = New GUI.cmpButton(Me.components)
        Me.lblAssetValue = New GUI.cmpLabel(Me.components)
        Me.lblTouchLine = New GUI.cmpLabel(Me.components)
        Me.txtExpiry = New GUI.cmpTextbox(Me.components)
        Me.txtRQty = New GUI.cmpTextbox(Me.components)
        Me.txtrate = New GUI.cmpTextbox(Me.components)
        Me.txtqty = New GUI.cmpTextbox(Me.components)
        Me.txtscripCode = New GUI.AutoCompleteTextBox()
        Me.txtScriptID = New GUI.AutoCompleteTextBox()
        Me.cbobuysell = New GUI.cmpCombobox(Me.components)
        Me.cboMkt = New GUI.cmpCombobox(Me.components)
        Me.pnlControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlControl
        '
        Me.pnlControl.AutoSize = True
        Me.pnlControl.BackColor = System.Drawing.Color.Blue
        Me.pnlControl.Controls.Add(Me.txtZALVITROCurrScripCode)
        Me.pnlControl.Controls.Add(Me.txtZALVITROCurrScripID)
        Me.pnlControl.Controls.Add(Me.txtBSEEQScripCode)
        Me.pnlControl.Controls.Add(Me.txtBSEEQScripId)
        Me.pnlControl.Controls.Add(Me.txtZALVITRODerScripCode)
        Me.pnlControl.Controls.Add(Me.txtZALVITRODerScripId)
        Me.pnlControl.Controls.Add(Me.txtDerScripcode)
        Me.pnlControl.Controls.Add(Me.txtDerScripID)
        Me.pnlControl.Controls.Add(Me.btndelete)
        Me.pnlControl.Controls.Add(Me.lblAssetValue)
        Me.pnlControl.Controls.Add(Me.lblTouchLine)
        Me.pnlControl.Controls.Add(Me.txtExpiry)
        Me.pnlControl.Controls.Add(Me.txtRQty)
        Me.pnlControl.Controls.Add(Me.txtrate)
        Me.pnlControl.Controls.Add(Me.txtqty)
        Me.pnlControl.Controls.Add(Me.txtscripCode)
        Me.pnlControl.Controls.Add(Me.txtScriptID)
        Me.pnlControl.Controls.Add(Me.cbobuysell)
        Me.pnlControl.Controls.Add(Me.cboMkt)
        Me.pnlControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(858, 31)
        Me.pnlControl.SkipBackColorOverride = False
        Me.pnlControl.SkipForeColorOverride = False
        Me.pnlControl.TabIndex = 0
        '
        'txtZALVITROCurrScripCode
        '
        Me.txtZALVITROCurrScripCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtZALVITROCurrScripCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtZALVITROCurrScripCode.BackColor = System.Drawing.Color.White
        Me.txtZALVITROCurrScripCode.Choices = New String(-1) {}
        Me.txtZALVITROCurrScripCode.ChoiceswithBlank = New String(-1) {}
        Me.txtZALVITROCurrScripCode.Enabled = False
        Me.txtZALVITROCurrScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtZALVITROCurrScripCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtZALVITROCurrScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtZALVITROCurrScripCode.IS_ReadOnly = False
        Me.txtZALVITROCurrScripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtZALVITROCurrScripCode.Location = New System.Drawing.Point(452, 6)
        Me.txtZALVITROCurrScripCode.Name = "txtZALVITROCurrScripCode"
        Me.txtZALVITROCurrScripCode.Size = New System.Drawing.Size(75, 21)
        Me.txtZALVITROCurrScripCode.TabIndex = 3
        '
        'txtZALVITROCurrScripID
        '
        Me.txtZALVITROCurrScripID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtZALVITROCurrScripID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtZALVITROCurrScripID.BackColor = System.Drawing.Color.White
        Me.txtZALVITROCurrScripID.Choices = New String(-1) {}
        Me.txtZALVITROCurrScripID.ChoiceswithBlank = New String(-1) {}
        Me.txtZALVITROCurrScripID.Enabled = False
        Me.txtZALVITROCurrScripID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtZALVITROCurrScripID.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtZALVITROCurrScripID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtZALVITROCurrScripID.IS_ReadOnly = False
        Me.txtZALVITROCurrScripID.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtZALVITROCurrScripID.Location = New System.Drawing.Point(140, 6)
        Me.txtZALVITROCurrScripID.Name = "txtZALVITROCurrScripID"
        Me.txtZALVITROCurrScripID.Size = New System.Drawing.Size(225, 21)
        Me.txtZALVITROCurrScripID.TabIndex = 2
        '
        'txtBSEEQScripCode
        '
        Me.txtBSEEQScripCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBSEEQScripCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtBSEEQScripCode.BackColor = System.Drawing.Color.White
        Me.txtBSEEQScripCode.Choices = New String(-1) {}
        Me.txtBSEEQScripCode.ChoiceswithBlank = New String(-1) {}
        Me.txtBSEEQScripCode.Enabled = False
        Me.txtBSEEQScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtBSEEQScripCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBSEEQScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSEEQScripCode.IS_ReadOnly = False
        Me.txtBSEEQScripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtBSEEQScripCode.Location = New System.Drawing.Point(452, 6)
        Me.txtBSEEQScripCode.Name = "txtBSEEQScripCode"
        Me.txtBSEEQScripCode.Size = New System.Drawing.Size(75, 21)
        Me.txtBSEEQScripCode.TabIndex = 3
        '
        'txtBSEEQScripId
        '
        Me.txtBSEEQScripId.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBSEEQScripId.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtBSEEQScripId.BackColor = System.Drawing.Color.White
        Me.txtBSEEQScripId.Choices = New String(-1) {}
        Me.txtBSEEQScripId.ChoiceswithBlank = New String(-1) {}
        Me.txtBSEEQScripId.Enabled = False
        Me.txtBSEEQScripId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtBSEEQScripId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBSEEQScripId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSEEQScripId.IS_ReadOnly = False
        Me.txtBSEEQScripId.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtBSEEQScripId.Location = New System.Drawing.Point(140, 6)
        Me.txtBSEEQScripId.Name = "txtBSEEQScripId"
        Me.txtBSEEQScripId.Size = New System.Drawing.Size(225, 21)
        Me.txtBSEEQScripId.TabIndex = 2
        '
        'txtZALVITRODerScripCode
        '
        Me.txtZALVITRODerScripCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtZALVITRODerScripCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtZALVITRODerScripCode.BackColor = System.Drawing.Color.White
        Me.txtZALVITRODerScripCode.Choices = New String(-1) {}
        Me.txtZALVITRODerScripCode.ChoiceswithBlank = New String(-1) {}
        Me.txtZALVITRODerScripCode.Enabled = False
        Me.txtZALVITRODerScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtZALVITRODerScripCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtZALVITRODerScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtZALVITRODerScripCode.IS_ReadOnly = False
        Me.txtZALVITRODerScripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtZALVITRODerScripCode.Location = New System.Drawing.Point(452, 6)
        Me.txtZALVITRODerScripCode.Name = "txtZALVITRODerScripCode"
        Me.txtZALVITRODerScripCode.Size = New System.Drawing.Size(75, 21)
        Me.txtZALVITRODerScripCode.TabIndex = 3
        '
        'txtZALVITRODerScripId
        '
        Me.txtZALVITRODerScripId.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtZALVITRODerScripId.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtZALVITRODerScripId.BackColor = System.Drawing.Color.White
        Me.txtZALVITRODerScripId.Choices = New String(-1) {}
        Me.txtZALVITRODerScripId.ChoiceswithBlank = New String(-1) {}
        Me.txtZALVITRODerScripId.Enabled = False
        Me.txtZALVITRODerScripId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtZALVITRODerScripId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtZALVITRODerScripId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtZALVITRODerScripId.IS_ReadOnly = False
        Me.txtZALVITRODerScripId.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtZALVITRODerScripId.Location = New System.Drawing.Point(139, 6)
        Me.txtZALVITRODerScripId.Name = "txtZALVITRODerScripId"
        Me.txtZALVITRODerScripId.Size = New System.Drawing.Size(225, 21)
        Me.txtZALVITRODerScripId.TabIndex = 2
        '
        'txtDerScripcode
        '
        Me.txtDerScripcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDerScripcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtDerScripcode.BackColor = System.Drawing.Color.White
        Me.txtDerScripcode.Choices = New String(-1) {}
        Me.txtDerScripcode.ChoiceswithBlank = New String(-1) {}
        Me.txtDerScripcode.Enabled = False
        Me.txtDerScripcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDerScripcode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDerScripcode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerScripcode.IS_ReadOnly = False
        Me.txtDerScripcode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtDerScripcode.Location = New System.Drawing.Point(451, 7)
        Me.txtDerScripcode.Name = "txtDerScripcode"
        Me.txtDerScripcode.Size = New System.Drawing.Size(75, 21)
        Me.txtDerScripcode.TabIndex = 3
        '
        'txtDerScripID
        '
        Me.txtDerScripID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDerScripID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtDerScripID.BackColor = System.Drawing.Color.White
        Me.txtDerScripID.Choices = New String(-1) {}
        Me.txtDerScripID.ChoiceswithBlank = New String(-1) {}
        Me.txtDerScripID.Enabled = False
        Me.txtDerScripID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDerScripID.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDerScripID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerScripID.IS_ReadOnly = False
        Me.txtDerScripID.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtDerScripID.Location = New System.Drawing.Point(140, 6)
        Me.txtDerScripID.Name = "txtDerScripID"
        Me.txtDerScripID.Size = New System.Drawing.Size(225, 21)
        Me.txtDerScripID.TabIndex = 2
        '
        'btndelete
        '
        Me.btndelete.ChangeBackGroundImageAtRunTime = False
        Me.btndelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btndelete.Location = New System.Drawing.Point(832, 3)
        Me.btndelete.Name = "btndelete"
        Me.btndelete.OverrideForeColor = False
        Me.btndelete.Size = New System.Drawing.Size(25, 25)
        Me.btndelete.TabIndex = 0
        Me.btndelete.Text = "X"
        Me.btndelete.UseVisualStyleBackColor = True
        Me.btndelete.Visible = False
        Me.btndelete.TabStop = False
        '
        'lblAssetValue
        '
        Me.lblAssetValue.AutoSize = True
        Me.lblAssetValue.BackColor = System.Drawing.Color.Blue
        Me.lblAssetValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAssetValue.Location = New System.Drawing.Point(750, 10)
        Me.lblAssetValue.Name = "lblAssetValue"
        Me.lblAssetValue.Size = New System.Drawing.Size(78, 13)
        Me.lblAssetValue.SkipBackColorOverride = False
        Me.lblAssetValue.SkipFontOverride = True
        Me.lblAssetValue.SkipForeColorOverride = False
        Me.lblAssetValue.TabIndex = 0
        Me.lblAssetValue.Text = "ASSET VALUE"
        Me.lblAssetValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTouchLine
        '
        Me.lblTouchLine.AutoSize = True
        Me.lblTouchLine.BackColor = System.Drawing.Color.Blue
        Me.lblTouchLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTouchLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTouchLine.Location = New System.Drawing.Point(669, 10)
        Me.lblTouchLine.Name = "lblTouchLine"
        Me.lblTouchLine.Size = New System.Drawing.Size(72, 13)
        Me.lblTouchLine.SkipBackColorOverride = False
        Me.lblTouchLine.SkipFontOverride = True
        Me.lblTouchLine.SkipForeColorOverride = False
        Me.lblTouchLine.TabIndex = 0
        Me.lblTouchLine.Text = "Expiry Date"
        Me.lblTouchLine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpiry
        '
        Me.txtExpiry.BackColor = System.Drawing.Color.White
        Me.txtExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpiry.Enabled = False
        Me.txtExpiry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtExpiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtExpiry.Location = New System.Drawing.Point(365, 7)
        Me.txtExpiry.Name = "txtExpiry"
        Me.txtExpiry.Size = New System.Drawing.Size(86, 20)
        Me.txtExpiry.TabIndex = 0
        Me.txtExpiry.TabStop = False
        '
        'txtRQty
        '
        Me.txtRQty.BackColor = System.Drawing.Color.White
        Me.txtRQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRQty.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRQty.Location = New System.Drawing.Point(371, 7)
        Me.txtRQty.Name = "txtRQty"
        Me.txtRQty.Size = New System.Drawing.Size(44, 20)
        Me.txtRQty.TabIndex = 0
        Me.txtRQty.TabStop = False
        Me.txtRQty.Visible = False
        '
        'txtrate
        '
        Me.txtrate.BackColor = System.Drawing.Color.White
        Me.txtrate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtrate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtrate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtrate.Location = New System.Drawing.Point(578, 7)
        Me.txtrate.Name = "txtrate"
        Me.txtrate.Size = New System.Drawing.Size(86, 20)
        Me.txtrate.TabIndex = 5
        '
        'txtqty
        '
        Me.txtqty.BackColor = System.Drawing.Color.White
        Me.txtqty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtqty.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtqty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtqty.Location = New System.Drawing.Point(527, 7)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(50, 20)
        Me.txtqty.TabIndex = 4
        '
        'txtscripCode
        '
        Me.txtscripCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtscripCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtscripCode.BackColor = System.Drawing.Color.White
        Me.txtscripCode.Choices = New String(-1) {}
        Me.txtscripCode.ChoiceswithBlank = New String(-1) {}
        Me.txtscripCode.Enabled = False
        Me.txtscripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtscripCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtscripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtscripCode.IS_ReadOnly = False
        Me.txtscripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtscripCode.Location = New System.Drawing.Point(451, 7)
        Me.txtscripCode.Name = "txtscripCode"
        Me.txtscripCode.Size = New System.Drawing.Size(75, 21)
        Me.txtscripCode.TabIndex = 3
        '
        'txtScriptID
        '
        Me.txtScriptID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtScriptID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtScriptID.BackColor = System.Drawing.Color.White
        Me.txtScriptID.Choices = New String(-1) {}
        Me.txtScriptID.ChoiceswithBlank = New String(-1) {}
        Me.txtScriptID.Enabled = False
        Me.txtScriptID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtScriptID.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtScriptID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtScriptID.IS_ReadOnly = False
        Me.txtScriptID.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtScriptID.Location = New System.Drawing.Point(140, 6)
        Me.txtScriptID.Name = "txtScriptID"
        Me.txtScriptID.Size = New System.Drawing.Size(225, 21)
        Me.txtScriptID.TabIndex = 2
        '
        'cbobuysell
        '
        Me.cbobuysell.BackColor = System.Drawing.Color.White
        Me.cbobuysell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbobuysell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbobuysell.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cbobuysell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbobuysell.FormattingEnabled = True
        Me.cbobuysell.IS_ReadOnly = False
        Me.cbobuysell.Items.AddRange(New Object() {"BUY", "SELL"})
        Me.cbobuysell.Location = New System.Drawing.Point(1, 6)
        Me.cbobuysell.Name = "cbobuysell"
        Me.cbobuysell.Size = New System.Drawing.Size(61, 21)
        Me.cbobuysell.TabIndex = 0
        '
        'cboMkt
        '
        Me.cboMkt.BackColor = System.Drawing.Color.White
        Me.cboMkt.Enabled = False
        Me.cboMkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMkt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMkt.FormattingEnabled = True
        Me.cboMkt.IS_ReadOnly = False
        Me.cboMkt.Location = New System.Drawing.Point(62, 6)
        Me.cboMkt.Name = "cboMkt"
        Me.cboMkt.Size = New System.Drawing.Size(79, 21)
        Me.cboMkt.TabIndex = 1
        '
        'cmpMultiLegOrderEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Blue
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pnlControl)
        Me.Name = "cmpMultiLegOrderEntry"
        Me.Size = New System.Drawing.Size(858, 29)
        Me.pnlControl.ResumeLayout(False)
        Me.pnlControl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMkt As GUI.cmpCombobox
    Friend WithEvents cbobuysell As GUI.cmpCombobox
    Friend WithEvents pnlControl As GUI.cmpPanel
    Friend WithEvents txtRQty As GUI.cmpTextbox
    Friend WithEvents txtrate As GUI.cmpTextbox
    Friend WithEvents txtqty As GUI.cmpTextbox
    Friend WithEvents txtscripCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtScriptID As GUI.AutoCompleteTextBox
    Friend WithEvents btndelete As GUI.cmpButton
    Friend WithEvents lblAssetValue As GUI.cmpLabel
    Friend WithEvents txtExpiry As GUI.cmpTextbox
    Friend WithEvents lblTouchLine As GUI.cmpLabel
    Friend WithEvents txtDerScripcode As GUI.AutoCompleteTextBox
    Friend WithEvents txtDerScripID As GUI.AutoCompleteTextBox
    Friend WithEvents txtZALVITRODerScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtZALVITRODerScripId As GUI.AutoCompleteTextBox
    Friend WithEvents txtBSEEQScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtBSEEQScripId As GUI.AutoCompleteTextBox
    Friend WithEvents txtZALVITROCurrScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtZALVITROCurrScripID As GUI.AutoCompleteTextBox
End Class
