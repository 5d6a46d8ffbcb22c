' Stores margin-position records for one user in a SQL Server table and reads them back. Text from
' the server, either a delta page of many rows or a single message, is split by RecordHelper and
' copied field by field into the per-instance array mstrMarginPositionStream, whose slots follow
' enum g. SetValues then looks the record up by MPID and has GetSQLString turn the array into an
' update or an insert. Single messages use a different field layout (MarginPositionMessage) and
' pass through SetNullValues first, which computes the summed amounts. PerformDeltaDownload pages
' through the server by sequence id, feeding each page into SetMarginPosition and taking the next
' start index from the row the array last held.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Collection
Imports Microsoft.VisualBasic.ControlChars
Imports System.Threading
Imports Constants
Imports Utilities
Imports Constants.ModuleExchange.ExchangeEnum
Imports Constants.StockConstants
Imports Constants.General
Imports Infrastructure
Imports System.Text
Imports Utilities.LocalDbUtilitySQL
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports RecordSplitter
Imports DataForStocks


Namespace ZALRORO
''' <summary>
''' Instances keep state between calls. mstrMarginPositionStream holds the record being written and
''' mstrErrorMessage holds the last failure. The SyncLock on the instance in the main
''' SetMarginPosition keeps two writers on one instance apart. PerformDeltaDownload still reads the
''' array after that lock is released. Shared members need only a connection or database details.
''' </summary>
Public Class MarginPosition
    ''' <summary>
    ''' Download-type codes. When a stream starts with one of these followed by COLUMNSEPARATOR, it
    ''' has a leading header record, which SetMarginPosition strips before parsing. For example, a
    ''' stream that begins with 7 and the separator loses everything up to and including its first
    ''' RECORDSEPARATOR.
    ''' </summary>
    Public Const NO_MARGIN_POSITION_DOWNLOAD As Integer = 6
    Public Const DELTA_MARGIN_POSITION_DOWNLOAD As Integer = 7
    Public Const FULL_MARGIN_POSITION_DOWNLOAD As Integer = 8

    'Relevant constant for Security Master table.
    Public Const MARKET_EQUITY As Integer = 1
    Public Const MARKET_DERIVATIVE As Integer = 2
    Public Const MARKET_COMMODITY As Integer = 3
    Public Const MARKET_CURRENCY As Integer = 4

    ''' <summary>
    ''' Segment codes compared with the MPCNID slot in SetNullValues. Equity, futures, commodity
    ''' cash and commodity futures (1, 2, 4 and 5) add trading-limit amounts to the turnover and net
    ''' figures. Options, commodity options and any other code count deposit amounts only.
    ''' </summary>
    Public Const SEGMENT_EQUITY As Integer = 1
    Public Const SEGMENT_FUTURES As Integer = 2
    Public Const SEGMENT_OPTIONS As Integer = 3
    Public Const SEGMENT_COMMODITY_CASH As Integer = 4
    Public Const SEGMENT_COMMODITY_FUTURES As Integer = 5
    Public Const SEGMENT_COMMODITY_OPTIONS As Integer = 6

    ''' <summary>
    ''' Application path passed to OpenUserSpecificDatabase by OpenTable and SetMarginPosition. It
    ''' is shared across instances and this class only reads it, so callers assign it before the
    ''' first open.
    ''' </summary>
    Public Shared mstrAppPath As String
    ''' <summary>
    ''' Singleton lookup used only in the single-message path. When a message carries no symbol, it
    ''' finds the script by exchange, token and market so the symbol can be filled in.
    ''' </summary>
    Private adminUtil As UtilityScript = UtilityScript.GetInstance
    ''' <summary>
    ''' Working record, with slots 1 to 73 indexed by enum g and slot 0 left empty.
    ''' SetMarginPosition fills it, SetNullValues derives amounts inside it, and SetValues and
    ''' GetSQLString read it. After a delta page it still holds the last row, which
    ''' PerformDeltaDownload and MPSequenceId rely on.
    ''' </summary>
    Dim mstrMarginPositionStream As String()
    ''' <summary>
    ''' Last exception message from SetMarginPosition or PerformDeltaDownload. Each of them resets
    ''' it to Nothing on entry, so getErrorMessage reports only the outcome of the most recent call.
    ''' </summary>
    Private mstrErrorMessage As String
    ''' <summary>
    ''' Highest slot index, not an element count. New String(NUMBER_OF_COLUMNS) {} gives 74
    ''' elements, 0 to 73, matching g values 1 (MPID) to 73 (MPAdminLoginId). It is a shared field
    ''' rather than a constant, so a change at run time alters every array size and loop bound that
    ''' reads it.
    ''' </summary>
    Public Shared NUMBER_OF_COLUMNS As Integer = 73

    ''' <summary>
    ''' Field layout of a single margin-position message. The single-message branch of
    ''' SetMarginPosition reads it mostly by literal numbers that match these positions: MPINSTNAME
    ''' is 48, MPSER 50, MPSTRIKEPRICE 52, MPOPTTYPE 53, MPLONGEXPIRYDATE 55, MPINSERTSYMBOL 56 and
    ''' MPAdminUsid 58. The order differs from enum g, so values are mapped one by one rather than
    ''' copied by index.
    ''' </summary>
    Public Enum MarginPositionMessage
        MessageIdentifier = 0
        MPId
        MPSequenceId
        MPExId
        MPUsId
        MPUsBackOfficeId
        MPMarketId
        MPScId
        MPCnId
        MPBuyOutstandingTradingLimitQuantity
        MPBuyOutstandingTradingLimitAmount
        MPSellOutstandingTradingLimitQuantity
        MPSellOutstandingTradingLimitAmount
        MPBuyOutstandingDepositQuantity
        MPBuyOutstandingDepositAmount
        MPSellOutstandingDepositQuantity
        MPSellOutstandingDepositAmount
        MPBuyTradingLimitQuantity
        MPBuyTradingLimitAmount
        MPSellTradingLimitQuantity
        MPSellTradingLimitAmount
        MPBuyDepositQuantity
        MPBuyDepositAmount
        MPSellDepositQuantity
        MPSellDepositAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPProfitLoss
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPField1
        MPField2
        MPField3
        MPField4
        MPRowState
        Identifier
        MPINSTNAME
        MPSYMBOL
        MPSER
        MPEXPIRYDATE
        MPSTRIKEPRICE
        MPOPTTYPE
        MPBROADLOT
        MPLONGEXPIRYDATE
        MPINSERTSYMBOL
        MPClientOwner
        MPAdminUsid
        MPAdminUsLoginId
    End Enum

    ''' <summary>
    ''' Slot layout of mstrMarginPositionStream and of the name array from GetColumnNames; each
    ''' value is an array index, from MPID = 1 to MPAdminLoginId = 73. Delta-download rows carry the
    ''' same order shifted down by one, which is why SetMarginPosition reads field value minus 1.
    ''' Inserting or reordering a member shifts every later slot. Any such change must be matched in
    ''' GetColumnNames, in the delta mapping and in NUMBER_OF_COLUMNS.
    ''' </summary>
    Public Enum g
        MessageIdentifier = 0

        MPID
        MPSEQUENCEID
        MPEXID
        MPUSID
        MPUsBackOfficeId
        MPSCID
        MPMarketID
        MPCNID
        MPInstrumentName
        MPSymbol
        MPSeries
        MPExpiryDate
        MPStrikePrice
        MPOptionType
        MPTradeTurnoverAmount
        MPTurnoverAmount
        MPTradeGrossAmount
        MPTradeNetAmount
        MPGrossAmount
        MPNetAmount

        MPBuyAmount
        MPSellAmount
        MPBuyOutstandingAmount
        MPSellOutstandingAmount
        MPTotalBuyAmount
        MPTotalSellAmount

        MPBuyOutstandingDepositQty
        MPBuyOutstandingTradlingLmtQty
        MPBuyOutstandingDepositAmount
        MPBuyOutstandingTradingLmtAmt

        MPSellOutstandingDepositQty
        MPSellOutstandingTradingLmtQty
        MPSellOutstandingDepositAmount
        MPSellOutstandingTradingLmtAmt

        MPBuyDepositQuantity
        MPBuyTradingLimitQuantity
        MPBuyDepositAmount
        MPBuyTradingLimitAmount


        MPSellDepositQuantity
        MPSellTradingLimitQuantity
        MPSellDepositAmount
        MPSellTradingLimitAmount

        MPNetQuantity
        MPProfitLoss
        MPNotionalLoss
        MPUsedDeposit
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPTradingLimitUsed
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPSpecialMarginAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPLienMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPFIELD1
        MPFIELD2
        MPFIELD3
        MPFIELD4
        MPROWSTATE
        Identifier
        MPAdminUSId
        MPAdminLoginId
    End Enum

    ''' <summary>
    ''' Makes sure the margin-position table exists, but only when pblnCheckTable is True; otherwise
    ''' it returns True without touching the database. A Nothing connection is opened for the given
    ''' user first. If it is still Nothing afterwards, the method returns True anyway. If the table
    ''' is missing, the result of CreateTable is returned. Because the connection parameter is
    ''' ByRef, a connection assigned during the open reaches the caller. Any exception is logged and
    ''' gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, MarginPosition.mstrAppPath, String.Empty)
                End If

                If pobjConnection IsNot Nothing Then
                    If DoesTableExist(TABLE_MARGIN_POSITIONS, pobjConnection) = False Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    End If
                    Return True
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch Exp As Exception
            Logger.WriteLog("Error at OpenTable with error message" & Exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one comma-separated list of column definitions, each a type constant joined by
    ''' ADDITION to a column name. The list goes to CreateUserSpecificTable for the transaction
    ''' database. The order of entries fixes the physical column order, and GetMarginPositions
    ''' relies on that order when it reads values by ordinal.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim lstrColumnName(NUMBER_OF_COLUMNS) As String
        Dim strCreate As New StringBuilder

        ' Both MPID and MPSequenceId carry the Primary_Key addition. SetValues looks rows up by
        ' MPID, while getIdList, the max-id queries and the delta download work with MPSequenceId.
        strCreate.Append(ColumnDataType.UniqueIdentifier & Constants.QueryConstants.ADDITION & ColumnName.MPID & Constants.QueryConstants.SPACE & ColumnNameAddition.Primary_Key & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSequenceId & Constants.QueryConstants.SPACE & ColumnNameAddition.Primary_Key & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPExId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPUsId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPUsBackOfficeId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPMarketId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPScId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPCnId & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPInstrumentType & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPSymbol & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharTwenty & Constants.QueryConstants.ADDITION & ColumnName.MPSeries & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.DateTime & Constants.QueryConstants.ADDITION & ColumnName.MPExpiryDate & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPStrikePrice & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharTen & Constants.QueryConstants.ADDITION & ColumnName.MPOptionType & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeTurnoverAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTurnoverAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeGrossAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeNetAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPGrossAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPNetAmount & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyOutstandingAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellOutstandingAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTotalBuyAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTotalSellAmount & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyOutstandingDepositQty & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyOutstandingTradlingLmtQty & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyOutstandingDepositAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyOutstandingTradingLmtAmt & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellOutstandingDepositQty & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellOutstandingTradingLmtQty & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellOutstandingDepositAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellOutstandingTradingLmtAmt & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyDepositQuantity & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyTradingLimitQuantity & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyDepositAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPBuyTradingLimitAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellDepositQuantity & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellTradingLimitQuantity & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellDepositAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSellTradingLimitAmount & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPNetQuantity & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPProfitLoss & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPNotionalLoss & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPUsedDeposit & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPOrderUsedDeposit & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeUsedDeposit & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradingLimitUsed & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPOrderTradingLimitUsed & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeTradingLimitUsed & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPSpecialMarginAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPOrderSpecialMarginAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeSpecialMarginAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPLienMarginAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPOrderLienMarginAmount & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPTradeLienMarginAmount & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPEquitySales & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPDerivativesSales & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.UniqueIdentifier & Constants.QueryConstants.ADDITION & ColumnName.MPCreatedBy & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPCreatedByLogin & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.DateTime & Constants.QueryConstants.ADDITION & ColumnName.MPCreatedAt & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.UniqueIdentifier & Constants.QueryConstants.ADDITION & ColumnName.MPLastUpdatedBy & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.MPLastUpdatedByLogin & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.DateTime & Constants.QueryConstants.ADDITION & ColumnName.MPLastUpdatedAt & Constants.QueryConstants.COMMA)
        ' The four spare fields have different types: BigInt, DateTime and two thirty-character
        ' varchars. GetSQLString mirrors this with numeric, date and string formatting for
        ' MPFIELD1 to MPFIELD4.
        strCreate.Append(ColumnDataType.BigInt & Constants.QueryConstants.ADDITION & ColumnName.MPField1 & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.DateTime & Constants.QueryConstants.ADDITION & ColumnName.MPField2 & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPField3 & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharThirty & Constants.QueryConstants.ADDITION & ColumnName.MPField4 & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharTen & Constants.QueryConstants.ADDITION & ColumnName.MPRowState & Constants.QueryConstants.COMMA)
        strCreate.Append(ColumnDataType.VarcharTen & Constants.QueryConstants.ADDITION & ColumnName.Identifier & Constants.QueryConstants.COMMA)

        strCreate.Append(ColumnDataType.UniqueIdentifier & Constants.QueryConstants.ADDITION & ColumnName.AdminUSID & Constants.QueryConstants.COMMA)
        ' This last entry has no trailing COMMA, so the list ends without a separator. A column
        ' appended after it needs a COMMA added to this line.
        strCreate.Append(ColumnDataType.NVarcharHundred & Constants.QueryConstants.ADDITION & ColumnName.AdminLoginID)

        Try
            ' The builder always holds the column list at this point. Any exception raised while
            ' creating the table is swallowed and reported as False.
            If strCreate.ToString() <> String.Empty Then
                Return CreateUserSpecificTable(pobjConnection, plngUserId, strCreate.ToString, DATABASE_TRANSACTION, TABLE_MARGIN_POSITIONS)
            End If
            Return False
        Catch Exp As Exception
            Return False
        Finally
            strCreate = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs the DeleteRecord command text followed by the table name on the given connection. Every
    ''' exception is swallowed, including one from a closed or Nothing connection, so the caller
    ''' gets no sign of failure.
    ''' </summary>
    Public Shared Sub DropTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long)
        Dim strSQL As [String]
        Dim objCommand As New SqlCommand
        Try
            strSQL = DeleteRecord & TABLE_MARGIN_POSITIONS
            objCommand = New SqlCommand
            objCommand.Connection = pobjConnection
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = strSQL
            objCommand.ExecuteNonQuery()
        Catch Exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts the working record into an INSERT or UPDATE statement for the margin-position
    ''' table. Each slot of mstrMarginPositionStream is formatted with the helper for its column
    ''' kind (numeric, string or date) into a value array indexed by g. The name array from
    ''' GetColumnNames uses the same indexes, so names and values line up slot by slot. Any
    ''' exception during formatting returns String.Empty, which SetValues treats as nothing to
    ''' write.
    ''' </summary>
    Private Function GetSQLString(ByVal pblnIsInsert As Boolean) As String
        Dim lstrColumnName(NUMBER_OF_COLUMNS) As String
        Dim lstrColumnValue As String()
        lstrColumnValue = New String(NUMBER_OF_COLUMNS) {}

        Try

            ' Replaces the locally sized array with the one from GetColumnNames. Both have 74
            ' elements, with slot 0 empty.
            lstrColumnName = GetColumnNames()

            lstrColumnValue(g.MPID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPID))
            lstrColumnValue(g.MPSEQUENCEID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSEQUENCEID))
            lstrColumnValue(g.MPEXID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPEXID))
            lstrColumnValue(g.MPUSID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPUSID))
            lstrColumnValue(g.MPUsBackOfficeId) = GetSQLStringValue(mstrMarginPositionStream(g.MPUsBackOfficeId))
            lstrColumnValue(g.MPMarketID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPMarketID))
            lstrColumnValue(g.MPSCID) = GetSQLNumericValue((mstrMarginPositionStream(g.MPSCID)))
            lstrColumnValue(g.MPCNID) = GetSQLNumericValue(mstrMarginPositionStream(g.MPCNID))
            lstrColumnValue(g.MPInstrumentName) = GetSQLStringValue(mstrMarginPositionStream(g.MPInstrumentName))
            lstrColumnValue(g.MPSymbol) = GetSQLStringValue(mstrMarginPositionStream(g.MPSymbol))
            ' A symbol that is Nothing, or equals NA after trimming and upper-casing, is only
            ' written to the console. The record is still turned into a query and saved.
            If lstrColumnValue(g.MPSymbol) Is Nothing OrElse lstrColumnValue(g.MPSymbol).Trim.ToUpper = NA Then
                Console.WriteLine("MarginPosition - Found ZeroSymbol " & lstrColumnValue(g.MPSymbol))
            End If

            lstrColumnValue(g.MPSeries) = GetSQLStringValue(mstrMarginPositionStream(g.MPSeries))
            lstrColumnValue(g.MPExpiryDate) = GetSQLNumericValue(mstrMarginPositionStream(g.MPExpiryDate))
            lstrColumnValue(g.MPStrikePrice) = GetSQLNumericValue(mstrMarginPositionStream(g.MPStrikePrice))
            lstrColumnValue(g.MPOptionType) = GetSQLStringValue(mstrMarginPositionStream(g.MPOptionType))
            lstrColumnValue(g.MPTradeTurnoverAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeTurnoverAmount))
            lstrColumnValue(g.MPTurnoverAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTurnoverAmount))
            lstrColumnValue(g.MPTradeGrossAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeGrossAmount))
            lstrColumnValue(g.MPTradeNetAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeNetAmount))
            lstrColumnValue(g.MPGrossAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPGrossAmount))
            lstrColumnValue(g.MPNetAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPNetAmount))

            lstrColumnValue(g.MPBuyAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyAmount))
            lstrColumnValue(g.MPSellAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellAmount))
            lstrColumnValue(g.MPBuyOutstandingAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyOutstandingAmount))
            lstrColumnValue(g.MPSellOutstandingAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellOutstandingAmount))
            lstrColumnValue(g.MPTotalBuyAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTotalBuyAmount))
            lstrColumnValue(g.MPTotalSellAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTotalSellAmount))

            lstrColumnValue(g.MPBuyOutstandingDepositQty) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyOutstandingDepositQty))
            lstrColumnValue(g.MPBuyOutstandingTradlingLmtQty) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyOutstandingTradlingLmtQty))
            lstrColumnValue(g.MPBuyOutstandingDepositAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount))
            lstrColumnValue(g.MPBuyOutstandingTradingLmtAmt) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt))

            lstrColumnValue(g.MPSellOutstandingDepositQty) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellOutstandingDepositQty))
            lstrColumnValue(g.MPSellOutstandingTradingLmtQty) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellOutstandingTradingLmtQty))
            lstrColumnValue(g.MPSellOutstandingDepositAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellOutstandingDepositAmount))
            lstrColumnValue(g.MPSellOutstandingTradingLmtAmt) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt))


            lstrColumnValue(g.MPBuyDepositQuantity) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyDepositQuantity))
            lstrColumnValue(g.MPBuyTradingLimitQuantity) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyTradingLimitQuantity))
            lstrColumnValue(g.MPBuyDepositAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyDepositAmount))
            lstrColumnValue(g.MPBuyTradingLimitAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPBuyTradingLimitAmount))

            lstrColumnValue(g.MPSellDepositQuantity) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellDepositQuantity))
            lstrColumnValue(g.MPSellTradingLimitQuantity) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellTradingLimitQuantity))
            lstrColumnValue(g.MPSellDepositAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellDepositAmount))
            lstrColumnValue(g.MPSellTradingLimitAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSellTradingLimitAmount))

            lstrColumnValue(g.MPNetQuantity) = GetSQLNumericValue(mstrMarginPositionStream(g.MPNetQuantity))
            lstrColumnValue(g.MPProfitLoss) = GetSQLNumericValue(mstrMarginPositionStream(g.MPProfitLoss))
            lstrColumnValue(g.MPNotionalLoss) = GetSQLNumericValue(mstrMarginPositionStream(g.MPNotionalLoss))
            lstrColumnValue(g.MPUsedDeposit) = GetSQLNumericValue(mstrMarginPositionStream(g.MPUsedDeposit))
            lstrColumnValue(g.MPOrderUsedDeposit) = GetSQLNumericValue(mstrMarginPositionStream(g.MPOrderUsedDeposit))
            lstrColumnValue(g.MPTradeUsedDeposit) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeUsedDeposit))
            lstrColumnValue(g.MPTradingLimitUsed) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradingLimitUsed))
            lstrColumnValue(g.MPOrderTradingLimitUsed) = GetSQLNumericValue(mstrMarginPositionStream(g.MPOrderTradingLimitUsed))
            lstrColumnValue(g.MPTradeTradingLimitUsed) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeTradingLimitUsed))
            lstrColumnValue(g.MPSpecialMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPSpecialMarginAmount))
            lstrColumnValue(g.MPOrderSpecialMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPOrderSpecialMarginAmount))
            lstrColumnValue(g.MPTradeSpecialMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeSpecialMarginAmount))
            lstrColumnValue(g.MPLienMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPLienMarginAmount))
            lstrColumnValue(g.MPOrderLienMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPOrderLienMarginAmount))
            lstrColumnValue(g.MPTradeLienMarginAmount) = GetSQLNumericValue(mstrMarginPositionStream(g.MPTradeLienMarginAmount))
            lstrColumnValue(g.MPEquitySales) = GetSQLNumericValue(mstrMarginPositionStream(g.MPEquitySales))
            lstrColumnValue(g.MPDerivativesSales) = GetSQLNumericValue(mstrMarginPositionStream(g.MPDerivativesSales))
            lstrColumnValue(g.MPCreatedBy) = GetSQLNumericValue(mstrMarginPositionStream(g.MPCreatedBy))
            lstrColumnValue(g.MPCreatedByLogin) = GetSQLStringValue(mstrMarginPositionStream(g.MPCreatedByLogin))
            ' Creation time, last-update time and the second spare field go through
            ' GetSQLITEDateValue, the only date formatter used in this method.
            lstrColumnValue(g.MPCreatedAt) = GetSQLITEDateValue(mstrMarginPositionStream(g.MPCreatedAt))
            lstrColumnValue(g.MPLastUpdatedBy) = GetSQLNumericValue(mstrMarginPositionStream(g.MPLastUpdatedBy))
            lstrColumnValue(g.MPLastUpdatedByLogin) = GetSQLStringValue(mstrMarginPositionStream(g.MPLastUpdatedByLogin))
            lstrColumnValue(g.MPLastUpdatedAt) = GetSQLITEDateValue(mstrMarginPositionStream(g.MPLastUpdatedAt))
            lstrColumnValue(g.MPFIELD1) = GetSQLNumericValue(mstrMarginPositionStream(g.MPFIELD1))
            lstrColumnValue(g.MPFIELD2) = GetSQLITEDateValue(mstrMarginPositionStream(g.MPFIELD2))
            lstrColumnValue(g.MPFIELD3) = GetSQLStringValue(mstrMarginPositionStream(g.MPFIELD3))
            lstrColumnValue(g.MPFIELD4) = GetSQLStringValue(mstrMarginPositionStream(g.MPFIELD4))

            ' A row state that is blank or NA is stored as 1, so every written row has a row
            ' state. For example, an empty incoming slot becomes 1 and an incoming 3 stays 3.
            If GetSQLNumericValue(mstrMarginPositionStream(g.MPROWSTATE)).Trim.Length = 0 OrElse GetSQLNumericValue(mstrMarginPositionStream(g.MPROWSTATE)).Trim.ToUpper = NA Then
                lstrColumnValue(g.MPROWSTATE) = CStr(1)
            Else
                lstrColumnValue(g.MPROWSTATE) = GetSQLNumericValue(mstrMarginPositionStream(g.MPROWSTATE))
            End If

            ' Identifier and the two admin fields are formatted as strings. For delta rows without
            ' admin data, SetMarginPosition has already put NA in both admin slots. For single
            ' messages it puts an empty id and an NA login.
            lstrColumnValue(g.Identifier) = GetSQLStringValue(mstrMarginPositionStream(g.Identifier))

            lstrColumnValue(g.MPAdminUSId) = GetSQLStringValue(mstrMarginPositionStream(g.MPAdminUSId))

            lstrColumnValue(g.MPAdminLoginId) = GetSQLStringValue(mstrMarginPositionStream(g.MPAdminLoginId))

            '=======================================================================================================================
            'Check Is Insert
            '-----------------------------------------------------------------------------------------------------------------------
            If pblnIsInsert Then
                'Make Insert Query
                Return GetInsertQuery(General.TABLE_MARGIN_POSITIONS, lstrColumnName, lstrColumnValue, NUMBER_OF_COLUMNS, True)
            Else
                'Make Update Query
                Return GetUpdateQuery(General.TABLE_MARGIN_POSITIONS, lstrColumnName, lstrColumnValue, g.MPID, NUMBER_OF_COLUMNS, True)
            End If
            '=======================================================================================================================

        Catch Exp As Exception
            ' An empty string tells SetValues to skip the write, print DATABASE_NOT_OPEND and
            ' leave the row count unchanged.
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns the table column names in slot order 1 to 73, taken from MarginPositionBean fields,
    ''' with slot 0 left Nothing. GetSQLString passes this array to the query builders next to the
    ''' value array. Each slot here must therefore name the column for the value in the same g slot.
    ''' For example, slot 6 is ScId, matching g.MPSCID = 6, and slot 7 is MarketId, matching
    ''' g.MPMarketID = 7.
    ''' </summary>
    Private Shared Function GetColumnNames() As String()
        Dim lstrColumnName(NUMBER_OF_COLUMNS) As String

        lstrColumnName(1) = (MarginPositionBean.f_Id)
        lstrColumnName(2) = (MarginPositionBean.f_SequenceId)
        lstrColumnName(3) = (MarginPositionBean.f_ExId)
        lstrColumnName(4) = (MarginPositionBean.f_UsId)
        lstrColumnName(5) = (MarginPositionBean.f_USBackOfficeId)
        lstrColumnName(6) = (MarginPositionBean.f_ScId)
        lstrColumnName(7) = (MarginPositionBean.f_MarketId)
        lstrColumnName(8) = (MarginPositionBean.f_CnId)
        ' Slot 9 names the instrument-type column; it receives the value held in
        ' g.MPInstrumentName.
        lstrColumnName(9) = (MarginPositionBean.f_InstrumentType)
        lstrColumnName(10) = (MarginPositionBean.f_Symbol)
        lstrColumnName(11) = (MarginPositionBean.f_Series)
        lstrColumnName(12) = (MarginPositionBean.f_ExpiryDate)
        lstrColumnName(13) = (MarginPositionBean.f_StrikePrice)
        lstrColumnName(14) = (MarginPositionBean.f_OptionType)
        lstrColumnName(15) = (MarginPositionBean.f_TradeTurnOverAmount)
        lstrColumnName(16) = (MarginPositionBean.f_TurnOverAmount)
        lstrColumnName(17) = (MarginPositionBean.f_TradeGrossAmount)
        lstrColumnName(18) = (MarginPositionBean.f_TradeNetAmount)
        lstrColumnName(19) = (MarginPositionBean.f_GrossAmount)
        lstrColumnName(20) = (MarginPositionBean.f_NetAmount)

        lstrColumnName(21) = (MarginPositionBean.f_BuyAmount)
        lstrColumnName(22) = (MarginPositionBean.f_SellAmount)
        lstrColumnName(23) = (MarginPositionBean.f_BuyOutstandingAmount)
        lstrColumnName(24) = (MarginPositionBean.f_SellOutstandingAmount)
        lstrColumnName(25) = (MarginPositionBean.f_TotalBuyAmount)
        lstrColumnName(26) = (MarginPositionBean.f_TotalSellAmount)


        lstrColumnName(27) = (MarginPositionBean.f_BuyOutstandingDepositQuantity)
        lstrColumnName(28) = (MarginPositionBean.f_BuyOutstandingTradingLimitQuantity)
        lstrColumnName(29) = (MarginPositionBean.f_BuyOutstandingDepositAmount)
        lstrColumnName(30) = (MarginPositionBean.f_BuyOutstandingTradingLimitAmount)
        lstrColumnName(31) = (MarginPositionBean.f_SellOutstandingDepositQuantity)
        lstrColumnName(32) = (MarginPositionBean.f_SellOutstandingTradingLimitQuantity)
        lstrColumnName(33) = (MarginPositionBean.f_SellOutstandingDepositAmount)
        lstrColumnName(34) = (MarginPositionBean.f_SellOutstandingTradingLimitAmount)

        lstrColumnName(35) = (MarginPositionBean.f_BuyDepositQuantity)
        lstrColumnName(36) = (MarginPositionBean.f_BuyTradingLimitQuantity)
        lstrColumnName(37) = (MarginPositionBean.f_BuyDepositAmount)
        lstrColumnName(38) = (MarginPositionBean.f_BuyTradingLimitAmount)
        lstrColumnName(39) = (MarginPositionBean.f_SellDepositQuantity)
        lstrColumnName(40) = (MarginPositionBean.f_SellTradingLimitQuantity)
        lstrColumnName(41) = (MarginPositionBean.f_SellDepositAmount)
        lstrColumnName(42) = (MarginPositionBean.f_SellTradingLimitAmount)

        lstrColumnName(43) = (MarginPositionBean.f_NetQuantity)
        lstrColumnName(44) = (MarginPositionBean.f_ProfitLoss)
        lstrColumnName(45) = (MarginPositionBean.f_NotionalLoss)
        lstrColumnName(46) = (MarginPositionBean.f_UsedDeposit)
        lstrColumnName(47) = (MarginPositionBean.f_OrderUsedDeposit)
        lstrColumnName(48) = (MarginPositionBean.f_TradeUsedDeposit)
        lstrColumnName(49) = (MarginPositionBean.f_TradingLimitUsed)
        lstrColumnName(50) = (MarginPositionBean.f_OrderTradingLimitUsed)
        lstrColumnName(51) = (MarginPositionBean.f_TradeTradingLimitUsed)
        lstrColumnName(52) = (MarginPositionBean.f_SpecialMarginAmount)
        lstrColumnName(53) = (MarginPositionBean.f_OrderSpecialMarginAmount)
        lstrColumnName(54) = (MarginPositionBean.f_TradeSpecialMarginAmount)
        lstrColumnName(55) = (MarginPositionBean.f_LienMarginAmount)
        lstrColumnName(56) = (MarginPositionBean.f_OrderLienMarginAmount)
        lstrColumnName(57) = (MarginPositionBean.f_TradeLienMarginAmount)
        lstrColumnName(58) = (MarginPositionBean.f_EquitySales)
        lstrColumnName(59) = (MarginPositionBean.f_DerivativesSales)
        lstrColumnName(60) = (MarginPositionBean.f_CreatedBy)
        lstrColumnName(61) = (MarginPositionBean.f_CreatedByLogin)
        lstrColumnName(62) = (MarginPositionBean.f_CreatedAt)
        lstrColumnName(63) = (MarginPositionBean.f_LastUpdatedBy)
        lstrColumnName(64) = (MarginPositionBean.f_LastUpdatedByLogin)
        lstrColumnName(65) = (MarginPositionBean.f_LastUpdatedAt)
        lstrColumnName(66) = (MarginPositionBean.f_Field1)
        lstrColumnName(67) = (MarginPositionBean.f_Field2)
        lstrColumnName(68) = (MarginPositionBean.f_Field3)
        lstrColumnName(69) = (MarginPositionBean.f_Field4)
        lstrColumnName(70) = (MarginPositionBean.f_RowState)
        lstrColumnName(71) = (MarginPositionBean.f_Identifier)
        ' Slots 72 and 73 name the admin user id and admin back-office id columns. They receive
        ' g.MPAdminUSId and g.MPAdminLoginId.
        lstrColumnName(72) = MarginPositionBean.f_AdmintUsiD
        lstrColumnName(73) = MarginPositionBean.f_AdmintBackOfficeID
        Return lstrColumnName
    End Function

    ''' <summary>
    ''' Convenience overload. It discards the written-row count and passes Nothing as the command
    ''' for ExecuteInsertQuery.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String) As Boolean
        Dim lngCount As Int64
        Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, lngCount, Nothing)
    End Function

    ''' <summary>
    ''' Overload that reports through plngCount how many write queries were run. It passes no shared
    ''' command.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Int64) As Boolean
        Return (SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, plngCount, Nothing))
    End Function

    ''' <summary>
    ''' Parses a margin-position stream and writes each record to the user's table, serialised on
    ''' this instance because every record passes through the shared working array. When the first
    ''' field of the first record is anything other than "Records Not Found", every record is read
    ''' as a delta row in g order shifted by one. Otherwise only the first record is read, in the
    ''' MarginPositionMessage layout, and SetNullValues derives its summed amounts. The result is
    ''' that of the last SetValues call, or False when nothing was written or an exception occurred.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Int64, ByRef pobjCommand As SqlCommand) As Boolean
        ' Locking on Me stops two threads from interleaving records in mstrMarginPositionStream on
        ' this instance. Separate instances are not serialised against each other.
        SyncLock (Me)
            Dim objRecHelper As RecordHelper

            Dim intCount As Integer
            Dim intRecCount As Integer = 0

            mstrErrorMessage = Nothing
            Try
                '-------------------------------------------------------------------------------------------------------
                ' Open the database and create the tables if they are not created yet.
                '
                If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, MarginPosition.mstrAppPath, String.Empty) = False Then
                    If CreateTable(pobjConnection, plngUserIdForConnection) = False Then
                    End If
                End If
                '-------------------------------------------------------------------------------------------------------

                If pstrMarginPositionStream.StartsWith(NO_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith(DELTA_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith(FULL_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith(FIRSTDELTAROWID & COLUMNSEPARATOR) Then
                    intCount = pstrMarginPositionStream.IndexOf(General.RECORDSEPARATOR)
                    If intCount < 0 Then
                        pstrMarginPositionStream = String.Empty
                    Else
                        ' Skips the separator by its own length, so a RECORDSEPARATOR of more than
                        ' one character is removed in full.
                        pstrMarginPositionStream = pstrMarginPositionStream.Substring(intCount + CStr(General.RECORDSEPARATOR).Length)
                    End If

                End If
                ' RecordHelper splits the remaining text into records and fields. getField
                ' addresses both by zero-based position.
                objRecHelper = New RecordHelper(pstrMarginPositionStream)
                If objRecHelper.getField(0, 0) <> "Records Not Found" Then
                    For intRecCount = 0 To objRecHelper.getRecords.Length - 1
                        ' Only the last record is checked for the NO_DATA_FOUND or
                        ' DATA_DOWNLOAD_COMPLETE end marker. When it carries one, the loop ends
                        ' without writing it.
                        If intRecCount = objRecHelper.getRecords.Length - 1 Then
                            If objRecHelper.getField(intRecCount, 0) = NO_DATA_FOUND OrElse objRecHelper.getField(intRecCount, 0) = DATA_DOWNLOAD_COMPLETE Then Exit For
                        End If
                        ' A fresh 74-slot array for each record keeps the previous record's fields
                        ' from leaking into this one. The same array is what PerformDeltaDownload
                        ' reads once the page is done.
                        mstrMarginPositionStream = New String(NUMBER_OF_COLUMNS) {}
                        ' Records whose field 1 is blank are skipped without a write; in the
                        ' shifted delta layout, field 1 holds the sequence id.
                        If Not String.IsNullOrWhiteSpace(objRecHelper.getField(intRecCount, 1)) Then
                            ' Delta rows hold g slot k in field k minus 1. So MPID (slot 1) comes
                            ' from field 0 and MPSequenceId (slot 2) from field 1, and the same
                            ' shift applies to every assignment below.
                            mstrMarginPositionStream(g.MPID) = objRecHelper.getField(intRecCount, CInt(g.MPID) - 1)
                            mstrMarginPositionStream(g.MPSEQUENCEID) = objRecHelper.getField(intRecCount, CInt(g.MPSEQUENCEID) - 1)
                            mstrMarginPositionStream(g.MPEXID) = objRecHelper.getField(intRecCount, CInt(g.MPEXID) - 1)
                            mstrMarginPositionStream(g.MPUSID) = objRecHelper.getField(intRecCount, CInt(g.MPUSID) - 1)
                            mstrMarginPositionStream(g.MPUsBackOfficeId) = objRecHelper.getField(intRecCount, CInt(g.MPUsBackOfficeId) - 1)
                            mstrMarginPositionStream(g.MPMarketID) = objRecHelper.getField(intRecCount, CInt(g.MPMarketID) - 1)
                            mstrMarginPositionStream(g.MPSCID) = objRecHelper.getField(intRecCount, CInt(g.MPSCID) - 1)
                            mstrMarginPositionStream(g.MPCNID) = objRecHelper.getField(intRecCount, CInt(g.MPCNID) - 1)
                            mstrMarginPositionStream(g.MPInstrumentName) = objRecHelper.getField(intRecCount, CInt(g.MPInstrumentName) - 1)
                            mstrMarginPositionStream(g.MPSymbol) = objRecHelper.getField(intRecCount, CInt(g.MPSymbol) - 1)
                            mstrMarginPositionStream(g.MPSeries) = objRecHelper.getField(intRecCount, CInt(g.MPSeries) - 1)
                            mstrMarginPositionStream(g.MPExpiryDate) = objRecHelper.getField(intRecCount, CInt(g.MPExpiryDate) - 1)
                            mstrMarginPositionStream(g.MPStrikePrice) = objRecHelper.getField(intRecCount, CInt(g.MPStrikePrice) - 1)
                            mstrMarginPositionStream(g.MPOptionType) = objRecHelper.getField(intRecCount, CInt(g.MPOptionType) - 1)
                            mstrMarginPositionStream(g.MPTradeTurnoverAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTradeTurnoverAmount) - 1)
                            mstrMarginPositionStream(g.MPTurnoverAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTurnoverAmount) - 1)
                            mstrMarginPositionStream(g.MPTradeGrossAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTradeGrossAmount) - 1)
                            mstrMarginPositionStream(g.MPTradeNetAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTradeNetAmount) - 1)
                            mstrMarginPositionStream(g.MPGrossAmount) = objRecHelper.getField(intRecCount, CInt(g.MPGrossAmount) - 1)
                            mstrMarginPositionStream(g.MPNetAmount) = objRecHelper.getField(intRecCount, CInt(g.MPNetAmount) - 1)

                            mstrMarginPositionStream(g.MPBuyAmount) = objRecHelper.getField(intRecCount, CInt(g.MPBuyAmount) - 1)
                            mstrMarginPositionStream(g.MPSellAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSellAmount) - 1)
                            mstrMarginPositionStream(g.MPBuyOutstandingAmount) = objRecHelper.getField(intRecCount, CInt(g.MPBuyOutstandingAmount) - 1)
                            mstrMarginPositionStream(g.MPSellOutstandingAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSellOutstandingAmount) - 1)
                            mstrMarginPositionStream(g.MPTotalBuyAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTotalBuyAmount) - 1)
                            mstrMarginPositionStream(g.MPTotalSellAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTotalSellAmount) - 1)


                            mstrMarginPositionStream(g.MPBuyOutstandingDepositQty) = objRecHelper.getField(intRecCount, CInt(g.MPBuyOutstandingDepositQty) - 1)
                            mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount) = objRecHelper.getField(intRecCount, CInt(g.MPBuyOutstandingDepositAmount) - 1)
                            mstrMarginPositionStream(g.MPBuyOutstandingTradlingLmtQty) = objRecHelper.getField(intRecCount, CInt(g.MPBuyOutstandingTradlingLmtQty) - 1)
                            mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt) = objRecHelper.getField(intRecCount, CInt(g.MPBuyOutstandingTradingLmtAmt) - 1)

                            mstrMarginPositionStream(g.MPSellOutstandingDepositQty) = objRecHelper.getField(intRecCount, CInt(g.MPSellOutstandingDepositQty) - 1)
                            mstrMarginPositionStream(g.MPSellOutstandingDepositAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSellOutstandingDepositAmount) - 1)
                            mstrMarginPositionStream(g.MPSellOutstandingTradingLmtQty) = objRecHelper.getField(intRecCount, CInt(g.MPSellOutstandingTradingLmtQty) - 1)
                            mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt) = objRecHelper.getField(intRecCount, CInt(g.MPSellOutstandingTradingLmtAmt) - 1)


                            mstrMarginPositionStream(g.MPBuyDepositQuantity) = objRecHelper.getField(intRecCount, CInt(g.MPBuyDepositQuantity) - 1)
                            mstrMarginPositionStream(g.MPBuyDepositAmount) = objRecHelper.getField(intRecCount, CInt(g.MPBuyDepositAmount) - 1)
                            mstrMarginPositionStream(g.MPBuyTradingLimitQuantity) = objRecHelper.getField(intRecCount, CInt(g.MPBuyTradingLimitQuantity) - 1)
                            mstrMarginPositionStream(g.MPBuyTradingLimitAmount) = objRecHelper.getField(intRecCount, CInt(g.MPBuyTradingLimitAmount) - 1)

                            mstrMarginPositionStream(g.MPSellDepositQuantity) = objRecHelper.getField(intRecCount, CInt(g.MPSellDepositQuantity) - 1)
                            mstrMarginPositionStream(g.MPSellDepositAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSellDepositAmount) - 1)
                            mstrMarginPositionStream(g.MPSellTradingLimitQuantity) = objRecHelper.getField(intRecCount, CInt(g.MPSellTradingLimitQuantity) - 1)
                            mstrMarginPositionStream(g.MPSellTradingLimitAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSellTradingLimitAmount) - 1)

                            mstrMarginPositionStream(g.MPNetQuantity) = objRecHelper.getField(intRecCount, CInt(g.MPNetQuantity) - 1)
                            mstrMarginPositionStream(g.MPProfitLoss) = objRecHelper.getField(intRecCount, CInt(g.MPProfitLoss) - 1)
                            mstrMarginPositionStream(g.MPNotionalLoss) = objRecHelper.getField(intRecCount, CInt(g.MPNotionalLoss) - 1)
                            mstrMarginPositionStream(g.MPUsedDeposit) = objRecHelper.getField(intRecCount, CInt(g.MPUsedDeposit) - 1)
                            mstrMarginPositionStream(g.MPOrderUsedDeposit) = objRecHelper.getField(intRecCount, CInt(g.MPOrderUsedDeposit) - 1)
                            mstrMarginPositionStream(g.MPTradeUsedDeposit) = objRecHelper.getField(intRecCount, CInt(g.MPTradeUsedDeposit) - 1)
                            mstrMarginPositionStream(g.MPTradingLimitUsed) = objRecHelper.getField(intRecCount, CInt(g.MPTradingLimitUsed) - 1)
                            mstrMarginPositionStream(g.MPOrderTradingLimitUsed) = objRecHelper.getField(intRecCount, CInt(g.MPOrderTradingLimitUsed) - 1)
                            mstrMarginPositionStream(g.MPTradeTradingLimitUsed) = objRecHelper.getField(intRecCount, CInt(g.MPTradeTradingLimitUsed) - 1)
                            mstrMarginPositionStream(g.MPSpecialMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPSpecialMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPOrderSpecialMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPOrderSpecialMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPTradeSpecialMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTradeSpecialMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPLienMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPLienMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPOrderLienMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPOrderLienMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPTradeLienMarginAmount) = objRecHelper.getField(intRecCount, CInt(g.MPTradeLienMarginAmount) - 1)
                            mstrMarginPositionStream(g.MPEquitySales) = objRecHelper.getField(intRecCount, CInt(g.MPEquitySales) - 1)
                            mstrMarginPositionStream(g.MPDerivativesSales) = objRecHelper.getField(intRecCount, CInt(g.MPDerivativesSales) - 1)
                            mstrMarginPositionStream(g.MPCreatedBy) = objRecHelper.getField(intRecCount, CInt(g.MPCreatedBy) - 1)
                            mstrMarginPositionStream(g.MPCreatedByLogin) = objRecHelper.getField(intRecCount, CInt(g.MPCreatedByLogin) - 1)
                            mstrMarginPositionStream(g.MPCreatedAt) = objRecHelper.getField(intRecCount, CInt(g.MPCreatedAt) - 1)
                            mstrMarginPositionStream(g.MPLastUpdatedBy) = objRecHelper.getField(intRecCount, CInt(g.MPLastUpdatedBy) - 1)
                            mstrMarginPositionStream(g.MPLastUpdatedByLogin) = objRecHelper.getField(intRecCount, CInt(g.MPLastUpdatedByLogin) - 1)
                            mstrMarginPositionStream(g.MPLastUpdatedAt) = objRecHelper.getField(intRecCount, CInt(g.MPLastUpdatedAt) - 1)
                            mstrMarginPositionStream(g.MPFIELD1) = objRecHelper.getField(intRecCount, CInt(g.MPFIELD1) - 1)
                            mstrMarginPositionStream(g.MPFIELD2) = objRecHelper.getField(intRecCount, CInt(g.MPFIELD2) - 1)
                            mstrMarginPositionStream(g.MPFIELD3) = objRecHelper.getField(intRecCount, CInt(g.MPFIELD3) - 1)
                            mstrMarginPositionStream(g.MPFIELD4) = objRecHelper.getField(intRecCount, CInt(g.MPFIELD4) - 1)
                            mstrMarginPositionStream(g.MPROWSTATE) = objRecHelper.getField(intRecCount, CInt(g.MPROWSTATE) - 1)
                            mstrMarginPositionStream(g.Identifier) = objRecHelper.getField(intRecCount, CInt(g.Identifier) - 1)

                            ' The admin slots are copied only when field 72 is non-blank; field 72
                            ' is the position of g.MPAdminLoginId after the shift. Otherwise both
                            ' slots get NA, which GetSQLString then stores as text.
                            If Not String.IsNullOrWhiteSpace(objRecHelper.getField(intRecCount, 72)) Then
                                mstrMarginPositionStream(g.MPAdminUSId) = objRecHelper.getField(intRecCount, CInt(g.MPAdminUSId) - 1)
                                mstrMarginPositionStream(g.MPAdminLoginId) = objRecHelper.getField(intRecCount, CInt(g.MPAdminLoginId) - 1)
                            Else
                                mstrMarginPositionStream(g.MPAdminUSId) = NA
                                mstrMarginPositionStream(g.MPAdminLoginId) = NA
                            End If
                            ' Each record overwrites the method's return value. An earlier failed
                            ' record is therefore not visible in the result if a later one
                            ' succeeds.
                            SetMarginPosition = Me.SetValues(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)
                        End If
                    Next
                Else
                    ' Single-message branch: only record 0 is used, and only when its field 1
                    ' (MPId in MarginPositionMessage) is non-blank. Fields are read by literal
                    ' positions from the MarginPositionMessage layout. For example, field 7 is
                    ' MPScId and field 6 the market id, the reverse of their order in g.
                    If Not String.IsNullOrWhiteSpace(objRecHelper.getField(0, 1)) Then
                        mstrMarginPositionStream = New String(NUMBER_OF_COLUMNS) {}
                        mstrMarginPositionStream(g.MPID) = objRecHelper.getField(0, 1)
                        mstrMarginPositionStream(g.MPSEQUENCEID) = objRecHelper.getField(0, 2)
                        mstrMarginPositionStream(g.MPEXID) = objRecHelper.getField(0, 3)
                        mstrMarginPositionStream(g.MPUSID) = objRecHelper.getField(0, 4)
                        mstrMarginPositionStream(g.MPUsBackOfficeId) = objRecHelper.getField(0, 5)
                        mstrMarginPositionStream(g.MPSCID) = objRecHelper.getField(0, 7)
                        mstrMarginPositionStream(g.MPMarketID) = objRecHelper.getField(0, 6)
                        mstrMarginPositionStream(g.MPCNID) = objRecHelper.getField(0, 8)
                        ' Instrument name comes from field 48, MPINSTNAME in the message layout.
                        mstrMarginPositionStream(g.MPInstrumentName) = objRecHelper.getField(0, 48)

                        ' The symbol comes from MPINSERTSYMBOL (field 56) when that is non-blank.
                        ' Otherwise the script is looked up by exchange id, token and market id,
                        ' and its Symbol is used. When no script is found the slot stays Nothing,
                        ' which GetSQLString reports on the console. CInt and CLng throw on
                        ' non-numeric ids, which ends the whole call through the outer catch.
                        If objRecHelper.getField(0, MarginPositionMessage.MPINSERTSYMBOL).Trim.Length > 0 Then
                            mstrMarginPositionStream(g.MPSymbol) = objRecHelper.getField(0, MarginPositionMessage.MPINSERTSYMBOL)
                        Else
                            '"If data is empty then pass token value"
                            Dim objScript = adminUtil.GetScript(CInt(mstrMarginPositionStream(g.MPEXID)), CLng(mstrMarginPositionStream(g.MPSCID)), CInt(mstrMarginPositionStream(g.MPMarketID)))
                            If objScript IsNot Nothing Then
                                mstrMarginPositionStream(g.MPSymbol) = objScript.Symbol
                            End If
                        End If
                        mstrMarginPositionStream(g.MPSeries) = objRecHelper.getField(0, 50)
                        ' Expiry date is read from field 55 (MPLONGEXPIRYDATE), not from
                        ' MPEXPIRYDATE at 51. Strike price and option type come from 52 and 53.
                        mstrMarginPositionStream(g.MPExpiryDate) = objRecHelper.getField(0, 55)
                        mstrMarginPositionStream(g.MPStrikePrice) = objRecHelper.getField(0, 52)
                        mstrMarginPositionStream(g.MPOptionType) = objRecHelper.getField(0, 53)

                        ' Buy and sell quantities and amounts are mapped pairwise. Message fields
                        ' 9 to 12 and 17 to 20 carry the trading-limit values, and 13 to 16 and 21
                        ' to 24 the deposit values, as laid out in MarginPositionMessage.
                        mstrMarginPositionStream(g.MPBuyOutstandingDepositQty) = objRecHelper.getField(0, 13)
                        mstrMarginPositionStream(g.MPBuyOutstandingTradlingLmtQty) = objRecHelper.getField(0, 9)
                        mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount) = objRecHelper.getField(0, 14)
                        mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt) = objRecHelper.getField(0, 10)
                        mstrMarginPositionStream(g.MPSellOutstandingDepositQty) = objRecHelper.getField(0, 15)
                        mstrMarginPositionStream(g.MPSellOutstandingTradingLmtQty) = objRecHelper.getField(0, 11)
                        mstrMarginPositionStream(g.MPSellOutstandingDepositAmount) = objRecHelper.getField(0, 16)
                        mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt) = objRecHelper.getField(0, 12)

                        mstrMarginPositionStream(g.MPBuyDepositQuantity) = objRecHelper.getField(0, 21)
                        mstrMarginPositionStream(g.MPBuyTradingLimitQuantity) = objRecHelper.getField(0, 17)
                        mstrMarginPositionStream(g.MPBuyDepositAmount) = objRecHelper.getField(0, 22)
                        mstrMarginPositionStream(g.MPBuyTradingLimitAmount) = objRecHelper.getField(0, 18)
                        mstrMarginPositionStream(g.MPSellDepositQuantity) = objRecHelper.getField(0, 23)
                        mstrMarginPositionStream(g.MPSellTradingLimitQuantity) = objRecHelper.getField(0, 19)
                        mstrMarginPositionStream(g.MPSellDepositAmount) = objRecHelper.getField(0, 24)
                        mstrMarginPositionStream(g.MPSellTradingLimitAmount) = objRecHelper.getField(0, 20)

                        ' Fields 25 to 33 carry profit or loss and the order and trade parts of
                        ' used deposit, trading limit, special margin and lien margin.
                        ' SetNullValues adds each order and trade pair into its total afterwards.
                        mstrMarginPositionStream(g.MPProfitLoss) = objRecHelper.getField(0, 33)

                        mstrMarginPositionStream(g.MPOrderUsedDeposit) = objRecHelper.getField(0, 29)
                        mstrMarginPositionStream(g.MPTradeUsedDeposit) = objRecHelper.getField(0, 30)
                        mstrMarginPositionStream(g.MPTradingLimitUsed) = objRecHelper.getField(0, 32)
                        mstrMarginPositionStream(g.MPOrderTradingLimitUsed) = objRecHelper.getField(0, 31)
                        mstrMarginPositionStream(g.MPTradeTradingLimitUsed) = objRecHelper.getField(0, 32)

                        mstrMarginPositionStream(g.MPOrderSpecialMarginAmount) = objRecHelper.getField(0, 25)
                        mstrMarginPositionStream(g.MPTradeSpecialMarginAmount) = objRecHelper.getField(0, 26)

                        mstrMarginPositionStream(g.MPOrderLienMarginAmount) = objRecHelper.getField(0, 27)
                        mstrMarginPositionStream(g.MPTradeLienMarginAmount) = objRecHelper.getField(0, 28)

                        mstrMarginPositionStream(g.MPEquitySales) = objRecHelper.getField(0, 34)
                        mstrMarginPositionStream(g.MPDerivativesSales) = objRecHelper.getField(0, 35)
                        mstrMarginPositionStream(g.MPCreatedBy) = objRecHelper.getField(0, 36)
                        mstrMarginPositionStream(g.MPCreatedByLogin) = objRecHelper.getField(0, 37)
                        mstrMarginPositionStream(g.MPCreatedAt) = objRecHelper.getField(0, 38)
                        mstrMarginPositionStream(g.MPLastUpdatedBy) = objRecHelper.getField(0, 39)
                        mstrMarginPositionStream(g.MPLastUpdatedByLogin) = objRecHelper.getField(0, 40)
                        mstrMarginPositionStream(g.MPLastUpdatedAt) = objRecHelper.getField(0, 41)
                        mstrMarginPositionStream(g.MPFIELD1) = objRecHelper.getField(0, 42)
                        mstrMarginPositionStream(g.MPFIELD2) = objRecHelper.getField(0, 43)
                        mstrMarginPositionStream(g.MPFIELD3) = objRecHelper.getField(0, 44)
                        mstrMarginPositionStream(g.MPFIELD4) = objRecHelper.getField(0, 45)
                        mstrMarginPositionStream(g.MPROWSTATE) = objRecHelper.getField(0, 46)
                        mstrMarginPositionStream(g.Identifier) = objRecHelper.getField(0, MarginPositionMessage.Identifier)

                        ' Admin id and login come from fields 58 and 59 when 58 is non-blank.
                        ' Otherwise the id is left empty and the login set to NA, whereas the
                        ' delta branch puts NA in both.
                        If Not String.IsNullOrWhiteSpace(objRecHelper.getField(0, 58)) Then
                            mstrMarginPositionStream(g.MPAdminUSId) = objRecHelper.getField(0, 58)
                            mstrMarginPositionStream(g.MPAdminLoginId) = objRecHelper.getField(0, 59)
                        Else
                            mstrMarginPositionStream(g.MPAdminUSId) = String.Empty
                            mstrMarginPositionStream(g.MPAdminLoginId) = NA
                        End If
                        ' SetNullValues must run after every amount slot is filled, because it
                        ' reads them with Long.Parse. A blank or non-integer amount throws, so the
                        ' record is not written and the call returns False.
                        SetNullValues()
                        SetMarginPosition = Me.SetValues(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)
                    End If


                End If

            Catch Exp As Exception
                ' The error is printed and kept for getErrorMessage. End SyncLock releases the
                ' lock on both the normal and the exception path.
                Console.WriteLine(Exp.Message)
                mstrErrorMessage = Exp.Message
                SetMarginPosition = False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Writes the working record as an update when a row with the same MPID exists and as an insert
    ''' otherwise. It then copies MPCNID into the current-market table for the record's exchange,
    ''' market and user. plngCount grows by one for each write query run. The result is False when
    ''' either stage throws, but a failure in the first stage does not skip the second.
    ''' </summary>
    Private Function SetValues(ByRef plngCount As Int64, ByVal pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjCommand As SqlCommand) As Boolean
        Dim mstrSQLSelect As String = String.Empty
        Dim mobjReader As SqlDataReader = Nothing
        Dim objCmdForInsert As SqlCommand = Nothing
        Dim blnReturn As Boolean = True
        Dim strColumnValues As String
        Try
            Try
                ' MPID is passed as a trimmed parameter. Only whether a row comes back matters;
                ' its contents are not read.
                mstrSQLSelect = SelectRecord & TABLE_MARGIN_POSITIONS & " WHERE " & MarginPositionBean.f_Id & "=@MPId"
                objCmdForInsert = pobjConnection.CreateCommand
                objCmdForInsert.CommandText = mstrSQLSelect
                objCmdForInsert.Parameters.AddWithValue("@MPId", mstrMarginPositionStream(g.MPID).Trim)
                mobjReader = objCmdForInsert.ExecuteReader
            Catch ExpRead As Exception
                ' A read error whose message contains LOCKED is retried once after 10
                ' milliseconds, reopening the connection if it has closed. For any other error the
                ' reader stays Nothing, so the Read call below throws and the outer catch sets the
                ' result to False.
                If UCase(ExpRead.Message).IndexOf("LOCKED") > -1 Then
                    Logger.WriteLog("Margin Position table is busy. Retrying the read.")
                    Thread.Sleep(10)
                    If pobjConnection.State = ConnectionState.Closed Then pobjConnection.Open()
                    mobjReader = objCmdForInsert.ExecuteReader
                    Logger.WriteLog("Margin Position table read after retry.")
                End If
            End Try
            ' The reader is closed before the next command runs on the same connection. A
            ' SqlConnection without multiple active result sets cannot run another command while a
            ' reader is open.
            If mobjReader.Read Then
                mobjReader.Close()
                strColumnValues = GetSQLString(False)
            Else
                mobjReader.Close()
                strColumnValues = GetSQLString(True)
            End If

            ' ExecuteInsertQuery receives either the update or the insert text, together with the
            ' caller's optional command.
            If strColumnValues <> String.Empty Then
                ExecuteInsertQuery(pobjConnection, strColumnValues, pobjCommand, False)
                plngCount = plngCount + 1
            Else
                ' DATABASE_NOT_OPEND is printed whenever no query could be built, whatever the
                ' cause. In that case plngCount stays unchanged.
                Console.WriteLine(DATABASE_NOT_OPEND)
            End If

        Catch Exp As Exception
            blnReturn = False
        Finally
            ' Cleanup disposes the lookup command and closes the reader whether or not the steps
            ' above succeeded.
            If objCmdForInsert IsNot Nothing Then
                objCmdForInsert.Dispose()
            End If

            If Not mobjReader Is Nothing Then
                If Not mobjReader.IsClosed Then
                    mobjReader.Close()
                End If
            End If
        End Try

        ' The current-market update runs only when MPCNID has text, and OpenTable for
        ' CurrentMarketByPrice is called first to make sure that table exists. Errors here are
        ' logged and make the result False. They do not undo the margin-position write already
        ' done.
        Try
            'Update Current_market_by price table with order depth information
            '
            If mstrMarginPositionStream(g.MPCNID).Trim.Length > 0 Then
                CurrentMarketByPrice.OpenTable(pobjConnection, plngUserIdForConnection)
                ' Sets the current-market margin-position column to the MPCNID value, with all
                ' values passed as parameters. The filter is exchange, market and user only, with
                ' no token. Every current-market row of that user on that exchange and market is
                ' therefore updated.
                strColumnValues = "Update " & TABLE_CURRENT_MARKET_PRICE & " Set  " & CurrentMarketBean.f_MarginPosition & Constants.EQUALTO & "@MarginPosition" & " where " & CurrentMarketBean.f_ExId & Constants.EQUALTO & "@ExId" & " AND " & CurrentMarketBean.f_MarketId & Constants.EQUALTO & "@MarketId" & " AND " & CurrentMarketBean.f_UsId & Constants.EQUALTO & "@UsId"
                objCmdForInsert = pobjConnection.CreateCommand
                objCmdForInsert.CommandText = strColumnValues
                objCmdForInsert.Parameters.AddWithValue("@MarginPosition", mstrMarginPositionStream(g.MPCNID))
                objCmdForInsert.Parameters.AddWithValue("@ExId", mstrMarginPositionStream(g.MPEXID))
                objCmdForInsert.Parameters.AddWithValue("@MarketId", mstrMarginPositionStream(g.MPMarketID))
                objCmdForInsert.Parameters.AddWithValue("@UsId", mstrMarginPositionStream(g.MPUSID))
                objCmdForInsert.ExecuteNonQuery()
            End If
        Catch Exp As Exception
            blnReturn = False
            Logger.WriteLog("Error while Updating Current Market Price for Margin Position. Error is : " + Exp.Message)

        End Try
        SetValues = blnReturn
    End Function

    ''' <summary>
    ''' Fills the summary amount slots from their parts. Every amount is treated as a whole number
    ''' read with Long.Parse, and the sums are written back as text. Segment codes 1, 2, 4 and 5 in
    ''' MPCNID add trading-limit amounts to deposit amounts; other codes use deposit amounts alone.
    ''' Order matters, because the turnover and net steps read the trade figures computed just
    ''' before them.
    ''' </summary>
    Private Sub SetNullValues()
        Dim idx As Integer
        ' CInt throws on a blank or non-numeric segment, which stops the single-message write
        ' before any query is built.
        idx = CInt(mstrMarginPositionStream(g.MPCNID))

        If idx = SEGMENT_EQUITY Or idx = SEGMENT_FUTURES Or idx = SEGMENT_COMMODITY_CASH Or idx = SEGMENT_COMMODITY_FUTURES Then

            ' Example: buy deposit 100, buy trading limit 50, sell deposit 30 and sell trading
            ' limit 20 give a trade turnover of 200.
            mstrMarginPositionStream(g.MPTradeTurnoverAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyTradingLimitAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellTradingLimitAmount))

            ' Turnover adds the four outstanding amounts to trade turnover. With outstanding buy
            ' deposit 10, buy limit 5, sell deposit 4 and sell limit 1, it is 200 + 20 = 220.
            mstrMarginPositionStream(g.MPTurnoverAmount) = Long.Parse(mstrMarginPositionStream(g.MPTradeTurnoverAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt)) + Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt))

            ' Trade net is buys minus sells, so the example gives 100 + 50 - 30 - 20 = 100. Trade
            ' gross is its absolute value, also 100.
            mstrMarginPositionStream(g.MPTradeNetAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyTradingLimitAmount) - mstrMarginPositionStream(g.MPSellDepositAmount) - mstrMarginPositionStream(g.MPSellTradingLimitAmount))
            mstrMarginPositionStream(g.MPTradeGrossAmount) = Math.Abs(Long.Parse(mstrMarginPositionStream(g.MPTradeNetAmount)))

            ' Net adds the outstanding buys and subtracts the outstanding sells: 100 + 10 + 5 - 4
            ' - 1 = 110, so gross is 110. A net of -40 would give a gross of 40.
            mstrMarginPositionStream(g.MPNetAmount) = Long.Parse(mstrMarginPositionStream(g.MPTradeNetAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt) - mstrMarginPositionStream(g.MPSellOutstandingDepositAmount) - mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt))

            mstrMarginPositionStream(g.MPGrossAmount) = Math.Abs(Long.Parse(mstrMarginPositionStream(g.MPNetAmount)))

            ' Outstanding and filled buy and sell amounts for the example: buy outstanding 15,
            ' sell outstanding 5, buy 150 and sell 50.
            mstrMarginPositionStream(g.MPBuyOutstandingAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingTradingLmtAmt))

            mstrMarginPositionStream(g.MPSellOutstandingAmount) = Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingTradingLmtAmt))

            mstrMarginPositionStream(g.MPBuyAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyTradingLimitAmount))

            mstrMarginPositionStream(g.MPSellAmount) = Long.Parse(mstrMarginPositionStream(g.MPSellDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellTradingLimitAmount))
        Else
            ' Other segments, such as options (3) and commodity options (6), use deposit amounts
            ' only. Buy deposit 100 and sell deposit 30 give a trade turnover of 130, a trade net
            ' of 70 and a trade gross of 70.
            mstrMarginPositionStream(g.MPTradeTurnoverAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellDepositAmount))

            ' With outstanding buy deposit 10 and sell deposit 4, turnover is 130 + 14 = 144. Net
            ' becomes 70 + 10 - 4 = 76.
            mstrMarginPositionStream(g.MPTurnoverAmount) = Long.Parse(mstrMarginPositionStream(g.MPTradeTurnoverAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingDepositAmount))

            mstrMarginPositionStream(g.MPTradeNetAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount) - mstrMarginPositionStream(g.MPSellDepositAmount))

            mstrMarginPositionStream(g.MPTradeGrossAmount) = Math.Abs(Long.Parse(mstrMarginPositionStream(g.MPTradeNetAmount)))

            mstrMarginPositionStream(g.MPNetAmount) = Long.Parse(mstrMarginPositionStream(g.MPTradeNetAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount) - mstrMarginPositionStream(g.MPSellOutstandingDepositAmount))

            mstrMarginPositionStream(g.MPGrossAmount) = Math.Abs(Long.Parse(mstrMarginPositionStream(g.MPNetAmount)))

            mstrMarginPositionStream(g.MPBuyOutstandingAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingDepositAmount))

            mstrMarginPositionStream(g.MPSellOutstandingAmount) = Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingDepositAmount))

            mstrMarginPositionStream(g.MPBuyAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyDepositAmount))

            mstrMarginPositionStream(g.MPSellAmount) = Long.Parse(mstrMarginPositionStream(g.MPSellDepositAmount))
        End If
        ' Totals apply to every segment and are filled plus outstanding. The first example gives
        ' total buy 150 + 15 = 165 and total sell 50 + 5 = 55.
        mstrMarginPositionStream(g.MPTotalBuyAmount) = Long.Parse(mstrMarginPositionStream(g.MPBuyAmount)) + Long.Parse(mstrMarginPositionStream(g.MPBuyOutstandingAmount))
        mstrMarginPositionStream(g.MPTotalSellAmount) = Long.Parse(mstrMarginPositionStream(g.MPSellAmount)) + Long.Parse(mstrMarginPositionStream(g.MPSellOutstandingAmount))
        ' MarginPositionMessage has no net quantity or notional loss field, so both slots are set
        ' to the FIRSTDELTAROWID constant.
        mstrMarginPositionStream(g.MPNetQuantity) = FIRSTDELTAROWID
        mstrMarginPositionStream(g.MPNotionalLoss) = FIRSTDELTAROWID

        ' Used deposit, trading limit used, special margin and lien margin are each order plus
        ' trade. This replaces any value set earlier, such as the TradingLimitUsed slot filled
        ' from message field 32.
        mstrMarginPositionStream(g.MPUsedDeposit) = Long.Parse(mstrMarginPositionStream(g.MPOrderUsedDeposit)) + Long.Parse(mstrMarginPositionStream(g.MPTradeUsedDeposit))
        mstrMarginPositionStream(g.MPTradingLimitUsed) = Long.Parse(mstrMarginPositionStream(g.MPOrderTradingLimitUsed)) + Long.Parse(mstrMarginPositionStream(g.MPTradeTradingLimitUsed))
        mstrMarginPositionStream(g.MPSpecialMarginAmount) = Long.Parse(mstrMarginPositionStream(g.MPOrderSpecialMarginAmount)) + Long.Parse(mstrMarginPositionStream(g.MPTradeSpecialMarginAmount))
        mstrMarginPositionStream(g.MPLienMarginAmount) = Long.Parse(mstrMarginPositionStream(g.MPOrderLienMarginAmount)) + Long.Parse(mstrMarginPositionStream(g.MPTradeLienMarginAmount))
    End Sub
    ''' <summary>
    ''' Returns every sequence id in the table as one comma-separated string; for example, rows 5, 9
    ''' and 12 give "5,9,12". An empty table gives an empty string. Values that fail conversion are
    ''' skipped. A query error shows a message dialog and returns an empty string, because the
    ''' result is only assigned after the loop.
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim objCmd As SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim lstrBuffer As New System.Text.StringBuilder
        Dim strList As String = String.Empty
        Try
            objCmd = pobjConnection.CreateCommand
            objCmd.CommandText = "SELECT " & MarginPositionBean.f_SequenceId & " FROM " & TABLE_MARGIN_POSITIONS
            objReader = objCmd.ExecuteReader
            While objReader.Read
                Try
                    lstrBuffer.Append(CStr(objReader.GetValue(0))).Append(Constants.COMMA)
                Catch Exp As Exception
                End Try
            End While
            If lstrBuffer.Length > 0 Then
                ' Cuts off the trailing comma added after the last id.
                strList = lstrBuffer.ToString.Substring(0, lstrBuffer.Length - 1)
            End If
        Catch Exp As Exception
            MyMessage.Show("Error while gettings list of keys from Margin Position. Error message is : " & Exp.Message, String.Empty, PRODUCT_ID, CustomDialogIcons.iError)
            Return strList

        Finally
            If Not objCmd Is Nothing Then
                objCmd = Nothing
            End If
            If Not objReader Is Nothing Then
                If Not objReader.IsClosed Then
                    objReader.Close()
                End If
                objReader = Nothing
            End If
        End Try
        Return strList

    End Function
    ''' <summary>
    ''' Runs the query built from the shared SelectCommand, FromCommand and WhereCommand pieces
    ''' around the sequence-id column and table name. The scalar it returns is given back as a Long.
    ''' A DBNull result or any query error yields 0. A Nothing result becomes an empty string
    ''' through CStr, and Long.Parse then rejects it after the Try, so the exception reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Dim lstrQuery As New System.Text.StringBuilder
        Dim lobjCommand As SqlCommand = Nothing
        Dim lstrGetMaxId As String
        Try
            lstrQuery _
            .Append(SelectCommand) _
                .Append(MarginPositionBean.f_SequenceId) _
            .Append(FromCommand) _
                .Append(TABLE_MARGIN_POSITIONS) _
            .Append(WhereCommand)
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrQuery.ToString
            Dim objRes As Object = lobjCommand.ExecuteScalar
            If objRes Is DBNull.Value Then
                ' Assigning 0 stores the text "0", which Long.Parse at the end turns back into 0.
                lstrGetMaxId = 0
            Else
                lstrGetMaxId = CStr(objRes)
            End If

        Catch Exp As Exception
            Logger.WriteLog("Error while getting Max Id for Margin Position. Error is : " + Exp.Message)
            lstrGetMaxId = 0
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
        Return Long.Parse(lstrGetMaxId)
    End Function

    ''' <summary>
    ''' Same scalar query as GetMAXId, but on its own connection, opened for the named database,
    ''' user and application path and closed in Finally. No caller connection is needed. DBNull and
    ''' Nothing results give 0, as does any error. That includes a failed open that leaves the
    ''' connection Nothing, since CreateCommand then throws into the catch.
    ''' </summary>
    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        Dim lstrQuery As New System.Text.StringBuilder
        Dim objConnection As SqlConnection = Nothing
        Dim lobjCommand As SqlCommand = Nothing
        Dim lstrGetMaxId As String
        Try
            OpenUserSpecificDatabase(objConnection, plngusid, pstrdbname, pstrApppath, String.Empty)
            lstrQuery _
            .Append(SelectCommand) _
                .Append(MarginPositionBean.f_SequenceId) _
            .Append(FromCommand) _
                .Append(TABLE_MARGIN_POSITIONS) _
            .Append(WhereCommand)
            lobjCommand = objConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrQuery.ToString

            ' Opens the connection here if OpenUserSpecificDatabase left it closed.
            If objConnection.State <> ConnectionState.Open Then objConnection.Open()

            Dim objRes As Object = lobjCommand.ExecuteScalar
            If objRes Is DBNull.Value OrElse objRes Is Nothing Then
                lstrGetMaxId = 0
            Else
                lstrGetMaxId = CStr(objRes)
            End If

        Catch Exp As Exception
            Logger.WriteLog("Error while getting Max Id for Margin Position. Error is : " + Exp.Message)
            lstrGetMaxId = 0
        Finally
            If (objConnection IsNot Nothing) Then
                objConnection.Close()
            End If
            If (lobjCommand IsNot Nothing) Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
        Return Long.Parse(lstrGetMaxId)

    End Function

    ''' <summary>
    ''' Reads the sequence id of the record last placed in the working array. It returns 0 when no
    ''' record has been loaded, when the array is shorter than NUMBER_OF_COLUMNS or when the slot is
    ''' blank. Long.Parse throws for non-integer text.
    ''' </summary>
    Public ReadOnly Property MPSequenceId() As Long
        Get
            If mstrMarginPositionStream IsNot Nothing Then
                If mstrMarginPositionStream.Length >= NUMBER_OF_COLUMNS AndAlso mstrMarginPositionStream(g.MPSEQUENCEID) IsNot Nothing Then
                    If mstrMarginPositionStream(g.MPSEQUENCEID).Trim.Length > 0 Then
                        Return Long.Parse(mstrMarginPositionStream(g.MPSEQUENCEID))
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Delta download with no exclusion list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Int64) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, String.Empty, plngCount)
    End Function
    ''' <summary>
    ''' Pulls margin positions from the server page by page and stores each page through
    ''' SetMarginPosition. Each request carries start and end sequence ids, the batch size and an
    ''' exclusion filter. After a full page, the start moves to the sequence id of the last row
    ''' placed in the working array, so the next page continues from there. The result is True only
    ''' when the last page fetched was a delta page. Errors are logged and kept for getErrorMessage.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Int64) As Boolean
        Dim strInputs(5) As String
        Dim strValues(5) As String
        Dim strOutput As String
        Dim objRecordHelper As RecordHelper
        Dim blnDone As Boolean = False
        Dim blnStop As Boolean = False
        ' Retry budget. Each exception while fetching or storing a page uses one retry. The budget
        ' is refilled as soon as a response has been split into records, so only consecutive
        ' failures count.
        Dim intBadCounter As Integer = ModuleExchange.iNumberOfRetries
        mstrErrorMessage = Nothing

        Try
            ' Inputs 0 and 1 name the start and end sequence-id parameters, input 2 the batch-size
            ' parameter and input 3 the exclusion filter. strValues holds their values at the same
            ' indexes.
            strInputs(0) = MarginPositionBean.f_SequenceId
            strInputs(1) = COLON & MarginPositionBean.f_SequenceId
            strInputs(2) = PARAMDELTABATCHSIZE
            strInputs(3) = PREVIOUSFILTER & MarginPositionBean.f_SequenceId

            strValues(0) = pstrStartMarginPositionIndex
            strValues(1) = pstrLastMarginPositionIndex
            strValues(2) = ModuleExchange.iDeltaBatchSize
            strValues(3) = pstrExcludeList

            While blnStop = False

                Try
                    strOutput = pobjGetDataForStocks.GetDataFromServer(Constants.RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, strInputs, strValues, False, Nothing)

                    objRecordHelper = New RecordHelper(strOutput)

                    intBadCounter = ModuleExchange.iNumberOfRetries

                    ' Only a response whose first field is FIRSTDELTAROWID is stored, and
                    ' SetMarginPosition strips that header row when it is followed by
                    ' COLUMNSEPARATOR. Any other response, such as an error text, ends the loop
                    ' with a False result.
                    If objRecordHelper.getField(0, 0).Equals(FIRSTDELTAROWID) Then
                        SetMarginPosition(pobjConnection, plngUserId, strOutput, plngCount)
                        blnDone = True
                        ' Paging stops when the batch size is 0, when the header count in field 2
                        ' is below the batch size, or when the retry budget is 0. The budget was
                        ' just refilled, so it can be 0 here only if iNumberOfRetries is 0.
                        ' Example: with a batch size of 500, a count of 500 fetches another page
                        ' and a count of 120 stops. Because Or is used, Integer.Parse runs even
                        ' when the batch size is 0.
                        If ModuleExchange.iDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < ModuleExchange.iDeltaBatchSize Or intBadCounter = 0 Then
                            blnStop = True
                        Else
                            ' The next page starts at the sequence id left in the working array by
                            ' the last row SetMarginPosition stored.
                            strValues(0) = mstrMarginPositionStream(g.MPSEQUENCEID)
                        End If
                    Else
                        blnDone = False
                        blnStop = True
                    End If

                Catch Exp As Exception
                    ' A failure uses one retry and the same request is sent again. After
                    ' iNumberOfRetries consecutive failures the loop stops, and blnDone keeps the
                    ' value from the previous page.
                    intBadCounter = intBadCounter - 1
                    If intBadCounter <= 0 Then
                        blnStop = True
                    End If
                End Try
            End While
        Catch Exp As Exception
            Logger.WriteLog("Error while doing delta download of Margin Positions. Error is : " + Exp.Message)
            mstrErrorMessage = Exp.Message
        End Try

        Return blnDone
    End Function


    ''' <summary>
    ''' Writes each queued stream from a VB Collection, whose items are numbered from 1. And is used
    ''' rather than AndAlso, so every item is written even after one fails. The result is True only
    ''' if all succeeded. The queue is emptied afterwards even when some writes failed.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjMarginPositionCache As Microsoft.VisualBasic.Collection) As Boolean
        Dim i As Integer
        Dim lstrQualifier As String
        Dim blnReturn As Boolean = True

        For i = 1 To pobjMarginPositionCache.Count()
            lstrQualifier = CType(pobjMarginPositionCache.Item(i), String)
            blnReturn = blnReturn And SetMarginPosition(pobjConnection, plngUserIdForConnection, lstrQualifier)
        Next

        ' The caller's queue is replaced through the ByRef parameter rather than cleared. Other
        ' references to the old collection still see its items.
        pobjMarginPositionCache = New Microsoft.VisualBasic.Collection

        Return blnReturn

    End Function

    ''' <summary>
    ''' Returns every row matching the where clause as a 74-element string array. Slot 0 is left
    ''' empty, and slot i holds table column i - 1 by ordinal, converted with GetStringValue. The
    ''' clause is appended as text after WhereCommand, so it must be a complete condition. An empty
    ''' result gives an empty list. Any query error is logged and returns Nothing, so callers need
    ''' to test for Nothing.
    ''' </summary>
    Public Shared Function GetMarginPositions(ByRef pobjConnection As SqlConnection, ByVal pstrWhereClause As String) As ArrayList
        Dim lobjReader As SqlDataReader = Nothing
        Dim lobjCommand As SqlCommand
        Dim lobjPosition As ArrayList = New ArrayList

        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = SelectRecord & TABLE_MARGIN_POSITIONS & WhereCommand & pstrWhereClause

            lobjReader = lobjCommand.ExecuteReader
            Dim intIndex As Integer

            Do While lobjReader.Read
                ' A new array is needed for each row because ArrayList.Add stores the reference.
                ' Reusing one array would make every entry show the last row.
                Dim lobjData(NUMBER_OF_COLUMNS) As String

                ' Ordinals 0 to 72 are read, so the table needs at least 73 columns. Slot
                ' positions follow the physical column order fixed when the table was created.
                For intIndex = 1 To NUMBER_OF_COLUMNS
                    lobjData(intIndex) = GetStringValue(Convert.ToString(lobjReader.GetValue(intIndex - 1)))
                Next

                Try
                    lobjPosition.Add(lobjData)
                Catch Exp As Exception
                    Logger.WriteLog("Error at GetMarginPositions with msg: " & Exp.Message)
                End Try
            Loop
            Return lobjPosition

        Catch Exp As Exception
            Logger.WriteLog("Error at GetMarginPositions with msg: " & Exp.Message)
            Return Nothing
        Finally
            If lobjReader IsNot Nothing AndAlso lobjReader.IsClosed = False Then
                lobjReader.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Reports whether any row has a positive buy or sell deposit quantity or trading-limit
    ''' quantity. ExecuteScalar returns the first column of the first matching row, or Nothing when
    ''' no row matches. A match whose first column is NULL therefore counts as no match. Errors are
    ''' logged and return False, which looks the same as having no open position.
    ''' </summary>
    Public Shared Function AreThereOpenPosition(ByRef pobjConnection As SqlConnection) As Boolean
        Dim lobjCommand As SqlCommand = Nothing
        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT TOP 1 * FROM TRN_MarginPosition WHERE (MPBuyDepositQuantity > 0) OR (MPSellDepositQuantity > 0) OR (MPBuyTradingLimitQuantity > 0) OR (MPSellTradingLimitQuantity > 0)"
            Dim objRes As Object = lobjCommand.ExecuteScalar
            If objRes Is DBNull.Value OrElse objRes Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch Exp As Exception
            Logger.WriteLog("Error in  AreThereOpenPosition. Error Message :" & Exp.Message)
            Return False
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
                lobjCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the lookup key from a g-indexed array: user, token (the MPSCID slot), exchange and
    ''' market, joined by KEY_SEPERATOR. The overload below builds the same order. For example, user
    ''' 12, token 3045, exchange 1 and market 2 give those four values in that order, separated by
    ''' the separator.
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrMPValues() As String) As String
        Return pstrMPValues(g.MPUSID) & KEY_SEPERATOR & pstrMPValues(g.MPSCID) & KEY_SEPERATOR & pstrMPValues(g.MPEXID) & KEY_SEPERATOR & pstrMPValues(g.MPMarketID)
    End Function

    ''' <summary>
    ''' Builds the same key from separate values, with the numbers turned into text by string
    ''' concatenation. The key equals the array form only when the array slots hold the same text,
    ''' without padding or leading zeros.
    ''' </summary>
    Public Shared Function GetKey(ByVal plngUsId As Long, ByVal pstrToken As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String

        Try
            Return plngUsId & KEY_SEPERATOR & pstrToken & KEY_SEPERATOR & pintExchangeId & KEY_SEPERATOR & pintMarketId
        Catch Exp As Exception
            Return String.Empty
        End Try


    End Function

    ''' <summary>
    ''' Returns the message kept from the latest failed SetMarginPosition or PerformDeltaDownload
    ''' call. It is Nothing when the latest call raised no exception.
    ''' </summary>
    Public Function getErrorMessage() As String
        getErrorMessage = mstrErrorMessage
    End Function

End Class
End Namespace
