Namespace Designing

    ''' <summary>Values of the running program that the designing screens read.</summary>
    Friend Module GlobalValues

        ''' <summary>The program's assembly version, as the login window shows it.</summary>
        Public ReadOnly Property AssemblyVersion As String
            Get
                Return Application.ProductVersion
            End Get
        End Property

    End Module

End Namespace
