''' <summary>
''' Members that the files of frmGroupUsers use and no file declares.
''' </summary>
Partial Public Class frmGroupUsers

    ''' <summary>
    ''' Each BRV_ constant here, like ENTER_SEARCH_TEXT and MAX_ROWS below, holds its own name as
    ''' its value.
    ''' </summary>
    Friend Const BRV_CARRIER_REQUEST As String = "BRV_CARRIER_REQUEST"

    Friend Const BRV_FIND_GROUP As String = "BRV_FIND_GROUP"

    Friend Const BRV_REMOVE_GROUP As String = "BRV_REMOVE_GROUP"

    Friend Const BRV_SAVE_GROUP As String = "BRV_SAVE_GROUP"

    ''' <summary>
    ''' Shared Object fields keep one value for every instance of the form, and members used on them
    ''' are bound when called.
    ''' </summary>
    Friend Shared Comm As Object

    Friend Shared Delim_Char As Object

    Friend Const ENTER_SEARCH_TEXT As String = "ENTER_SEARCH_TEXT"

    ''' <summary>
    ''' The value matches the name of RemoveSubUserGroup's DisplayName property below.
    ''' </summary>
    Friend Const FIELD_NAME As String = "DisplayName"

    Friend Const MAX_ROWS As String = "MAX_ROWS"

    ''' <summary>
    ''' Each constant's value is its own name, kept apart under MapsToDelivery.
    ''' </summary>
    Friend NotInheritable Class MapsToDelivery
        Public Const BR_ADD_SUBUSER_GROUP As String = "BR_ADD_SUBUSER_GROUP"
        Public Const BR_GROUP_FINDUSER As String = "BR_GROUP_FINDUSER"
        Public Const BR_GROUP_ID As String = "BR_GROUP_ID"
        Public Const BR_MAX_ROWS As String = "BR_MAX_ROWS"
        Public Const BR_SUBUSER_GROUP As String = "BR_SUBUSER_GROUP"
    End Class

    ''' <summary>
    ''' A user in the screen's user lists: its id, names, login id and back-office id, shown by its
    ''' names.
    ''' </summary>
    Friend Class RemoveSubUserGroup
        ''' <summary>
        ''' Read-only auto-properties are set only in the constructor, so an instance never changes
        ''' after it is made.
        ''' </summary>
        Public ReadOnly Property Id As String
        Public ReadOnly Property FirstName As String
        Public ReadOnly Property LastName As String
        Public ReadOnly Property LoginID As String
        Public ReadOnly Property BackOfficeID As String

        Public Sub New(ByVal pstrId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrLoginID As String, ByVal pstrBackOfficeID As String)
            Id = pstrId
            FirstName = pstrFirstName
            LastName = pstrLastName
            LoginID = pstrLoginID
            BackOfficeID = pstrBackOfficeID
        End Sub

        Public ReadOnly Property DisplayName As String
            Get
                ' Joins the names with one space: "Ana" and "Lee" give "Ana Lee". An empty last
                ' name leaves a trailing space.
                Return FirstName & " " & LastName
            End Get
        End Property
    End Class

End Class
