Namespace Designing

    ''' <summary>Values of the running program that the designing screens read.</summary>
    Friend Module GlobalValues

        ''' <summary>The program's assembly version, as the login window shows it.</summary>
        Public ReadOnly Property AssemblyVersion As String
            Get
                Return Application.ProductVersion
            End Get
        End Property

        ''' <summary>The colour of the mark box of a leg of the arbitrage market watch (red, green, blue).</summary>
        Public Const MarkColorRed As Byte = 0
        Public Const MarkColorGreen As Byte = 0
        Public Const MarkColorBlue As Byte = 0

    End Module

End Namespace
