' Keeps each form's position and size for the logged-in user in a WINDOWSIZE table of a per-user
' SQLite database, one row per upper-cased screen name. OpenTable opens that database and creates
' the table on first use. The two GetWindowsLocationAndSize overloads read all rows, or one
' screen, into a Hashtable of GUI.WindowLocationAndSize keyed by the upper-cased name.
' SaveWindowsLocationAndSize walks such a Hashtable and, for each form, picks UPDATE or INSERT
' through IsScreenPresent. Both query builders read the shared mstrValues array, so it must be
' filled for a form immediately before they are called.
Imports Utilities
Imports Finisar.SQLite
Imports System.Text
Imports Infrastructure

Public Class UserWindowSettings

    ''' <summary>
    ''' Column values for the form being saved, indexed by ScreenFields; SaveWindowsLocationAndSize
    ''' fills it and GetInsertQuery and GetUpdateQuery read it.
    ''' </summary>
    Private Shared mstrValues() As String
    ''' <summary>
    ''' Upper bound for the column arrays: slots 0 to 5, with slot 0 unused because ScreenFields
    ''' starts at 1.
    ''' </summary>
    Private Shared FIELD_COUNT As Int32 = 5

    Private Shared TABLE_NAME As String = "WINDOWSIZE"
    ''' <summary>
    ''' Array indexes for the five columns; no member maps to index 0.
    ''' </summary>
    Private Enum ScreenFields
        SCREEN = 1
        Width = 2
        Height = 3

        LX = 4
        LY = 5

    End Enum

    ''' <summary>
    ''' Maps each ScreenFields index to its column name; every query in the class takes its column
    ''' names from this array.
    ''' </summary>
    Private Shared Function GetFields() As String()
        Dim pobjFields(FIELD_COUNT) As String
        pobjFields(ScreenFields.SCREEN) = "SCREEN"
        pobjFields(ScreenFields.Width) = "SCRWIDTH"
        pobjFields(ScreenFields.Height) = "SCRHEIGHT"
        pobjFields(ScreenFields.LX) = "SCRLX"
        pobjFields(ScreenFields.LY) = "SCRLY"

        Return pobjFields

    End Function

    ''' <summary>
    ''' Builds the column definitions and has LocalDbUtility turn them into a CREATE statement:
    ''' SCREEN is a text primary key and the four numbers are non-null integers. If that helper
    ''' returns "NA", no table is created and False is returned. Otherwise the result comes from
    ''' CreateUserSpecificTable.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserId As Int64) As Boolean

        Dim pobjTempStringArray(FIELD_COUNT) As String
        Try
            Dim pstrCreateQuery As String
            Dim pobjFields() As String = GetFields()

            ' The primary key allows one row per screen name, which is why saves choose between
            ' UPDATE and INSERT.
            pobjTempStringArray(ScreenFields.SCREEN) = pobjFields(ScreenFields.SCREEN) & " TEXT NOT NULL PRIMARY KEY"
            pobjTempStringArray(ScreenFields.Width) = pobjFields(ScreenFields.Width) & " INTEGER NOT NULL"
            pobjTempStringArray(ScreenFields.Height) = pobjFields(ScreenFields.Height) & " INTEGER NOT NULL"
            pobjTempStringArray(ScreenFields.LX) = pobjFields(ScreenFields.LX) & " INTEGER NOT NULL"
            pobjTempStringArray(ScreenFields.LY) = pobjFields(ScreenFields.LY) & " INTEGER NOT NULL"

            pstrCreateQuery = LocalDbUtility.GetCreateQuery(TABLE_NAME, pobjTempStringArray, FIELD_COUNT)

            If pstrCreateQuery <> "NA" Then
                Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserId, pstrCreateQuery, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            End If
            CreateTable = False
        Catch ex As Exception
            Logger.WriteLog("UserScreenFields:CreateTable:" & ex.Message)
            CreateTable = False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's screen-fields database and creates WINDOWSIZE if it is missing. Returns
    ''' True when the table already exists and the creation result when it did not. Returns False
    ''' when the connection is Nothing after opening or anything throws. Both read methods call this
    ''' first, so a first-time user gets an empty table rather than a query error.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Try

            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

            ' The connection is ByRef, so the open call may have set or replaced it; Nothing here
            ' means no connection was produced.
            If Not pobjConnection Is Nothing Then

                If LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) = False Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                Return True
            End If
            OpenTable = False

        Catch ex As Exception
            Logger.WriteLog("UserWindowSettings:OpenTable:" & ex.Message)
            OpenTable = False
        End Try
    End Function

    ''' <summary>
    ''' Builds an INSERT from mstrValues. The screen name is quoted through GetSQLStringValue and
    ''' then upper-cased, and the four numbers pass through GetSQLNumericValue. Upper-casing keeps
    ''' stored names in line with the upper-cased lookups in IsScreenPresent and the single-screen
    ''' reader. Returns "NA" on any exception.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String

        Dim pobjTempStringArray(FIELD_COUNT) As String
        Dim pobjData(FIELD_COUNT) As String


        pobjTempStringArray = GetFields()

        Try

            pobjData(ScreenFields.SCREEN) = LocalDbUtility.GetSQLStringValue(mstrValues(ScreenFields.SCREEN)).ToUpper
            pobjData(ScreenFields.Width) = LocalDbUtility.GetSQLNumericValue(mstrValues(ScreenFields.Width))
            pobjData(ScreenFields.Height) = LocalDbUtility.GetSQLNumericValue(mstrValues(ScreenFields.Height))
            pobjData(ScreenFields.LX) = LocalDbUtility.GetSQLNumericValue(mstrValues(ScreenFields.LX))
            pobjData(ScreenFields.LY) = LocalDbUtility.GetSQLNumericValue(mstrValues(ScreenFields.LY))

            GetInsertQuery = LocalDbUtility.GetInsertQuery(TABLE_NAME, pobjTempStringArray, pobjData, FIELD_COUNT, True)

        Catch ex As Exception
            Logger.WriteLog("UserWindowSettings:GetInsertQuery:" & ex.Message)
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE that writes the four numbers from mstrValues as literal text and matches
    ''' the upper-cased screen name with single quotes doubled. Example: name "Order'Book", width
    ''' 800, height 600, left 10, top 20 gives UPDATE WINDOWSIZE SET SCRWIDTH = 800, SCRHEIGHT =
    ''' 600, SCRLX = 10, SCRLY = 20 WHERE SCREEN = 'ORDER''BOOK';
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String

        Dim pobjStringBuilder As New StringBuilder()

        Try
            Dim pobjTempStringArray() As String
            pobjTempStringArray = GetFields()

            pobjStringBuilder.Append("UPDATE ")
            pobjStringBuilder.Append(TABLE_NAME)

            pobjStringBuilder.Append(" SET ")
            pobjStringBuilder.Append(pobjTempStringArray(ScreenFields.Width)).Append(" = ").Append(mstrValues(ScreenFields.Width)).Append(", ")
            pobjStringBuilder.Append(pobjTempStringArray(ScreenFields.Height)).Append(" = ").Append(mstrValues(ScreenFields.Height)).Append(", ")
            pobjStringBuilder.Append(pobjTempStringArray(ScreenFields.LX)).Append(" = ").Append(mstrValues(ScreenFields.LX)).Append(", ")
            pobjStringBuilder.Append(pobjTempStringArray(ScreenFields.LY)).Append(" = ").Append(mstrValues(ScreenFields.LY))

            pobjStringBuilder.Append(" WHERE ")
            pobjStringBuilder.Append(pobjTempStringArray(ScreenFields.SCREEN)).Append(" = '").Append(mstrValues(ScreenFields.SCREEN).ToUpper.Replace("'", "''")).Append("';")

            GetUpdateQuery = pobjStringBuilder.ToString()
        Catch ex As Exception
            Logger.WriteLog("UserWindowSettings:GetUpdateQuery:" & ex.Message)
            Return "NA"
        End Try

    End Function

    ''' <summary>
    ''' Tells whether a row exists by comparing SCREEN against the upper-cased name with quotes
    ''' doubled. ExecuteScalar gives Nothing when no row matches. A found name returns True unless
    ''' it is exactly "NA". Any exception, including one from a Nothing screen name, gives False,
    ''' which makes the caller insert.
    ''' </summary>
    Private Shared Function IsScreenPresent(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrScreen As String) As Boolean

        Dim pobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim pobjReturned As String

        Try

            Dim pobjTempStringArray() As String
            pobjTempStringArray = GetFields()
            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT " & pobjTempStringArray(ScreenFields.SCREEN) & " FROM " & TABLE_NAME & " WHERE " & pobjTempStringArray(ScreenFields.SCREEN).ToUpper & " = '" & pstrScreen.ToUpper.Replace("'", "''") & "';"
            pobjReturned = pobjCommand.ExecuteScalar


            If pobjReturned Is Nothing Then Return False
            If pobjReturned.ToString <> "NA" Then Return True
            Return False
        Catch ex As Exception
            Return False
        Finally
            If Not (pobjCommand Is Nothing) Then pobjCommand.Dispose()
            pobjCommand = Nothing
            pobjReturned = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads every saved row into a Hashtable keyed by the upper-cased screen name, calling
    ''' OpenTable first so the table exists. A row whose values fail CStr or CInt is logged and
    ''' skipped, so one bad row does not stop the rest. An empty table or any outer failure returns
    ''' Nothing rather than an empty Hashtable, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Int64) As System.Collections.Hashtable

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pobjReader As SQLiteDataReader = Nothing
        Dim pobjWindowSizeAndLocation As System.Collections.Hashtable = Nothing


        Try
            Dim pobjTempStringArray() As String
            pobjTempStringArray = GetFields()

            ' The result of OpenTable is ignored; if opening failed, the query below throws and
            ' the method returns Nothing.
            Call OpenTable(pobjConnection, plngUserIdForConnection)

            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT * FROM WINDOWSIZE"

            pobjReader = pobjCommand.ExecuteReader
            If Not pobjReader Is Nothing Then

                pobjWindowSizeAndLocation = New System.Collections.Hashtable

                While pobjReader.Read

                    Try
                        ' The constructor takes location before size: LX, LY, then width and
                        ' height.
                        Dim pobj As GUI.WindowLocationAndSize = New GUI.WindowLocationAndSize(CStr(pobjReader(pobjTempStringArray(ScreenFields.SCREEN))), CInt(pobjReader(pobjTempStringArray(ScreenFields.LX))), CInt(pobjReader(pobjTempStringArray(ScreenFields.LY))),
                                                            CInt(pobjReader(pobjTempStringArray(ScreenFields.Width))), CInt(pobjReader(pobjTempStringArray(ScreenFields.Height))))

                        ' If two rows map to the same upper-cased name, the later row replaces the
                        ' earlier one.
                        If Not pobjWindowSizeAndLocation.Contains(pobj.Name.ToUpper) Then
                            pobjWindowSizeAndLocation.Add(pobj.Name.ToUpper, pobj)
                        Else
                            pobjWindowSizeAndLocation.Remove(pobj.Name.ToUpper)
                            pobjWindowSizeAndLocation.Add(pobj.Name.ToUpper, pobj)
                        End If

                    Catch ex As Exception

                        Logger.WriteLog("UserWindowSettings:GetWindowsLocationAndSize:" & ex.Message)

                    End Try

                End While

            End If

            ' Turning an empty result into Nothing means callers see the same value for no rows
            ' and for a failure.
            If pobjWindowSizeAndLocation IsNot Nothing Then
                If pobjWindowSizeAndLocation.Count <= 0 Then
                    pobjWindowSizeAndLocation = Nothing
                End If
            End If

            Return pobjWindowSizeAndLocation

        Catch ex As Exception

            Return Nothing

        Finally

            ' Rows left unread are drained and the reader is closed before the command is disposed
            ' below.
            If Not (pobjReader Is Nothing) Then
                If Not pobjReader.IsClosed Then
                    Do While pobjReader.Read

                    Loop
                    pobjReader.Close()
                End If

                pobjReader = Nothing
            End If

            If Not (pobjCommand Is Nothing) Then
                pobjCommand.Dispose()
                pobjCommand = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Works like the overload above but selects only the row whose SCREEN equals the trimmed,
    ''' upper-cased name. The result is a one-entry Hashtable, or Nothing in several cases: the
    ''' screen is not saved, its row cannot be converted, or anything fails, including a Nothing
    ''' screen name.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Int64, ByVal pstrScreenName As String) As System.Collections.Hashtable

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pobjReader As SQLiteDataReader = Nothing
        Dim pobjWindowSizeAndLocation As System.Collections.Hashtable = Nothing
        Dim pstrTempStringArray() As String = Nothing

        Try

            ' Names are stored upper-cased, so the lookup value is normalized the same way, and
            ' surrounding spaces are dropped.
            pstrScreenName = pstrScreenName.Trim.ToUpper
            pstrTempStringArray = GetFields()

            Call OpenTable(pobjConnection, plngUserIdForConnection)

            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT * FROM WINDOWSIZE WHERE SCREEN = '" & pstrScreenName.Replace("'", "''") & "';"

            pobjReader = pobjCommand.ExecuteReader
            If Not pobjReader Is Nothing Then

                pobjWindowSizeAndLocation = New System.Collections.Hashtable

                ' SCREEN is the primary key, so a single Read is enough.
                If pobjReader.Read Then

                    Try
                        Dim pobj As GUI.WindowLocationAndSize = New GUI.WindowLocationAndSize(CStr(pobjReader(pstrTempStringArray(ScreenFields.SCREEN))), CInt(pobjReader(pstrTempStringArray(ScreenFields.LX))), CInt(pobjReader(pstrTempStringArray(ScreenFields.LY))),
                                                            CInt(pobjReader(pstrTempStringArray(ScreenFields.Width))), CInt(pobjReader(pstrTempStringArray(ScreenFields.Height))))

                        If Not pobjWindowSizeAndLocation.Contains(pobj.Name.ToUpper) Then
                            pobjWindowSizeAndLocation.Add(pobj.Name.ToUpper, pobj)
                        Else
                            pobjWindowSizeAndLocation.Remove(pobj.Name.ToUpper)
                            pobjWindowSizeAndLocation.Add(pobj.Name.ToUpper, pobj)
                        End If

                    Catch ex As Exception

                        Logger.WriteLog("UserWindowSettings:GetWindowsLocationAndSize:" & ex.Message)

                    End Try

                End If

            End If

            If pobjWindowSizeAndLocation IsNot Nothing Then
                If pobjWindowSizeAndLocation.Count <= 0 Then
                    pobjWindowSizeAndLocation = Nothing
                End If
            End If

            Return pobjWindowSizeAndLocation

        Catch ex As Exception

            Return Nothing

        Finally

            If Not (pobjReader Is Nothing) Then
                If Not pobjReader.IsClosed Then
                    Do While pobjReader.Read

                    Loop
                    pobjReader.Close()
                End If
                pobjReader = Nothing
            End If

            If Not (pobjCommand Is Nothing) Then
                pobjCommand.Dispose()
                pobjCommand = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Saves the forms in the Hashtable one at a time. With pblnCalledForAllForms False every form
    ''' is written; with True only forms whose StateChanged is set are written. For each form
    ''' written, mstrValues is refilled, the user database is opened, and IsScreenPresent picks
    ''' UPDATE or INSERT. Each form has its own Try, so a failure is logged and the loop goes on,
    ''' while a Nothing or empty Hashtable writes nothing.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjWindowLocationAndSize As System.Collections.Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)

        Dim pstrQuery As String
        Dim pobjCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Try

            If Not (pobjWindowLocationAndSize Is Nothing) Then

                If pobjWindowLocationAndSize.Count > 0 Then

                    For Each pobj As GUI.WindowLocationAndSize In pobjWindowLocationAndSize.Values

                        Try

                            '--only save the forms whose state has changed--

                            If pblnCalledForAllForms AndAlso pobj.StateChanged Then

                                ' The buffer is reset per form because GetUpdateQuery and
                                ' GetInsertQuery read whatever it holds at call time.
                                ReDim mstrValues(FIELD_COUNT)

                                mstrValues(ScreenFields.SCREEN) = pobj.Name
                                mstrValues(ScreenFields.LX) = CStr(pobj.Location.X)
                                mstrValues(ScreenFields.LY) = CStr(pobj.Location.Y)
                                mstrValues(ScreenFields.Width) = CStr(pobj.Size.Width)
                                mstrValues(ScreenFields.Height) = CStr(pobj.Size.Height)

                                ' The database is opened for the logged-in user on each entry, not for
                                ' an id passed in by the caller.
                                Call LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                                ' Checked only after mstrValues is filled, since both query
                                ' builders read from it.
                                If IsScreenPresent(pobjConnection, pobj.Name) Then
                                    pstrQuery = GetUpdateQuery()
                                Else
                                    pstrQuery = GetInsertQuery()
                                End If

                                pobjCommand = pobjConnection.CreateCommand
                                pobjCommand.CommandText = pstrQuery
                                pobjCommand.ExecuteNonQuery()

                            ElseIf pblnCalledForAllForms = False Then


                                ' Same steps as the branch above, but this branch runs for every
                                ' form regardless of StateChanged.
                                ReDim mstrValues(FIELD_COUNT)

                                mstrValues(ScreenFields.SCREEN) = pobj.Name
                                mstrValues(ScreenFields.LX) = CStr(pobj.Location.X)
                                mstrValues(ScreenFields.LY) = CStr(pobj.Location.Y)
                                mstrValues(ScreenFields.Width) = CStr(pobj.Size.Width)
                                mstrValues(ScreenFields.Height) = CStr(pobj.Size.Height)

                                Call LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                                If IsScreenPresent(pobjConnection, pobj.Name) Then
                                    pstrQuery = GetUpdateQuery()
                                Else
                                    pstrQuery = GetInsertQuery()
                                End If

                                pobjCommand = pobjConnection.CreateCommand
                                pobjCommand.CommandText = pstrQuery
                                pobjCommand.ExecuteNonQuery()

                            End If

                        Catch ex As Exception

                            Logger.WriteLog("UserWindowSettings:SaveWindowsLocationAndSize:Foreach:" & ex.Message)

                        Finally

                            ' The command is disposed per form, so each iteration creates a fresh
                            ' one.
                            If Not (pobjCommand Is Nothing) Then pobjCommand.Dispose()
                            pobjCommand = Nothing

                        End Try

                    Next

                End If

            End If

        Catch ex As Exception

            Logger.WriteLog("UserWindowSettings:SaveWindowsLocationAndSize:" & ex.Message)

        End Try

    End Sub

End Class
