''' <summary>
''' Names of the session that windows of several parts read and no file declared.
''' </summary>
Partial Module modMDI

    ''' <summary>The program's title, which the message boxes of the windows carry.</summary>
    Public ReadOnly Property strApplicationName As String
        Get
            Return gstrMyTitle
        End Get
    End Property

End Module
