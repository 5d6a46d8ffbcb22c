' Keeps an in-memory record of HTTP requests and replies while LogHttpSendReceive is on, and
' writes it out as text. After posting the body, send() calls LogRequest to get a new id from a
' shared counter, then calls LogResponse with that id once the reply is read, so a request and its
' reply share one key in the two shared HTTPLog tables. HTTPLog pairs a Hashtable with a key list,
' so lookups go by id while listing keeps the order of first insertion, both under one lock.
' WriteToTextFile walks the request keys in that order and prints each request's parameters, then
' its reply when one was logged.
Imports System.Collections
Imports System.IO
Imports System.Text

Namespace HTTPRequestHelper

    ''' <summary>One logged request, shown by the request/response log window.</summary>
    Public Class MyRequest
        Public RequestId As Integer
        Public URL As String
        Public ServerName As String
        Public ServletName As String
        Public MethodCalled As String
        Public TimeOfRequest As DateTime
        Public ParameterNames As New ArrayList()
        Public ParameterValues As New ArrayList()

        Public Overrides Function ToString() As String
            ' The list text is the time to the millisecond and the servlet name, e.g.
            ' "09:15:02.250 Login".
            Return TimeOfRequest.ToString("HH:mm:ss.fff") & " " & ServletName
        End Function
    End Class

    ''' <summary>The reply to a logged request.</summary>
    Public Class MyResponse
        Public RequestId As Integer
        Public TimeOfResponse As DateTime
        Public ResultString As String
    End Class

    ''' <summary>Logged requests or replies by request id, in the order they were made.</summary>
    Public Class HTTPLog
        Private ReadOnly mobjItems As New Hashtable()
        ''' <summary>
        ''' Holds each id once, in the order it was first added, because enumerating a Hashtable
        ''' does not follow insertion order.
        ''' </summary>
        Private ReadOnly mobjKeys As New ArrayList()

        Default Public ReadOnly Property Item(ByVal pintRequestId As Integer) As Object
            Get
                ' The lock on mobjItems also guards mobjKeys; an id never added gives Nothing.
                SyncLock mobjItems
                    Return mobjItems(pintRequestId)
                End SyncLock
            End Get
        End Property

        Public Sub Add(ByVal pintRequestId As Integer, ByVal pobjItem As Object)
            SyncLock mobjItems
                ' Adding an id again replaces its item but keeps its first position in the key
                ' order.
                If Not mobjItems.ContainsKey(pintRequestId) Then mobjKeys.Add(pintRequestId)
                mobjItems(pintRequestId) = pobjItem
            End SyncLock
        End Sub

        Public Function GetAllKeys() As ArrayList
            SyncLock mobjItems
                ' Returns a copy, so callers can enumerate it while requests on background threads
                ' keep adding ids.
                Return CType(mobjKeys.Clone(), ArrayList)
            End SyncLock
        End Function

        ''' <summary>The logged requests made to one servlet.</summary>
        Public Function RequestOnServletName(ByVal pstrServlet As String) As ArrayList
            Dim lobjList As New ArrayList()
            For Each lintKey As Integer In GetAllKeys()
                ' TryCast skips anything that is not a MyRequest, so calling this on the Response
                ' log gives an empty list.
                Dim lobjRequest As MyRequest = TryCast(Item(lintKey), MyRequest)
                If lobjRequest IsNot Nothing AndAlso lobjRequest.ServletName = pstrServlet Then lobjList.Add(lobjRequest)
            Next
            Return lobjList
        End Function
    End Class

    Partial Public Class HTTPHelper
        ''' <summary>The requests and replies logged while LogHttpSendReceive is on.</summary>
        Public Shared ReadOnly Request As New HTTPLog()
        Public Shared ReadOnly Response As New HTTPLog()
        Private Shared mintLastRequestId As Integer

        Private Function LogRequest(ByVal pstrKeys As IList, ByVal pstrValues As IList) As Integer
            Dim lobjRequest As New MyRequest()
            ' Interlocked.Increment keeps ids unique across the sending threads; the first id is
            ' 1.
            lobjRequest.RequestId = Threading.Interlocked.Increment(mintLastRequestId)
            lobjRequest.URL = URL
            lobjRequest.ServerName = mstrServer
            lobjRequest.ServletName = Servlet
            lobjRequest.MethodCalled = Method
            lobjRequest.TimeOfRequest = DateTime.Now
            lobjRequest.ParameterNames.AddRange(pstrKeys)
            lobjRequest.ParameterValues.AddRange(pstrValues)
            Request.Add(lobjRequest.RequestId, lobjRequest)
            Return lobjRequest.RequestId
        End Function

        Private Shared Sub LogResponse(ByVal pintRequestId As Integer, ByVal pstrReply As String)
            Dim lobjResponse As New MyResponse()
            lobjResponse.RequestId = pintRequestId
            lobjResponse.TimeOfResponse = DateTime.Now
            lobjResponse.ResultString = pstrReply
            Response.Add(pintRequestId, lobjResponse)
        End Sub

        ''' <summary>Writes the logged requests and replies to HTTPRequestResponseLog.txt in the
        ''' program's folder; False when that fails.</summary>
        Public Shared Function WriteToTextFile() As Boolean
            Try
                Dim lsbText As New StringBuilder()
                For Each lintKey As Integer In Request.GetAllKeys()
                    Dim lobjRequest As MyRequest = CType(Request(lintKey), MyRequest)
                    lsbText.AppendLine(lobjRequest.TimeOfRequest.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjRequest.MethodCalled & " " & lobjRequest.URL)
                    For lintIndex As Integer = 0 To lobjRequest.ParameterNames.Count - 1
                        lsbText.AppendLine("  " & CStr(lobjRequest.ParameterNames(lintIndex)) & "=" & CStr(lobjRequest.ParameterValues(lintIndex)))
                    Next
                    ' A request whose reply was never logged, because it is still waiting or send
                    ' threw, has no entry here, so only its request lines are written.
                    Dim lobjResponse As MyResponse = CType(Response(lintKey), MyResponse)
                    If lobjResponse IsNot Nothing Then lsbText.AppendLine(lobjResponse.TimeOfResponse.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjResponse.ResultString)
                Next
                ' The file is overwritten on each call.
                File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HTTPRequestResponseLog.txt"), lsbText.ToString())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
