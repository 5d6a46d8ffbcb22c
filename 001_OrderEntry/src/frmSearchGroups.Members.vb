''' <summary>
''' Members that the files of frmSearchGroups use and no file declares.
''' </summary>
Partial Public Class frmSearchGroups

    Friend Const AGGROUPS As String = "AGGROUPS"

    Friend Const CANCEL_FLAG As String = "CANCEL_FLAG"

    Friend Shared cTexts As Object

    Friend Const DELIMITER_STR As String = "DELIMITER_STR"

    Friend Const KEY_GROUP As String = "KEY_GROUP"

    Friend Const MY_TEXT_PROPERTY As String = "MY_TEXT_PROPERTY"

    Friend Const NO_GROUP_ERR_STR As String = "NO_GROUP_ERR_STR"

End Class
