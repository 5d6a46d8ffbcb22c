Namespace MagicLibrary
    ''' <summary>The names of the markets as the order modification book's filter compares them.</summary>
    Friend Module MarketNames
        Public Function GetMarketString(ByVal pstrMarketCode As String) As String
            Return modMDI.gobjUtilityEMS.GetMarketString(pstrMarketCode)
        End Function
    End Module
End Namespace

Namespace Utilities
    ''' <summary>The sender fields of a message, headers of the order modification book's columns.</summary>
    Public NotInheritable Class Token
        Public Const SENDER_SUB_ID As String = "SENDER_SUB_ID"
        Public Const SENDER_LOCATION_ID As String = "SENDER_LOCATION_ID"
        Public Const SENDER_USER_ID As String = "SENDER_USER_ID"
        Public Const SENDER_COMP_ID As String = "SENDER_COMP_ID"
    End Class
End Namespace
