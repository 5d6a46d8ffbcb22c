''' <summary>
''' Members of the main window that its own key handling reads: the link grid of the multi-leg
''' watch in front, which DeleteScript looks at.
''' </summary>
Partial Class frmMDI

    ''' <summary>The link grid (LinkGrd) of the active multi-leg watch.</summary>
    Private Function GetLinkGrid() As System.Windows.Forms.Control
        Return CType(Me.ActiveMdiChild, frmMultiLegMW).LinkGrd
    End Function

End Class
