''' <summary>
''' The main window as the futures order entry reaches it, with the option-strategy windows that
''' the entry hands the focus back to once an order is sent.
''' </summary>
Friend Module mfrmMain

    ''' <summary>The main window (the one that the start registers).</summary>
    Friend ReadOnly Property MdiMain As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    ''' <summary>The title of the message boxes.</summary>
    Friend ReadOnly Property strAppName As String
        Get
            Return Application.ProductName
        End Get
    End Property

    ''' <summary>The open strategy windows, by name.</summary>
    Friend frmContainer As New Hashtable

    ''' <summary>The name of the strategy window that opened the order entry, empty for none.</summary>
    Friend frmOptnChainActvStrtgy As String = String.Empty

    ''' <summary>The option strategy window (WPF).</summary>
    Friend frmOptionStrategy As Object

    ''' <summary>Whether the main window is to get the focus back.</summary>
    Friend boolActivateMain As Boolean

    Friend Sub SetActivateMain(ByVal pblnActivate As Boolean)
        boolActivateMain = pblnActivate
    End Sub

End Module
