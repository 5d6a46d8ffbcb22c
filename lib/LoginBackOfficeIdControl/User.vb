Imports System.Collections
Imports Utilities
Imports Utilities.UtilitiesHelper

Namespace LoginBackOfficeIdControl

    ''' <summary>
    ''' The users that the client boxes search, shared by the whole program: how a typed text is
    ''' matched, how many users a drop-down lists, and the signed-in user's login details.
    ''' </summary>
    Public NotInheritable Class User

        Public Shared SearchByLoginId As Boolean
        Public Shared SearchByFirstName As Boolean
        Public Shared SearchByLastName As Boolean
        ''' <summary>The most users one drop-down lists; 0 lists them all.</summary>
        Public Shared MaxUsersInDropDown As Long
        ''' <summary>The signed-in user's folder.</summary>
        Public Shared FilePath As String
        ''' <summary>The users a client search runs over.</summary>
        Public Shared UserCollection As New List(Of UserDetails)
        ''' <summary>The institutional clients, by back-office id.</summary>
        Public Shared mobjInstClient As New Hashtable

        Private Shared mobjLoginDetails As UtilityLoginDetails

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The signed-in user; its institutional clients fill mobjInstClient under the back-office
        ''' ids that its sub-user lists give their user ids.
        ''' </summary>
        Public Shared Property LoginDetails() As UtilityLoginDetails
            Get
                Return mobjLoginDetails
            End Get
            Set(ByVal value As UtilityLoginDetails)
                mobjLoginDetails = value
                mobjInstClient = New Hashtable
                If value Is Nothing OrElse value.InstitutionalClients Is Nothing OrElse value.SubUserIds Is Nothing OrElse value.SubUserBackOfficeIds Is Nothing Then Return
                For Each lobjClient As UserDetails In value.InstitutionalClients
                    Dim lintIndex As Integer = If(lobjClient Is Nothing, -1, Array.IndexOf(value.SubUserIds, CStr(lobjClient.UserId)))
                    If lintIndex >= 0 AndAlso lintIndex < value.SubUserBackOfficeIds.Length Then mobjInstClient(value.SubUserBackOfficeIds(lintIndex)) = lobjClient
                Next
            End Set
        End Property

        ''' <summary>Takes the users the signed-in user may search (its smart-search sub-users).</summary>
        Public Shared Sub InitializeUserCollection()
            Dim lobjDetails As UtilityLoginDetails = If(mobjLoginDetails, UtilityLoginDetails.GETInstance())
            UserCollection = New List(Of UserDetails)
            If lobjDetails.SubUserDetailsForSmartSearch IsNot Nothing Then UserCollection.AddRange(lobjDetails.SubUserDetailsForSmartSearch)
        End Sub

        ''' <summary>
        ''' The brokers through whom a direct market access user may trade: the login details hold
        ''' no broker codes, so the list is empty and the order screens leave their broker list
        ''' as it is.
        ''' </summary>
        Public Shared Function GetDistinctBrokerCodesForDMAUser(ByVal pstrLoginId As String) As String()
            Return New String() {}
        End Function
    End Class

End Namespace
