' Keeps each window's position and size in a table inside the user's local SQL database, so
' windows can reopen where they were left. OpenTable opens that database and creates the table on
' first use. The two GetWindowsLocationAndSize overloads read rows into a Hashtable of
' GUI.WindowLocationAndSize keyed by upper-cased window name. SaveWindowsLocationAndSize writes
' such a Hashtable back, row by row. For each row it fills the shared mstrFieldVal array, then
' calls DoesRowExist and then CreateUpdateString or CreateInsertString. Those two builders read
' only mstrFieldVal, so it must be filled before either is called.
Imports System.Data.SqlClient
Imports System.Text
Imports Utilities
Imports Infrastructure

Public Class UserWindowSettingsSQL

#Region "Variable Declaration"
    'Column Name for Local Database Tables

    Private Enum enmColumns
        ''' <summary>
        ''' Values start at 1 because they index arrays declared as (mintTotalColumns), which hold
        ''' slots 0 to 5; slot 0 is never filled or read.
        ''' </summary>
        C01_strWindowName = 1
        C02_intWidth = 2
        C03_intHeight = 3
        C04_X = 4
        C05_Y = 5
    End Enum

    ''' <summary>
    ''' Shared scratch row for the window being saved: SaveWindowsLocationAndSize fills slots 1 to 5
    ''' as strings, and CreateInsertString and CreateUpdateString read them with no parameters, so a
    ''' builder sees whatever row was filled last.
    ''' </summary>
    Private Shared mstrFieldVal() As String
    ''' <summary>
    ''' Equals the highest column index, 5, so arrays declared with this bound cover every column.
    ''' </summary>
    Private Shared mintTotalColumns As Integer = enmColumns.C05_Y

    'Table name for Local Database
    Private Shared mstrTableName As String = gstrTBL_USER_WINDOW_SETTINGS

#End Region


#Region "Functions"

#Region "CreateUserWindowSettingsTable"

    'purpose: create structure for User Window Settings table
    Private Shared Function GetColumnInfo() As String()
        ' Maps each column index to its column-name constant; the table definition, the insert and
        ' update builders and the readers all use this array, so the column names are set only
        ' here.
        Dim arrColInfo(mintTotalColumns) As String
        arrColInfo(enmColumns.C01_strWindowName) = gstrWINDOWNAME
        arrColInfo(enmColumns.C02_intWidth) = gstrWIDTH
        arrColInfo(enmColumns.C03_intHeight) = gstrHEIGHT
        arrColInfo(enmColumns.C04_X) = gstrX
        arrColInfo(enmColumns.C05_Y) = gstrY
        Return arrColInfo
    End Function
    'purpose: create User Window Settings table
    Private Shared Function CreateUserWindowSettingsTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim arrColNames(mintTotalColumns) As String
        Try
            Dim arrColInfo() As String = GetColumnInfo()
            ' Each definition is the column name, a space and a type constant: the window name
            ' uses gstrTEXT and the four numbers use gstrNUMERIC_NULL.
            arrColNames(enmColumns.C01_strWindowName) = arrColInfo(enmColumns.C01_strWindowName) + VB6.vbSpace + gstrTEXT
            arrColNames(enmColumns.C02_intWidth) = arrColInfo(enmColumns.C02_intWidth) + VB6.vbSpace + gstrNUMERIC_NULL
            arrColNames(enmColumns.C03_intHeight) = arrColInfo(enmColumns.C03_intHeight) + VB6.vbSpace + gstrNUMERIC_NULL
            arrColNames(enmColumns.C04_X) = arrColInfo(enmColumns.C04_X) + VB6.vbSpace + gstrNUMERIC_NULL
            arrColNames(enmColumns.C05_Y) = arrColInfo(enmColumns.C05_Y) + VB6.vbSpace + gstrNUMERIC_NULL

            ' When the query builder returns gstrEMPTY, no table is created and the function
            ' returns False.
            Dim strSql As String = LocalDbUtilitySQL.GetCreateQuery(mstrTableName, arrColNames, mintTotalColumns)
            If Not strSql = gstrEMPTY Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strSql, gstrUSER_EPATF_DATABASE, mstrTableName)
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog(gstrCREATE_USER_WINDOW_SETTINGS_TABLE_ERROR + ex.Message)
            Return False
        End Try
    End Function

