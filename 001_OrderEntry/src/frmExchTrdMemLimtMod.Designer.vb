Partial Class frmExchTrdMemLimtMod
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblClCode As GUI.cmpLabel
    Friend WithEvents txtClientName As GUI.cmpTextbox
    Friend WithEvents lblClName As GUI.cmpLabel
    Friend WithEvents btnViewLimits As GUI.cmpButton
    Friend WithEvents lblTotalLmits As GUI.cmpLabel
    Friend WithEvents txtUsedLimit As GUI.cmpTextbox
    Friend WithEvents lblUsedLimit As GUI.cmpLabel
    Friend WithEvents txtRemLimt As GUI.cmpTextbox
    Friend WithEvents lblRemlimit As GUI.cmpLabel
    Friend WithEvents txtNewLimit As GUI.cmpTextbox
    Friend WithEvents lblNewLimit As GUI.cmpLabel
    Friend WithEvents btnNewLimit As GUI.cmpButton
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents txtTotalLimit As GUI.cmpTextbox
    Friend WithEvents cboClientCode As GUI.cmpCombobox
    Friend WithEvents chkLimitsInLacs As System.Windows.Forms.CheckBox
    Friend WithEvents lbllacs1 As System.Windows.Forms.Label
    Friend WithEvents lblLacs2 As System.Windows.Forms.Label
    Friend WithEvents lbllacs3 As System.Windows.Forms.Label
    Friend WithEvents lbllacs4 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblClCode = New GUI.cmpLabel(Me.components)
        Me.txtClientName = New GUI.cmpTextbox(Me.components)
        Me.lblClName = New GUI.cmpLabel(Me.components)
        Me.btnViewLimits = New GUI.cmpButton(Me.components)
        Me.lblTotalLmits = New GUI.cmpLabel(Me.components)
        Me.txtTotalLimit = New GUI.cmpTextbox(Me.components)
        Me.txtUsedLimit = New GUI.cmpTextbox(Me.components)
        Me.lblUsedLimit = New GUI.cmpLabel(Me.components)
        Me.txtRemLimt = New GUI.cmpTextbox(Me.components)
        Me.lblRemlimit = New GUI.cmpLabel(Me.components)
        Me.txtNewLimit = New GUI.cmpTextbox(Me.components)
        Me.lblNewLimit = New GUI.cmpLabel(Me.components)
        Me.btnNewLimit = New GUI.cmpButton(Me.components)
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cboClientCode = New GUI.cmpCombobox(Me.components)
        Me.chkLimitsInLacs = New System.Windows.Forms.CheckBox()
        Me.lbllacs1 = New System.Windows.Forms.Label()
        Me.lblLacs2 = New System.Windows.Forms.Label()
        Me.lbllacs3 = New System.Windows.Forms.Label()
        Me.lbllacs4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblClCode
        '
        Me.lblClCode.AutoSize = True
        Me.lblClCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblClCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClCode.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblClCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClCode.Location = New System.Drawing.Point(16, 31)
        Me.lblClCode.Name = Global.My.Resources.strTBMembers
        Me.lblClCode.Size = New System.Drawing.Size(76, 16)
        Me.lblClCode.SkipBackColorOverride = False
        Me.lblClCode.SkipFontOverride = False
        Me.lblClCode.SkipForeColorOverride = False
        Me.lblClCode.TabIndex = 0
        Me.lblClCode.Text = Global.My.Resources.strClientCode
        '
        'txtClientName
        '
        Me.txtClientName.BackColor = System.Drawing.Color.White
        Me.txtClientName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientName.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.txtClientName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientName.Location = New System.Drawing.Point(283, 32)
        Me.txtClientName.Name = Global.My.Resources.strOrderRec
        Me.txtClientName.ReadOnly = True
        Me.txtClientName.Size = New System.Drawing.Size(294, 20)
        Me.txtClientName.TabIndex = 5
        Me.txtClientName.Text = Global.My.Resources.strEmpty
        '
        'lblClName
        '
        Me.lblClName.AutoSize = True
        Me.lblClName.BackColor = System.Drawing.SystemColors.Control
        Me.lblClName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClName.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblClName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClName.Location = New System.Drawing.Point(199, 32)
        Me.lblClName.Name = Global.My.Resources.strOrders
        Me.lblClName.Size = New System.Drawing.Size(79, 16)
        Me.lblClName.SkipBackColorOverride = False
        Me.lblClName.SkipFontOverride = False
        Me.lblClName.SkipForeColorOverride = False
        Me.lblClName.TabIndex = 6
        Me.lblClName.Text = Global.My.Resources.strClientName
        '
        'btnViewLimits
        '
        Me.btnViewLimits.ChangeBackGroundImageAtRunTime = False
        Me.btnViewLimits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewLimits.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnViewLimits.Location = New System.Drawing.Point(20, 64)
        Me.btnViewLimits.Name = Global.My.Resources.strTBGropus
        Me.btnViewLimits.OverrideForeColor = False
        Me.btnViewLimits.Size = New System.Drawing.Size(77, 23)
        Me.btnViewLimits.TabIndex = 7
        Me.btnViewLimits.Text = Global.My.Resources.strglvalues
        '
        'lblTotalLmits
        '
        Me.lblTotalLmits.AutoSize = True
        Me.lblTotalLmits.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalLmits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalLmits.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblTotalLmits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalLmits.Location = New System.Drawing.Point(16, 100)
        Me.lblTotalLmits.Name = Global.My.Resources.strBrokerRef
        Me.lblTotalLmits.Size = New System.Drawing.Size(56, 16)
        Me.lblTotalLmits.SkipBackColorOverride = False
        Me.lblTotalLmits.SkipFontOverride = False
        Me.lblTotalLmits.SkipForeColorOverride = False
        Me.lblTotalLmits.TabIndex = 8
        Me.lblTotalLmits.Text = Global.My.Resources.strTotalLimit_
        '
        'txtTotalLimit
        '
        Me.txtTotalLimit.BackColor = System.Drawing.Color.White
        Me.txtTotalLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalLimit.Enabled = False
        Me.txtTotalLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.txtTotalLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalLimit.Location = New System.Drawing.Point(72, 98)
        Me.txtTotalLimit.Name = Global.My.Resources.strODIOrdType
        Me.txtTotalLimit.ReadOnly = True
        Me.txtTotalLimit.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalLimit.TabIndex = 9
        Me.txtTotalLimit.Text = Global.My.Resources.strEmpty
        Me.txtTotalLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedLimit
        '
        Me.txtUsedLimit.BackColor = System.Drawing.Color.White
        Me.txtUsedLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsedLimit.Enabled = False
        Me.txtUsedLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.txtUsedLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUsedLimit.Location = New System.Drawing.Point(280, 100)
        Me.txtUsedLimit.Name = Global.My.Resources.strODIOrdNumber
        Me.txtUsedLimit.ReadOnly = True
        Me.txtUsedLimit.Size = New System.Drawing.Size(120, 20)
        Me.txtUsedLimit.TabIndex = 12
        Me.txtUsedLimit.Text = Global.My.Resources.strEmpty
        Me.txtUsedLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUsedLimit
        '
        Me.lblUsedLimit.AutoSize = True
        Me.lblUsedLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsedLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUsedLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblUsedLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsedLimit.Location = New System.Drawing.Point(224, 103)
        Me.lblUsedLimit.Name = Global.My.Resources.strODIPrice
        Me.lblUsedLimit.Size = New System.Drawing.Size(58, 16)
        Me.lblUsedLimit.SkipBackColorOverride = False
        Me.lblUsedLimit.SkipFontOverride = False
        Me.lblUsedLimit.SkipForeColorOverride = False
        Me.lblUsedLimit.TabIndex = 11
        Me.lblUsedLimit.Text = Global.My.Resources.strUsedLimit_
        '
        'txtRemLimt
        '
        Me.txtRemLimt.BackColor = System.Drawing.Color.White
        Me.txtRemLimt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemLimt.Enabled = False
        Me.txtRemLimt.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.txtRemLimt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemLimt.Location = New System.Drawing.Point(488, 100)
        Me.txtRemLimt.Name = Global.My.Resources.strODITriggerPrice
        Me.txtRemLimt.ReadOnly = True
        Me.txtRemLimt.Size = New System.Drawing.Size(120, 20)
        Me.txtRemLimt.TabIndex = 15
        Me.txtRemLimt.Text = Global.My.Resources.strEmpty
        Me.txtRemLimt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRemlimit
        '
        Me.lblRemlimit.AutoSize = True
        Me.lblRemlimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemlimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemlimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblRemlimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemlimit.Location = New System.Drawing.Point(432, 103)
        Me.lblRemlimit.Name = Global.My.Resources.strODITradeValue
        Me.lblRemlimit.Size = New System.Drawing.Size(58, 16)
        Me.lblRemlimit.SkipBackColorOverride = False
        Me.lblRemlimit.SkipFontOverride = False
        Me.lblRemlimit.SkipForeColorOverride = False
        Me.lblRemlimit.TabIndex = 14
        Me.lblRemlimit.Text = Global.My.Resources.strRemLimit_
        '
        'txtNewLimit
        '
        Me.txtNewLimit.BackColor = System.Drawing.Color.White
        Me.txtNewLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.txtNewLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewLimit.Location = New System.Drawing.Point(72, 140)
        Me.txtNewLimit.Name = Global.My.Resources.strODIOpenQy
        Me.txtNewLimit.Size = New System.Drawing.Size(120, 20)
        Me.txtNewLimit.TabIndex = 18
        Me.txtNewLimit.Text = Global.My.Resources.strEmpty
        Me.txtNewLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNewLimit
        '
        Me.lblNewLimit.AutoSize = True
        Me.lblNewLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.lblNewLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewLimit.Location = New System.Drawing.Point(16, 140)
        Me.lblNewLimit.Name = Global.My.Resources.strODIOrdDate
        Me.lblNewLimit.Size = New System.Drawing.Size(54, 16)
        Me.lblNewLimit.SkipBackColorOverride = False
        Me.lblNewLimit.SkipFontOverride = False
        Me.lblNewLimit.SkipForeColorOverride = False
        Me.lblNewLimit.TabIndex = 17
        Me.lblNewLimit.Text = Global.My.Resources.strNewLimit
        '
        'btnNewLimit
        '
        Me.btnNewLimit.ChangeBackGroundImageAtRunTime = False
        Me.btnNewLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewLimit.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNewLimit.Location = New System.Drawing.Point(233, 140)
        Me.btnNewLimit.Name = Global.My.Resources.strTBGropusode
        Me.btnNewLimit.OverrideForeColor = False
        Me.btnNewLimit.Size = New System.Drawing.Size(112, 23)
        Me.btnNewLimit.TabIndex = 20
        Me.btnNewLimit.Text = Global.My.Resources.strSetNewLimit
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 10.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(205, 1)
        Me.lblHeader.Name = Global.My.Resources.strTradeIdNumber
        Me.lblHeader.Size = New System.Drawing.Size(230, 19)
        Me.lblHeader.TabIndex = 21
        Me.lblHeader.Text = Global.My.Resources.strManageExchTrdMemLimit
        '
        'cboClientCode
        '
        Me.cboClientCode.BackColor = System.Drawing.Color.White
        Me.cboClientCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientCode.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!)
        Me.cboClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientCode.Location = New System.Drawing.Point(87, 29)
        Me.cboClientCode.Name = Global.My.Resources.strODISubOrderType
        Me.cboClientCode.Size = New System.Drawing.Size(105, 21)
        Me.cboClientCode.TabIndex = 22
        '
        'chkLimitsInLacs
        '
        Me.chkLimitsInLacs.Checked = True
        Me.chkLimitsInLacs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLimitsInLacs.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitsInLacs.Location = New System.Drawing.Point(184, 67)
        Me.chkLimitsInLacs.Name = Global.My.Resources.strODIOrdDateType
        Me.chkLimitsInLacs.Size = New System.Drawing.Size(160, 16)
        Me.chkLimitsInLacs.TabIndex = 23
        Me.chkLimitsInLacs.Text = Global.My.Resources.strValuesInLacs
        '
        'lbllacs1
        '
        Me.lbllacs1.AutoSize = True
        Me.lbllacs1.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllacs1.Location = New System.Drawing.Point(192, 100)
        Me.lbllacs1.Name = Global.My.Resources.strODIExpiaryDate
        Me.lbllacs1.Size = New System.Drawing.Size(26, 15)
        Me.lbllacs1.TabIndex = 24
        Me.lbllacs1.Text = Global.My.Resources.strCurrencySign
        Me.lbllacs1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbllacs1.Visible = False
        '
        'lblLacs2
        '
        Me.lblLacs2.AutoSize = True
        Me.lblLacs2.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLacs2.Location = New System.Drawing.Point(400, 101)
        Me.lblLacs2.Name = Global.My.Resources.strODIStrikePrice
        Me.lblLacs2.Size = New System.Drawing.Size(26, 15)
        Me.lblLacs2.TabIndex = 25
        Me.lblLacs2.Text = Global.My.Resources.strCurrencySign
        Me.lblLacs2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLacs2.Visible = False
        '
        'lbllacs3
        '
        Me.lbllacs3.AutoSize = True
        Me.lbllacs3.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllacs3.Location = New System.Drawing.Point(608, 102)
        Me.lbllacs3.Name = Global.My.Resources.strODIOptionType
        Me.lbllacs3.Size = New System.Drawing.Size(26, 15)
        Me.lbllacs3.TabIndex = 26
        Me.lbllacs3.Text = Global.My.Resources.strCurrencySign
        Me.lbllacs3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbllacs3.Visible = False
        '
        'lbllacs4
        '
        Me.lbllacs4.AutoSize = True
        Me.lbllacs4.Font = New System.Drawing.Font(Global.My.Resources.strTahoma, 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllacs4.Location = New System.Drawing.Point(192, 143)
        Me.lbllacs4.Name = Global.My.Resources.strODIExchangeLot
        Me.lbllacs4.Size = New System.Drawing.Size(26, 15)
        Me.lbllacs4.TabIndex = 27
        Me.lbllacs4.Text = Global.My.Resources.strCurrencySign
        Me.lbllacs4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbllacs4.Visible = False
        '
        'frmExchTrdMemLimtMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 189)
        Me.Controls.Add(Me.lbllacs4)
        Me.Controls.Add(Me.lbllacs3)
        Me.Controls.Add(Me.lblLacs2)
        Me.Controls.Add(Me.lbllacs1)
        Me.Controls.Add(Me.chkLimitsInLacs)
        Me.Controls.Add(Me.cboClientCode)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnNewLimit)
        Me.Controls.Add(Me.txtNewLimit)
        Me.Controls.Add(Me.lblNewLimit)
        Me.Controls.Add(Me.txtRemLimt)
        Me.Controls.Add(Me.lblRemlimit)
        Me.Controls.Add(Me.txtUsedLimit)
        Me.Controls.Add(Me.lblUsedLimit)
        Me.Controls.Add(Me.txtTotalLimit)
        Me.Controls.Add(Me.lblTotalLmits)
        Me.Controls.Add(Me.btnViewLimits)
        Me.Controls.Add(Me.lblClName)
        Me.Controls.Add(Me.txtClientName)
        Me.Controls.Add(Me.lblClCode)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 216)
        Me.MyText = Global.My.Resources.strManageExchTrdMemLimit
        Me.Name = Global.My.Resources.strexchTradeMailLimit
        Me.ShowInTaskbar = False
        Me.Text = Global.My.Resources.strManageExchTrdMemLimit
        Me.Controls.SetChildIndex(Me.lblClCode, 0)
        Me.Controls.SetChildIndex(Me.txtClientName, 0)
        Me.Controls.SetChildIndex(Me.lblClName, 0)
        Me.Controls.SetChildIndex(Me.btnViewLimits, 0)
        Me.Controls.SetChildIndex(Me.lblTotalLmits, 0)
        Me.Controls.SetChildIndex(Me.txtTotalLimit, 0)
        Me.Controls.SetChildIndex(Me.lblUsedLimit, 0)
        Me.Controls.SetChildIndex(Me.txtUsedLimit, 0)
        Me.Controls.SetChildIndex(Me.lblRemlimit, 0)
        Me.Controls.SetChildIndex(Me.txtRemLimt, 0)
        Me.Controls.SetChildIndex(Me.lblNewLimit, 0)
        Me.Controls.SetChildIndex(Me.txtNewLimit, 0)
        Me.Controls.SetChildIndex(Me.btnNewLimit, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.cboClientCode, 0)
        Me.Controls.SetChildIndex(Me.chkLimitsInLacs, 0)
        Me.Controls.SetChildIndex(Me.lbllacs1, 0)
        Me.Controls.SetChildIndex(Me.lblLacs2, 0)
        Me.Controls.SetChildIndex(Me.lbllacs3, 0)
        Me.Controls.SetChildIndex(Me.lbllacs4, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
