' Part of a multi-leg market-watch form. It builds and sends the add-row message for new rows:
' Paint pairs per-leg headings from GetMWColumnHeading with values from GetColumnValue, then hands
' a successful reply to CreateSendString. Most lookups split the current row key on "^" and go
' through GetValue and the cached GetCurrentScrip. The market-depth flow runs OnMarketDepth, then
' OpenMarketDepth, then SearchScripts, and opens a TemporaryMW. Placeholder legs share
' mlngTotalLegs: UpdateMinIDInVariable pulls it down to the lowest negative token already in the
' grid, and each placeholder leg pre-decrements it, so new IDs fall below existing ones.
Option Strict Off

Imports GUI
Imports MultiLegMW
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Constants
Imports KeyMaps
Imports Search
Imports System.Configuration
Imports SearchControl
Imports CommonDialog
Imports Finisar.SQLite
Imports System.Speech.Synthesis
Imports UserConfiguration
Imports Infrastructure
Imports Constants.General
Imports ContractSelector.SearchConstants

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Variables Declarations"
    ''' <summary>
    ''' Window number written as the first value of every leg in GetColumnValue.
    ''' </summary>
    Private mlngWindowId As Long
    Private mstrWindowNo As String
    Private mMwHelper As MarketWatchHelper
    ''' <summary>
    ''' When set, Paint builds its message through CreateSendString instead of the column/value
    ''' lists, the same as for admin users.
    ''' </summary>
    Private mblnIsZALVITRODirectAlreadySelected As Boolean
    ''' <summary>
    ''' Running minimum of negative placeholder IDs; GetColumnValue decrements it before each use
    ''' and UpdateMinIDInVariable lowers it from the grid.
    ''' </summary>
    Private mlngTotalLegs As Long
    ''' <summary>
    ''' Key for which mobjCurrentScrip was last resolved; GetCurrentScrip looks the scrip up again
    ''' only when the grid key differs.
    ''' </summary>
    Private mstrCurrentKey As String
    Private mobjCurrentScrip As IScript
    ''' <summary>
    ''' Depth window most recently opened by OpenMarketDepth.
    ''' </summary>
    Private mMw As TemporaryMW
    Private SearchScriptsArgs As Search.SearchEventArgs
    ''' <summary>
    ''' Result of the last SearchScripts call, reused by OpenMarketDepth to build SearchScriptsArgs.
    ''' </summary>
    Private SearchScrips As ScriptCollection
#End Region

    ''' <summary>
    ''' Returns True only when a message was built and its reply carries SUCCESS_FLAG in field
    ''' (0,0). IsFirstRow=True adds placeholder legs with negative IDs instead of the searched
    ''' scrip.
    ''' </summary>
    Private Function Paint(Optional ByVal IsFirstRow As Boolean = False) As Boolean
        Try
            Dim blnIsFirstRow As Boolean = False
            Dim intCount As Integer = 0
            Dim ALcolAttributes As New ArrayList
            Dim ALcolAttributeValue As New ArrayList
            Dim sMsg As String = String.Empty

            ' The duplicate check applies only to single-leg windows with a real scrip. In that
            ' case the existing row is selected instead of adding a second copy.
            If Not IsFirstRow AndAlso CDbl(mMwHelper.MaxLegs) = 1 Then
                If mobjSearchedScript IsNot Nothing AndAlso mMwHelper.MW_Datahash.Contains(mobjSearchedScript.Id & KEY_SEPARATOR & mobjSearchedScript.ExchangeId & KEY_SEPARATOR & mobjSearchedScript.MarketId) Then
                    MessageBox.Show(Constants.General.SCRIP_ALREADY_SELECTED1 & mobjSearchedScript.Symbol & Constants.General.SCRIP_ALREADY_SELECTED2 & gobjExchangeHelper.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & Constants.General.SCRIP_ALREADY_SELECTED3, gloginID, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The row lookup builds its key from Token, while the hash check above uses
                    ' Id; both are joined with exchange and market.
                    Dim rowIndex As Integer = moListView.GetRowPositionOfKey(mobjSearchedScript.Token & KEY_SEPARATOR & mobjSearchedScript.ExchangeId & KEY_SEPARATOR & mobjSearchedScript.MarketId, 1)
                    moListView.OnItemClicked(rowIndex, moListView.CurCol)
                    Return False
                End If
            End If

            If AppGlobals.IsAdmin OrElse mblnIsZALVITRODirectAlreadySelected Then
                ' Admin users and windows with ZALVITRO direct already selected skip the column-list
                ' message and build it through CreateSendString instead.
                CreateSendString(sMsg, IsFirstRow)
            Else
                ' Attribute lists start with BUY paired with the leg count. Then come 12
                ' heading/value pairs per leg and two empty pairs. For example, MaxLegs = 2 gives
                ' 1 + 24 + 2 = 27 entries in each list.
                ALcolAttributes.Add(TokenDetails.BUY)

                ALcolAttributeValue.Add(mMwHelper.MaxLegs.ToString)
                ' IsFirstRow is passed to every leg. In placeholder mode each leg therefore takes
                ' its own decremented ID: starting at 0 with 3 legs gives -1, -2 and -3.
                For intCount = 0 To CInt(CDbl(mMwHelper.MaxLegs) - 1)
                    ALcolAttributes.AddRange(GetMWColumnHeading(intCount))
                    ALcolAttributeValue.AddRange(GetColumnValue(intCount, IsFirstRow))
                Next intCount
                ALcolAttributes.Add(String.Empty)
                ALcolAttributeValue.Add(String.Empty)
                ALcolAttributes.Add(String.Empty)
                ALcolAttributeValue.Add(String.Empty)
                sMsg = AppGlobals.NewMessageStructure(Constants.General.ADD_ITEM_MSG_NAME, CType(ALcolAttributes.ToArray(GetType(String)), String()), CType(ALcolAttributeValue.ToArray(GetType(String)), String()), False, Nothing, False, String.Empty)
            End If

            ' The sMsg from either branch goes through the same reply check, and only a successful
            ' reply is handed to CreateSendString.
            If sMsg Is Nothing = False Then
                Dim objIntRecordHelper As New RecordHelper(sMsg)
                If objIntRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    CreateSendString(sMsg)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch objException As Exception
            ' Any failure, including an invalid cast in GetColumnValue, reaches the caller wrapped
            ' as RowPaintError with the original as inner exception.
            Throw New Exception(LoadMessage.AllMessages.RowPaintError, objException)
        End Try
    End Function

    ''' <summary>
    ''' Headings carry the leg index as suffix, so leg 0 gives TOKEN0, EXCHANGE0 and so on. They
    ''' pair by position with the 12 values from GetColumnValue, so a column added or moved here
    ''' must be matched there at the same index.
    ''' </summary>
    Private Shared Function GetMWColumnHeading(ByVal lintCount As Integer) As ArrayList
        Dim ALLocalColumnHead As New ArrayList
        ALLocalColumnHead.Insert(0, TokenDetails.TOKEN & lintCount)
        ALLocalColumnHead.Insert(1, TokenDetails.EXCHANGE & lintCount)
        ALLocalColumnHead.Insert(2, TokenDetails.SEGMENT & lintCount)
        ALLocalColumnHead.Insert(3, TokenDetails.SCRIP & lintCount)
        ALLocalColumnHead.Insert(4, TokenDetails.SERIES & lintCount)
        ALLocalColumnHead.Insert(5, TokenDetails.INSTRUMENT & lintCount)
        ALLocalColumnHead.Insert(6, TokenDetails.EXPIRYDATE & lintCount)
        ALLocalColumnHead.Insert(7, TokenDetails.STRIKE & lintCount)
        ALLocalColumnHead.Insert(8, TokenDetails.OPTIONTYPE & lintCount)
        ALLocalColumnHead.Insert(9, TokenDetails.SCRIPSEGMENT & lintCount)
        ALLocalColumnHead.Insert(10, TokenDetails.MULTIPLIER & lintCount)
        ALLocalColumnHead.Insert(11, TokenDetails.BUYSELL & lintCount)
        Return ALLocalColumnHead
    End Function
    ''' <summary>
    ''' Always returns 12 values. lstrRowToAdd overrides the row number at index 10, which otherwise
    ''' defaults to moListView.MaxRow; index 11 holds the leg position.
    ''' </summary>
    Private Function GetColumnValue(ByVal llngPosition As Integer, Optional ByVal IsFirstRow As Boolean = False, Optional ByVal lstrRowToAdd As String = Nothing) As ArrayList
        Dim AlLocalColumnValue As New ArrayList

        If Not IsFirstRow Then
            AlLocalColumnValue.Insert(0, mlngWindowId.ToString)
            AlLocalColumnValue.Insert(1, mobjSearchedScript.MarketId.ToString)
            AlLocalColumnValue.Insert(2, mobjSearchedScript.ExchangeId.ToString)
            AlLocalColumnValue.Insert(3, mobjSearchedScript.Id.ToString)
            AlLocalColumnValue.Insert(4, mobjSearchedScript.Symbol.ToString)
            ' Equity and EGR scrips are cast to SecurityBase and fill only series. Every other
            ' market is cast to ContractBase and fills instrument, expiry, strike and option type,
            ' so a scrip of the wrong kind throws here.
            If mobjSearchedScript.MarketId = MKT_EQUITY_VALUE OrElse mobjSearchedScript.MarketId = MKT_EGR_VALUE Then
                Dim lobjSecurity As SecurityBase = CType(mobjSearchedScript, SecurityBase)
                If lobjSecurity.Series Is Nothing = False Then
                    AlLocalColumnValue.Insert(5, lobjSecurity.Series.ToString)
                Else
                    AlLocalColumnValue.Insert(5, String.Empty)
                End If
                AlLocalColumnValue.Insert(6, String.Empty)
                AlLocalColumnValue.Insert(7, String.Empty)
                AlLocalColumnValue.Insert(8, String.Empty)
                AlLocalColumnValue.Insert(9, String.Empty)
            Else
                Dim lobjContract As ContractBase = CType(mobjSearchedScript, ContractBase)
                AlLocalColumnValue.Insert(5, String.Empty)
                AlLocalColumnValue.Insert(6, lobjContract.InstrumentName.ToString)
                AlLocalColumnValue.Insert(7, lobjContract.ExpiryDate.ToString)
                ' The strike goes through GetActualStrikePrice with the market ID rather than
                ' being written raw.
                AlLocalColumnValue.Insert(8, UtilityScript.GetActualStrikePrice(lobjContract.StrikePrice.ToString, lobjContract.MarketId))
                AlLocalColumnValue.Insert(9, lobjContract.OptionType.ToString)
            End If
            If lstrRowToAdd Is Nothing Then
                AlLocalColumnValue.Insert(10, moListView.MaxRow.ToString)
            Else
                AlLocalColumnValue.Insert(10, lstrRowToAdd)
            End If
            AlLocalColumnValue.Insert(11, llngPosition.ToString)
        Else
            ' A placeholder leg uses -1 for market and exchange, plus a fresh negative ID. For
            ' example, with mlngTotalLegs at -3 the leg gets ID -4.
            For intIndex As Integer = 0 To 11
                AlLocalColumnValue.Insert(intIndex, String.Empty)
            Next
            AlLocalColumnValue(0) = mlngWindowId.ToString
            AlLocalColumnValue(1) = MinusOne.ToString
            AlLocalColumnValue(2) = MinusOne.ToString
            AlLocalColumnValue(11) = llngPosition.ToString
            mlngTotalLegs -= 1
            AlLocalColumnValue(3) = mlngTotalLegs.ToString
        End If

        Return AlLocalColumnValue
    End Function

    ''' <summary>
    ''' Key parts are read as [0] ID, [1] exchange and [2] market. A lookup that returns Nothing
    ''' stays cached until the key changes.
    ''' </summary>
    Public Function GetCurrentScrip() As IScript
        Dim strCurrentKey As String = moListView.GetCurrentKey
        If mstrCurrentKey <> strCurrentKey Then
            mstrCurrentKey = strCurrentKey
            Dim strIndices() As String = mstrCurrentKey.Split("^"c)
            mobjCurrentScrip = gobjWSHandler.GetScript(CType(strIndices(1), Integer), CType(strIndices(0), Long), CType(strIndices(2), Integer))
        End If
        Return mobjCurrentScrip
    End Function

#Region "Get Value Function"

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objRetVal As Object = Nothing

        ' The FN_KEY name is checked case-insensitively after trimming. Returning Nothing lets the
        ' caller supply its own value.
        If pstrName.Trim.ToUpper = FN_KEY.Trim().ToUpper Then
            'NOT DEFINED IN APPLICATION SO GET VALUE DEFINED BY CALLING LIBRARY
            Return objRetVal
        Else
            Dim strCurrentKey As String = moListView.GetCurrentKey

            ' With no current row, every field name yields Nothing.
            If strCurrentKey Is Nothing Then Return Nothing

            Dim strIndices() As String = strCurrentKey.Split("^"c)

            Try
                If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                    ' Simple fields come straight from the key parts: [0] for scrip code and
                    ' buy/sell, [1] exchange, [2] market, [3] trading symbol. A key with fewer
                    ' parts throws, and the Catch below then returns Nothing.
                    Select Case pstrName.Trim.ToUpper
                        Case FN_Exchange.ToUpper
                            objRetVal = strIndices(1)
                        Case FN_MarketType.ToUpper
                            objRetVal = strIndices(2)
                        Case FN_ScripCode.ToUpper
                            objRetVal = CType(strIndices(0), Long)
                        Case FN_TradingSymbol.ToUpper                         'Note using Symbol Property in Script Object
                            objRetVal = strIndices(3)
                        Case FN_SERIES.ToUpper ' hit this method after click on series col
                            If strCurrentKey IsNot Nothing Then
                                Dim lobjCurrentScrip As IScript = GetCurrentScrip()
                                If lobjCurrentScrip Is Nothing = False Then
                                    ' Returns a segment ID. Equity and EGR map to fixed constants,
                                    ' markets above equity derive it from the instrument name, and
                                    ' anything else leaves Nothing.
                                    If (lobjCurrentScrip.MarketId = MKT_EQUITY_VALUE) Then
                                        objRetVal = SGT_EQUITY_VALUE
                                    ElseIf (lobjCurrentScrip.MarketId = MKT_EGR_VALUE) Then
                                        objRetVal = SGT_EGR_VALUE
                                    ElseIf (lobjCurrentScrip.MarketId > MKT_EQUITY_VALUE AndAlso lobjCurrentScrip.MarketId <> MKT_EGR_VALUE) Then
                                        Dim lobjContractBase As ContractBase = CType(lobjCurrentScrip, ContractBase)
                                        If Not lobjContractBase Is Nothing Then
                                            objRetVal = UtilityEMS.GetSegmentIDBasedonInstrument(lobjContractBase.InstrumentName, SegmentFields.CommonField, lobjCurrentScrip.ExchangeId).ToString()
                                        End If
                                    End If
                                End If
                            End If

                        Case FN_BuySell.ToUpper
                            objRetVal = strIndices(0)
                        Case FN_Scrip_Name.ToUpper  'search script text with symbol 
                            Dim lobjCurrentScript As IScript = GetCurrentScrip()
                            If Not lobjCurrentScript Is Nothing Then
                                objRetVal = lobjCurrentScript.Symbol
                            End If
                        Case FN_Series_Name.ToUpper 'search script text with series
                            ' CType fails for scrips that are not SecurityBase. The Catch below
                            ' then logs and returns Nothing.
                            Dim CurrentScrip As SecurityBase = CType(GetCurrentScrip(), SecurityBase)
                            If Not CurrentScrip Is Nothing Then
                                objRetVal = CurrentScrip.Series
                            End If
                        Case FN_EXPIRYDATE.ToUpper 'hit this method on Expiry col 
                            ' TryCast yields Nothing for non-contract scrips, so this field
                            ' quietly returns Nothing for them.
                            Dim objContract As ContractBase = TryCast(GetCurrentScrip(), ContractBase)
                            If objContract Is Nothing = False Then
                                objRetVal = objContract.ExpiryDate
                            End If
                        Case FN_DISPLAY_EXPIRYDATE.ToUpper 'hit this method on Expiry col 
                            If strCurrentKey IsNot Nothing Then
                                Dim lobjExScrip As IScript = GetCurrentScrip()
                                If lobjExScrip IsNot Nothing Then
                                    ' The exact-type test matches only objects whose runtime type
                                    ' is ContractBase itself, not subclasses.
                                    If (lobjExScrip.GetType() Is GetType(ContractBase)) Then
                                        Dim objContcurrent As ContractBase = CType(lobjExScrip, ContractBase)
                                        If Not objContcurrent Is Nothing Then
                                            objRetVal = objContcurrent.DisplayExpiryDate
                                        End If
                                    End If
                                End If
                            End If
                        Case FN_USER_ID.ToUpper
                            objRetVal = gLoginID
                    End Select
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in finding the value..Exception" + ex.Message)
                Return objRetVal
            End Try
            Return objRetVal
        End If
    End Function

#End Region

    Private Sub frmMultiLegOption_Closing(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.Close()
    End Sub

#Region "Menu Events"
    Private Sub OnHeaderMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The toggle is only saved here; HeaderDisplayHandler applies it to the grid. The SQLite
        ' store is used unless both the new-settings-table and price-param flags are set.
        SHOW_HEADER = Not SHOW_HEADER
        If AppGlobals.IsNewUserSettingsTable = False OrElse AppGlobals.IsPriceParamFile = False Then
            UserSettings.OpenTable(gSQLiteconn, gobjLogin.UserId)
            UserSettings.SetValueForKey(gSQLiteconn, gobjLogin.UserId, UserSettings.ShowHeader, SHOW_HEADER)
        Else
            ' The SQL connection is opened only when it is missing or closed, so an open one is
            ' reused.
            If gsqlconn Is Nothing OrElse gsqlconn.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(gsqlconn, gobjLogin.UserId)
            End If
            UserSettingsSQL.SetValueForKey(gsqlconn, gobjLogin.UserId, UserSettingsSQL.ShowHeader, SHOW_HEADER)
        End If
    End Sub
    ''' <summary>
    ''' The menu text always offers the opposite action of the current state, and the grid is
    ''' refilled so the header change is drawn.
    ''' </summary>
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        moListView.ShowHeader(pblnShowHeader)
        If pblnShowHeader Then
            mnuHeader.Text = HIDE_HEADER
        Else
            mnuHeader.Text = SHOW_HEADER_TEXT
        End If
        moListView.Invalidate()
        moListView.FillData(True)

    End Sub
    Public Sub SendSetColumnsMsg()

        Dim sMsg As String
        Dim strMsg As String = String.Empty
        Try

            Dim lobjMessageConverter As New MessageConverter()
            strMsg = lobjMessageConverter.GetNewMessageStructure()

            If strMsg.Trim.Length > 0 Then

                ' The message is laid out as name + user ID, a line feed, the login key,
                ' RECORD_SEPARATOR, and then the column structure.
                sMsg = SET_COLUMNS_MSG_NAME & gobjLogin.UserId & ControlChars.Lf & gobjLoginDetails.LoginKeyValue & RECORD_SEPARATOR & strMsg
                SendRequest(sMsg)
                ' The structure is marked as sent only after SendRequest returns. If sending
                ' throws, the Catch skips this step.
                lobjMessageConverter.NewMsgStructureSent()
            Else
                Logger.WriteLog(" Set Columns Message: Unable To Create String For Selected Columns")
            End If

        Catch ex As Exception
            Logger.WriteLog("Set Columns Message: Unable To Send Request On Setting Selected Columns.. Exception" + ex.Message())
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Applies only when the first leg has a name. The current column name must contain "-": its
    ''' text before the first dash is kept and joined to gstrMaxLegs, so "LTP - 1" becomes "LTP-"
    ''' &amp; gstrMaxLegs.
    ''' </summary>
    Private Sub SetColumnHeaderName(ByVal aintRowID As Integer)
        If Convert.ToString(mMwHelper.LegNames(0)).Trim <> String.Empty Then
            Dim strMessage As String = moListView.CurColName
            Dim strActualMessage As String = strMessage.Substring(0, strMessage.IndexOf("-")).Trim
            moListView.SearchColumn = strActualMessage + "-" + gstrMaxLegs

        End If
    End Sub
    ''' <summary>
    ''' Menu and keyboard paths both add a placeholder row through Paint(True).
    ''' </summary>
    Private Sub OnPaintClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Paint(True)
    End Sub
    Private Sub OnPaint()
        Paint(True)
    End Sub
    ''' <summary>
    ''' Walks each row's leg keys. A row is abandoned at its first positive token. Negative tokens
    ''' pull mlngTotalLegs down to the smallest one, and zero is ignored. For example, keys -1 and
    ''' -3 leave it at -3 if it was higher, so the next placeholder becomes -4.
    ''' </summary>
    Private Sub UpdateMinIDInVariable()
        Try
            Dim BackofficeTokens As String()
            Dim intBackofficeToken As Long
            For i As Integer = 0 To moListView.MW_Rows_Array.Length - 1
                BackofficeTokens = moListView.MW_Rows_Array(i).KeysTEM
                For j As Integer = 0 To BackofficeTokens.Length - 1
                    intBackofficeToken = CLng(GetTokenFromSelectedLegKey(BackofficeTokens(j)))
                    If intBackofficeToken > 0 Then
                        Exit For
                    ElseIf intBackofficeToken < 0 Then
                        If intBackofficeToken < mlngTotalLegs Then
                            mlngTotalLegs = intBackofficeToken
                        End If
                    End If
                Next
                BackofficeTokens = Nothing
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in update min id in variable..Exception" + ex.Message)
        End Try

    End Sub

    Private Sub OpenMarketDepth()
        ' The search always runs first. A depth window opens only if it found scrips, titled with
        ' the market-depth prefix plus the row's symbol.
        SearchScripts()
        If (Not SearchScrips Is Nothing AndAlso SearchScrips.Count > 0) Then
            SearchScriptsArgs = New Search.SearchEventArgs(SearchScrips, Nothing, String.Empty)
            mMw = New TemporaryMW(CMB_MARKETDETPH & GetValue(FN_Scrip_Name), SearchScriptsArgs, DEPTH_REQUEST_MSG, False, False, True)
        End If
        ' SLB rows also show the selection message, even after a depth window was opened.
        If GetValue(FN_MarketType) = MKT_SLB_VALUE Then
            MyMessage.Show(MARKET_DEPTH_SELECTION_ERROR_MESSAGE, gloginID, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

#Region "Company Synposis In Trading Window"
    ''' <summary>
    ''' For ZALVITRO or NSE equity, the search collects derivatives by security name, then the equity
    ''' itself by series, then derivatives by underlying name. The inner Try lets a failed equity
    ''' lookup still run the underlying search. After a failure in the outer block, SearchScrips may
    ''' hold a partial result.
    ''' </summary>
    Private Sub SearchScripts()
        Try
            ' Despite its name, strScripCode holds the row's symbol, and the searches below match
            ' on it.
            Dim strExchange As String = GetValue(FN_Exchange)
            Dim strSegment As String = GetValue(FN_MarketType)
            Dim strScripCode As String = GetValue(FN_Scrip_Name)
            Dim strTradingSymbol As String
            ' lngToken is used only in the currency/derivative branch.
            Dim lngToken As Long = GetValue(FN_EXPIRYDATE)
            SearchScrips = New ScriptCollection

            If (strExchange = EX_ZALVITRO_VALUE OrElse strExchange = EX_NSE_VALUE) Then
                If strSegment = MKT_EQUITY_VALUE Then
                    gobjWSHandler.GetScrips(CType(strExchange, Integer), CType(MKT_DERIVATIVE_VALUE, Integer), strScripCode, SearchScrips, SEC_NAME, True)
                    Try
                        strTradingSymbol = GetValue(FN_Series_Name)
                        SearchScrips.Add(gobjWSHandler.GetScript(CType(strExchange, Integer), CType(strSegment, Integer), strScripCode, strTradingSymbol))
                    Catch ex As Exception
                        Logger.WriteLog("Error While SearchScripts" + ex.Message)
                    End Try
                    gobjWSHandler.GetScrips(CType(strExchange, Integer), CType(MKT_DERIVATIVE_VALUE, Integer), strScripCode, SearchScrips, UNDERLYING_NAME, True)
                ElseIf strSegment = MKT_CURRENCY_VALUE OrElse strSegment = MKT_DERIVATIVE_VALUE Then
                    gobjWSHandler.GetScrips(CType(strExchange, Integer), CType(strSegment, Integer), strScripCode, lngToken, SearchScrips, String.Empty, False)
                End If

            Else
                ' Exchanges other than ZALVITRO and NSE search only within the row's own segment.
                gobjWSHandler.GetScrips(CType(strExchange, Integer), CType(strSegment, Integer), strScripCode, SearchScrips, String.Empty, False)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In Search Scrips" + ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' First checks the global table. Then, only if that check found nothing or failed, runs
    ''' EXEC_SP_BACKOFFICE against the user table and the global table in turn. Finally opens depth
    ''' for non-equity rows or shows a message.
    ''' </summary>
    Private Sub OnMarketDepth(ByVal sender As Object, ByVal e As EventArgs)
        Dim lblnLoadFromSql As Boolean = True
        Dim lstrConnection As SQLiteConnection

        Try
            Dim conn As New SQLiteConnection
            Dim dr As SQLiteDataReader = Nothing
            Try
                UserSettings.OpenGlobalTable(conn)
                Dim sqlCommand As SQLiteCommand = conn.CreateCommand
                sqlCommand.CommandText = CHK_GLOBALS_ENTRIES
                dr = sqlCommand.ExecuteReader()
                While dr.Read
                    ' A DBNull value is not Nothing, so any returned row disables the reload.
                    If dr.GetValue(0) IsNot Nothing Then
                        lblnLoadFromSql = False
                    End If

                End While
            Finally
                If dr IsNot Nothing Then dr.Close()
                conn.Close()
            End Try
            Logger.WriteLog("")
        Catch ex As Exception
        End Try

        lstrConnection = New SQLiteConnection
        If (lblnLoadFromSql) Then
            ' The two procedure runs are independent: a failure in the user-table run is logged,
            ' and the global-table run still happens.
            Try
                Dim strCMD As String = EXEC_SP_BACKOFFICE

                UserSettings.OpenTable(lstrConnection, gobjLogin.UserId)
                Dim sqlCommand As SQLiteCommand = lstrConnection.CreateCommand
                sqlCommand.CommandText = strCMD
                sqlCommand.ExecuteScalar()

                lstrConnection.Close()
                sqlCommand = Nothing
            Catch err As Exception
                Logger.WriteLog("Error in getting the distinct backoffice trades record" & err.StackTrace & err.Message)
                lstrConnection.Close()
            End Try

            Dim conn As New SQLiteConnection
            Try

                UserSettings.OpenGlobalTable(conn)
                Dim sqlCommand As SQLiteCommand = conn.CreateCommand
                sqlCommand.CommandText = EXEC_SP_BACKOFFICE

                sqlCommand.ExecuteScalar()
                conn.Close()
                sqlCommand = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error in get the MB scrips " & ex.StackTrace & ex.Message)
                conn.Close()
            End Try
        End If

        ' Markets above equity, except EGR, open depth. Every other market, SLB included, gets the
        ' same selection message.
        If GetValue(FN_MarketType) > MKT_EQUITY_VALUE AndAlso GetValue(FN_MarketType) <> MKT_EGR_VALUE Then ' Not clicked on equity row
            OpenMarketDepth()
        ElseIf GetValue(FN_MarketType) = MKT_SLB_VALUE Then
            MyMessage.Show(MARKET_DEPTH_SELECTION_ERROR_MESSAGE, gloginID, Me.Text, CustomDialogIcons.Information)
        Else
            MyMessage.Show(MARKET_DEPTH_SELECTION_ERROR_MESSAGE, gloginID, Me.Text, CustomDialogIcons.Information)

        End If
    End Sub

    Public Sub OpenMWInExcel()
        OpenMWInExcelAPI(False)
    End Sub


    ''' <summary>
    ''' Resolves the first leg of each row and stores it in gobjColScriptRef under the full key,
    ''' replacing any existing entry. Keys without exactly three "^" parts are skipped, and so is
    ''' everything when the map is Nothing.
    ''' </summary>
    Private Sub PopulateSearchedScrip()
        Try
            Dim rowArray As MWRow()
            rowArray = moListView.MW_Rows_Array

            For Each lobjMWRow As MWRow In rowArray
                If Not String.IsNullOrEmpty(lobjMWRow.KeysTEM(0).ToString) Then

                    Dim strKey() As String = lobjMWRow.KeysTEM(0).ToString.Split("^"c)
                    Dim lobjSearchedScript As IScript = Nothing

                    If strKey.Length = 3 Then
                        ' The backup handler is used when the new-user-settings-table flag is set,
                        ' otherwise the main handler.
                        If AppGlobals.IsNewUserSettingsTable = True OrElse AppGlobals.IsNewUserSettingsTable = True Then
                            lobjSearchedScript = gobjWSHandlerBackup.GetScript(CType(strKey(1), Integer), CType(strKey(0), Long), CType(strKey(2), Integer))
                        Else
                            lobjSearchedScript = gobjWSHandler.GetScript(CType(strKey(1), Integer), CType(strKey(0), Long), CType(strKey(2), Integer))
                        End If
                    End If

                    If Not lobjSearchedScript Is Nothing Then
                        If gobjColScriptRef Is Nothing = False Then
                            If gobjColScriptRef.ContainsKey(lobjMWRow.KeysTEM(0).ToString) Then
                                gobjColScriptRef(lobjMWRow.KeysTEM(0).ToString) = lobjSearchedScript
                            Else
                                gobjColScriptRef.Add(lobjMWRow.KeysTEM(0).ToString, lobjSearchedScript)
                            End If

                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in the reteriving the searched scrip..Exception" + ex.Message)

        End Try
    End Sub

    Private Sub UpdateWorkSpace()
        ' Only WORKSPACE processes with an empty main window title are killed; instances showing a
        ' titled window are left running.
        Dim strProcess() As Process = Process.GetProcessesByName(Constants.General.WORKSPACE)
        For Each oImt As Process In strProcess
            If oImt.MainWindowTitle = String.Empty Then
                oImt.Kill()
            End If
        Next
    End Sub

#Region "Read SQL Query and Save it in variable "

    ''' <summary>
    ''' The four flags are read in order. A missing key or a value that is not a Boolean throws,
    ''' which leaves that flag and all later ones unchanged.
    ''' </summary>
    Private Sub ReadFlagValue()
        Try
            Dim ReadConfigfile As New AppSettingsReader()
            gblnIsNewUserSettingTable = CType(ReadConfigfile.GetValue(ConfigSettingVariables.IsNewUserSettingsTable, GetType(Boolean)), Boolean)
            gblnIsAmendOrderFlag = CType(ReadConfigfile.GetValue(ConfigSettingVariables.IsAmendOrderFlag, GetType(Boolean)), Boolean)
            gblnCallSnapShortOnly = CType(ReadConfigfile.GetValue(ConfigSettingVariables.CallSnapShortOnly, GetType(Boolean)), Boolean)
            gblnIsPriceParamFile = CType(ReadConfigfile.GetValue(ConfigSettingVariables.IsPriceParamFile, GetType(Boolean)), Boolean)
        Catch ex As Exception
            Logger.WriteLog("Reading Sql Query from config file " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Excel Functions"
    ''' <summary>
    ''' Expects at least four comma-separated fields. Fields 0, 1 and 3 are passed as integers,
    ''' field 2 is not used, and a shorter string or a non-numeric field throws.
    ''' </summary>
    Public Sub SetExcelValue(ByVal str As String)
        Dim ar() As String = str.Split(","c)
        PositionToRef(WINDOW_REF & mstrWindowNo, CType(ar(0), Integer), CType(ar(1), Integer), CType(ar(3), Integer))
    End Sub
    ''' <summary>
    ''' Delegates to the helper with this window's number; pobjMWRef is passed ByRef.
    ''' </summary>
    Public Function GetExcelPaintMessage(ByRef pobjMWRef As MWRef) As String
        Return mMwHelper.GetPaintExcelMessage(mstrWindowNo, pobjMWRef)
    End Function
#End Region
End Class
