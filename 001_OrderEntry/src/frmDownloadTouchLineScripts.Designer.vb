Imports RecordSplitter.RecordHelper
Imports Utilities.Constants
Imports GUI

Partial Class frmDownloadTouchLineScripts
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
    Friend WithEvents btnDownloadTouchLine As cmpButton
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnDownloadTouchLine = New cmpButton(Me.components)
        Me.cmbMarketWatch = New cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'btnDownloadTouchLine
        '
        Me.btnDownloadTouchLine.ChangeBackGroundImageAtRunTime = False
        Me.btnDownloadTouchLine.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownloadTouchLine.Font = New System.Drawing.Font(EFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadTouchLine.Location = New System.Drawing.Point(144, 13)
        Me.btnDownloadTouchLine.Name = EDOWNLOADTOUCHLINEBUTTON
        Me.btnDownloadTouchLine.OverrideForeColor = False
        Me.btnDownloadTouchLine.Size = New System.Drawing.Size(128, 19)
        Me.btnDownloadTouchLine.TabIndex = 3
        Me.btnDownloadTouchLine.Text = EDOWNLOADTOUCHLINE
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarketWatch.Font = New System.Drawing.Font(EFont, 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarketWatch.Location = New System.Drawing.Point(8, 13)
        Me.cmbMarketWatch.Name = ECMBMARKETWATCH
        Me.cmbMarketWatch.Size = New System.Drawing.Size(121, 21)
        Me.cmbMarketWatch.TabIndex = 4
        '
        'frmDownloadTouchLineScripts
        '
        Me.AcceptButton = Me.btnDownloadTouchLine
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(287, 44)
        Me.Controls.Add(Me.cmbMarketWatch)
        Me.Controls.Add(Me.btnDownloadTouchLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = EDOWNLOADTOUCHLINE
        Me.Name = EFrmDownloadTouchLineScripts
        Me.Text = EDOWNLOADTOUCHLINE
        Me.Controls.SetChildIndex(Me.btnDownloadTouchLine, 0)
        Me.Controls.SetChildIndex(Me.cmbMarketWatch, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
