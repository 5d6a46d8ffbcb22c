Namespace ZALRORO
Partial Class FrmServerMWtoLDBMW
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstServerMW = New System.Windows.Forms.CheckedListBox
        Me.lstLDBMW = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLDBMW = New System.Windows.Forms.Label
        Me.lblServerMW = New System.Windows.Forms.Label
        Me.btn_add = New System.Windows.Forms.Button
        Me.Btn_delete = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstServerMW
        '
        Me.lstServerMW.Location = New System.Drawing.Point(8, 48)
        Me.lstServerMW.Name = "lstServerMW"
        Me.lstServerMW.Size = New System.Drawing.Size(160, 180)
        Me.lstServerMW.TabIndex = 0
        '
        'lstLDBMW
        '
        Me.lstLDBMW.Location = New System.Drawing.Point(224, 48)
        Me.lstLDBMW.Name = "lstLDBMW"
        Me.lstLDBMW.Size = New System.Drawing.Size(168, 180)
        Me.lstLDBMW.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(384, 32)
        Me.Label1.TabIndex = 2
        '
        'lblLDBMW
        '
        Me.lblLDBMW.Location = New System.Drawing.Point(224, 24)
        Me.lblLDBMW.Name = "lblLDBMW"
        Me.lblLDBMW.Size = New System.Drawing.Size(168, 24)
        Me.lblLDBMW.TabIndex = 3
        Me.lblLDBMW.Text = "ZALRORO MarketWatches"
        '
        'lblServerMW
        '
        Me.lblServerMW.Location = New System.Drawing.Point(8, 24)
        Me.lblServerMW.Name = "lblServerMW"
        Me.lblServerMW.Size = New System.Drawing.Size(160, 16)
        Me.lblServerMW.TabIndex = 4
        Me.lblServerMW.Text = "Server MarketWatches"
        '
        'btn_add
        '
        Me.btn_add.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_add.Location = New System.Drawing.Point(171, 96)
        Me.btn_add.Name = "btn_add"
        Me.btn_add.Size = New System.Drawing.Size(48, 40)
        Me.btn_add.TabIndex = 5
        Me.btn_add.Text = ">>"
        '
        'Btn_delete
        '
        Me.Btn_delete.Location = New System.Drawing.Point(312, 232)
        Me.Btn_delete.Name = "Btn_delete"
        Me.Btn_delete.Size = New System.Drawing.Size(80, 24)
        Me.Btn_delete.TabIndex = 6
        Me.Btn_delete.Text = "Delete"
        '
        'FrmServerMWtoLDBMW
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(400, 294)
        Me.Controls.Add(Me.Btn_delete)
        Me.Controls.Add(Me.btn_add)
        Me.Controls.Add(Me.lblServerMW)
        Me.Controls.Add(Me.lblLDBMW)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstLDBMW)
        Me.Controls.Add(Me.lstServerMW)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmServerMWtoLDBMW"
        Me.Text = "Add Server MW to LDBMW"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstServerMW As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstLDBMW As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLDBMW As System.Windows.Forms.Label
    Friend WithEvents lblServerMW As System.Windows.Forms.Label
    Friend WithEvents btn_add As System.Windows.Forms.Button
    Friend WithEvents Btn_delete As System.Windows.Forms.Button
End Class
End Namespace
