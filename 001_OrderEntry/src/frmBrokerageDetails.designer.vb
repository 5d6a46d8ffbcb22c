Imports Constants, Constants.General

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrokerageDetails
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
        Me.lvBrokerageDetails = New System.Windows.Forms.ListView()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvBrokerageDetails
        '
        Me.lvBrokerageDetails.Font = New System.Drawing.Font(FONT_STYLE, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvBrokerageDetails.FullRowSelect = True
        Me.lvBrokerageDetails.GridLines = True
        Me.lvBrokerageDetails.Location = New System.Drawing.Point(0, 0)
        Me.lvBrokerageDetails.Name = "lvBrokerageDetails"
        Me.lvBrokerageDetails.Size = New System.Drawing.Size(356, 247)
        Me.lvBrokerageDetails.TabIndex = 1
        Me.lvBrokerageDetails.UseCompatibleStateImageBehavior = False
        Me.lvBrokerageDetails.View = System.Windows.Forms.View.Details
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font(FONT_STYLE, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(6, 18)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(45, 15)
        Me.lblMsg.TabIndex = 2
        Me.lblMsg.Text = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Font = New System.Drawing.Font(FONT_STYLE, 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = FieldHeaderErrors
        Me.GroupBox1.Size = New System.Drawing.Size(354, 78)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'frmBrokerageDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(356, 329)
        Me.Size = New System.Drawing.Size(366, 362)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lvBrokerageDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Brokerage Details"
        Me.Name = "frmBrokerageDetails"
        Me.ShowIcon = False
        Me.IS_OpenInTab = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Brokerage Details"
        Me.KeyPreview = True
        Me.Controls.SetChildIndex(Me.lvBrokerageDetails, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvBrokerageDetails As System.Windows.Forms.ListView
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
