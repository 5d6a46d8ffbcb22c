' Loads keyboard shortcuts from a per-user SQLite key-map database into a hashtable. The
' constructor that takes a user id first copies that user's key map for the current assembly
' version, then opens the database into Connection. AssignShortCuts reads through that connection,
' and the parameterless constructor opens nothing.
Imports Finisar.SQLite

Public Class MenuDataAccess
    Private Connection As SQLiteConnection
    Private arCategoryIds As New ArrayList
    Private htShortcuts As New Hashtable

    Public Sub New()
    End Sub

    Public Sub New(ByVal plngUserId As Long)
        KeyMaps.KeyMapController.CopyKeyMapToNumericalFolder(plngUserId, Designing.GlobalValues.AssemblyVersion)
        Utilities.LocalDbUtility.OpenUserSpecificDatabase(Connection, plngUserId, Constants.General.DATABASE_KEYMAP, False)
    End Sub

    ''' <summary>
    ''' Reads the short cuts from the DB into a hashtable
    ''' </summary>
    Public Function AssignShortCuts() As Hashtable
        ' Any error is swallowed and the hashtable is returned as filled so far, which may be
        ' empty.
        Try
            htShortcuts.Clear()

            Dim strQuery As String
            Dim cmd As SQLiteCommand
            Dim res As SQLiteDataReader = Nothing

            strQuery = fn.큪큩()

            cmd = Connection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.Connection = Connection
            cmd.CommandText = strQuery

            Try
                res = cmd.ExecuteReader()
                While (res.Read())
                    If Not String.IsNullOrEmpty(res(fn.퀯큯()).ToString()) Then
                        ' Rows with an empty key are skipped, and only the first row for a
                        ' repeated key is kept, so duplicate keys cannot throw.
                        If Not htShortcuts.ContainsKey(res(fn.퀯큯())) Then
                            htShortcuts.Add(res(fn.퀯큯()), res(fn.큪큄()))
                        End If
                    End If
                End While
            Finally
                ' Closes the reader and disposes the command even when reading fails, before the
                ' outer Catch runs.
                If res IsNot Nothing Then res.Close()
                cmd.Dispose()
            End Try

            Return htShortcuts
        Catch ex As Exception
            Return htShortcuts
        End Try
    End Function

End Class
