''' <summary>
''' Members that the files of frmExchangeLimit use and no file declares.
''' </summary>
Partial Public Class frmExchangeLimit

    ''' <summary>The screen is built from its designer's layout when it is made.</summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Const CLIENT_MEMBER_TYPE As String = "CLIENT_MEMBER_TYPE"

    Friend Const CLIENT_ROLE As String = "CLIENT_ROLE"

    Friend Const DEFAULT_MEMBER_TYPE As String = "DEFAULT_MEMBER_TYPE"

    ''' <summary>The screen's requests (placeholders made from each name).</summary>
    Friend NotInheritable Class e_HTTPRequestType
        Public Const REFRESH_DE As String = "REFRESH_DE"
        Public Const COLLATERAL_LIST As String = "COLLATERAL_LIST"
        Public Const VIEW_EXCHANGE_LIMIT As String = "VIEW_EXCHANGE_LIMIT"
        Public Const SET_EXCHANGE_LIMIT As String = "SET_EXCHANGE_LIMIT"
    End Class

    Friend Const Emp_Blank As String = ""

    Friend Const NO As String = "NO"

    Friend Const PRO_CLIENT_ROLE As String = "PRO_CLIENT_ROLE"

    Friend Const YES As String = "YES"

    ''' <summary>
    ''' The session as the screen reads it under Common: the user's login (its login id also titles
    ''' the screen's messages), a role that no reply of the session gives (so empty), and the
    ''' request that posts the screen's fields to the server and hands the reply to the callback.
    ''' </summary>
    Friend NotInheritable Class Common
        Public Shared ReadOnly Property g_HashLogin As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        Public Shared ReadOnly Property g_strLoginID As String
            Get
                Return If(gobjUtilityLoginDetails Is Nothing, String.Empty, gobjUtilityLoginDetails.UserLoginId)
            End Get
        End Property

        Public Shared ReadOnly Property g_strLoginUserID As String
            Get
                Return g_strLoginID
            End Get
        End Property

        Public Shared ReadOnly Property g_strUserRole As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Shared Sub AddRequestDataToDictionary(ByVal pstrRequest As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjCallback As HTTPRequestHelper.HTTPHelper.ResponseReturned, ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
            GetDataFromServer(pstrRequest, pstrFields, pstrValues, pblnSecure, pobjCallback, pblnIsOrderBook, pstrOrderNumber)
        End Sub
    End Class

End Class
