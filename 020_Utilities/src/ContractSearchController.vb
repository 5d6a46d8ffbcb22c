' Builds SQLite statements that gather contract rows from up to nine exchange master tables into
' three combined tables, optimizetreenmce, optimizetreeeq and optimizetreeroot, and runs each
' statement on the masters connection. Each builder checks every source table with
' LocalDbUtility.DoesTableExist and appends a fragment only for tables that exist. A local
' processSQL flag tells each builder whether a joining fragment must come before the next table's
' part. The finished text is trimmed, uppercased and executed as one command, but only when
' UtilitiesHelper.UtilityScript.MastersConnection is already open; any error is logged and not
' rethrown. The three builders share no fields, and each writes to its own target table.
Imports System.Text
Imports Finisar.SQLite
Imports Infrastructure
Imports Constants
Imports Constants.General
''' <summary>
''' Marked Serializable although the class declares no instance fields; everything its methods use
''' lives in shared helpers and in locals.
''' </summary>
<Serializable()> _
Public Class ContractSearchController

    Public Sub New()

        ' Looks for the SQLite library under the application's startup folder; neither outcome
        ' sets any state on the instance.
        If System.IO.File.Exists(Application.StartupPath + "/SQLite/SQLite.NET.dll") = True Then
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Creates optimizetreenmce with an explicit 22-column layout and fills it with one INSERT INTO
    ''' ... SELECT * per existing source table. The insert names no columns, so each source table
    ''' must yield 22 columns in this same order. Example with TABLE_CONTRACTS and
    ''' TABLE_BSECONTRACTS present: CREATE TABLE (columns);INSERT ... FROM contracts;CREATE TABLE IF
    ''' NOT EXISTS (columns);INSERT ... FROM BSE contracts. The second CREATE does nothing because
    ''' the table already exists by then.
    ''' </summary>
    Private Sub OptimizeTreeNodesForNMCE()

        Dim apCmd As SQLiteCommand
        Dim sb As New StringBuilder
        ' Stays False until the first existing source table has written its column list. After
        ' that, each later block opens its own CREATE TABLE IF NOT EXISTS clause instead of
        ' continuing the opening one.
        Dim processSQL As Boolean = False

        ' Appended before any table check, so whichever source table exists first supplies the
        ' column list right after this parenthesis. If none of the tables exists, the command text
        ' holds only this opening clause.
        sb.Append("CREATE TABLE ""optimizetreenmce"" (")


        If LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(",")
            End If
            processSQL = True
            ' ExpiryDate, StrikePrice, OptionType and Series are declared with no type. SQLite
            ' accepts this and keeps whatever storage class the copied values have.
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            ' The DEFAULT pair on ExchangeSegment and MarketType fills only rows that are inserted
            ' without those columns. The INSERT ... SELECT * below supplies every column, so
            ' copied rows keep their source values.
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_NSE_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            ' An INSERT with no column list maps source columns to the 22 declared ones by
            ' position, not by name.
            sb.Append(MKT_DERIVATIVE_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_CONTRACTS)
        End If


        ' ZALVITRO equity-derivative contracts. The exchange and market pair is EX_ZALVITRO_VALUE with
        ' MKT_DERIVATIVE_VALUE.
        If LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                ' IF NOT EXISTS turns this clause into a no-op once an earlier block has created
                ' the table. As a result, only the first existing table's DEFAULT pair is stored,
                ' and later blocks count only for their INSERT.
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            ' Set after the check above so that every following block knows the table clause has
            ' already been opened.
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            ' Only takes effect when TABLE_CONTRACTS is absent, because otherwise the first block
            ' already fixed the column defaults.
            sb.Append(EX_ZALVITRO_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_DERIVATIVE_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECONTRACTS)
        End If

        ' ZALVITRO currency contracts. The pair is EX_ZALVITRO_VALUE with MKT_CURRENCY_VALUE.
        If LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_ZALVITRO_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_CURRENCY_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
        End If

        ' The commodity sources (GBOT, MCX, NCDEX, NMCE) all default MarketType to
        ' MKT_COMMODITIES_VALUE. They differ only in the ExchangeSegment default and the source
        ' table; GBOT is paired with EX_DGCX_VALUE.
        If LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_DGCX_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_COMMODITIES_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_GBOTCONTRACTS)
        End If


        If LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_MCX_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_COMMODITIES_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCONTRACTS)
        End If


        ' Shares EX_MCX_VALUE with the MCX block above but defaults MarketType to
        ' MKT_CURRENCY_VALUE.
        If LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_MCX_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_CURRENCY_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_NCDEX_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_COMMODITIES_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NCDEXCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            processSQL = True
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_NMCE_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_COMMODITIES_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NMCECONTRACTS)
        End If


        ' This is the last block, so nothing after it reads processSQL.
        If LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(";CREATE TABLE IF NOT EXISTS ""optimizetreenmce"" (")
            End If
            sb.Append("""ID"" integer ")
            sb.Append(",""InstrumentName"" nvarchar(30)")
            sb.Append(",""ExpiryDate"" ")
            sb.Append(",""StrikePrice"" ")
            sb.Append(",""OptionType"" ")
            sb.Append(",""Series"" ")
            sb.Append(",""TreeRoot"" nvarchar(375)")
            sb.Append(",""TreeInstrument"" nvarchar(375)")
            sb.Append(",""TreeSymbol"" nvarchar(375)")
            sb.Append(",""TreeExpiry"" nvarchar(375)")
            sb.Append(",""TreeStrikePrice"" nvarchar(375)")
            sb.Append(",""TreeOptionType "" nvarchar(375)")
            sb.Append(",""TreeCategory"" nvarchar(375)")
            sb.Append(",""BroadCast"" nvarchar(3),""BuyCall"" nvarchar(3),""BuyPut"" nvarchar(3),""SellCall"" nvarchar(3),""SellPut"" nvarchar(3),""MultiplyFaceValue"" nvarchar(5),""ExchangeSegment"" nvarchar(48) DEFAULT '")
            sb.Append(EX_NSE_VALUE & "',""MarketType"" nvarchar(13) DEFAULT '")
            sb.Append(MKT_CURRENCY_VALUE & "',""Tree"" nvarchar(16));INSERT INTO optimizetreenmce ")
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
        End If

        Try
            ' Runs only on a connection that is already open. If the connection is closed or
            ' broken, the statement is skipped and nothing is logged.
            If UtilitiesHelper.UtilityScript.MastersConnection.State = System.Data.ConnectionState.Open Then
                apCmd = UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand()
                ' Trim removes surrounding spaces. ToUpper uppercases the whole text, including
                ' the quoted DEFAULT constants, so defaults are stored in upper case.
                apCmd.CommandText = (sb.ToString.Trim.ToUpper)
                apCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' Only the message is logged and the exception is not rethrown, so callers cannot tell
            ' whether the table was built.
            Infrastructure.Logger.WriteLog("Error while searching for contracts in local db : " + ex.Message)
        Finally
            ' apCmd starts as Nothing, the default for an unassigned local reference. This check
            ' therefore also covers the paths where the connection was not open or CreateCommand
            ' threw.
            If apCmd IsNot Nothing Then apCmd.Dispose()
            apCmd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Builds one CREATE TABLE optimizetreeeq AS statement whose body is a UNION of SELECT * over
    ''' each existing source table, each filtered to its own ExchangeSegment and MarketType pair.
    ''' UNION drops duplicate rows, and every branch must return the same number of columns. The
    ''' first existing table gives the new table its column names. Example with TABLE_CONTRACTS and
    ''' TABLE_MCXCONTRACTS: SELECT * FROM contracts WHERE ExchangeSegment = EX_NSE_VALUE AND
    ''' MarketType = MKT_DERIVATIVE_VALUE union SELECT * FROM MCX contracts WHERE ExchangeSegment =
    ''' EX_MCX_VALUE AND MarketType = MKT_COMMODITIES_VALUE.
    ''' </summary>
    Private Sub OptimizeTreeNodesForEQD()

        Dim apCmd As SQLiteCommand
        Dim sb As New StringBuilder
        ' Becomes True after the first SELECT is written, so " union " goes only between SELECTs
        ' and never right after AS.
        Dim processSQL As Boolean = False

        ' This is a plain CREATE TABLE, so if optimizetreeeq already exists the statement fails
        ' and the Catch logs it. If no source table exists, the text ends at AS.
        sb.Append("CREATE TABLE ""optimizetreeeq"" AS ")

        If LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_CONTRACTS)
            ' The filter keeps only rows whose ExchangeSegment and MarketType equal this table's
            ' pair. The constants are pasted between single quotes as literals.
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_NSE_VALUE & "' AND MarketType='")
            sb.Append(MKT_DERIVATIVE_VALUE & "'")
        End If


        If LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_ZALVITRO_VALUE & "' AND MarketType='")
            sb.Append(MKT_DERIVATIVE_VALUE & "'")
        End If

        ' GBOT rows are kept when they match EX_DGCX_VALUE with MKT_COMMODITIES_VALUE.
        If LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_GBOTCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_DGCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If


        If LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_MCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NCDEXCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_NCDEX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NMCECONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_NMCE_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        ' Here the currency tables follow the commodity ones, unlike in OptimizeTreeNodesForNMCE.
        ' Order only decides which table names the columns when the earlier tables are absent.
        If LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_NSE_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_ZALVITRO_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        ' Same exchange as the MCX commodity branch but filtered to MKT_CURRENCY_VALUE, so the two
        ' branches select different rows.
        If LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment")
            sb.Append(" = '")
            sb.Append(EX_MCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        Try
            If UtilitiesHelper.UtilityScript.MastersConnection.State = System.Data.ConnectionState.Open Then
                apCmd = UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand()
                ' Uppercasing also turns the WHERE literals into upper case. SQLite's = on text is
                ' case-sensitive by default, so only rows whose stored ExchangeSegment and
                ' MarketType are in upper case match.
                apCmd.CommandText = (sb.ToString.Trim.ToUpper)
                apCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while searching for contracts in local db : " + ex.Message)
        Finally
            If apCmd IsNot Nothing Then apCmd.Dispose()
            apCmd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same nine sources, filters and order as OptimizeTreeNodesForEQD, written to
    ''' optimizetreeroot. Given the same master data, both builders therefore produce the same row
    ''' set.
    ''' </summary>
    Private Sub OptimizeTreeNodesForROOT()

        Dim apCmd As SQLiteCommand
        Dim sb As New StringBuilder
        Dim processSQL As Boolean = False

        ' Like the EQ builder, this fails and is logged if optimizetreeroot already exists.
        sb.Append("CREATE TABLE ""optimizetreeroot"" AS ")

        ' The first existing table's SELECT follows AS directly; every later one is preceded by "
        ' union ".
        If LocalDbUtility.DoesTableExist(TABLE_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_NSE_VALUE & "' AND MarketType='")
            sb.Append(MKT_DERIVATIVE_VALUE & "'")
        End If


        If LocalDbUtility.DoesTableExist(TABLE_BSECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_ZALVITRO_VALUE & "' AND MarketType='")
            sb.Append(MKT_DERIVATIVE_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_GBOTCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_GBOTCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_DGCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If


        If LocalDbUtility.DoesTableExist(TABLE_MCXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_MCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NCDEXCONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NCDEXCONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_NCDEX_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_NMCECONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NMCECONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_NMCE_VALUE & "' AND MarketType='")
            sb.Append(MKT_COMMODITIES_VALUE & "'")
        End If

        ' The NSE currency branch reuses EX_NSE_VALUE from the first branch and differs only by
        ' MKT_CURRENCY_VALUE and the source table.
        If LocalDbUtility.DoesTableExist(TABLE_NSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_NSE_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_BSECURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_ZALVITRO_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        If LocalDbUtility.DoesTableExist(TABLE_MCXCURRENCY_CONTRACTS, UtilitiesHelper.UtilityScript.MastersConnection) = True Then
            If processSQL = True Then
                sb.Append(" union ")
            End If
            processSQL = True
            sb.Append(" SELECT * FROM ")
            sb.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
            sb.Append(" WHERE ")
            sb.Append(" ExchangeSegment = '")
            sb.Append(EX_MCX_VALUE & "' AND MarketType='")
            sb.Append(MKT_CURRENCY_VALUE & "'")
        End If

        Try
            ' Applies the same open-connection guard, uppercasing and log-and-continue handling as
            ' the other two builders.
            If UtilitiesHelper.UtilityScript.MastersConnection.State = System.Data.ConnectionState.Open Then
                apCmd = UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand()
                apCmd.CommandText = (sb.ToString.Trim.ToUpper)
                apCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while searching for contracts in local db : " + ex.Message)
        Finally
            If apCmd IsNot Nothing Then apCmd.Dispose()
            apCmd = Nothing
        End Try

    End Sub

End Class
