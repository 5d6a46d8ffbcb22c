Partial Class frmScripAddNew

    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlScriptAdd As ScripAddMultiLeggedDummy
    Friend WithEvents ctlScriptAddMulti As ScripAddMultiLeggedDummy

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScripAdd))

        Me.ctlScriptAdd = New ScripAddMultiLeggedDummy()
        Me.ctlScriptAddMulti = New ScripAddMultiLeggedDummy()
        Me.SuspendLayout()
        '
        'CtlScriptAdd
        '
        Me.ctlScriptAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ctlScriptAdd.BussinessLogic = Nothing
        Me.ctlScriptAdd.Exchanges = CType(resources.GetObject("CtlScriptAdd.Exchanges"), System.Collections.ArrayList)
        Me.ctlScriptAdd.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlScriptAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlScriptAdd.LegNames = CType(resources.GetObject("CtlScriptAdd.LegNames"), System.Collections.ArrayList)
        Me.ctlScriptAdd.Location = New System.Drawing.Point(0, 2)
        Me.ctlScriptAdd.Markets = CType(resources.GetObject("CtlScriptAdd.Markets"), System.Collections.ArrayList)
        Me.ctlScriptAdd.MarketWatchId = 0
        Me.ctlScriptAdd.Name = "CtlScriptAdd"
        Me.ctlScriptAdd.NumberOfLegs = 1
        Me.ctlScriptAdd.RowNo = 0
        Me.ctlScriptAdd.Size = New System.Drawing.Size(1600, 22)
        Me.ctlScriptAdd.SkipOverride = False
        Me.ctlScriptAdd.TabIndex = 2
        '
        'CtlScriptAddMulti
        '
        Me.ctlScriptAddMulti.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ctlScriptAddMulti.BussinessLogic = Nothing
        Me.ctlScriptAddMulti.Exchanges = CType(resources.GetObject("CtlScriptAddMulti.Exchanges"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlScriptAddMulti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlScriptAddMulti.LegNames = CType(resources.GetObject("CtlScriptAddMulti.LegNames"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.Location = New System.Drawing.Point(0, 2)
        Me.ctlScriptAddMulti.Markets = CType(resources.GetObject("CtlScriptAddMulti.Markets"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.MarketWatchId = 0
        Me.ctlScriptAddMulti.Name = "CtlScriptAddMulti"
        Me.ctlScriptAddMulti.NumberOfLegs = 1
        Me.ctlScriptAddMulti.RowNo = 0
        Me.ctlScriptAddMulti.Size = New System.Drawing.Size(1600, 22)
        Me.ctlScriptAddMulti.SkipOverride = False
        Me.ctlScriptAddMulti.TabIndex = 2
        Me.ctlScriptAddMulti.Visible = False
        '
        'FrmScripAdd
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1600, 21)
        Me.Controls.Add(Me.ctlScriptAdd)
        Me.Controls.Add(Me.ctlScriptAddMulti)
        Me.Font = New System.Drawing.Font("Tahoma", 7.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmScripAdd"
        Me.ResumeLayout(False)

    End Sub

End Class
