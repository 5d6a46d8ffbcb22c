''' <summary>
''' The request routine of the session under the names that the windows of group C call.
''' </summary>
Partial Module modMDI

    ''' <summary>Posts a request to the application server: GetDataFromServer.</summary>
    Public Function SendRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing,
                                Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Posts a request to the application server: GetDataFromServer.</summary>
    Public Function SendRequestToServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                        Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing,
                                        Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Module
