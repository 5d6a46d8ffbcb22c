''' <summary>
''' Members of the 6A/7A window that the main window uses and no file declares.
''' </summary>
Partial Class frm6A_7A

    ''' <summary>The window's refresh, which the main window focuses when it brings the window up.</summary>
    Friend ReadOnly Property objRefreshDDR As GUI.cmpButton
        Get
            Return btnRefresh
        End Get
    End Property

End Class
