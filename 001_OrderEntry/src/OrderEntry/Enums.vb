Namespace OrderEntry

    ''' <summary>
    ''' The enumerations that the order entry controls share.
    ''' </summary>
    Public NotInheritable Class Enums

        ''' <summary>What an order's details are opened for.</summary>
        Public Enum EnumDetailsMode
            ENTRY = 0
            MODIFICATION = 1
            CANCELLATION = 2
            BASKET_MODIFICATAION = 3
        End Enum

    End Class

End Namespace
