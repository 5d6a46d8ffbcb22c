Namespace UtilitiesHelper
    ''' <summary>
    ''' The signed-in user as the login sets it: ids, type, default market watch, and the sub-users
    ''' and clients the user may trade for. One instance is shared by the whole program.
    ''' </summary>
    <Serializable()>
    Public Class UtilityLoginDetails

        Private Shared mobjInstance As UtilityLoginDetails

        Public Shared ReadOnly Property GETInstance As UtilityLoginDetails
            Get
                If mobjInstance Is Nothing Then mobjInstance = New UtilityLoginDetails
                Return mobjInstance
            End Get
        End Property

        Public Property UserId As Long
        Public Property UserLoginId As String
        Public Property UserBackOfficeId As String
        Public Property UserType As Integer
        Public Property LoginKeyValue As String
        Public Property DefaultMWID As String
        Public Property MTMAdmin As String
        Public Property HasSubUsers As Boolean
        Public Property NumberOfSubUsers As Integer
        Public Property SubUserIds As String()
        Public Property SubUserLoginIds As String()
        Public Property SubUserBackOfficeIds As String()
        Public Property SubUserDetailsForSmartSearch As UserDetails()
        Public Property InstitutionalClients As UserDetails()
        Public Property DMA_Brokers As String()
        ''' <summary>
        ''' What the login reply adds: the login has completed, the user's names, the
        ''' exchange^category^market list, the dealer certificates' expiry and the institutional flag.
        ''' </summary>
        Public Property LoginDone As Boolean
        Public Property UserFirstName As String
        Public Property UserLastName As String
        Public Property CategoryExchgMktVal As String
        Public Property DealerCertExpiry As String
        Public Property InstitutionalClient As Boolean

    End Class

    ''' <summary>
    ''' Where and how the program reaches its servers: the server address, the proxy settings and
    ''' the login key that each request carries. One instance is shared by the whole program.
    ''' </summary>
    <Serializable()>
    Public Class UtilityConnParameters

        Private Shared mobjInstance As UtilityConnParameters

        Public Shared ReadOnly Property GetInstance As UtilityConnParameters
            Get
                If mobjInstance Is Nothing Then mobjInstance = New UtilityConnParameters
                Return mobjInstance
            End Get
        End Property

        Public Property SERVER As String
        Public Property UserId As Long
        Public Property LoginKeyName As String
        Public Property LoginKeyValue As String
        Public Property ThickClientParameter As String
        Public Property ThickClientValue As String
        Public Property UserSecureHTTP As Boolean
        Public Property PROXYSERVER As String
        Public Property PROXYPORT As String
        Public Property PROXYSOCKSPORT As String
        Public Property PROXYUSER As String
        Public Property PROXYPASSWORD As String
        ''' <summary>Whether the requests to the servers are sent compressed.</summary>
        Public Property CompressData As Boolean

    End Class
End Namespace
