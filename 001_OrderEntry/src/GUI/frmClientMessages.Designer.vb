Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientMessages
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPrint As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lstClientMessages As GUI.MyRichTextBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents btnSend As cmpButton
    Friend WithEvents txtMessage As GUI.cmpTextbox
    Friend WithEvents txtClientId As GUI.cmpTextbox
    Friend WithEvents mobjPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents mobjPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents mobjPageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
      Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.btnPrint = New GUI.cmpButton(Me.components)
    Me.btnSave = New GUI.cmpButton(Me.components)
    Me.lstClientMessages = New GUI.MyRichTextBox
    Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
    Me.btnSend = New GUI.cmpButton(Me.components)
    Me.txtMessage = New GUI.cmpTextbox(Me.components)
    Me.txtClientId = New GUI.cmpTextbox(Me.components)
    Me.mobjPrintDialog = New System.Windows.Forms.PrintDialog
    Me.mobjPrintDocument = New System.Drawing.Printing.PrintDocument
    Me.mobjPageSetupDialog = New System.Windows.Forms.PageSetupDialog
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.SuspendLayout()
    '
    'btnPrint
    '
    Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnPrint.ChangeBackGroundImageAtRunTime = False
    Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnPrint.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnPrint.Location = New System.Drawing.Point(345, 5)
    Me.btnPrint.Name = a.fn.퀵퀕()
    Me.btnPrint.OverrideForeColor = False
    Me.btnPrint.Size = New System.Drawing.Size(64, 18)
    Me.btnPrint.TabIndex = 4
    Me.btnPrint.Text = a.fn.퀵퀡()
    '
    'btnSave
    '
    Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSave.ChangeBackGroundImageAtRunTime = False
    Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSave.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnSave.Location = New System.Drawing.Point(273, 5)
    Me.btnSave.Name = a.fn.퀀큓()
    Me.btnSave.OverrideForeColor = False
    Me.btnSave.Size = New System.Drawing.Size(64, 18)
    Me.btnSave.TabIndex = 3
    Me.btnSave.Text = a.fn.큓큙()
    '
    'lstClientMessages
    '
    Me.lstClientMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lstClientMessages.Location = New System.Drawing.Point(0, 37)
    Me.lstClientMessages.MaxLineCount = 0
    Me.lstClientMessages.Name = a.fn.큺퀍()
    Me.lstClientMessages.Size = New System.Drawing.Size(441, 213)
    Me.lstClientMessages.TabIndex = 5
    Me.lstClientMessages.Text = a.fn.퀈()
    '
    'CmpLabel1
    '
    Me.CmpLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.CmpLabel1.AutoSize = True
    Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
    Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.CmpLabel1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
    Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CmpLabel1.Location = New System.Drawing.Point(24, 289)
    Me.CmpLabel1.Name = a.fn.쿾()
    Me.CmpLabel1.Size = New System.Drawing.Size(31, 16)
    Me.CmpLabel1.SkipBackColorOverride = False
    Me.CmpLabel1.SkipFontOverride = False
    Me.CmpLabel1.SkipForeColorOverride = False
    Me.CmpLabel1.TabIndex = 13
    Me.CmpLabel1.Text = a.fn.퀵퀝()
    '
    'btnSend
    '
    Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSend.ChangeBackGroundImageAtRunTime = False
    Me.btnSend.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSend.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnSend.Location = New System.Drawing.Point(376, 286)
    Me.btnSend.Name = a.fn.퀵퀠()
    Me.btnSend.OverrideForeColor = False
    Me.btnSend.Size = New System.Drawing.Size(56, 20)
    Me.btnSend.TabIndex = 2
    Me.btnSend.Text = a.fn.퀵큐()
    '
    'txtMessage
    '
    Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtMessage.BackColor = System.Drawing.Color.White
    Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtMessage.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
    Me.txtMessage.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtMessage.Location = New System.Drawing.Point(128, 286)
    Me.txtMessage.Name = a.fn.퀵퀤()
    Me.txtMessage.Size = New System.Drawing.Size(241, 20)
    Me.txtMessage.TabIndex = 1
    Me.txtMessage.Text = a.fn.퀈()
    '
    'txtClientId
    '
    Me.txtClientId.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.txtClientId.BackColor = System.Drawing.Color.White
    Me.txtClientId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtClientId.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
    Me.txtClientId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtClientId.Location = New System.Drawing.Point(64, 286)
    Me.txtClientId.Name = a.fn.퀵퀛()
    Me.txtClientId.Size = New System.Drawing.Size(57, 20)
    Me.txtClientId.TabIndex = 0
    Me.txtClientId.Text = a.fn.퀈()
    '
    'frmClientMessages
    '
    Me.AcceptButton = Me.btnSend
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(440, 341)
    Me.Controls.Add(Me.CmpLabel1)
    Me.Controls.Add(Me.btnSend)
    Me.Controls.Add(Me.txtMessage)
    Me.Controls.Add(Me.txtClientId)
    Me.Controls.Add(Me.btnPrint)
    Me.Controls.Add(Me.btnSave)
    Me.Controls.Add(Me.lstClientMessages)
    Me.MinimumSize = New System.Drawing.Size(448, 368)
    Me.MyText = a.fn.큺퀦()
    Me.Name = a.fn.큺큎()
    Me.Text = a.fn.큺퀦()
    Me.Controls.SetChildIndex(Me.lstClientMessages, 0)
    Me.Controls.SetChildIndex(Me.btnSave, 0)
    Me.Controls.SetChildIndex(Me.btnPrint, 0)
    Me.Controls.SetChildIndex(Me.txtClientId, 0)
    Me.Controls.SetChildIndex(Me.txtMessage, 0)
    Me.Controls.SetChildIndex(Me.btnSend, 0)
    Me.Controls.SetChildIndex(Me.CmpLabel1, 0)
    Me.ResumeLayout(False)

  End Sub
End Class
End Namespace
