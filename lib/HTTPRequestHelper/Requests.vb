Namespace HTTPRequestHelper

    ''' <summary>The names under which the screens post to a servlet; each is MyHTTPRequest.sendRequest.</summary>
    Public Module Requests
        Public Function HttpPostRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                                        Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                                        Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
            Return MyHTTPRequest.sendRequest(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        Public Function HTTPRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                                    Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                                    Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
            Return MyHTTPRequest.sendRequest(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        Public Function POSTRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String) As String
            Return MyHTTPRequest.sendRequest(pstrServlet, pstrParameters, pstrValues)
        End Function
    End Module

    ''' <summary>The parameter names of the market statistics requests.</summary>
    Public NotInheritable Class HTTPParams
        Public Const Ticker As String = "Ticker"
    End Class

    ''' <summary>The fast order entry panel.</summary>
    Public NotInheritable Class Fofe
        ''' <summary>How the panel is opened: MODIFY (2) edits an order of the order book.</summary>
        Public Enum FofeMode
            MODIFY = 2
        End Enum
    End Class

    Partial Public Class HTTPHelper
        ''' <summary>The server a request goes to.</summary>
        Public Enum TypeOfProvider
            SPREAD_PROVIDER
        End Enum

        Public Const CONST_ENROLLMENT_ID_STRING As String = "EnrollmentId"
        Public Const CONST_USERID_STRING As String = "UserId"
    End Class

End Namespace
