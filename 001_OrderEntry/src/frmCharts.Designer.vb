Partial Class frmCharts
    Inherits GUI.cmpForm

#Region "Variables/Objects"
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Dispose"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Windows Forms Designer Code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'frmCharts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.MyText = a.fn.큺퀹()
        Me.Name = a.fn.큺퀌()

    End Sub

#End Region

End Class
