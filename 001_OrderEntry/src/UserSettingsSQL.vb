' Stores and reads per-user string settings as key/value rows in the USERSETTINGS table over a SQL
' Server connection. Callers open the connection with OpenTable or OpenGlobalTable. They then call
' SetValueForKey to write and GetValueFromKey to read, passing one of the public key-name strings
' below. A write first asks IsKeyPresent: an existing key is updated through a parameterized
' query, and a new key is inserted through GetInsertQuery. GetInsertQuery reads the key and value
' that SetValueForKey has just placed in the shared mstrValues array. Errors are logged or
' swallowed and come back as False, the caller's default, or the text "NA".
Imports System.Data.SqlClient
Imports Infrastructure

Public Class UserSettingsSQL

    ''' <summary>
    ''' Shared buffer of column values, indexed by the UserSettings enum, which SetValueForKey fills
    ''' and GetInsertQuery reads; it holds only the latest write and must be refilled just before
    ''' each insert is built.
    ''' </summary>
    Private Shared mstrValues() As String
    ''' <summary>
    ''' Upper bound used when sizing the column arrays: a VB upper bound of 2 gives slots 0 to 2,
    ''' and slot 0 (UserSettings.None) is never filled.
    ''' </summary>
    Private Shared FIELD_COUNT As Int32 = 2
    Private Shared TABLE_NAME As String = "USERSETTINGS"

    ''' <summary>
    ''' Key names stored in the KEY column; callers pass these to SetValueForKey and
    ''' GetValueFromKey. The fields are not read-only, so assigning one changes the key that every
    ''' later read and write uses.
    ''' </summary>
    Public Shared DefaultMarket As String = "DEFAULTMARKET"
    Public Shared DefaultMarketWatch As String = "DEFAULTMARKETWATCH"
    Public Shared AvgPrcDec As String = "AVGPRCDEC"
    Public Shared FilterTimeOutSetting As String = "FILTERTIMEOUT"
    Public Shared DelayInScripSearchInMW As String = "DELAYINSEARCH"
    Public Shared DelayInUserSearch As String = "DELAYINSEARCHUSER"
    Public Shared SearchByLoginID As String = "SEARCHLOGINID"
    Public Shared SearchByFirstName As String = "SEARCHFIRSTNAME"
    Public Shared SearchByLastName As String = "SEARCHLASTNAME"
    Public Shared ShowAdminPopUp As String = "SHOWADMINPOPUP"
    Public Shared MultipleF6Allow As String = "MULTIPLEF6ALLOW"
    Public Shared DisableConfirmationPopUp As String = "DISABLECONFIRMPOPUP"
    Public Shared ReportAccountPrefix As String = "REPORTACCOUNTPREFIX"
    Public Shared BeepOnTrade As String = "BEEPONTRADE"
    Public Shared DownloadTradesOnQuery As String = "DOWNLOADTRADESONQUERY"
    Public Shared RowSelectionChangeOnAR As String = "ROWSELECTIONCHANGEONAR"
    Public Shared DefaultOpenSearchPanelInBooks As String = "DEFAULTOPENSEARCHPANELINBOOKS"
    Public Shared FastOrderEntry As String = "FASTORDERENTRY"
    Public Shared BrokerCodeInOrderPanel As String = "BROKERCODEINORDERPANEL"
    Public Shared BeepOnOrder As String = "BEEPONORDER"
    Public Shared BeepOnTrigger As String = "BEEPONTRIGGER"
    Public Shared BeepOnReject As String = "BEEPONREJECT"
    Public Shared FloatingIndices As String = "FLOATINGINDICES"
    Public Shared ShowAdminOrderTradeMessage As String = "SHOWADMINORDERTRADEMSG"
    Public Shared HighlightedDecimal As String = "HIGHLIGHTEDDECIMAL"
    Public Shared BSECOMMDecimal As String = "BSECOMMDECIMAL"
    Public Shared RefreshBooksOnBroadcast As String = "REFRESHBOOKSONBROADCAST"
    Public Shared RefreshMTMInNetPostion As String = "REFRESHMTMINNETPOSTION"
    Public Shared ShowOnlineMTMPL As String = "SHOWONLINEMTMPL"
    Public Shared DisplaySelectedContractInAdd As String = "DISPLAYCONTRACTINADD"
    Public Shared DoNotCloseMWonLock As String = "DONOTCLOSEMWONLOCK"
    Public Shared SaveWindowLocationAndState As String = "SAVEWINDOWLOCATIONANDSTATE"
    Public Shared ShowDownloadScriptsWarningOnLogin As String = "SHOWDOWNLOADSCRIPTSWARNING"
    Public Shared ArbitrageOrderPriceType As String = "ARBITRAGEPRICETYPE"
    Public Shared ArbitrageOrderVolumeType As String = "ARBITRAGEVOLUMETYPE"
    Public Shared ArbitrageOrderVolumeValue As String = "ARBITRAGEVOLUMEVALUE"
    Public Shared PromptUserInTGroup As String = "PROMPTUSERINTGROUP"
    Public Shared ShowOrderDetails As String = "SHOWORDERDETAILS"
    Public Shared AlwaysUseDefaultExchange As String = "ALWAYSUSEDEFEXCH"
    Public Shared SelectedInteractiveMessageFont As String = "SELECTEDINTERACTIVEMESSAGEFONT"
    Public Shared SelectedIndicesFont As String = "SELECTEDINDICESFONT"
    Public Shared ShowSingleLineBroadCast As String = "SHOWSINGLELINEBROADCAST"
    Public Shared SetSingleLineFontColourOnly As String = "SETSINGLELINEFONTCOLOURONLY"
    Public Shared ShowExchangeMesages As String = "SHOWEXCHANGEMESAGES"
    Public Shared BUYConfirmMsgColor As String = "BUYCONFIRMMSGCOLOR"
    Public Shared SELLConfirmMsgColor As String = "SELLCONFIRMMSGCOLOR"
    Public Shared BUYTradeMsgColor As String = "BUYTRADEMSGCOLOR"
    Public Shared SELLTradeMsgColor As String = "SELLTRADEMSGCOLOR"
    Public Shared ShowHeader As String = "SHOWHEADER"
    Public Shared ShowTitleBar As String = "SHOWTITLEBAR"
    Public Shared MBPBuyFOREColor As String = "MBPBUYFORECOLOR"
    Public Shared MBPSellFOREColor As String = "MBPSELLFORECOLOR"
    Public Shared MBPBuyBackGroundColor As String = "MBPBUYBACKGROUNDCOLOR"
    Public Shared MBPSellBackGroundColor As String = "MBPSELLBACKGROUNDCOLOR"
    Public Shared TimeInStatusStripDefault As String = "TIMEINSTATUSSTRIP"
    Public Shared TimeInStatusStripForeGroundColor As String = "STATUSSTRIPTIMEFORECOLOR"
    Public Shared TimeInStatusStripBackGroundColor As String = "STATUSSTRIPTIMEBACKGROUNDCOLOR"
    Public Shared MaxCacheUserCollectionCount As String = "MAXCACHEUSERCOLLECTION"
    Public Shared ImpVolIntrestRate As String = "IMPLIEDVOLATILITYINTERESTRATE"
    Public Shared ImpVolDividentRate As String = "IMPLIEDVOLATILITYDIVIDENTRATE"
    Public Shared SetBlankBackOfficeId As String = "SETBLANKBACKOFFICEID"
    Public Shared DownloadClientMasterOnLogin As String = "DOWNLOADCLIENTMASTERONLOGIN"
    Public Shared AccountCode As String = "ACCOUNTCODE"
    Public Shared MBPConcise As String = "MARKETBYPRICECONCISE"
    Public Shared MBPHideGridLines As String = "MARKETBYPRICEHIDEGRIDLINES"
    Public Shared ShowTradeTicker As String = "SHOWTRADETICKER"
    Public Shared TradeTickerNoOfPanels As String = "TRADETICKERNOOFPANELS"
    Public Shared TradeTickerBuyColor As String = "TRADETICKERBUYCOLOR"
    Public Shared TradeTickerSellColor As String = "TRADETICKERSELLCOLOR"
    Public Shared ShowSymbolColor As String = "SHOWSYMBOLCOLOR"
    Public Shared ShowButtonBackColor As String = "SHOWBUTTONBACKCOLOR"
    Public Shared ShowFormBackColor As String = "SHOWFORMBACKCOLOR"
    Public Shared ShowTabBackColor As String = "SHOWTABBACKCOLOR"
    Public Shared UseColoredReports As String = "USECOLOREDREPORTS"
    Public Shared ListViewFont As String = "LISTVIEWFONT"
    Public Shared FreezeOrderKeyBooks As String = "FREEZEORDERKEYBOOKS"
    Public Shared FreezeTradeKeyBooks As String = "FREEZETRADEKEYBOOKS"
    Public Shared FreezeNetPtnKeyBooks As String = "FREEZENETPTNKEYBOOKS"
    Public Shared FreezeKeyBooks As String = "FREEZEKEYBOOKS"
    Public Shared FocusMWfrmBks As String = "FOCUSMWFRMBKS"
    Public Shared ShowSquareOffInNetPosition As String = "SHOWSQUAREOFFINNETPOSITION"
    Public Shared ShowCancelAllInOrderBook As String = "SHOWCANCELALLINORDERBOOK"
    Public Shared ResizeMainWindow As String = "RESIZEMAINWINDOW"
    Public Shared AutoShowExchangeTime As String = "AUTOSHOWEXCHANGETIME"
    Public Shared DisableNetposRefreshOnMenuClk As String = "DISABLENETPOSREFRESHONMENUCLK"
    Public Shared DefaultIndices As String = "DEFAULTINDICES"
    Public Shared OpenWindowsInTab As String = "OPENSNEWWINDOWSINTABS"
    Public Shared OpenWindowsInLogin As String = "OPENWINDOWSINLOGIN"
    Public Shared FitToColumn As String = "FITTOCOLUMN"
    Public Shared FitToHeaderData As String = "FITTOHEADERDATA"
    Public Shared FitToColumnAll As String = "FITTOCOLUMNALL"
    Public Shared FitToHeaderDataAll As String = "FITTOHEADERDATAALL"
    Public Shared ShowAddScripControl As String = "SHOWADDSCRIPCONTROL"
    Public Shared TruncatePolicyAvgPrc As String = "TRUNCATEPOLICYAVGPRICE"
    Public Shared ThousandSeparator As String = "THOUSANDSEPARATOR"
    ''' <summary>
    ''' Indexes into the column arrays: Key and Value name the two columns, and None keeps index 0
    ''' unused.
    ''' </summary>
    Private Enum UserSettings
        None = 0
        [Key] = 1
        Value = 2
    End Enum

    ''' <summary>
    ''' Builds the column-name array with KEY in slot 1 and VALUE in slot 2; the lookup, update and
    ''' insert queries all take their column names from here.
    ''' </summary>
    Private Shared Function GetFields() As String()
        Dim pobjFields(FIELD_COUNT) As String
        pobjFields(UserSettings.Key) = "KEY"
        pobjFields(UserSettings.Value) = "VALUE"
        Return pobjFields
    End Function

    ''' <summary>
    ''' Opens the connection on the user-specific database for the given user id through
    ''' LocalDbUtilitySQL and returns what that call reports, or False if it throws. The connection
    ''' is ByRef, so the opening call can replace the caller's object.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Try

            OpenTable = Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "GLOBAL", False, "NA")

        Catch ex As Exception
            Logger.WriteLog("UserSettingsSQL:Dim:" & ex.Message)
            Logger.WriteLog("UserSettingsSQL:Dim:" & ex.StackTrace)
            OpenTable = False
        End Try
    End Function

    ''' <summary>
    ''' Opens the shared GLOBAL database rather than a per-user one; a failure is only logged and
    ''' nothing is returned to the caller.
    ''' </summary>
    Public Shared Sub OpenGlobalTable(ByRef pobjConnection As SqlConnection)

        Try

            Utilities.LocalDbUtilitySQL.OpenDatabase(pobjConnection, "GLOBAL", False)

        Catch ex As Exception
            Logger.WriteLog("UserSettingsSQL:OpenGlobalTable:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the INSERT text for the key and value currently in mstrValues, so SetValueForKey must
    ''' have filled that array first. Each value passes through GetSQLStringValue before
    ''' LocalDbUtilitySQL assembles the statement from the column-name and data arrays. If anything
    ''' throws, the caller gets the text "NA" instead of a query.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String

        Dim pobjTempStringArray(FIELD_COUNT) As String
        Dim pobjData(FIELD_COUNT) As String

        pobjTempStringArray = GetFields()

        Try

            pobjData(UserSettings.Key) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(mstrValues(UserSettings.Key))
            pobjData(UserSettings.Value) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(mstrValues(UserSettings.Value))

            Return Utilities.LocalDbUtilitySQL.GetInsertQuery(TABLE_NAME, pobjTempStringArray, pobjData, FIELD_COUNT, True)

        Catch ex As Exception
            Logger.WriteLog("UserSettingsSQL:DeleteAlerts:" & ex.Message)
            Return "NA"
        End Try
    End Function

    Private Shared Function GetUpdateQuery() As String

        Try
            Dim pstrQuery As String
            Dim pobjTempStringArray() As String = GetFields()
            pstrQuery = "UPDATE " + TABLE_NAME + " SET " + pobjTempStringArray(UserSettings.Value) + " = @Value WHERE " + pobjTempStringArray(UserSettings.Key) + " = @Key;"

            Return pstrQuery
        Catch ex As Exception
            Logger.WriteLog("UserWindowSettings:GetUpdateQuery:" & ex.Message)
            Return "NA"
        End Try

    End Function

    ''' <summary>
    ''' Reports whether a row with this key exists by selecting the key itself. A missing row gives
    ''' Nothing and a NULL key gives DBNull, and both return False. A stored key of exactly "NA"
    ''' also counts as absent. Any exception, such as a closed connection, yields False too, which
    ''' sends SetValueForKey down the insert path.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SqlConnection, pstrKey As String) As Boolean
        Dim pobjCommand As SqlCommand = Nothing
        Dim pobjReturned As Object

        Try

            Dim pobjTempStringArray() As String = GetFields()
            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT " & pobjTempStringArray(UserSettings.Key) & " FROM " & TABLE_NAME & " WHERE " & pobjTempStringArray(UserSettings.Key) & " = @Key;"
            ' A Nothing key is sent as an empty string, so it matches a row whose key is ''.
            pobjCommand.Parameters.AddWithValue("@Key", If(pstrKey, String.Empty))
            pobjReturned = pobjCommand.ExecuteScalar


            If pobjReturned Is Nothing Then Return False
            If IsDBNull(pobjReturned) Then Return False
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
    ''' Writes one setting: it updates the row when the key exists and otherwise inserts a new one.
    ''' The key and value are first copied into mstrValues because the insert path reads them from
    ''' there. Returns True after an update, the insert helper's result after an insert, and False
    ''' on any exception, which is logged with the key and value.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Int64, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean

        Dim pstrQuery As String
        Dim pobjBackUpCommand As SqlCommand = Nothing

        Try
            ' ReDim discards the previous call's values, so the buffer holds only this key and
            ' value.
            ReDim mstrValues(FIELD_COUNT)

            mstrValues(UserSettings.Key) = pstrKey
            mstrValues(UserSettings.Value) = pstrValue

            ' Update and insert are separate statements, so presence is checked first; if the
            ' check itself fails it answers False and an insert is attempted.
            If IsKeyPresent(pobjConnection, pstrKey) Then
                pobjBackUpCommand = pobjConnection.CreateCommand
                pobjBackUpCommand.CommandText = GetUpdateQuery()
                ' Nothing is replaced with an empty string, so a missing value or key is stored
                ' and matched as ''.
                pobjBackUpCommand.Parameters.AddWithValue("@Value", If(pstrValue, String.Empty))
                pobjBackUpCommand.Parameters.AddWithValue("@Key", If(pstrKey, String.Empty))
                pobjBackUpCommand.ExecuteNonQuery()

                Return True
            End If

            ' For a new key the INSERT text is built from the mstrValues just filled above.
            pstrQuery = GetInsertQuery()
            Return Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, pstrQuery)

        Catch ex As Exception
            Logger.WriteLog("UserSettingsSQL:SetValueForKey:" & pstrKey & ":" & pstrValue & ex.Message)
            Return False
        Finally
            If Not (pobjBackUpCommand Is Nothing) Then pobjBackUpCommand.Dispose()
            pobjBackUpCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads one setting's VALUE. It falls back to pstrDefaultValue when there is no row (Nothing),
    ''' when the column is NULL (DBNull), when the stored text is exactly "NA", or on any exception.
    ''' Example: a key never saved returns the default, and a key saved as "12" returns "12".
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String
        Dim pobjCommand As SqlCommand = Nothing

        Try
            Dim pobjReturned As Object
            Dim pobjTempStringArray() As String = GetFields()
            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT " & pobjTempStringArray(UserSettings.Value) & " FROM " & TABLE_NAME & " WHERE " & pobjTempStringArray(UserSettings.Key) & " = @Key;"
            pobjCommand.Parameters.AddWithValue("@Key", If(pstrKey, String.Empty))
            pobjReturned = pobjCommand.ExecuteScalar

            If pobjReturned Is Nothing Then pobjReturned = pstrDefaultValue
            If IsDBNull(pobjReturned) Then pobjReturned = pstrDefaultValue
            ' A stored "NA" counts as no setting, matching the rule in IsKeyPresent.
            If pobjReturned = "NA" Then pobjReturned = pstrDefaultValue

            Return CStr(pobjReturned)

        Catch ex As Exception
            Return pstrDefaultValue
        Finally
            If Not (pobjCommand Is Nothing) Then pobjCommand.Dispose()
            pobjCommand = Nothing
        End Try
    End Function
End Class
