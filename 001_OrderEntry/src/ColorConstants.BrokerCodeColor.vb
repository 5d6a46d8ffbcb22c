''' <summary>The colour (red, green, blue) the order modification book draws its broker code panels in.</summary>
Partial Public NotInheritable Class ColorConstants
    Public NotInheritable Class BrokerCodeColor
        Public Const Red As Byte = 0
        Public Const Green As Byte = 0
        Public Const Blue As Byte = 128
    End Class
End Class
