''' <summary>
''' Members of frmMDI that group B's files use (frmMDI.Members.vb is group A's).
''' </summary>
Partial Class frmMDI

    ''' <summary>The timer of the terminal lock, which the market watch restarts on activity.</summary>
    Friend WithEvents tmrLock As New System.Windows.Forms.Timer

    ''' <summary>The option chain window, for the order entry that hands the focus back to it.</summary>
    Friend ReadOnly Property OptionChainWindowObj As Object
        Get
            Return mobjOptionChain
        End Get
    End Property

End Class
