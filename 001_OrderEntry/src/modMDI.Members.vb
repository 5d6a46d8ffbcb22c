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

    ''' <summary>
    ''' The program's string resource of the given name. As in My.Resources, whose files are not in
    ''' the source, the text is a placeholder made from the name.
    ''' </summary>
    Public Function CStrSR(ByVal pstrName As String) As String
        Return pstrName
    End Function

End Module
