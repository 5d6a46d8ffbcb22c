''' <summary>
''' Members of the multi-leg market watch that the main window uses and no file declares.
''' </summary>
Partial Public Class frmMultiLegMW

    ''' <summary>The window's market watch grid (its element host), which the main window shows again on maximize.</summary>
    Friend ReadOnly Property MultiLegUC As System.Windows.Forms.Integration.ElementHost
        Get
            Return pnlControl
        End Get
    End Property

End Class
