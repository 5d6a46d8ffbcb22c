' Keeps per-instrument default order values in a user-specific local SQL table and mirrors them in
' a shared Hashtable keyed by a composite token. OpenTable makes sure the table exists,
' readScripWiseOrdSetttings fills the cache from it, and saveOrderSettings then either updates an
' existing entry (cache first, then database) or inserts a new row and adds it to the cache. The
' insert-or-update choice is made from the cache alone, so the cache should be loaded before
' saving. deleteOrdsetttingForScrip removes a row and its cache entry by the same key.
Imports Utilities.LocalDbUtilitySQL
Imports System.Data.SqlClient
Imports System.Text
Imports Utilities
Imports Constants.General

Public Class DefaultOrderSettings
    ''' <summary>
    ''' Table name concatenated into every CREATE, INSERT, UPDATE, DELETE and SELECT statement
    ''' below.
    ''' </summary>
    Private Shared mstrDefaultOrderSettTableName As String = "tblDefaultOrderSettings"
    ''' <summary>
    ''' Set only when OpenTable has to create the table; it keeps its False default when the table
    ''' already exists.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Shared cache from composite key ('Token|ExchangeId|MarketId' for equity,
    ''' 'Id|ExchangeId|MarketId' otherwise) to a boxed structOrdValues. Hashtable.Add throws on a
    ''' duplicate key, so every add below is guarded by ContainsKey.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Collections.Hashtable
    ''' <summary>
    ''' Builds a table in which all ten columns are nullable nvarchar(50), so quantities and prices
    ''' are stored as text; returns True unless building or creating the table throws, in which case
    ''' the error is logged and False is returned.
    ''' </summary>
    Public Shared Function createTable(ByRef pobjConnection As SqlConnection, ByRef plngUserIdForConnection As Long) As Boolean
        Try
            Dim lstrCreationSQL As StringBuilder = New StringBuilder()


            lstrCreationSQL.Append("CREATE table ").Append(mstrDefaultOrderSettTableName).Append(" ( ")
            lstrCreationSQL.Append("Token nvarchar(50) ,")
            lstrCreationSQL.Append("symbol nvarchar(50) ,")
            lstrCreationSQL.Append("series nvarchar(50) ,")
            lstrCreationSQL.Append("scripname nvarchar(50) ,")
            lstrCreationSQL.Append("InstName nvarchar(50) ,")
            lstrCreationSQL.Append("Expiry nvarchar(50) ,")
            lstrCreationSQL.Append("DQ nvarchar(50) ,")
            lstrCreationSQL.Append("QTY nvarchar(50) ,")
            lstrCreationSQL.Append("price nvarchar(50) ,")
            lstrCreationSQL.Append("protper nvarchar(50)      ); ")

            CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrCreationSQL.ToString(), BOLTDB, mstrDefaultOrderSettTableName)

            createTable = True

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in creating Table for Saving Orderbook Save Attributes: " & ex.Message.ToString)
            createTable = False
        End Try
    End Function
    ''' <summary>
    ''' Takes the update path when updateOrdSettValue finds the key already cached; that call has
    ''' already written the new values into the cache, so updateOrderSettingsInDB only has to change
    ''' the row. Otherwise a new row is inserted, and the cache entry is added only after
    ''' ExecuteNonQuery succeeds, so a failed insert leaves the cache unchanged.
    ''' </summary>
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SqlConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim pobjCommand As SqlClient.SqlCommand = Nothing
        If updateOrdSettValue(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) = True Then
            updateOrderSettingsInDB(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Exit Sub
        End If
        Try
            Dim lstrSql As StringBuilder = New StringBuilder()
            Dim lstrToken As String
            Dim lOrderValues As structOrdValues

            ' Equity scrips are cast to SecurityBase and keyed by Token; all other markets are
            ' cast to ContractBase and keyed by Id. For example, a security with Token 500 on
            ' exchange 2 gets the key '500|2|' followed by its market id.
            If (pobjScript.MarketId = MKT_EQUITY_VALUE) Then

                With CType(pobjScript, SecurityBase)
                    lstrToken = .Token & "|" & .ExchangeId & "|" & .MarketId

                    lOrderValues.token = lstrToken
                    lOrderValues.symbol = .Symbol
                    lOrderValues.series = .Series
                    lOrderValues.scripname = .Name
                    lOrderValues.instName = String.Empty
                    lOrderValues.dispexpdt = String.Empty

                    ' Equity rows leave InstName and Expiry out of the column list, so those
                    ' columns stay NULL; the contract insert below leaves series and scripname
                    ' NULL instead.
                    lstrSql.Append("INSERT INTO ").Append(mstrDefaultOrderSettTableName).Append("(Token,symbol,series,scripname,DQ,QTY,price,protper")
                    lstrSql.Append(")VALUES(")

                    lstrSql.Append("@Token,")
                    lstrSql.Append("@symbol,@series,@scripname,")

                    lstrSql.Append("@DQ,@QTY,")
                    lstrSql.Append("@price,@protper)")
                End With

            Else

                With CType(pobjScript, ContractBase)
                    lstrToken = .Id & "|" & .ExchangeId & "|" & .MarketId

                    lOrderValues.token = lstrToken
                    lOrderValues.symbol = .Symbol
                    lOrderValues.series = String.Empty
                    lOrderValues.scripname = String.Empty
                    lOrderValues.instName = .InstrumentName
                    lOrderValues.dispexpdt = .DisplayExpiryDate

                    lstrSql.Append("INSERT INTO ").Append(mstrDefaultOrderSettTableName).Append("(Token,symbol,InstName,Expiry,DQ,QTY,price,protper")
                    lstrSql.Append(")VALUES(")

                    lstrSql.Append("@Token,")
                    lstrSql.Append("@symbol,@InstName,@Expiry,")

                    lstrSql.Append("@DQ,@QTY,")
                    lstrSql.Append("@price,@protper)")
                End With
            End If

            OpenUserSpecificDatabase(pobjConnection, UserId, BOLTDB, Application.StartupPath, "")
            pobjCommand = pobjConnection.CreateCommand()
            pobjCommand.CommandText = lstrSql.ToString()
            ' All ten parameters are added for both statement shapes, and each value falls back to
            ' an empty string when Nothing so no parameter is left without a value.
            With pobjCommand.Parameters
                .AddWithValue("@Token", If(lstrToken, String.Empty))
                .AddWithValue("@symbol", If(lOrderValues.symbol, String.Empty))
                .AddWithValue("@series", If(lOrderValues.series, String.Empty))
                .AddWithValue("@scripname", If(lOrderValues.scripname, String.Empty))
                .AddWithValue("@InstName", If(lOrderValues.instName, String.Empty))
                .AddWithValue("@Expiry", If(lOrderValues.dispexpdt, String.Empty))
                .AddWithValue("@DQ", If(pstrDQ, String.Empty))
                .AddWithValue("@QTY", If(pstrQTY, String.Empty))
                .AddWithValue("@price", If(pstrPrice, String.Empty))
                .AddWithValue("@protper", If(pstrProtPer, String.Empty))
            End With
            pobjCommand.ExecuteNonQuery()
            If mobjScripWiseOrdSett IsNot Nothing Then

                With lOrderValues
                    .DQ = pstrDQ
                    .QTY = pstrQTY
                    .PRICE = pstrPrice
                    .PROTPER = pstrProtPer
                End With

                If mobjScripWiseOrdSett.ContainsKey(lstrToken) = False Then
                    mobjScripWiseOrdSett.Add(lstrToken, lOrderValues)
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in saving DefaultOrderSettings: " & ex.Message)
        Finally
            If pobjCommand IsNot Nothing Then pobjCommand.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Rewrites the four value columns of the row whose Token matches the composite key rebuilt
    ''' from the script; the identifying columns keep what the insert stored.
    ''' </summary>
    Private Shared Sub updateOrderSettingsInDB(ByRef pobjconn As SqlConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)

        Dim pobjCommand As SqlClient.SqlCommand = Nothing
        ' Declared outside the Try so the Catch can still use the key when the failure happens
        ' after it was built; it stays Nothing if the cast throws first, and the Catch then skips
        ' the cache reload.
        Dim lstrToken As String = Nothing
        Try
            Dim lstrSql As StringBuilder = New StringBuilder()
            If (pobjScript.MarketId = MKT_EQUITY_VALUE) Then

                With CType(pobjScript, SecurityBase)
                    lstrToken = .Token & "|" & .ExchangeId & "|" & .MarketId
                End With
            Else
                With CType(pobjScript, ContractBase)
                    lstrToken = .Id & "|" & .ExchangeId & "|" & .MarketId

                End With
            End If
            lstrSql.Append("UPDATE ").Append(mstrDefaultOrderSettTableName).Append(" ")

            lstrSql.Append("set DQ=@DQ ")
            lstrSql.Append(",QTY=@QTY ")
            lstrSql.Append(",price=@price ")
            lstrSql.Append(",protper=@protper")
            lstrSql.Append(" WHERE Token=@Token")

            OpenUserSpecificDatabase(pobjconn, UserId, BOLTDB, Application.StartupPath, "")
            pobjCommand = pobjconn.CreateCommand()
            pobjCommand.CommandText = lstrSql.ToString()
            With pobjCommand.Parameters
                .AddWithValue("@DQ", If(pstrDQ, String.Empty))
                .AddWithValue("@QTY", If(pstrQTY, String.Empty))
                .AddWithValue("@price", If(pstrPrice, String.Empty))
                .AddWithValue("@protper", If(pstrProtPer, String.Empty))
                .AddWithValue("@Token", If(lstrToken, String.Empty))
            End With
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in updating DefaultOrderSettings: " & ex.Message)
            ' Reload the stored values for this token into the cache; the new values stay only if
            ' the stored row cannot be read.
            If lstrToken IsNot Nothing AndAlso mobjScripWiseOrdSett IsNot Nothing AndAlso mobjScripWiseOrdSett.ContainsKey(lstrToken) Then
                ' The cached entry is held aside and removed because readScripWiseOrdSetttings
                ' never overwrites an existing key; without the removal the reload could not put
                ' the stored row in its place.
                Dim lobjCurSett As Object = mobjScripWiseOrdSett(lstrToken)
                mobjScripWiseOrdSett.Remove(lstrToken)
                readScripWiseOrdSetttings(pobjconn, UserId)
                If mobjScripWiseOrdSett.ContainsKey(lstrToken) = False Then
                    mobjScripWiseOrdSett.Add(lstrToken, lobjCurSett)
                End If
            End If
        Finally
            If pobjCommand IsNot Nothing Then pobjCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' pstrKey must be the full composite key stored as Token in the table; the cache entry is
    ''' removed only after the DELETE runs without error, and a key that matches no row deletes
    ''' nothing.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SqlConnection, ByVal pstrKey As String)
        Dim pobjCommand As SqlClient.SqlCommand = Nothing
        Try
            Dim strdeletesql As StringBuilder = New StringBuilder

            strdeletesql.Append("DELETE FROM ").Append(mstrDefaultOrderSettTableName).Append(" WHERE Token=@Token")
            OpenUserSpecificDatabase(pobjcoon, UserId, BOLTDB, Application.StartupPath, "")
            pobjCommand = pobjcoon.CreateCommand()
            pobjCommand.CommandText = strdeletesql.ToString()
            pobjCommand.Parameters.AddWithValue("@Token", If(pstrKey, String.Empty))
            pobjCommand.ExecuteNonQuery()
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then mobjScripWiseOrdSett.Remove(pstrKey)
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in deleting DefaultOrderSettings: " & ex.Message)

        Finally
            If pobjCommand IsNot Nothing Then pobjCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the key is already cached, after replacing its four value fields.
    ''' structOrdValues is a value type, so the CType unboxes a copy and the edited copy has to be
    ''' stored back under the same key. Returns False for a missing cache, an uncached key, or any
    ''' exception such as a script that is not of the expected base class.
    ''' </summary>
    Private Shared Function updateOrdSettValue(ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Try
            Dim lOrderValues As structOrdValues
            Dim lstrToken As String
            If pobjScript.MarketId = MKT_EQUITY_VALUE Then

                With CType(pobjScript, SecurityBase)
                    lstrToken = .Token & "|" & .ExchangeId & "|" & .MarketId
                End With
            Else
                With CType(pobjScript, ContractBase)
                    lstrToken = .Id & "|" & .ExchangeId & "|" & .MarketId
                End With
            End If
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(lstrToken) Then

                    lOrderValues = CType(mobjScripWiseOrdSett(lstrToken), structOrdValues)
                    With lOrderValues
                        .DQ = pstrDQ
                        .QTY = pstrQTY
                        .PRICE = pstrPrice
                        .PROTPER = pstrProtPer
                    End With
                    mobjScripWiseOrdSett(lstrToken) = lOrderValues
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens the user's database and creates the table when DoesTableExist reports it missing;
    ''' returns False when the connection is still Nothing after opening or when anything throws.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, BOLTDB, Application.StartupPath, "")
            If pobjConnection IsNot Nothing Then
                If Not DoesTableExist(mstrDefaultOrderSettTableName, pobjConnection) Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Exception Occurred in Open DefaultOrderSettings table " & ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Loads every table row into the cache without replacing keys already present, so an entry
    ''' already cached keeps its values unless it is removed before the call.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long)
        Dim pobjCommand As SqlClient.SqlCommand
        Dim pobjReader As SqlClient.SqlDataReader = Nothing
        Try

            OpenTable(pobjConnection, UserId)

            pobjCommand = pobjConnection.CreateCommand()
            pobjCommand.CommandText = "SELECT * FROM " & mstrDefaultOrderSettTableName
            pobjReader = pobjCommand.ExecuteReader()

            If pobjReader.HasRows Then
                Do While pobjReader.Read()
                    Dim llOrderValues As structOrdValues
                    With llOrderValues
                        ' Columns that both insert shapes fill are read with CType; series,
                        ' scripname, InstName and Expiry go through Convert.ToString because one
                        ' of the two shapes leaves them NULL, and Convert.ToString turns DBNull
                        ' into an empty string. A NULL in a CType column throws, ends the loop and
                        ' is logged.
                        .token = CType(pobjReader("Token"), String)
                        .symbol = CType(pobjReader("symbol"), String)
                        .series = Convert.ToString(pobjReader("series"))
                        .scripname = Convert.ToString(pobjReader("scripname"))
                        .instName = Convert.ToString(pobjReader("InstName"))
                        .dispexpdt = Convert.ToString(pobjReader("Expiry"))
                        .DQ = CType(pobjReader("DQ"), String)
                        .QTY = CType(pobjReader("QTY"), String)
                        .PRICE = CType(pobjReader("price"), String)
                        .PROTPER = CType(pobjReader("protper"), String)
                    End With


                    If mobjScripWiseOrdSett.ContainsKey(llOrderValues.token) = False Then
                        mobjScripWiseOrdSett.Add(llOrderValues.token, llOrderValues)
                    End If
                Loop
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error occured Open DefaultOrderSettings. " & ex.Message)
        Finally
            ' Only the reader is closed here; rows read before an exception stay in the cache.
            If pobjReader IsNot Nothing Then pobjReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' One row of the table, stored boxed in the cache; token holds the composite key and the last
    ''' four fields are the values saveOrderSettings writes.
    ''' </summary>
    Public Structure structOrdValues
        Public token As String
        Public symbol As String
        Public series As String
        Public scripname As String
        Public instName As String
        Public dispexpdt As String
        Public DQ As String
        Public QTY As String
        Public PRICE As String
        Public PROTPER As String
    End Structure
End Class
