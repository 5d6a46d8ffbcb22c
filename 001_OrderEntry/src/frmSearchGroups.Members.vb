''' <summary>
''' Members that the files of frmSearchGroups use and no file declares.
''' </summary>
Partial Public Class frmSearchGroups

    Friend Const AGGROUPS As String = "AGGROUPS"

    Friend Const CANCEL_FLAG As String = "CANCEL_FLAG"

    ''' <summary>The texts and names of the screen's controls (placeholders made from each name).</summary>
    Friend NotInheritable Class cTexts
        Public Const THE_FONT As String = GUI.Constants.MY_FONT
        Public Const BTN_CANCEL As String = "BTN_CANCEL"
        Public Const BTN_OK As String = "BTN_OK"
        Public Const BTN_SEARCH As String = "BTN_SEARCH"
        Public Const CANCEL_ As String = "CANCEL_"
        Public Const EMPTY_TEXT As String = "EMPTY_TEXT"
        Public Const FRM_NAME As String = "FRM_NAME"
        Public Const LST_NAME As String = "LST_NAME"
        Public Const OK_ As String = "OK_"
        Public Const SRCH_STR As String = "SRCH_STR"
        Public Const TXT_NAME As String = "TXT_NAME"
    End Class

    Friend Const DELIMITER_STR As String = "DELIMITER_STR"

    Friend Const KEY_GROUP As String = "KEY_GROUP"

    Friend Const MY_TEXT_PROPERTY As String = "MY_TEXT_PROPERTY"

    Friend Const NO_GROUP_ERR_STR As String = "NO_GROUP_ERR_STR"

    ''' <summary>A user that the search finds (the group users screen's user item).</summary>
    Friend Class Users
        Inherits frmGroupUsers.RemoveSubUserGroup

        Public Sub New(ByVal pstrId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrLoginID As String, ByVal pstrBackOfficeID As String)
            MyBase.New(pstrId, pstrFirstName, pstrLastName, pstrLoginID, pstrBackOfficeID)
        End Sub
    End Class

End Class
