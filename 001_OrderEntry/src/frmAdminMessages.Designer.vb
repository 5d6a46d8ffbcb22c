#Region "Imports"

Imports System.ComponentModel

#End Region

Partial Class frmAdminMessages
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

    Friend WithEvents lstMessages As GUI.MyRichTextBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton

    Friend WithEvents cmbSelect As GUI.cmpCombobox

    Friend WithEvents lblCode As GUI.cmpLabel

    Friend WithEvents btnSend As GUI.cmpButton

    Friend WithEvents txtMessage As GUI.cmpTextbox
    Friend WithEvents txtClientId As GUI.cmpTextbox
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents btnSearchGroups As GUI.cmpButton
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents mobjPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents mobjPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents mobjPageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctlBackOfficeID As LoginBackOfficeIdControl.BackOffice

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lstMessages = New GUI.MyRichTextBox
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnPrint = New GUI.cmpButton(Me.components)
        Me.cmbSelect = New GUI.cmpCombobox(Me.components)
        Me.lblCode = New GUI.cmpLabel(Me.components)
        Me.btnSend = New GUI.cmpButton(Me.components)
        Me.txtMessage = New GUI.cmpTextbox(Me.components)
        Me.txtClientId = New GUI.cmpTextbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.btnSearchGroups = New GUI.cmpButton(Me.components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.mobjPrintDialog = New System.Windows.Forms.PrintDialog
        Me.mobjPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.mobjPageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ctlBackOfficeID = New LoginBackOfficeIdControl.BackOffice()
        Me.SuspendLayout()
        '
        'lstMessages
        '
        Me.lstMessages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMessages.Location = New System.Drawing.Point(0, 35)
        Me.lstMessages.MaxLineCount = 0
        Me.lstMessages.Name = "lstMessages"
        Me.lstMessages.Size = New System.Drawing.Size(337, 213)
        Me.lstMessages.TabIndex = 7
        Me.lstMessages.Text = ""
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(265, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(64, 26)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "SAVE"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.AutoSize = True
        Me.btnPrint.ChangeBackGroundImageAtRunTime = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrint.Location = New System.Drawing.Point(193, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.OverrideForeColor = False
        Me.btnPrint.Size = New System.Drawing.Size(64, 26)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "PRINT"
        '
        'cmbSelect
        '
        Me.cmbSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbSelect.BackColor = System.Drawing.Color.White
        Me.cmbSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSelect.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmbSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSelect.IS_ReadOnly = False
        Me.cmbSelect.Items.AddRange(New Object() {"Specific User", "InstitutionalClient", "Single Group", "All Group"})
        Me.cmbSelect.Location = New System.Drawing.Point(36, 250)
        Me.cmbSelect.Name = "cmbSelect"
        Me.cmbSelect.Size = New System.Drawing.Size(88, 22)
        Me.cmbSelect.TabIndex = 0
        Me.cmbSelect.SelectedIndex = 0
        '
        'lblCode
        '
        Me.lblCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCode.AutoSize = True
        Me.lblCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(-1, 282)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(32, 14)
        Me.lblCode.SkipBackColorOverride = False
        Me.lblCode.SkipFontOverride = True
        Me.lblCode.SkipForeColorOverride = False
        Me.lblCode.TabIndex = 10
        Me.lblCode.Text = "Code:"
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.AutoSize = True
        Me.btnSend.ChangeBackGroundImageAtRunTime = False
        Me.btnSend.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSend.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSend.Location = New System.Drawing.Point(281, 346)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.OverrideForeColor = False
        Me.btnSend.Size = New System.Drawing.Size(47, 40)
        Me.btnSend.TabIndex = 4
        Me.btnSend.Text = "SEND"
        '
        'txtMessage
        '
        Me.txtMessage.AllowDrop = True
        Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BackColor = System.Drawing.Color.White
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMessage.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMessage.Location = New System.Drawing.Point(32, 306)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(248, 80)
        Me.txtMessage.TabIndex = 3
        '
        'txtClientId
        '
        Me.txtClientId.AllowDrop = True
        Me.txtClientId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientId.BackColor = System.Drawing.Color.White
        Me.txtClientId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientId.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtClientId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientId.Location = New System.Drawing.Point(34, 274)
        Me.txtClientId.Multiline = True
        Me.txtClientId.Name = "txtClientId"
        Me.txtClientId.Size = New System.Drawing.Size(272, 24)
        Me.txtClientId.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(-1, 258)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 14)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = True
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "To:"
        '
        'btnSearchGroups
        '
        Me.btnSearchGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchGroups.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchGroups.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSearchGroups.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchGroups.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchGroups.Location = New System.Drawing.Point(310, 274)
        Me.btnSearchGroups.Name = "btnSearchGroups"
        Me.btnSearchGroups.OverrideForeColor = False
        Me.btnSearchGroups.Size = New System.Drawing.Size(22, 24)
        Me.btnSearchGroups.TabIndex = 2
        Me.btnSearchGroups.Text = "..."
        Me.btnSearchGroups.Visible = False
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Red
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(128, 256)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(169, 13)
        Me.lblNote.TabIndex = 12
        Me.lblNote.Text = "*Maximum 250 characters allowed "
        Me.lblNote.Visible = False
        '
        'ctlBackOfficeID
        '
        Me.ctlBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeID.CheckInstrumentFlag = False
        Me.ctlBackOfficeID.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ctlBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeID.Location = New System.Drawing.Point(36, 274)
        Me.ctlBackOfficeID.LoginDetails = Nothing
        Me.ctlBackOfficeID.Name = "ctlBackOfficeID"
        Me.ctlBackOfficeID.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeID.ShowAccountPrefix = False
        Me.ctlBackOfficeID.Size = New System.Drawing.Size(272, 24)
        Me.ctlBackOfficeID.SkipOverride = False
        Me.ctlBackOfficeID.TabIndex = 1
        Me.ctlBackOfficeID.UserId = 0
        Me.ctlBackOfficeID.Visible = False
        '
        'frmAdminMessages
        '
        Me.AcceptButton = Me.btnSend
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 413)
        Me.Controls.Add(Me.ctlBackOfficeID)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnSearchGroups)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbSelect)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.txtClientId)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lstMessages)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_OpenInTab = False
        Me.Location = New System.Drawing.Point(650, 30)
        Me.MaximizeBox = False
        Me.MyText = "Admin Messages"
        Me.Name = "frmAdminMessages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Admin Messages"
        Me.Controls.SetChildIndex(Me.lstMessages, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.txtClientId, 0)
        Me.Controls.SetChildIndex(Me.txtMessage, 0)
        Me.Controls.SetChildIndex(Me.btnSend, 0)
        Me.Controls.SetChildIndex(Me.lblCode, 0)
        Me.Controls.SetChildIndex(Me.cmbSelect, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSearchGroups, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.ctlBackOfficeID, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
