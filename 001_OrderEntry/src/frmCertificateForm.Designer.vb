<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCertificateForm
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

    Friend WithEvents mTabControl As GUI.cmpTabControl
    Friend WithEvents TabPage1 As GUI.cmpTabPage
    Friend WithEvents TabPage2 As GUI.cmpTabPage
    Friend WithEvents lstDetails As System.Windows.Forms.ListView
    Friend WithEvents txtDescription As System.Windows.Forms.RichTextBox
    Friend WithEvents colField As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelIssuedTo As GUI.cmpLabel
    Friend WithEvents LabelIssuedBy As GUI.cmpLabel
    Friend WithEvents LabelValidFrom As GUI.cmpLabel
    Friend WithEvents LabelTo As GUI.cmpLabel
    Friend WithEvents lblFromDate As GUI.cmpLabel
    Friend WithEvents lblToDate As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents lblIssuedTo As GUI.cmpLabel
    Friend WithEvents lblIssuedBy As GUI.cmpLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mTabControl = New GUI.cmpTabControl(Me.components)
        Me.TabPage1 = New GUI.cmpTabPage(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.lblIssuedBy = New GUI.cmpLabel(Me.components)
        Me.lblIssuedTo = New GUI.cmpLabel(Me.components)
        Me.lblToDate = New GUI.cmpLabel(Me.components)
        Me.lblFromDate = New GUI.cmpLabel(Me.components)
        Me.LabelTo = New GUI.cmpLabel(Me.components)
        Me.LabelValidFrom = New GUI.cmpLabel(Me.components)
        Me.LabelIssuedBy = New GUI.cmpLabel(Me.components)
        Me.LabelIssuedTo = New GUI.cmpLabel(Me.components)
        Me.TabPage2 = New GUI.cmpTabPage(Me.components)
        Me.txtDescription = New System.Windows.Forms.RichTextBox
        Me.lstDetails = New System.Windows.Forms.ListView
        Me.colField = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.mTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mTabControl
        '
        Me.mTabControl.Active = True
        Me.mTabControl.BackColor = System.Drawing.SystemColors.Control
        Me.mTabControl.Controls.Add(Me.TabPage1)
        Me.mTabControl.Controls.Add(Me.TabPage2)
        Me.mTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTabControl.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.mTabControl.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.mTabControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mTabControl.HotTrack = True
        Me.mTabControl.ItemSize = New System.Drawing.Size(0, 26)
        Me.mTabControl.Location = New System.Drawing.Point(0, 0)
        Me.mTabControl.Name = "mTabControl"
        Me.mTabControl.SelectedIndex = 0
        Me.mTabControl.Size = New System.Drawing.Size(394, 354)
        Me.mTabControl.TabIndex = 0
        Me.mTabControl.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblIssuedBy)
        Me.TabPage1.Controls.Add(Me.lblIssuedTo)
        Me.TabPage1.Controls.Add(Me.lblToDate)
        Me.TabPage1.Controls.Add(Me.lblFromDate)
        Me.TabPage1.Controls.Add(Me.LabelTo)
        Me.TabPage1.Controls.Add(Me.LabelValidFrom)
        Me.TabPage1.Controls.Add(Me.LabelIssuedBy)
        Me.TabPage1.Controls.Add(Me.LabelIssuedTo)
        Me.TabPage1.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.MyText = "General"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.ShowCloseButton = False
        Me.TabPage1.Size = New System.Drawing.Size(386, 320)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Issued To"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIssuedBy
        '
        Me.lblIssuedBy.AutoSize = True
        Me.lblIssuedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblIssuedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIssuedBy.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.lblIssuedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIssuedBy.Location = New System.Drawing.Point(96, 120)
        Me.lblIssuedBy.Name = "lblIssuedBy"
        Me.lblIssuedBy.Size = New System.Drawing.Size(0, 13)
        Me.lblIssuedBy.SkipBackColorOverride = False
        Me.lblIssuedBy.SkipFontOverride = False
        Me.lblIssuedBy.SkipForeColorOverride = False
        Me.lblIssuedBy.TabIndex = 8
        Me.lblIssuedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIssuedTo
        '
        Me.lblIssuedTo.AutoSize = True
        Me.lblIssuedTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblIssuedTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIssuedTo.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.lblIssuedTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIssuedTo.Location = New System.Drawing.Point(96, 64)
        Me.lblIssuedTo.Name = "lblIssuedTo"
        Me.lblIssuedTo.Size = New System.Drawing.Size(0, 13)
        Me.lblIssuedTo.SkipBackColorOverride = False
        Me.lblIssuedTo.SkipFontOverride = False
        Me.lblIssuedTo.SkipForeColorOverride = False
        Me.lblIssuedTo.TabIndex = 7
        Me.lblIssuedTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblToDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblToDate.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.lblToDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToDate.Location = New System.Drawing.Point(240, 184)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(0, 13)
        Me.lblToDate.SkipBackColorOverride = False
        Me.lblToDate.SkipFontOverride = False
        Me.lblToDate.SkipForeColorOverride = False
        Me.lblToDate.TabIndex = 6
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFromDate.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.lblFromDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFromDate.Location = New System.Drawing.Point(96, 184)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(0, 13)
        Me.lblFromDate.SkipBackColorOverride = False
        Me.lblFromDate.SkipFontOverride = False
        Me.lblFromDate.SkipForeColorOverride = False
        Me.lblFromDate.TabIndex = 5
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTo
        '
        Me.LabelTo.AutoSize = True
        Me.LabelTo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelTo.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.LabelTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTo.Location = New System.Drawing.Point(200, 184)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(20, 13)
        Me.LabelTo.SkipBackColorOverride = False
        Me.LabelTo.SkipFontOverride = False
        Me.LabelTo.SkipForeColorOverride = False
        Me.LabelTo.TabIndex = 4
        Me.LabelTo.Text = "to"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelValidFrom
        '
        Me.LabelValidFrom.AutoSize = True
        Me.LabelValidFrom.BackColor = System.Drawing.SystemColors.Control
        Me.LabelValidFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelValidFrom.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.LabelValidFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelValidFrom.Location = New System.Drawing.Point(16, 184)
        Me.LabelValidFrom.Name = "LabelValidFrom"
        Me.LabelValidFrom.Size = New System.Drawing.Size(59, 13)
        Me.LabelValidFrom.SkipBackColorOverride = False
        Me.LabelValidFrom.SkipFontOverride = False
        Me.LabelValidFrom.SkipForeColorOverride = False
        Me.LabelValidFrom.TabIndex = 3
        Me.LabelValidFrom.Text = "Valid from"
        Me.LabelValidFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelIssuedBy
        '
        Me.LabelIssuedBy.AutoSize = True
        Me.LabelIssuedBy.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIssuedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelIssuedBy.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.LabelIssuedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIssuedBy.Location = New System.Drawing.Point(16, 120)
        Me.LabelIssuedBy.Name = "LabelIssuedBy"
        Me.LabelIssuedBy.Size = New System.Drawing.Size(56, 13)
        Me.LabelIssuedBy.SkipBackColorOverride = False
        Me.LabelIssuedBy.SkipFontOverride = False
        Me.LabelIssuedBy.SkipForeColorOverride = False
        Me.LabelIssuedBy.TabIndex = 2
        Me.LabelIssuedBy.Text = "Issued By"
        Me.LabelIssuedBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelIssuedTo
        '
        Me.LabelIssuedTo.AutoSize = True
        Me.LabelIssuedTo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIssuedTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelIssuedTo.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!)
        Me.LabelIssuedTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIssuedTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelIssuedTo.Location = New System.Drawing.Point(16, 64)
        Me.LabelIssuedTo.Name = "LabelIssuedTo"
        Me.LabelIssuedTo.Size = New System.Drawing.Size(57, 13)
        Me.LabelIssuedTo.SkipBackColorOverride = False
        Me.LabelIssuedTo.SkipFontOverride = False
        Me.LabelIssuedTo.SkipForeColorOverride = False
        Me.LabelIssuedTo.TabIndex = 1
        Me.LabelIssuedTo.Text = "Issued To"
        Me.LabelIssuedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.txtDescription)
        Me.TabPage2.Controls.Add(Me.lstDetails)
        Me.TabPage2.Font = New System.Drawing.Font(Constants.cTradeFonts.Font, 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.MyText = "Details"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.ShowCloseButton = False
        Me.TabPage2.Size = New System.Drawing.Size(192, 66)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Details"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(8, 192)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(368, 152)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.Text = ""
        '
        'lstDetails
        '
        Me.lstDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colField, Me.colValue})
        Me.lstDetails.FullRowSelect = True
        Me.lstDetails.GridLines = True
        Me.lstDetails.Location = New System.Drawing.Point(8, 8)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.Size = New System.Drawing.Size(368, 176)
        Me.lstDetails.TabIndex = 0
        Me.lstDetails.UseCompatibleStateImageBehavior = False
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'colField
        '
        Me.colField.Text = "Field"
        Me.colField.Width = 168
        '
        'colValue
        '
        Me.colValue.Text = "Value"
        Me.colValue.Width = 187
        '
        'frmCertificateForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 376)
        Me.Controls.Add(Me.mTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Certificate Information"
        Me.Name = "frmCertificateForm"
        Me.Text = "Certificate Information"
        Me.Controls.SetChildIndex(Me.mTabControl, 0)
        Me.mTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
