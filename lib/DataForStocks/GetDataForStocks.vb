Imports System.Threading
Imports HTTPRequestHelper
Imports Utilities

Namespace DataForStocks

    ''' <summary>
    ''' The one object through which the libraries ask the application server for data. It holds the
    ''' program's connection parameters (SERVER, the proxy, the login key and the thick-client pair,
    ''' UserId) and posts each request through
    ''' HTTPHelper, putting the login key and the thick-client pair in the last two slots of the
    ''' caller's arrays. A failed request returns "1|message|0".
    ''' </summary>
    Public Class GetDataForStocks
        Implements IDisposable

        ''' <summary>Raised while a request waits for its reply, so that the window can repaint.</summary>
        Public Shared Event ForceDoEvent()

        ''' <summary>Milliseconds; 0 keeps the default.</summary>
        Public Shared HttpTimeOut As Integer
        Public Shared Use_SecureConnection As Boolean

        Private Shared mobjInstance As GetDataForStocks

        Public ConnectionParameters As UtilitiesHelper.UtilityConnParameters
        ''' <summary>The servlets always asked for over https.</summary>
        Public SecureServletList As Hashtable

        Public Shared Function GetInstance() As GetDataForStocks
            If mobjInstance Is Nothing Then mobjInstance = New GetDataForStocks()
            Return mobjInstance
        End Function

        Public Sub InitializeGetDataForStock(ByVal pobjConnectionParameters As UtilitiesHelper.UtilityConnParameters, ByVal pobjSecureServlets As Hashtable)
            ConnectionParameters = pobjConnectionParameters
            SecureServletList = pobjSecureServlets
        End Sub

        Public ReadOnly Property UserId() As Long
            Get
                If ConnectionParameters Is Nothing Then Return 0
                Return ConnectionParameters.UserId
            End Get
        End Property

        Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, _
                                          Optional ByVal pblnSecure As Boolean = False, _
                                          Optional ByVal pobjDelegate As [Delegate] = Nothing, _
                                          Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
            ' A request with no parameters of its own still carries the two slots that the request fills.
            If pstrParameters Is Nothing AndAlso pstrValues Is Nothing Then pstrParameters = New String(1) {} : pstrValues = New String(1) {}
            If pstrParameters.Length <> pstrValues.Length Then Return "1|Parameter size mismatch|0"

            Dim lobjHelper As HTTPHelper = MyHTTPRequest.NewRequest(ConnectionParameters, pstrServlet, pstrParameters, pstrValues, _
                                                                     pblnSecure OrElse Use_SecureConnection, SecureServletList)
            lobjHelper.TimeOut = HttpTimeOut
            lobjHelper.OrderNumberForCancel = pstrOrderNumber
            lobjHelper.isOrderBook = pblnIsOrderBook

            If pobjDelegate IsNot Nothing Then
                If pblnIsOrderBook Then
                    AddHandler lobjHelper.OnHTTPOrderResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturnedForOrder)
                Else
                    AddHandler lobjHelper.OnHTTPResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturned)
                End If
                lobjHelper.sendThread()
                Return ""
            End If

            ' The reply is awaited on a worker thread while the waiting window keeps repainting.
            Dim lstrReply As String = Nothing
            Dim lobjWorker As New Thread(Sub()
                                             Try
                                                 lstrReply = lobjHelper.send()
                                             Catch ex As Exception
                                                 If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                                                     lstrReply = "1|Connection with Server broken|0"
                                                 Else
                                                     lstrReply = "1|" & ex.Message & "|0"
                                                 End If
                                             End Try
                                         End Sub)
            lobjWorker.IsBackground = True
            lobjWorker.Start()
            While Not lobjWorker.Join(50)
                RaiseEvent ForceDoEvent()
            End While
            Return lstrReply
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
