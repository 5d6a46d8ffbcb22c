Imports Finisar.SQLite

Namespace ZALRORO.LocalDb
''' <summary>
''' The definitions and the user's columns of one screen, under the name the ZALRORO classes use:
''' 023's InheritedList.LocalDb.Screen, the one copy of the class that is built.
''' </summary>
Public Class Screen
    Inherits InheritedList.LocalDb.Screen

    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
        MyBase.New(plngUsId, pintScreenId, pobjScreensConn, pobjUserScreenFieldConn)
    End Sub
End Class
End Namespace