#End Region

#Region "Open Table"

    ''' <summary>
    ''' Returns True when the table already exists or was just created. Returns False when the
    ''' database could not be opened, when creation failed or when an exception was logged.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            ' Afterward the connection is tested for Nothing, so a failed open leads to False
            ' rather than an exception.
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, gstrUSER_EPATF_DATABASE, Application.StartupPath, gstrEMPTY)
            If Not pobjConnection Is Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(mstrTableName, pobjConnection) Then
                    Return CreateUserWindowSettingsTable(pobjConnection, plngUserIdForConnection)
                Else
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog(gstrOPEN_USER_WINDOW_SETTINGS_TABLE_ERROR + ex.Message)
            Return False
        End Try
    End Function

#End Region

#Region "InsertWindowSettings"

    ''' <summary>
    ''' Builds an INSERT for the row in mstrFieldVal. The name goes through the string-value
    ''' formatter and the four numbers through the numeric one. Returns gstrEMPTY after logging if
    ''' anything throws.
    ''' </summary>
    Private Shared Function CreateInsertString() As String
        Dim strSQL As String = gstrEMPTY
        Dim arrColList(mintTotalColumns) As String
        Dim arrValueList(mintTotalColumns) As String

        arrColList = GetColumnInfo()
        Try
            arrValueList(enmColumns.C01_strWindowName) = LocalDbUtilitySQL.GetSQLStringValue(mstrFieldVal(enmColumns.C01_strWindowName))
            arrValueList(enmColumns.C02_intWidth) = LocalDbUtilitySQL.GetSQLNumericValue(mstrFieldVal(enmColumns.C02_intWidth))
            arrValueList(enmColumns.C03_intHeight) = LocalDbUtilitySQL.GetSQLNumericValue(mstrFieldVal(enmColumns.C03_intHeight))
            arrValueList(enmColumns.C04_X) = LocalDbUtilitySQL.GetSQLNumericValue(mstrFieldVal(enmColumns.C04_X))
            arrValueList(enmColumns.C05_Y) = LocalDbUtilitySQL.GetSQLNumericValue(mstrFieldVal(enmColumns.C05_Y))

            strSQL = LocalDbUtilitySQL.GetInsertQuery(mstrTableName, arrColList, arrValueList, mintTotalColumns, True)
        Catch ex As Exception
            Logger.WriteLog(gstrCREATE_INSERT_WINDOW_SETTINGS_ROW_ERROR + ex.Message)
            Return gstrEMPTY
        End Try
        Return strSQL
    End Function

    ''' <summary>
    ''' Builds an UPDATE that rewrites width, height, X and Y for the row whose name matches
    ''' mstrFieldVal. For example, width 800, height 600, X 10, Y 20 for window Orders gives width
    ''' column = 800, height = 600, X = 10, Y = 20, with name = 'Orders'.
    ''' </summary>
    Private Shared Function CreateUpdateString() As String
        Dim strSQL As String = gstrEMPTY
        Dim stbSQL As New StringBuilder
        ' Updating the local database. 
        Try
            Dim arrColInfo() As String = GetColumnInfo()

            stbSQL.Append(gstrUPDATE)
            stbSQL.Append(mstrTableName)
            stbSQL.Append(gstrSET)

            ' Numeric values are appended as they are, without quotes; SaveWindowsLocationAndSize
            ' fills them with CStr of integers.
            stbSQL.Append(arrColInfo(enmColumns.C02_intWidth)).Append(gstrEQUAL_TO).Append(mstrFieldVal(enmColumns.C02_intWidth)).Append(gstrCOMMA)
            stbSQL.Append(arrColInfo(enmColumns.C03_intHeight)).Append(gstrEQUAL_TO).Append(mstrFieldVal(enmColumns.C03_intHeight)).Append(gstrCOMMA)
            stbSQL.Append(arrColInfo(enmColumns.C04_X)).Append(gstrEQUAL_TO).Append(mstrFieldVal(enmColumns.C04_X)).Append(gstrCOMMA)
            stbSQL.Append(arrColInfo(enmColumns.C05_Y)).Append(gstrEQUAL_TO).Append(mstrFieldVal(enmColumns.C05_Y))

            stbSQL.Append(gstrWHERE)
            ' Single quotes in the name are doubled so the literal stays closed; for example,
            ' Bob's List becomes Bob''s List.
            stbSQL.Append(arrColInfo(enmColumns.C01_strWindowName)).Append(gstrEQUAL_TO_SINGLE_QUOTE).Append(Replace(mstrFieldVal(enmColumns.C01_strWindowName), "'", "''")).Append(gstrSINGLE_QUOTE)

            strSQL = stbSQL.ToString
        Catch ex As Exception
            Logger.WriteLog(gstrCREATE_UPDATE_WINDOW_SETTINGS_ROW_ERROR + ex.Message)
            Return gstrEMPTY
        End Try
        Return strSQL
    End Function

    ''' <summary>
    ''' Selects the name column for rows matching the given name, quoted the same way as the update.
    ''' It reports whether a non-empty value comes back, and it disposes the command in every case.
    ''' </summary>
    Private Shared Function DoesRowExist(ByRef pobjConnection As SqlConnection, ByVal pstrWindoweName As String) As Boolean
        Dim objCmnd As SqlCommand = Nothing
        Dim objresult As String
        Try
            Dim arrColInfo() As String = GetColumnInfo()
            objCmnd = pobjConnection.CreateCommand()
            objCmnd.CommandText = gstrSELECT + arrColInfo(enmColumns.C01_strWindowName) + gstrFROM + mstrTableName + gstrWHERE + arrColInfo(enmColumns.C01_strWindowName) + gstrEQUAL_TO_SINGLE_QUOTE + Replace(pstrWindoweName, "'", "''") + gstrSINGLE_QUOTE
            ' ExecuteScalar returns only the first column of the first row, and Nothing when no
            ' row matches; that case is tested next.
            objresult = CStr(objCmnd.ExecuteScalar)
            If objresult Is Nothing Then
                Return False
            End If
            ' A matching row whose stored name equals gstrEMPTY is reported as absent, so the
            ' caller inserts instead of updating.
            If Not objresult.ToString = gstrEMPTY Then
                Return True
            Else
                Return False
            End If
        Catch
            ' Any failure, such as a missing table, is treated as no row, which leads the caller
            ' to build an INSERT.
            Return False
        Finally
            If Not objCmnd Is Nothing Then
                objCmnd.Dispose()
            End If
            objCmnd = Nothing
            objresult = Nothing
        End Try

    End Function

#End Region

#Region "GetWindowsLocationAndSize"

    ''' <summary>
    ''' Reads every row into a Hashtable keyed by UCase of the window name. Returns Nothing when the
    ''' query fails or when no row could be read.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Hashtable
        Dim objCmnd As SqlCommand = Nothing
        Dim objWindowData As SqlDataReader = Nothing
        Dim objWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim objHashTable As Hashtable = Nothing
        Try
            Dim arrColInfo() As String = GetColumnInfo()
            ' The result of OpenTable is not checked; if the table is still missing, the query
            ' below throws and the outer Catch returns Nothing.
            OpenTable(pobjConnection, plngUserIdForConnection)
            objCmnd = pobjConnection.CreateCommand()
            objCmnd.CommandText = gstrSELECT_STAR_FROM + mstrTableName

            objWindowData = objCmnd.ExecuteReader

            If Not objWindowData Is Nothing Then
                objHashTable = New Hashtable
                Do While objWindowData.Read
                    Try
                        ' The constructor takes name, X, Y, width, height in that order, which
                        ' differs from the column order. A row whose values fail CStr or CInt is
                        ' logged and skipped, and reading continues.
                        objWindowLocationAndSize = New GUI.WindowLocationAndSize(CStr(objWindowData(arrColInfo(enmColumns.C01_strWindowName))), CInt(objWindowData(arrColInfo(enmColumns.C04_X))), CInt(objWindowData(arrColInfo(enmColumns.C05_Y))), CInt(objWindowData(arrColInfo(enmColumns.C02_intWidth))), CInt(objWindowData(arrColInfo(enmColumns.C03_intHeight))))

                        ' Keys are upper-cased, so names differing only in case share one entry,
                        ' and the row read last replaces earlier ones.
                        If Not objHashTable.Contains(UCase(objWindowLocationAndSize.Name)) Then
                            objHashTable.Add(UCase(objWindowLocationAndSize.Name), objWindowLocationAndSize)
                        Else
                            objHashTable.Remove(UCase(objWindowLocationAndSize.Name))
                            objHashTable.Add(UCase(objWindowLocationAndSize.Name), objWindowLocationAndSize)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(gstrGET_WINDOWS_LOCATION_AND_SIZE_ERROR + ex.Message)
                    End Try

                Loop
            End If

            If Not objHashTable Is Nothing Then
                ' An empty table gives Nothing rather than an empty Hashtable, so callers must
                ' test for Nothing.
                If Not objHashTable.Count > 0 Then
                    objHashTable = Nothing
                End If
            End If
            Return objHashTable
        Catch
            Return Nothing
        Finally
            ' Any unread rows are read through before the reader is closed, both after success and
            ' after a failure.
            If Not objWindowData Is Nothing Then
                If Not objWindowData.IsClosed Then
                    Do While objWindowData.Read
                    Loop
                    objWindowData.Close()
                End If
                objWindowData = Nothing
            End If
            If Not objCmnd Is Nothing Then
                objCmnd = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Same as the overload above, but it looks up a single window. The name is trimmed and
    ''' upper-cased before the query, and only the first matching row is read. The result is a
    ''' Hashtable with at most one entry, or Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrScreenName As String) As Hashtable
        Dim objCmnd As SqlCommand = Nothing
        Dim objWindowData As SqlDataReader = Nothing
        Dim objWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim objHashTable As Hashtable = Nothing
        Dim arrColInfo() As String = GetColumnInfo()
        Try
            ' A Nothing screen name throws here, which the Catch turns into a Nothing result.
            pstrScreenName = pstrScreenName.Trim.ToUpper
            OpenTable(pobjConnection, plngUserIdForConnection)
            objCmnd = pobjConnection.CreateCommand()
            ' This query names the table and column through gstrTABLE_USER_WINDOW_SETTINGS and
            ' gstrWINDOWNAME directly, not through mstrTableName and GetColumnInfo.
            objCmnd.CommandText = gstrSELECT_STAR_FROM + gstrTABLE_USER_WINDOW_SETTINGS + gstrWHERE + gstrWINDOWNAME + gstrEQUAL_TO_SINGLE_QUOTE + Replace(pstrScreenName, "'", "''") + gstrSINGLE_QUOTE

            objWindowData = objCmnd.ExecuteReader

            If Not objWindowData Is Nothing Then
                objHashTable = New Hashtable
                ' Only one row is read even if several match; the Finally block reads through the
                ' rest.
                If objWindowData.Read Then
                    Try
                        objWindowLocationAndSize = New GUI.WindowLocationAndSize(CStr(objWindowData(arrColInfo(enmColumns.C01_strWindowName))), CInt(objWindowData(arrColInfo(enmColumns.C04_X))), CInt(objWindowData(arrColInfo(enmColumns.C05_Y))), CInt(objWindowData(arrColInfo(enmColumns.C02_intWidth))), CInt(objWindowData(arrColInfo(enmColumns.C03_intHeight))))

                        If Not objHashTable.Contains(UCase(objWindowLocationAndSize.Name)) Then
                            objHashTable.Add(UCase(objWindowLocationAndSize.Name), objWindowLocationAndSize)
                        Else
                            objHashTable.Remove(UCase(objWindowLocationAndSize.Name))
                            objHashTable.Add(UCase(objWindowLocationAndSize.Name), objWindowLocationAndSize)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(gstrGET_WINDOWS_LOCATION_AND_SIZE_ERROR + ex.Message)
                    End Try

                End If
            End If

            If Not objHashTable Is Nothing Then
                If Not objHashTable.Count > 0 Then
                    objHashTable = Nothing
                End If
            End If
            Return objHashTable
        Catch
            Return Nothing
        Finally
            If Not objWindowData Is Nothing Then
                If Not objWindowData.IsClosed Then
                    Do While objWindowData.Read
                    Loop
                    objWindowData.Close()
                End If
                objWindowData = Nothing
            End If
            If Not objCmnd Is Nothing Then
                objCmnd = Nothing
            End If
        End Try

    End Function
