''' <summary>
''' Members that the files of frmGroupUsers use and no file declares.
''' </summary>
Partial Public Class frmGroupUsers

    Friend Const BRV_CARRIER_REQUEST As String = "BRV_CARRIER_REQUEST"

    Friend Const BRV_FIND_GROUP As String = "BRV_FIND_GROUP"

    Friend Const BRV_REMOVE_GROUP As String = "BRV_REMOVE_GROUP"

    Friend Const BRV_SAVE_GROUP As String = "BRV_SAVE_GROUP"

    Friend Shared Comm As Object

    Friend Shared Delim_Char As Object

    Friend Const ENTER_SEARCH_TEXT As String = "ENTER_SEARCH_TEXT"

    Friend Const FIELD_NAME As String = "FIELD_NAME"

    Friend Const MAX_ROWS As String = "MAX_ROWS"

    Friend NotInheritable Class MapsToDelivery
        Public Const BR_ADD_SUBUSER_GROUP As String = "BR_ADD_SUBUSER_GROUP"
        Public Const BR_GROUP_FINDUSER As String = "BR_GROUP_FINDUSER"
        Public Const BR_GROUP_ID As String = "BR_GROUP_ID"
        Public Const BR_MAX_ROWS As String = "BR_MAX_ROWS"
        Public Const BR_SUBUSER_GROUP As String = "BR_SUBUSER_GROUP"
    End Class

End Class
