Partial Class MarketWatchLegInfo
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.txtName = New GUI.cmpTextbox(Me.components)
        Me.lvwFields = New System.Windows.Forms.ListView()
        Me.chkMark = New GUI.cmpCheckbox(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(25, 9)
        Me.cboExchange.Name = fn.퀈퀡()
        Me.cboExchange.Size = New System.Drawing.Size(72, 21)
        Me.cboExchange.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.txtName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtName.Location = New System.Drawing.Point(136, 41)
        Me.txtName.Name = fn.큜큘()
        Me.txtName.Size = New System.Drawing.Size(72, 20)
        Me.txtName.TabIndex = 4
        '
        'lvwFields
        '
        Me.lvwFields.CheckBoxes = True
        Me.lvwFields.FullRowSelect = True
        Me.lvwFields.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFields.HideSelection = False
        Me.lvwFields.Location = New System.Drawing.Point(8, 73)
        Me.lvwFields.MultiSelect = False
        Me.lvwFields.Name = fn.큪퀸()
        Me.lvwFields.Size = New System.Drawing.Size(200, 288)
        Me.lvwFields.TabIndex = 5
        Me.lvwFields.UseCompatibleStateImageBehavior = False
        Me.lvwFields.View = System.Windows.Forms.View.Details
        '
        'chkMark
        '
        Me.chkMark.BackColor = System.Drawing.SystemColors.Window
        Me.chkMark.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.chkMark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Designing.GlobalValues.MarkColorRed, Byte), Integer), CType(CType(Designing.GlobalValues.MarkColorGreen, Byte), Integer), CType(CType(Designing.GlobalValues.MarkColorBlue, Byte), Integer))
        Me.chkMark.Location = New System.Drawing.Point(8, 41)
        Me.chkMark.Name = fn.큪큍()
        Me.chkMark.Size = New System.Drawing.Size(64, 24)
        Me.chkMark.SkipBackColorOverride = False
        Me.chkMark.SkipFontOverride = False
        Me.chkMark.SkipForeColorOverride = False
        Me.chkMark.TabIndex = 2
        Me.chkMark.Text = fn.퀯큘()
        Me.chkMark.UseVisualStyleBackColor = False
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(136, 9)
        Me.cboMarket.Name = fn.퀈퀽()
        Me.cboMarket.Size = New System.Drawing.Size(72, 21)
        Me.cboMarket.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Window
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblName.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(79, 41)
        Me.lblName.Name = fn.클퀈()
        Me.lblName.Size = New System.Drawing.Size(56, 13)
        Me.lblName.SkipBackColorOverride = False
        Me.lblName.SkipFontOverride = False
        Me.lblName.SkipForeColorOverride = False
        Me.lblName.TabIndex = 3
        Me.lblName.Text = fn.큪퀶()
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(5, 9)
        Me.lblExchange.Name = fn.퀈큘()
        Me.lblExchange.Size = New System.Drawing.Size(22, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 3
        Me.lblExchange.Text = fn.큪퀣()
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(105, 9)
        Me.CmpLabel2.Name = fn.큓퀠()
        Me.CmpLabel2.Size = New System.Drawing.Size(28, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 3
        Me.CmpLabel2.Text = fn.퀆큙()
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MarketWatchLegInfo
        '
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lvwFields)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.chkMark)
        Me.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = fn.큪퀮()
        Me.Size = New System.Drawing.Size(216, 368)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "Properties"
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents txtName As GUI.cmpTextbox
    Friend WithEvents lvwFields As System.Windows.Forms.ListView
    Friend WithEvents chkMark As GUI.cmpCheckbox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
#End Region

End Class
