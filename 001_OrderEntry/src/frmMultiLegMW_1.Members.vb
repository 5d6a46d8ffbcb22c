''' <summary>
''' Members that the files of frmMultiLegMW_1 use and no file declares.
''' </summary>
Partial Class frmMultiLegMW_1

    Friend _initMultilegMarketWatchOnLoginFlag As Object

    Friend _MKTWTCH_IntCalculationDigits As Object

    Friend _OT_ED_Value As Object

    Friend AppGlobals As Object

    Friend Const BLANK_STRING As String = ""

    Friend blnSaveNormalMarketWatchCounter As Boolean

    Friend BoltPlusApp As Object

    Friend Const CHK_GLOBALS_ENTRIES As String = "CHK_GLOBALS_ENTRIES"

    Friend Sub ClearListnerKeys(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const CloseProcessText As String = "CloseProcessText"

    ''' <summary>The watch closes as its window's close closes it (Escape in the watch, the menu's Close).</summary>
    Friend Sub CloseWindow(Optional ByVal p1 As Object = Nothing)
        Close()
    End Sub

    ''' <summary>The intervals of the window class's shared timers: the program's refresh interval.</summary>
    Friend NotInheritable Class clsOrderBook
        Public Shared ReadOnly Property iREFRESH_TIME_CONSTANT As Integer
            Get
                Return Math.Max(큕.Globals.gintRefreshInterval, 100)
            End Get
        End Property
        Public Shared ReadOnly Property iAUTO_REFRESH_GREEK_MILLISECOND As Integer
            Get
                Return iREFRESH_TIME_CONSTANT
            End Get
        End Property
    End Class

    Friend WithEvents cmautoHide As New GUI.cmpCheckbox

    Friend WithEvents cmautoHide1 As New GUI.cmpCheckbox

    Friend Const CMB_MARKETDETPH As String = "CMB_MARKETDETPH"

    Friend Const CMMarketSegment As String = "CMMarketSegment"

    ''' <summary>The grid's header colour: the grid's own default (DimGray).</summary>
    Friend Const COLUMN_HEADER_BLUE As Integer = 105

    Friend Const COLUMN_HEADER_GREEN As Integer = 105

    Friend Const COLUMN_HEADER_RED As Integer = 105

    Friend NotInheritable Class ConfigSettingVariables
        Public Const CallSnapShortOnly As String = "CallSnapShortOnly"
        Public Const IsAmendOrderFlag As String = "IsAmendOrderFlag"
        Public Const IsNewUserSettingsTable As String = "IsNewUserSettingsTable"
        Public Const IsPriceParamFile As String = "IsPriceParamFile"
    End Class

    Friend ConInfo As Object

    Friend Conn As Object

    Friend Const conNULL_TEXT As String = "conNULL_TEXT"

    Friend Const CONST_ADD_ROW_CAPTION As String = "CONST_ADD_ROW_CAPTION"

    Friend Const CONST_ADD_SCRIP_CAPTION As String = "CONST_ADD_SCRIP_CAPTION"

    Friend Const CONST_BLANK As String = ""

    ''' <summary>The feed's messages that open and close a watch's scrips (as the main module's GetOpenMWMessage writes them), and their field separator.</summary>
    Friend Const CONST_BOADCAST_MARKETWATCH_CLOSE As String = "CLOSE"

    Friend Const CONST_BOADCAST_MARKETWATCH_CLOSE_CHANGE As String = "CONST_BOADCAST_MARKETWATCH_CLOSE_CHANGE"

    Friend Const CONST_BOADCAST_MARKETWATCH_OPEN As String = "OPEN"

    Friend Const CONST_COMMENT12 As String = "CONST_COMMENT12"

    Friend Const CONST_CUSTOM_EXCHANGE As String = "CONST_CUSTOM_EXCHANGE"

    Friend Const CONST_CUSTOM_MCXEQ As String = "CONST_CUSTOM_MCXEQ"

    Friend Const CONST_HEADING As String = "CONST_HEADING"

    Friend Const CONST_KEY_ENTITY_CODE As String = "CONST_KEY_ENTITY_CODE"

    Friend Const CONST_KEY_SUB_ENTITY_CODE As String = "CONST_KEY_SUB_ENTITY_CODE"

    Friend Const CONST_LOAD_MW_CAPTION As String = "CONST_LOAD_MW_CAPTION"

    Friend Const CONST_MARKETWATCH As String = "CONST_MARKETWATCH"

    Friend Const CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS As String = "CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS"

    Friend Shared ReadOnly CONST_PARAMETER_DELIMETER As String = Constants.StockConstants.COLUMNSEPARATOR

    Friend Const CONST_ROW_SEPRATOR As String = "CONST_ROW_SEPRATOR"

    Friend Const CONST_TOKEN_DELIMETER As String = "CONST_TOKEN_DELIMETER"

    Friend Sub CreateSendString(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const CSTR_NULL_VALUE As String = "CSTR_NULL_VALUE"

    Friend Const DEFAULT_61_ROW_INDICATOR As String = "DEFAULT_61_ROW_INDICATOR"

    ''' <summary>
    ''' The names of the watch's default columns, as the load compares them with each column's
    ''' upper-case name; their texts are not in the tree, so each is its own name.
    ''' </summary>
    Friend NotInheritable Class DEFAULT_MARKETWATCH_COLUMNS
        Public Const ltq As String = "LTQ", ltp As String = "LTP", openinterest As String = "OPENINTEREST", symbol As String = "SYMBOL", expirydate As String = "EXPIRYDATE"
    End Class

    Friend Const DEPTH_REQUEST_MSG As String = "DEPTH_REQUEST_MSG"

    Friend NotInheritable Class DerivedTradeBean
        Public Const f_Number As String = "f_Number"
    End Class

    Friend Sub DisplayMarketStatistics(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing, Optional ByVal p9 As Object = Nothing, Optional ByVal p10 As Object = Nothing, Optional ByVal p11 As Object = Nothing, Optional ByVal p12 As Object = Nothing)
    End Sub

    Friend Shared enuDataType As Object

    Friend NotInheritable Class ExcelReportMessages
        Public Const ADD_SERIES_EXCEPTION As String = "ADD_SERIES_EXCEPTION"
        Public Const CONTRACT_NOT_FOUND As String = "CONTRACT_NOT_FOUND"
        Public Const FILE_DELETE_ERROR As String = "FILE_DELETE_ERROR"
        Public Const FILE_SAVE_XML As String = "FILE_SAVE_XML"
        Public Const MULTI_LEG_REPORT As String = "MULTI_LEG_REPORT"
        Public Const NEXT_MONTH_NOT_FOUND As String = "NEXT_MONTH_NOT_FOUND"
        Public Const SAVE_COL_PROPERTY As String = "SAVE_COL_PROPERTY"
        Public Const SAVE_FILE_PROPERTY As String = "SAVE_FILE_PROPERTY"
        Public Const SAVE_LAYOUT_FILE As String = "SAVE_LAYOUT_FILE"
        Public Const SAVE_TOKEN As String = "SAVE_TOKEN"
        Public Shared _WARNING_MSG_142 As Object
    End Class

    Friend NotInheritable Class ExceptionMessages
        Public Shared frmAURTS_ExceptionMessage_48 As Object
    End Class

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property ExchangeMaster As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend Const EXEC_SP_BACKOFFICE As String = "EXEC_SP_BACKOFFICE"

    Friend Const FBDL_LIMITS_COL_CAPTION As String = "FBDL_LIMITS_COL_CAPTION"

    Friend Const FIELD_SEPARATOR_FOR_MSG61 As String = "FIELD_SEPARATOR_FOR_MSG61"

    Friend Const FIX_DELIMITER As String = "FIX_DELIMITER"

    Friend Const FLOAT_DEFAULT_VALUE As String = "FLOAT_DEFAULT_VALUE"

    Friend FN_BuySell As String = String.Empty

    Friend FN_DISPLAY_EXPIRYDATE As String = String.Empty

    Friend FN_Exchange As String = String.Empty

    Friend FN_EXPIRYDATE As String = String.Empty

    Friend FN_KEY As String = String.Empty

    Friend FN_MarketType As String = String.Empty

    Friend FN_Scrip_Name As String = String.Empty

    Friend FN_ScripCode As String = String.Empty

    Friend FN_SERIES As String = String.Empty

    Friend FN_Series_Name As String = String.Empty

    Friend FN_TradingSymbol As String = String.Empty

    Friend FN_USER_ID As String = String.Empty

    Friend Const FORMS_IN_DIFFERENT_WINDOWS As String = "FORMS_IN_DIFFERENT_WINDOWS"

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend Shared ReadOnly Property frmMDIMain As Object
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend Const FULL_MP_VALUE As String = "FULL_MP_VALUE"

    Friend Const GblMarketWatch As String = "GblMarketWatch"

    Friend gblnCallSnapShortOnly As Boolean

    Friend gblnIsAmendOrderFlag As Boolean

    Friend gblnIsCloseMWBtnClickForClosing As Boolean

    Friend gblnIsMDIFormSet As Boolean

    Friend gblnIsNewUserSettingTable As Boolean

    Friend gblnIsNormalMW As Boolean

    Friend gblnIsPriceParamFile As Boolean

    Friend gblnLimitCheck As Boolean

    Friend gblnMCXEnableMarketWatchCloseChangeEvent As Boolean

    Friend gblnOperatesOnLocalDB As Boolean

    Friend gblnSetColumnMessage As Boolean

    Friend gblnSkipDeath As Boolean

    Friend gblnUseSingleSocket As Boolean

    Friend gclsSymbolInfoServer As Object

    Friend gdblLowHigh As Double

    ''' <summary>The most scrips a watch holds: the program's limit of a watch's tokens.</summary>
    Friend ReadOnly Property gdblMaxWatchInstruments As Double
        Get
            Return MAX_MARKET_WATCH_TOKENS_PER_MW
        End Get
    End Property

    Friend Function GetDataForStocksInstance() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The values of the scrip being added (mobjSearchedScript) as a leg of a row of the watch, in
    ''' the order of the scrip bar's leg (GetScriptData names them): the watch, market, exchange,
    ''' token and symbol, the contract's details (the server reads them from the token), the row
    ''' and the leg. The watch's adds send a scrip, no blank row (pblnAddBlankRow False).
    ''' </summary>
    Friend Function GetFormatPositions(ByVal pintLegNo As Integer, ByVal pblnAddBlankRow As Boolean, ByVal pintRowNo As Integer) As ArrayList
        Return New ArrayList From {MarketWatchId.ToString, mobjSearchedScript.MarketId.ToString, mobjSearchedScript.ExchangeId.ToString, mobjSearchedScript.Token.ToString, mobjSearchedScript.Symbol,
            String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, pintRowNo.ToString, pintLegNo.ToString}
    End Function

    ''' <summary>The watch's grid.</summary>
    Friend Function GetGUI() As MultiLegMW.MultiLegMW
        Return ctlMarketWatch
    End Function

    Friend Function GetHeader(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function GetListenerManager() As Object
        Return Nothing
    End Function

    Friend ReadOnly Property getMarketWatchControl As MultiLegMW.MultiLegMW
        Get
            Return ctlMarketWatch
        End Get
    End Property

    Friend Function getRowDataForServer(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function GetRowMessage(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>The names of the values of the scrip at this position of those added (GetFormatPositions), as the scrip bar names a leg's.</summary>
    Friend Function GetScriptData(ByVal pintPosition As Integer) As ArrayList
        Return ScripAddMultiLeggedDummy.GetNamesArray(pintPosition)
    End Function

    ''' <summary>A request to the application server: the main window's GetDataFromServer.</summary>
    Friend Function GetServerData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend gfrmContract As Object

    Friend gfrmFormMultiLegMW As Object

    ''' <summary>The main window, under the name the popup's order and settings items call it by.</summary>
    Friend ReadOnly Property gfrmMDI As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend gfrmMDIParent As Object

    Friend gintMarketSegmentId As Integer

    Friend gintMarketWatchRightClickSetting As Integer

    Friend gintMaxScrips As Integer

    ''' <summary>The title of the window's messages.</summary>
    Friend ReadOnly Property glbl_strApplicationName As String
        Get
            Return Application.ProductName
        End Get
    End Property

    Friend glblDefault_Mw_Ltp As String

    Friend glblDefault_Mw_Ltq As String

    Friend glblDefault_Mw_OPenInterest As String

    Friend glblDefault_Mw_Symbol As String

    Friend glngFOToken As Long

    Friend GlobalCollections As Object

    Friend NotInheritable Class GlobalTCPModules
        Public Const DONT_CARE As String = "DONT_CARE"
        Public Const UserLoginId As String = "UserLoginId"
    End Class

    Friend Const GlobalTextBracketFW As String = "GlobalTextBracketFW"

    Friend Const GlobalTextTrdReportXLSFileName As String = "GlobalTextTrdReportXLSFileName"

    Friend Const GlobalTextY As String = "GlobalTextY"

    Friend gloginID As Object

    Friend gobjActiveMWForm As Object

    Friend gobjColScriptRef As New Dictionary(Of String, Object)

    ''' <summary>The session's connection parameters (login key, thick-client pair).</summary>
    Friend ReadOnly Property gobjConnParams As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return modMDI.gobjUtilityConnParameters
        End Get
    End Property

    Friend gobjDBI As Object

    Friend gobjExchangeHelper As Object

    Friend Shared gobjExchangeToDisplayExchange As Object

    ''' <summary>The login of the session.</summary>
    Friend ReadOnly Property gobjLogin As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    Friend gobjLoginDetails As Object

    ''' <summary>The signed-in user.</summary>
    Friend ReadOnly Property gobjPrefs As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The scrip bar bound to the active watch (ShowScripAddControl's).</summary>
    Friend ReadOnly Property gobjScriptsCollection As frmScripAdd
        Get
            Return gfrmScripAdd
        End Get
    End Property

    ''' <summary>The scrip look-ups of the masters, under the name the scrip search reads them.</summary>
    ''' <summary>
    ''' The last traded price of a leg's scrip (key "token~exchange id~market id"), as the
    ''' broadcast keeps it, for the protection percentage of an order from this watch.
    ''' </summary>
    Public Function GetArbitragLTP(ByVal pstrLegId As String, ByVal pstrKey As String) As String
        Dim lstrParts As String() = pstrKey.Split(New String() {Constants.Controls.strTILDA}, StringSplitOptions.None)
        Return CStr(MarketQuotes.Instance.GetLTPFromHash(CLng(lstrParts(0)), CInt(lstrParts(1)), CInt(lstrParts(2))))
    End Function

    ''' <summary>
    ''' The fill of a watch's legs on a pool thread: the watch's rows as the local database holds
    ''' them (GetDataFromLocalDB), which the load's continuation puts into the grid.
    ''' </summary>
    Private Class MktWatchFillData
        Public frmInstance As frmMultiLegMW_1
        Public pblnGetLegName As Boolean
        Public pblnFillQuoteInfo As Boolean

        Public Function FillAllMktWatchLegDataInBackGround() As String
            Return GetDataFromLocalDB(frmInstance.mobjller)
        End Function
    End Class

    ''' <summary>The grid's selection moved to a row: it becomes the current row, the one the chosen row's items read.</summary>
    Private Sub ctlMarketWatch_RowMoved(ByVal pintCurRow As Integer, ByVal pintWidth As Integer)
        ctlMarketWatch.CurRow = pintCurRow
        mintMWROWId = pintCurRow : mintCurrentlySelectedLegRowId = pintCurRow
    End Sub

    Friend ReadOnly Property gobjScriptSearch As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return ScripMaster
        End Get
    End Property

    Friend gobjSocket As Object

    Friend gobjWorkspace As Object

    Friend gobjWSHandler As Object

    Friend gobjWSHandlerBackup As Object

    ''' <summary>The exchange and market ids of the names the script search shows.</summary>
    Friend ReadOnly Property gScriptSearchControls As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return ExchangeMaster
        End Get
    End Property

    Friend gsqlconn As Object

    Friend gSQLiteconn As Object

    Friend gstrActiveMWName As String = String.Empty

    Friend gstrALERT_CAPTION As String = String.Empty

    Friend gstrBUY As String = String.Empty

    Friend gstrCANCEL As String = String.Empty

    Friend gstrCLOSE As String = String.Empty

    Friend gstrCOMEX As String = String.Empty

    Friend gstrCOMMODITY As String = String.Empty

    Friend gstrCurKey As String = String.Empty

    Friend gstrCURRENCY As String = String.Empty

    Friend gstrDEPTH As String = String.Empty

    Friend gstrDISPLAY As String = String.Empty

    ''' <summary>The market watch database's connection, under the name the window builds its market
    ''' watch controller on (the connection the login opens, Globals.gconMarketWatch).</summary>
    Friend ReadOnly Property gstrExchangeString As Finisar.SQLite.SQLiteConnection
        Get
            Return 큕.Globals.gconMarketWatch
        End Get
    End Property

    Friend gstrFOExchange As String = String.Empty

    Friend gstrFOExpiry As String = String.Empty

    Friend gstrFOInstrumentName As String = String.Empty

    Friend gstrFOOptionType As String = String.Empty

    Friend gstrFOStrikePrice As String = String.Empty

    Friend gstrFOSymbol As String = String.Empty

    Friend gstrID As String = String.Empty

    Friend gstrMARKET_WATCH_SAVED As String = String.Empty

    Friend gstrMarketWatchDoubleClickExchange As String = String.Empty

    Friend gstrMarketWatchDoubleClickMarket As String = String.Empty

    Friend gstrMarketWatchRightClickExchange As String = String.Empty

    Friend gstrMarketWatchRightClickMarket As String = String.Empty

    Friend gstrMarketWatchSaved As String = String.Empty

    Friend gstrMaxLegs As String = String.Empty

    Friend gstrMESSAGEBOX_CAPTION As String = String.Empty

    Friend gstrMODIFY As String = String.Empty

    Friend gstrMultiLegMW_ColumnName As String = String.Empty

    Friend gstrOI As String = String.Empty

    Friend gstrOPTION_CHAIN As String = String.Empty

    Friend gstrOPTIONS As String = String.Empty

    Friend gstrQUANTITY_STATE As String = String.Empty

    Friend gstrREQ_MAR_WATCH_ID As String = String.Empty

    Friend gstrROW_NUMBER As String = String.Empty

    Friend gstrROW_STATE As String = String.Empty

    Friend gstrSaveMWCaptionText As String = String.Empty

    Friend gstrSELL As String = String.Empty

    Friend gstrSENDERID As String = String.Empty

    Friend gstrSETTINGS As String = String.Empty

    Friend gstrSTATES As String = String.Empty

    Friend gstrSTRATEGY_CLOSE_CONFIRM As String = String.Empty

    Friend Const HIDE_HEADER As String = "HIDE_HEADER"

    Friend Const INT_FIVE As String = "INT_FIVE"

    Friend IS_LOADING_LAYOUT As Object

    Friend ISECSECURITYSTATUS As Object

    Friend Const KEY_SEPARATOR As String = "KEY_SEPARATOR"

    ''' <summary>
    ''' The window's message texts. Their text is not in the tree: each is a placeholder made from
    ''' its own name.
    ''' </summary>
    Friend NotInheritable Class Language
        Friend NotInheritable Class MultiLegMW1
            Public Const NOT_A_DERIVATIVE As String = "NOT_A_DERIVATIVE"
        End Class
        Friend NotInheritable Class SearchConstants
            Public Const CONTRACT_NOT_FOUND As String = "CONTRACT_NOT_FOUND"
            Public Const NOT_A_DERIVATIVE_SCRIPT As String = "NOT_A_DERIVATIVE_SCRIPT"
            Public Const RECORD_NOT_AVAILABLE As String = "RECORD_NOT_AVAILABLE"
        End Class
    End Class

    Friend WithEvents lblSetColumn As New GUI.cmpLabel

    Friend NotInheritable Class LoadMessage
        Friend NotInheritable Class AllMessages
            Public Const RowPaintError As String = "RowPaintError"
        End Class
    End Class

    Friend Sub LoadUserSelectedColors()
    End Sub

    Friend NotInheritable Class LoginValues
        Public Shared MDIParent As Object
    End Class

    Friend NotInheritable Class MainApplication
        Public Const ApplicationName As String = "ApplicationName"
        Public Shared ApplicationTaskManager As Object
    End Class

    Friend Const MARKET_DEPTH_SELECTION_ERROR_MESSAGE As String = "MARKET_DEPTH_SELECTION_ERROR_MESSAGE"

    Friend Const MARKET_MOVEMENT_VALUE_2 As String = "MARKET_MOVEMENT_VALUE_2"

    Friend Const MARKET_WATCH_ASK As String = "MARKET_WATCH_ASK"

    Friend mblnUseLocalDB As Boolean

    Friend Const MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_1 As String = "MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_1"

    Friend Const MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_2 As String = "MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_2"

    Friend Const MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_3 As String = "MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_3"

    Friend Const MESSAGE_MW_LOADING As String = "MESSAGE_MW_LOADING"

    Friend Const MESSAGE_UPDATING_DATA As String = "MESSAGE_UPDATING_DATA"

    ''' <summary>The exchange names and ids, under the name the chosen leg's details read them by.</summary>
    Friend ReadOnly Property mExchangeReader As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return ExchangeMaster
        End Get
    End Property

    ''' <summary>The watch's grid (the designer's ctlMarketWatch), under the names the chosen row's items read it by.</summary>
    Friend ReadOnly Property midMultiLegMW As Object
        Get
            Return ctlMarketWatch
        End Get
    End Property

    Friend mintCurrentMarket As Integer

    Friend NotInheritable Class MinusOne
        Public Const ToString As String = "ToString"
    End Class

    Friend Const MKT_STOCK_FUTURE_VALUE As String = "MKT_STOCK_FUTURE_VALUE"

    Friend mlngCurrentTokenNo As Long

    Friend mnAddPositionFlag As Integer

    Friend WithEvents mnuHeader As New GUI.cmpTextbox

    ''' <summary>The contracts of the masters, under the name the chosen leg's details read them by.</summary>
    Friend ReadOnly Property mobjContFact As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return ScripMaster
        End Get
    End Property

    Friend ReadOnly Property mobjCurrentlySelected As Object
        Get
            Return ctlMarketWatch
        End Get
    End Property

    Friend Moguls As Object

    ''' <summary>The watch's grid (the designer's ctlMarketWatch), its members bound when called.</summary>
    Friend ReadOnly Property moListView As Object
        Get
            Return ctlMarketWatch
        End Get
    End Property

    Friend WithEvents mPnlShowQuoteDetails As New GUI.cmpTextbox

    Friend Const MSG61_HEADER_INDICATOR As String = "MSG61_HEADER_INDICATOR"

    Friend Const MSG_COMPLETE_ORD_RATIO As String = "MSG_COMPLETE_ORD_RATIO"

    Friend Const MSG_DEL_ROW As String = "MSG_DEL_ROW"

    Friend Const MSG_DEL_ROWS As String = "MSG_DEL_ROWS"

    Friend Const MSG_ERROR_CYCLE_TABS As String = "MSG_ERROR_CYCLE_TABS"

    Friend Const MSG_ERROR_IN_LADING_MARKETWATCH As String = "MSG_ERROR_IN_LADING_MARKETWATCH"

    Friend Const MSG_ERROR_LOADING_MARKETWATCH_GENERIC As String = "MSG_ERROR_LOADING_MARKETWATCH_GENERIC"

    Friend Const MSG_ERROR_OCCRRD As String = "MSG_ERROR_OCCRRD"

    Friend Const MSG_ERROR_OCCRRD1 As String = "MSG_ERROR_OCCRRD1"

    Friend Const MSG_HEADER_INFO As String = "MSG_HEADER_INFO"

    Friend Const MSG_MULTI_LEG As String = "MSG_MULTI_LEG"

    Friend Const MSG_NO_OF_ROWS_IN As String = "MSG_NO_OF_ROWS_IN"

    Friend Const MSG_WINDOW_IS_EQUAL_TO As String = "MSG_WINDOW_IS_EQUAL_TO"

    Friend mstrColorFilePath As String = String.Empty

    Friend mstrCurrentExchange As String = String.Empty

    Friend mstrWaitWhileDataLoaded As String = String.Empty

    ''' <summary>The handlers of the window class's shared timers (bound in its Shared Sub New; nothing starts the timers).</summary>
    Friend Shared Sub mTimerElapsedEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Shared Sub mtmrGreekRefreshTimer_Elapsed(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>The window's multi-leg grid (the designer's ctlMarketWatch).</summary>
    Friend ReadOnly Property MultiLegMW1 As MultiLegMW.MultiLegMW
        Get
            Return ctlMarketWatch
        End Get
    End Property

    ''' <summary>The keys of every leg of every row, as the broadcast subscriptions of the watch name them.</summary>
    Public Function GetAllSecurities() As String
        Return ctlMarketWatch.GetKeys(-1, -1)
    End Function

    Friend Const MW_CAPTION As String = "MW_CAPTION"

    Friend MW_frexMultiLeg As Object

    Friend Const MW_WELCOME_MSG As String = "MW_WELCOME_MSG"

    Friend Const MySettings As String = "MySettings"

    Friend NotInheritable Class NetPositionBean
        Public Const f_BookType As String = "f_BookType"
        Public Const f_UniqueIdentifier As String = "f_UniqueIdentifier"
    End Class

    Friend Const NK_MARKETWATCH_ID As String = "NK_MARKETWATCH_ID"

    Friend Const NK_USERID As String = "NK_USERID"

    ''' <summary>The main window, which the watch's charts open in.</summary>
    Friend ReadOnly Property objSourceMDI As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend WithEvents ofdAddScripts As New OpenFileDialog

    Friend Sub OpenAutoOrderExcel()
    End Sub

    Friend Sub OpenMWInExcelAPI(ByVal pobjShow As Object)
    End Sub

    Friend Sub PositionToRef(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing)
    End Sub

    Friend Const QTTV_FIELD_ARBITRAG_LTQ As String = "QTTV_FIELD_ARBITRAG_LTQ"

    Friend Const QUICK_LIMIT_COL_CAPTION As String = "QUICK_LIMIT_COL_CAPTION"

    Friend Const QUICK_ORDER_COL_CAPTION As String = "QUICK_ORDER_COL_CAPTION"

    Friend Const RECORD_DATA_INDICATOR As String = "RECORD_DATA_INDICATOR"

    Friend Sub RefreshMarketWatch(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' The watch loaded afresh after its maintenance window saved it from the watch list's Edit, as
    ''' the window's own handler of that window's MarketWatchUpdated does (LoadMultiLegMW).
    ''' </summary>
    Public Sub RefreshMe()
        LoadMultiLegMW(CInt(mlngMarketWatchId))
    End Sub

    Friend Const ROW_SEPARATOR_FOR_MSG61 As String = "ROW_SEPARATOR_FOR_MSG61"

    ''' <summary>The scrips of the masters.</summary>
    Private ReadOnly Property ScripMaster As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' Opens the contract search of an exchange and market for the watch, as the multi-leg watch
    ''' does (the main module's ShowScripSearchForm); the chosen scrips come back to the watch.
    ''' </summary>
    Friend Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ShowScripSearchForm(pintExchangeId, pintMarketId, mTSearch, Me, Me.ParentForm, "ScripSearch", "", "", "", "", "", False, True)
    End Sub

    Friend Const SDIFORMS As String = "SDIFORMS"

    Friend Const SEARCH_CONTRACTS_BSECURRENCY_CONTROL As String = "SEARCH_CONTRACTS_BSECURRENCY_CONTROL"

    Friend Const SEARCH_CONTRACTS_CONTROL As String = "SEARCH_CONTRACTS_CONTROL"

    Friend Const SEARCH_CONTRACTS_NSECURRENCY_CONTROL As String = "SEARCH_CONTRACTS_NSECURRENCY_CONTROL"

    Friend Const SEARCH_CONTRACTS_ZALVITRO_CONTROL As String = "SEARCH_CONTRACTS_ZALVITRO_CONTROL"

    Friend Const SEARCH_NSECURR_SPDCONTRACTS_CONTROL As String = "SEARCH_NSECURR_SPDCONTRACTS_CONTROL"

    Friend Const SEARCH_NSEDER_SPDCONTRACTS_CONTROL As String = "SEARCH_NSEDER_SPDCONTRACTS_CONTROL"

    Friend Const SEARCH_REPO_CONTRACTS_ZALVITRO_CONTROL As String = "SEARCH_REPO_CONTRACTS_ZALVITRO_CONTROL"

    Friend Const SEARCH_SECURITY_CONTROL As String = "SEARCH_SECURITY_CONTROL"

    Friend Const SEC_NAME As String = "SEC_NAME"

    Friend NotInheritable Class SegmentFields
        Public Const CommonField As String = "CommonField"
    End Class

    Friend Const SELL_QUICK_LIMIT_COL_CAPTION As String = "SELL_QUICK_LIMIT_COL_CAPTION"

    Friend Const SELL_QUICK_ORDER_COL_CAPTION As String = "SELL_QUICK_ORDER_COL_CAPTION"

    ''' <summary>A message to the broadcast feed, over HTTP or the socket as the program's settings choose.</summary>
    Friend Sub SendBroadCast(ByVal pstrMessage As String)
        큕.Globals.OnSendOpenCloseMessageToServer(pstrMessage)
    End Sub

    Friend Function SendHTTPRequestCommand(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>The message 61 request (the fields of the rows) to the application server.</summary>
    Friend Function SendMessage61(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Sub SendRequest(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend NotInheritable Class ServerConstants
        Public Const CONE As String = "CONE"
        Public Const CZERO As String = "0"
    End Class

    Friend Const SET_COLUMNS_MSG_NAME As String = "SET_COLUMNS_MSG_NAME"

    ''' <summary>
    ''' The watch's reply (its columns, scrips and rows) fills the grid through 027's helper, which
    ''' asks the program's request object for the new rows' subscriptions.
    ''' </summary>
    Friend Sub SetMessage(ByVal pstrMessage As String)
        mMarketWatchHelper = New MultiLegMW.MarketWatchHelper(pstrMessage, ctlMarketWatch)
        mMarketWatchHelper.GetDataFromServer = gobjGetDataForStocks
        mobjMarketWatchHelper = mMarketWatchHelper
        mobjOptionMWHelper = mMarketWatchHelper
    End Sub

    ''' <summary>The exchange and market ids of their names, under the name the scrips' file reads them by.</summary>
    Friend ReadOnly Property SFE As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return ExchangeMaster
        End Get
    End Property

    Friend Const SGT_EGR_VALUE As String = "SGT_EGR_VALUE"

    Friend Const SHORT_APPLICATION_NAME As String = "SHORT_APPLICATION_NAME"

    Friend Const SHOW_HEADER_TEXT As String = "SHOW_HEADER_TEXT"

    Friend Sub ShowQuoteDetails(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>The quote of the scrip of a key (token^exchange^market): the main window's market by price of it.</summary>
    Friend Sub ShowScripDetails(ByVal pstrKey As String)
        gfrmMDI.ShowMarketByPrice(GetExchangeIdFromSelectedLegKey(pstrKey), GetMarketIdFromSelectedLegKey(pstrKey), GetTokenFromSelectedLegKey(pstrKey))
    End Sub

    Friend Sub ShowScriptOnStrip(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const STR_BLANK As String = ""

    Friend Const STR_CONSTANT_ADD_MARKET_WATCH_SCRIPT As String = "STR_CONSTANT_ADD_MARKET_WATCH_SCRIPT"

    Friend Const STR_CONSTANT_ALREADY_ADDED_FROM As String = "STR_CONSTANT_ALREADY_ADDED_FROM"

    Friend Const STR_CONSTANT_CE As String = "STR_CONSTANT_CE"

    Friend Const STR_CONSTANT_EMPTY As String = ""

    Friend Const STR_CONSTANT_EXCHANGE As String = "STR_CONSTANT_EXCHANGE"

    Friend Const STR_CONSTANT_EXCHANGE_MSG As String = "STR_CONSTANT_EXCHANGE_MSG"

    Friend Const STR_CONSTANT_LSTRDATA As String = "STR_CONSTANT_LSTRDATA"

    Friend Const STR_CONSTANT_MARKET_WATCH As String = "STR_CONSTANT_MARKET_WATCH"

    Friend Const STR_CONSTANT_STRDATA As String = "STR_CONSTANT_STRDATA"

    Friend Const STR_CONSTANT_THE_SCRIPT As String = "STR_CONSTANT_THE_SCRIPT"

    Friend Const STR_CONSTANT_THE_SCRIPT_MSG As String = "STR_CONSTANT_THE_SCRIPT_MSG"

    Friend Const STR_CONSTANT_UNDERSCORE As String = "_"

    Friend Const STR_CONSTANT_ZERO As String = "0"

    Friend Const SUCCESS_MESSAGE_TITLE As String = "SUCCESS_MESSAGE_TITLE"

    Friend WithEvents tlsHeaderAVG As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderBUY As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderCANCEL As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderClose As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderCustom As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderDEPTH As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderLTQ As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderModify As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderOI As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderSELL As New GUI.cmpTextbox

    Friend WithEvents tlsHeaderSETTINGS As New GUI.cmpTextbox

    Friend NotInheritable Class TokenDetails
        Public Const BUY As String = "BUY"
        Public Const BUYSELL As String = "BUYSELL"
        Public Const EXCHANGE As String = "EXCHANGE"
        Public Const EXPIRYDATE As String = "EXPIRYDATE"
        Public Const INSTRUMENT As String = "INSTRUMENT"
        Public Const MULTIPLIER As String = "MULTIPLIER"
        Public Const OPTIONTYPE As String = "OPTIONTYPE"
        Public Const SCRIP As String = "SCRIP"
        Public Const SCRIPSEGMENT As String = "SCRIPSEGMENT"
        Public Const SEGMENT As String = "SEGMENT"
        Public Const SERIES As String = "SERIES"
        Public Const STRIKE As String = "STRIKE"
        Public Const TOKEN As String = "TOKEN"
    End Class

    Friend WithEvents tsHeaderDisplay As New GUI.cmpTextbox

    Friend UDT As Object

    Friend Const UNDERLYING_NAME As String = "UNDERLYING_NAME"

    Friend Const WINDOW_REF As String = "WINDOW_REF"

    Friend XMLTags As Object

    Friend Function 퀌() As Object
        Return Nothing
    End Function

    Friend Function 퀐() As Object
        Return Nothing
    End Function

    Friend Function 퀭() As Object
        Return Nothing
    End Function

    Friend Function 퀰() As Object
        Return Nothing
    End Function

    Friend Function 퀷() As Object
        Return Nothing
    End Function

    Friend Function 퀹() As Object
        Return Nothing
    End Function

    Friend Function 큊() As Object
        Return Nothing
    End Function

    Friend Function ContractDetailsMenuItem() As Object
        Return Nothing
    End Function

    Friend Function 큪() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the contract search of an exchange and market for the watch, as OpenSecuritySearch
    ''' does for the equity market (ScriptSearch).
    ''' </summary>
    Public Sub OpenContractSearch(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        ScriptSearch(CInt(pstrExchangeId), CInt(pstrMarketId))
    End Sub

    ''' <summary>Whether the contracts are read from the MWS script container (else the SLB one).</summary>
    Friend MWS_REQD As Boolean

    Friend OPTML_MWS_REQD As Boolean

    ''' <summary>The form's own globals and the row chosen in the watch, under the name the popup
    ''' handlers read them by.</summary>
    Private ReadOnly Property Maps As ChosenRow
        Get
            Return New ChosenRow(Me)
        End Get
    End Property

    ''' <summary>The chosen leg (set when a leg is selected), the main window, the user and the
    ''' form's contract and server helpers.</summary>
    Private NotInheritable Class ChosenRow
        Private ReadOnly mForm As frmMultiLegMW_1

        Public Sub New(ByVal pForm As frmMultiLegMW_1)
            mForm = pForm
        End Sub

        Public ReadOnly Property MktSegmentId As Integer
            Get
                Return mForm.gintMarketSegmentId
            End Get
        End Property

        Public ReadOnly Property SymbolName As String
            Get
                Return gstrCMSymbol
            End Get
        End Property

        Public ReadOnly Property Series As String
            Get
                Return gstrCMSeries
            End Get
        End Property

        Public ReadOnly Property Symbol As String
            Get
                Return mForm.gstrFOSymbol
            End Get
        End Property

        Public ReadOnly Property InstrumentName As String
            Get
                Return mForm.gstrFOInstrumentName
            End Get
        End Property

        Public ReadOnly Property ExchangeName As String
            Get
                Return mForm.gstrFOExchange
            End Get
        End Property

        Public ReadOnly Property MenuHandler As Object
            Get
                Return frmMDIMain
            End Get
        End Property

        Public ReadOnly Property ExchangeInfo As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return mForm.ExchangeMaster
            End Get
        End Property

        Public ReadOnly Property Application As String
            Get
                Return mForm.glbl_strApplicationName
            End Get
        End Property

        Public ReadOnly Property User As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return mForm.gobjLogin
            End Get
        End Property

        Public Function req(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return mForm.GetServerData(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        Public ReadOnly Property MWS_REQD As Boolean
            Get
                Return mForm.MWS_REQD
            End Get
        End Property

        Public ReadOnly Property OPTML_MWS_REQD As Boolean
            Get
                Return mForm.OPTML_MWS_REQD
            End Get
        End Property

        Public ReadOnly Property MWSScriptContainer As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return mForm.mobjContFact
            End Get
        End Property

        Public ReadOnly Property SLBScriptContainer As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return mForm.mobjContFact
            End Get
        End Property
    End Class

End Class
