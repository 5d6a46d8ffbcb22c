<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessages
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents ctlMessages As GUI.MyRichTextBox
    Friend WithEvents mnuMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntIncreaseTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDecreaseTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShowPreviousMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fdgSaveBroadcast As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlMessages = New GUI.MyRichTextBox
        Me.mnuMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu
        Me.mntIncreaseTransparent = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDecreaseTransparent = New System.Windows.Forms.ToolStripMenuItem
        Me.mntShowPreviousMessages = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSaveToText = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.fdgSaveBroadcast = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'ctlMessages
        '
        Me.ctlMessages.ReadOnly = True
        Me.ctlMessages.ContextMenuStrip = Me.mnuMenu
        Me.ctlMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMessages.Location = New System.Drawing.Point(0, 0)
        Me.ctlMessages.MaxLineCount = 0
        Me.ctlMessages.Name = "ctlMessages"
        Me.ctlMessages.Size = New System.Drawing.Size(832, 82)
        Me.ctlMessages.TabIndex = 0
        Me.ctlMessages.Text = ""
        '
        'mntIncreaseTransparent
        '
        Me.mntIncreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntIncreaseTransparent.Name = "mntIncreaseTransparent"
        Me.mntIncreaseTransparent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mntIncreaseTransparent.Size = New System.Drawing.Size(232, 22)
        Me.mntIncreaseTransparent.Text = " Increase Transparency"
        '
        'mntDecreaseTransparent
        '
        Me.mntDecreaseTransparent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDecreaseTransparent.Name = "mntDecreaseTransparent"
        Me.mntDecreaseTransparent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mntDecreaseTransparent.Size = New System.Drawing.Size(232, 22)
        Me.mntDecreaseTransparent.Text = " Decrease Transparency"
        '
        'mntShowPreviousMessages
        '
        Me.mntShowPreviousMessages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntShowPreviousMessages.Name = "mntShowPreviousMessages"
        Me.mntShowPreviousMessages.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mntShowPreviousMessages.Size = New System.Drawing.Size(232, 22)
        Me.mntShowPreviousMessages.Text = "Show Previous Messages"
        '
        'mnuMenu
        '
        Me.mnuMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntIncreaseTransparent, Me.mntDecreaseTransparent, Me.mntShowPreviousMessages, Me.mntSaveToText, Me.mntCopy})
        '
        'mntSaveToText
        '
        Me.mntSaveToText.Text = " Save To Text File ..."
        '
        'mntCopy
        '
        Me.mntCopy.Text = "Copy"
        '
        'frmMessages
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 104)
        Me.Controls.Add(Me.ctlMessages)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MyText = "frmMessages"
        Me.Name = "frmMessages"
        Me.Text = "Trade Messages"
        Me.Controls.SetChildIndex(Me.ctlMessages, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
