Imports System.Data.SqlClient

Namespace LocalDb
    ''' <summary>
    ''' The screen layout over the SQL Server screen tables, as the order, trade and position books
    ''' name it here. It is 023's InheritedList.LocalDb.ScreenSQL, reached under this program's
    ''' LocalDb namespace.
    ''' </summary>
    Public Class ScreenSQL
        Inherits InheritedList.LocalDb.ScreenSQL

        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, ByRef pobjUserScreenFieldConn As SqlConnection)
            MyBase.New(plngUsId, pintScreenId, pobjScreensConn, pobjUserScreenFieldConn)
        End Sub

    End Class

    ''' <summary>
    ''' The screen layout over the local screen tables (023's InheritedList.LocalDb.Screen), under
    ''' this program's LocalDb namespace; the market watches read its fields.
    ''' </summary>
    Public Class Screen
        Inherits InheritedList.LocalDb.Screen

        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As Finisar.SQLite.SQLiteConnection, ByRef pobjUserScreenFieldConn As Finisar.SQLite.SQLiteConnection)
            MyBase.New(plngUsId, pintScreenId, pobjScreensConn, pobjUserScreenFieldConn)
        End Sub

    End Class
End Namespace
