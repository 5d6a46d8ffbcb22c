Namespace MyConst
    ''' <summary>
    ''' Where the product's manuals lie: the Help folder beside the program.
    ''' </summary>
    Public Module mdlPublic
        Public ReadOnly Property gcProductAdminManual As String
            Get
                Return IO.Path.Combine(Application.StartupPath, "Help", "AdminManual.pdf")
            End Get
        End Property

        Public ReadOnly Property gcProductUserManual As String
            Get
                Return IO.Path.Combine(Application.StartupPath, "Help", "UserManual.pdf")
            End Get
        End Property
    End Module
End Namespace

''' <summary>The captions of the program's messages.</summary>
Public Module MyMsg
    Public Const cERROR As String = "Error"
End Module
