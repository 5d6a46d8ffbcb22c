Imports RecordSplitter.RecordHelper
Imports Utilities.Constants
Imports Utilities.StringConversion
Imports Infrastructure
Imports GUI

Partial Class frmDownloadPaymentRelease
    Inherits cmpForm

    '*  Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '*  Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '*   NOTE: The following procedure is required by the Windows Form Designer
    '*   It can be modified using the Windows Form Designer.  
    '*   Do not modify it using the code editor.
    Friend WithEvents btnDownload As cmpButton
    Friend WithEvents dtpDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboBank As GUI.cmpCombobox
    Friend WithEvents lblBank As GUI.cmpLabel
    Friend WithEvents lblDate As GUI.cmpLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDate = New cmpLabel(Me.components)
        Me.btnDownload = New cmpButton(Me.components)
        Me.dtpDateTime = New System.Windows.Forms.DateTimePicker
        Me.cboBank = New cmpCombobox(Me.components)
        Me.lblBank = New cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate.Font = New System.Drawing.Font(EFont, 8.25!)
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(32, 45)
        Me.lblDate.Name = EBank
        Me.lblDate.Size = New System.Drawing.Size(28, 16)
        Me.lblDate.SkipBackColorOverride = False
        Me.lblDate.SkipFontOverride = False
        Me.lblDate.SkipForeColorOverride = False
        Me.lblDate.TabIndex = 16
        Me.lblDate.Text = EBank
        '
        'btnDownload
        '
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font(EFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(48, 77)
        Me.btnDownload.Name = ebtnDownload
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(168, 19)
        Me.btnDownload.TabIndex = 13
        Me.btnDownload.Text = egetPayment
        '
        'dtpDateTime
        '
        Me.dtpDateTime.CustomFormat = CPayDate
        Me.dtpDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime.Location = New System.Drawing.Point(72, 45)
        Me.dtpDateTime.Name = edownloadDate
        Me.dtpDateTime.ShowCheckBox = True
        Me.dtpDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpDateTime.TabIndex = 18
        '
        'cboBank
        '
        Me.cboBank.BackColor = System.Drawing.Color.White
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.Font = New System.Drawing.Font(EFont, 8.25!)
        Me.cboBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBank.Location = New System.Drawing.Point(72, 13)
        Me.cboBank.Name = ecboBank
        Me.cboBank.Size = New System.Drawing.Size(144, 21)
        Me.cboBank.TabIndex = 20
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.BackColor = System.Drawing.SystemColors.Control
        Me.lblBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBank.Font = New System.Drawing.Font(EFont, 8.25!)
        Me.lblBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBank.Location = New System.Drawing.Point(32, 13)
        Me.lblBank.Name = eBank_
        Me.lblBank.Size = New System.Drawing.Size(30, 16)
        Me.lblBank.SkipBackColorOverride = False
        Me.lblBank.SkipFontOverride = False
        Me.lblBank.SkipForeColorOverride = False
        Me.lblBank.TabIndex = 16
        Me.lblBank.Text = eCurrency
        '
        'frmDownloadPaymentRelease
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(233, 118)
        Me.Controls.Add(Me.cboBank)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.dtpDateTime)
        Me.Controls.Add(Me.lblBank)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = egetPayment
        Me.Name = EFrmDownloadPaymentRelease
        Me.Text = egetPayment
        Me.Controls.SetChildIndex(Me.lblBank, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTime, 0)
        Me.Controls.SetChildIndex(Me.btnDownload, 0)
        Me.Controls.SetChildIndex(Me.lblDate, 0)
        Me.Controls.SetChildIndex(Me.cboBank, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
