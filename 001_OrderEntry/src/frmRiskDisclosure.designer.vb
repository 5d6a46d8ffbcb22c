<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiskDisclosure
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.btnAckowledge = New GUI.cmpButton(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAckowledge, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel6, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.15!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.52!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.52!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.75!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 23.59!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.22!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(650, 450)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 0)
        Me.CmpLabel1.Name = "lblIAcknowledge"
        Me.CmpLabel1.Size = New System.Drawing.Size(494, 21)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 17
        Me.CmpLabel1.Text = "Risk Warning"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAckowledge
        '
        Me.btnAckowledge.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAckowledge.ChangeBackGroundImageAtRunTime = False
        Me.btnAckowledge.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAckowledge.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAckowledge.Location = New System.Drawing.Point(202, 234)
        Me.btnAckowledge.Name = "btnAknowledge"
        Me.btnAckowledge.OverrideForeColor = False
        Me.btnAckowledge.Size = New System.Drawing.Size(100, 35)
        Me.btnAckowledge.TabIndex = 22
        Me.btnAckowledge.Text = "I Acknowledge"
        Me.btnAckowledge.UseVisualStyleBackColor = False
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(3, 21)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(550, 60)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = True
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 18
        Me.CmpLabel2.Text = "The contents of this message, including any attachments are also being sent to yo" & _
            "u via our affiliate, BRILAVIO Taltedex (DIFC) Ltd., which is regulated by the Depend."
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel3.Location = New System.Drawing.Point(3, 47)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(550, 60)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = True
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 19
        Me.CmpLabel3.Text = "This message is intended for the addressee named above. If you are not the address" & _
            "ee and you receive this message in error, you should destroy this message. In b" & _
            "oth cases, we hereby notify you that this may contain confidential information"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel4.Location = New System.Drawing.Point(3, 73)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(550, 60)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = True
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 20
        Me.CmpLabel4.Text = "If it has been sent to you in error, any review, dissemination, copying or otherw" & _
            "ise making use of this message/email is strictly prohibited.  Please note that " & _
            "all e-mail communication is monitored and archived."
        Me.CmpLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel5.Location = New System.Drawing.Point(3, 117)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(550, 60)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = True
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 21
        Me.CmpLabel5.Text = "BRILAVIO Taltedex (DIFC) Ltd can accept no legal responsibility or liability for these, " & _
            "or with respect to any information disclosed in the addressee's response to thi" & _
            "s message, or for its accuracy and completeness."
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 171)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(494, 60)
        Me.LinkLabel1.TabIndex = 23
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.brilavio-taltedex.example/difc"
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel6.Location = New System.Drawing.Point(3, 170)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(550, 50)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = True
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 24
        Me.CmpLabel6.Text = "Please see our Additional Terms and Conditions at"
        Me.CmpLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmRiskDisclosure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 450)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Important Risk Disclosure - BRILAVIO-Taltedex (DIFC) Limited"
        Me.Name = "frmRiskDisclosure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Important Risk Disclosure - BRILAVIO-Taltedex (DIFC) Limited"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents btnAckowledge As GUI.cmpButton
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
End Class
