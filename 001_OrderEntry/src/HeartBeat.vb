' Sets a heartbeat message and interval on a socket helper, which must be assigned before
' LVHeartBeat runs.
Imports System.Net.Sockets
Imports SocketConnection

Public Class HeartBeat
    Public mobjSocketHelper As SocketHelper


    '/////////////////////////////////////////////////////////////
    Sub LVHeartBeat(ByVal pUserId As String, ByVal pLoginKey As String, ByVal pSleepTime As Integer)

        ' Builds the message as "LVH", user id and login key, joined by the shared delimiter.
        mobjSocketHelper.message = "LVH" & modCommand.const_Delimeter & pUserId & modCommand.const_Delimeter & pLoginKey
        mobjSocketHelper.sleepTime = pSleepTime

    End Sub
    '/////////////////////////////////////////////////////////////

End Class