#End Region

#Region "SaveWindowsLocationAndSize"

    ''' <summary>
    ''' Writes each WindowLocationAndSize in the Hashtable as an update or an insert. A failure on
    ''' one window is logged and the loop goes on with the next. A Nothing or empty Hashtable does
    ''' nothing.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, ByRef pobjWindowLocationAndSize As Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)
        Dim strSQLCommand As String
        Dim objCmnd As SqlCommand
        Try
            If Not pobjWindowLocationAndSize Is Nothing Then
                If pobjWindowLocationAndSize.Count > 0 Then
                    For Each objWindowLocationAndSize As GUI.WindowLocationAndSize In pobjWindowLocationAndSize.Values
                        Try
                            ' When pblnCalledForAllForms is True, only windows whose StateChanged
                            ' is set are written; when it is False, every window is written.
                            If pblnCalledForAllForms AndAlso objWindowLocationAndSize.StateChanged Then
                                mstrFieldVal = New String(mintTotalColumns) {}
                                mstrFieldVal(enmColumns.C01_strWindowName) = objWindowLocationAndSize.Name
                                mstrFieldVal(enmColumns.C04_X) = CStr(objWindowLocationAndSize.Location.X)
                                mstrFieldVal(enmColumns.C05_Y) = CStr(objWindowLocationAndSize.Location.Y)
                                mstrFieldVal(enmColumns.C02_intWidth) = CStr(objWindowLocationAndSize.Size.Width)
                                mstrFieldVal(enmColumns.C03_intHeight) = CStr(objWindowLocationAndSize.Size.Height)

                                ' The database is reopened for each window using the global user's
                                ' UserId, not a value passed in, before the existence check runs
                                ' on pobjConnection.
                                LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjExistingOrNewUser.UserId, gstrUSER_EPATF_DATABASE, Application.StartupPath, gstrEMPTY)

                                ' The check must follow filling mstrFieldVal and must come before
                                ' the builder call, because both builders read that shared array.
                                If DoesRowExist(pobjConnection, objWindowLocationAndSize.Name) Then
                                    strSQLCommand = CreateUpdateString()
                                Else
                                    strSQLCommand = CreateInsertString()
                                End If

                                objCmnd = pobjConnection.CreateCommand()
                                objCmnd.CommandText = strSQLCommand
                                ' The command is run even if the builder returned gstrEMPTY; any
                                ' resulting exception is logged by the per-window Catch.
                                objCmnd.ExecuteNonQuery()
                            ElseIf Not pblnCalledForAllForms Then
                                mstrFieldVal = New String(mintTotalColumns) {}
                                mstrFieldVal(enmColumns.C01_strWindowName) = objWindowLocationAndSize.Name
                                mstrFieldVal(enmColumns.C04_X) = CStr(objWindowLocationAndSize.Location.X)
                                mstrFieldVal(enmColumns.C05_Y) = CStr(objWindowLocationAndSize.Location.Y)
                                mstrFieldVal(enmColumns.C02_intWidth) = CStr(objWindowLocationAndSize.Size.Width)
                                mstrFieldVal(enmColumns.C03_intHeight) = CStr(objWindowLocationAndSize.Size.Height)

                                LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjExistingOrNewUser.UserId, gstrUSER_EPATF_DATABASE, Application.StartupPath, gstrEMPTY)

                                If DoesRowExist(pobjConnection, objWindowLocationAndSize.Name) Then
                                    strSQLCommand = CreateUpdateString()
                                Else
                                    strSQLCommand = CreateInsertString()
                                End If

                                objCmnd = pobjConnection.CreateCommand()
                                objCmnd.CommandText = strSQLCommand
                                objCmnd.ExecuteNonQuery()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog(gstrSAVE_WINDOWS_LOCATION_AND_SIZE_ERROR + ex.Message)
                        End Try
                    Next
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(gstrSAVE_EMAIL_SETTINGS_ERROR + ex.Message)
        End Try
    End Sub

#End Region


#End Region

End Class
