Imports System.Collections
Imports Utilities.UtilitiesHelper

Namespace ZALRORO

    ''' <summary>
    ''' The sub-users (clients) of the signed-in user, as the order, trade and position screens map
    ''' an account to its user id. The login details carry the sub-users' user ids, login ids and
    ''' back-office ids; an account that is none of them is sent as given.
    ''' </summary>
    Public Class User

        ''' <summary>The account text that stands for no chosen client: the signed-in user.</summary>
        Public Const NO_USER As String = "0"

        ''' <summary>The signed-in user's folder.</summary>
        Public Shared FilePath As String

        Public Shared Property LoginDetails As UtilityLoginDetails

        ''' <summary>The user id of an account given by back-office id, login id or user id.</summary>
        Public Shared Function GetUserId(ByVal pstrAccount As String) As String
            If LoginDetails Is Nothing OrElse pstrAccount Is Nothing Then Return pstrAccount
            Dim lstrAccount As String = pstrAccount.Trim()
            If LoginDetails.SubUserIds IsNot Nothing Then
                For Each larrNames As String() In {LoginDetails.SubUserBackOfficeIds, LoginDetails.SubUserLoginIds}
                    If larrNames Is Nothing Then Continue For
                    Dim lintIndex As Integer = Array.FindIndex(larrNames, Function(s) String.Equals(s, lstrAccount, StringComparison.OrdinalIgnoreCase))
                    If lintIndex >= 0 AndAlso lintIndex < LoginDetails.SubUserIds.Length Then Return LoginDetails.SubUserIds(lintIndex)
                Next
            End If
            If String.Equals(lstrAccount, LoginDetails.UserBackOfficeId, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(lstrAccount, LoginDetails.UserLoginId, StringComparison.OrdinalIgnoreCase) Then Return CStr(LoginDetails.UserId)
            Return lstrAccount
        End Function

        ''' <summary>How many sub-users the signed-in user has.</summary>
        Public Shared Function GetMAXUserCountInUserFile() As Long
            If LoginDetails Is Nothing OrElse LoginDetails.SubUserIds Is Nothing Then Return 0
            Return LoginDetails.SubUserIds.Length
        End Function

        Public ReadOnly Property SubUsersIds As New ArrayList()
        Public ReadOnly Property SubUsersLoginIds As New ArrayList()
        Public ReadOnly Property SubUserDetailsForSmartSearch As New ArrayList()
        Public ReadOnly Property InstitutionalClients As New ArrayList()

        ''' <summary>
        ''' Fills the lists from the signed-in user's sub-users, and tells whether any user other
        ''' than the signed-in one is among them.
        ''' </summary>
        Public Function CheckForUsersWithOwnerId() As Boolean
            SubUsersIds.Clear() : SubUsersLoginIds.Clear() : SubUserDetailsForSmartSearch.Clear() : InstitutionalClients.Clear()
            If LoginDetails Is Nothing Then Return False
            If LoginDetails.SubUserIds IsNot Nothing Then SubUsersIds.AddRange(LoginDetails.SubUserIds)
            If LoginDetails.SubUserLoginIds IsNot Nothing Then SubUsersLoginIds.AddRange(LoginDetails.SubUserLoginIds)
            If LoginDetails.SubUserDetailsForSmartSearch IsNot Nothing Then SubUserDetailsForSmartSearch.AddRange(LoginDetails.SubUserDetailsForSmartSearch)
            If LoginDetails.InstitutionalClients IsNot Nothing Then InstitutionalClients.AddRange(LoginDetails.InstitutionalClients)
            For Each lstrLoginId As String In SubUsersLoginIds
                If Not String.Equals(lstrLoginId, LoginDetails.UserLoginId, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
