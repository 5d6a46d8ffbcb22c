Imports CommonDialog
Imports Infrastructure
Imports Utilities.UtilitiesHelper

Namespace HTTPRequestHelper

    ''' <summary>
    ''' The application server's requests as the screens make them: the servlet's keys and values,
    ''' with the login key and the thick-client pair in the last two slots, posted to the server of
    ''' the connection parameters (through their proxy).
    ''' </summary>
    Public NotInheritable Class MyHTTPRequest
        ''' <summary>The title of the messages the screens show about a request.</summary>
        Public Const READ As String = "Read"

        Private Sub New()
        End Sub

        ''' <summary>A request to a servlet, over https when pblnSecure is set or the servlet is one of pobjSecureServlets.</summary>
        Public Shared Function NewRequest(ByVal pobjConnection As UtilityConnParameters, ByVal pstrServlet As String, ByVal pstrParameters() As String, _
                                          ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjSecureServlets As Hashtable) As HTTPHelper
            Dim lobjHelper As New HTTPHelper()
            lobjHelper.Method = "Post"
            If Not String.IsNullOrEmpty(pobjConnection.PROXYSERVER) Then
                lobjHelper.ProxyServer = pobjConnection.PROXYSERVER
                lobjHelper.ProxyPort = pobjConnection.PROXYPORT
                If Not String.IsNullOrEmpty(pobjConnection.PROXYUSER) Then
                    lobjHelper.ProxyUserId = pobjConnection.PROXYUSER
                    lobjHelper.ProxyUserPassword = pobjConnection.PROXYPASSWORD
                End If
            End If
            If pblnSecure OrElse (pobjSecureServlets IsNot Nothing AndAlso pobjSecureServlets.Contains(pstrServlet)) Then
                lobjHelper.Protocol = "https://"
            Else
                lobjHelper.Protocol = "http://"
            End If
            lobjHelper.Server = pobjConnection.SERVER
            lobjHelper.Servlet = pstrServlet
            pstrParameters(pstrParameters.Length - 1) = pobjConnection.ThickClientParameter
            pstrValues(pstrValues.Length - 1) = pobjConnection.ThickClientValue
            pstrParameters(pstrParameters.Length - 2) = pobjConnection.LoginKeyName
            pstrValues(pstrValues.Length - 2) = If(pobjConnection.LoginKeyValue, "")
            lobjHelper.setValues(pstrParameters, pstrValues)
            Return lobjHelper
        End Function

        ''' <summary>
        ''' Posts to a servlet with the program's connection parameters and returns the reply; with
        ''' a delegate the reply goes to it instead and "" is returned. A transport failure throws,
        ''' and the screens hand it to doLogout.
        ''' </summary>
        Public Shared Function sendRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                                           Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                                           Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
            Dim lobjHelper As HTTPHelper = NewRequest(UtilityConnParameters.GetInstance(), pstrServlet, pstrParameters, pstrValues, pblnSecure, Nothing)
            lobjHelper.isOrderBook = pblnIsOrderBook
            lobjHelper.OrderNumberForCancel = pstrOrderNumber
            If pobjDelegate Is Nothing Then Return lobjHelper.send()
            If pblnIsOrderBook Then
                AddHandler lobjHelper.OnHTTPOrderResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturnedForOrder)
            Else
                AddHandler lobjHelper.OnHTTPResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturned)
            End If
            lobjHelper.sendThread()
            Return ""
        End Function

        ''' <summary>A request that could not reach the server: logs it and tells the user, under the screen's title.</summary>
        Public Shared Sub doLogout(ByVal pstrTitle As String, ByVal pstrMessage As String, ByVal pobjException As Exception)
            Logger.WriteLog(pstrTitle & ": " & pstrMessage & " " & pobjException.Message)
            MyMessage.Show(pstrMessage, READ, pstrTitle, CustomDialogIcons.Stop)
        End Sub
    End Class

End Namespace
