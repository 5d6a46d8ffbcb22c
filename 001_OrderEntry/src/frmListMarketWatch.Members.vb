''' <summary>
''' Members that the files of frmListMarketWatch use and no file declares.
''' </summary>
Partial Class frmListMarketWatch

    Friend NotInheritable Class BroadCastConstants
        Public Const MW_ID As String = "MW_ID"
        Public Const SPAN_ID As String = "SPAN_ID"
    End Class

    Friend BSEclsCMMaster As Object

    Friend NotInheritable Class ClsFormConstants
        Public Const ScripName_ As String = "ScripName_"
    End Class

    ''' <summary>The instrument that narrows the option chain's symbols: none, every symbol of the market.</summary>
    Friend Const cStr_NIFTY11FEB09 As String = Constants.General.BLANK

    Friend NotInheritable Class Delimiter
        Public Const CommaSeparater As String = ","
        Public Const Hat As String = "Hat"
    End Class

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property frmMain As Object
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend Shared gblnIsRDBMS As Boolean

    ''' <summary>The market watch database's connection, under the name the window builds its market
    ''' watch controller on (the connection the login opens, Globals.gconMarketWatch).</summary>
    Friend ReadOnly Property gblnOfflineMode As Finisar.SQLite.SQLiteConnection
        Get
            Return 큕.Globals.gconMarketWatch
        End Get
    End Property

    Friend goHshIndices As New ArrayList

    Friend goHshUserDefinedMW As New ArrayList

    ''' <summary>The open market watch windows.</summary>
    Friend Shared goMarketWatchCol As New ArrayList

    ''' <summary>The session's login details.</summary>
    Friend Shared ReadOnly Property goUserBean As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        End Get
    End Property

    ''' <summary>The user's market watches and their limits, as the login gave them.</summary>
    Friend ReadOnly goUserConfig As New MarketWatchConfiguration

    ''' <summary>The session's exchanges, markets and segments.</summary>
    Friend ReadOnly Property goUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' The market watches of the login (Globals.gcolMarketWatch), how many the user has made and
    ''' how many the login allows (Globals.gintMaxMarketWatch).
    ''' </summary>
    Friend NotInheritable Class MarketWatchConfiguration
        Public ReadOnly Property MarketWatch As ZALRORO.LocalMarketWatch.MarketWatchCollection
            Get
                If 큕.Globals.gcolMarketWatch Is Nothing Then 큕.Globals.gcolMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatchCollection()
                Return 큕.Globals.gcolMarketWatch
            End Get
        End Property
        Public Property UserDefinedMW As Integer
            Get
                Return 큕.Globals.gintMarketWatchCount
            End Get
            Set(ByVal value As Integer)
                큕.Globals.gintMarketWatchCount = value
            End Set
        End Property
        Public ReadOnly Property MaxAllowedMMW As Integer
            Get
                Return 큕.Globals.gintMaxMarketWatch
            End Get
        End Property
        Public ReadOnly Property MaxAllowedWindows As Integer
            Get
                Return 큕.Globals.gintMaxMarketWatch
            End Get
        End Property
    End Class

    Friend NotInheritable Class IndicesConstants
        Public Const ACTIVE_BY_VALUE As String = "ACTIVE_BY_VALUE"
        Public Const ACTIVE_BY_VOLUME As String = "ACTIVE_BY_VOLUME"
        Public Const ACTIVE_MY_STOCKS As String = "ACTIVE_MY_STOCKS"
        Public Const DEFAULT_NEWS_REUTERS As String = "DEFAULT_NEWS_REUTERS"
        Public Const INDEX_BASED_ON_INDUSTRIES As String = "INDEX_BASED_ON_INDUSTRIES"
        Public Const INDEX_BASED_ON_MOST_ACTIVE_SERVICE As String = "INDEX_BASED_ON_MOST_ACTIVE_SERVICE"
        Public Const TOP_GAINERS As String = "TOP_GAINERS"
        Public Const TOP_LOSERS As String = "TOP_LOSERS"
    End Class

    Friend NotInheritable Class IndustriesConstants
        Public Const INDEX_BASED_ON_INDUSTRIES_SERVICE As String = "INDEX_BASED_ON_INDUSTRIES_SERVICE"
    End Class

    Friend Const NEWS As String = "NEWS"

    ''' <summary>The open window of the type, as the program finds it (Settings.GetOpenForm).</summary>
    Friend Function OpenForm(ByVal pobjType As Type) As Form
        Return GetOpenForm(pobjType)
    End Function

    ''' <summary>
    ''' The window's texts; the import's paths and names are those of the file that the watch's
    ''' export writes (frmNewMW's ExportMarketWatch), its rows are saved as the watch's scrips are,
    ''' and ALREADY_EXISTS is found in the server's refusal of a name that the user has.
    ''' </summary>
    Friend NotInheritable Class ProjectConstants
        Public Const ALREADY_EXISTS As String = "already exists"
        Public Const DASH As String = "-"
        Public Const DEFAULT_MW_CAN_NOT_UPDATED As String = "DEFAULT_MW_CAN_NOT_UPDATED"
        Public Const DO_YOU_WANT_TO_DELETE_MW As String = "DO_YOU_WANT_TO_DELETE_MW"
        Public Const Defaultmarket_watch_successfully As String = "Defaultmarket_watch_successfully"
        Public Const EQUAL_SYMBOL As String = "="
        Public Const ERROR_WHILE_IMPORTING_MW As String = "ERROR_WHILE_IMPORTING_MW"
        Public Const EXCEPTION_FORMULA_ADD As String = "EXCEPTION_FORMULA_ADD"
        Public Const EXCEPTION_IMPORTED_MW As String = "EXCEPTION_IMPORTED_MW"
        Public Const HDR_EXPIRY As String = "HDR_EXPIRY"
        Public Const HDR_OPTION_CHAIN As String = "HDR_OPTION_CHAIN"
        Public Const IMPORT_MW_EXCEPTION As String = "IMPORT_MW_EXCEPTION"
        Public Const MARKETWATCH_ALREADY_EXIST_O_RRENAME As String = "MARKETWATCH_ALREADY_EXIST_O_RRENAME"
        Public Const MARKETWATCH_NOT_SEL_MODIFY As String = "MARKETWATCH_NOT_SEL_MODIFY"
        Public Const MARKETWATCH_SUCCESSFULLY_DELETED As String = "MARKETWATCH_SUCCESSFULLY_DELETED"
        Public Const MESSAGE_NO_STOCKS_TO_DISPLAY As String = "MESSAGE_NO_STOCKS_TO_DISPLAY"
        Public Const MWSCRIP_BUY_OR_SELL As String = "MWFFMId"
        Public Const MW_ID As String = "MWTMWID"
        Public Const MW_IMPORT_FILTER_XML As String = "Market watch files (*.mkt;*.xml)|*.mkt;*.xml|All files (*.*)|*.*"
        Public Const MW_NAME As String = "MWName"
        Public Const MW_NUMBER_OF_LEG As String = "MWNoOfLegs"
        Public Const NEW_LINE As String = vbCrLf
        Public Const NO_SCRIP_FOUND As String = "NO_SCRIP_FOUND"
        Public Const PLEASE_SELECT_MARKETWATCH_TO_DELETE As String = "PLEASE_SELECT_MARKETWATCH_TO_DELETE"
        Public Const PLEASE_SELECT_MARKETWATCH_TO_OPEN As String = "PLEASE_SELECT_MARKETWATCH_TO_OPEN"
        Public Const PLEASE_SELECT_NEW_MW_TO_SAVE As String = "PLEASE_SELECT_NEW_MW_TO_SAVE"
        Public Const STR_EXPIRY_DATE_NOT_SELECTED As String = "STR_EXPIRY_DATE_NOT_SELECTED"
        Public Const STR_INDUSTRY_NOT_SELECTED As String = "STR_INDUSTRY_NOT_SELECTED"
        Public Const STR_NO_SCRIP_IS_AVAILABLE_FOR_OPTION_CHAIN As String = "STR_NO_SCRIP_IS_AVAILABLE_FOR_OPTION_CHAIN"
        Public Const STR_OPTION_CHAIN As String = "STR_OPTION_CHAIN"
        Public Const STR_SEARCH_TYPE As String = "STR_SEARCH_TYPE"
        Public Const STR_STRIKE_PRICE_NOT_SELECTED As String = "STR_STRIKE_PRICE_NOT_SELECTED"
        Public Shared ReadOnly URLFORSaveIndice As String = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS
        Public Const USER_ID As String = "MWUSID"
        Public Const XML_PATH_FOR_SELECT_MW As String = "/MarketWatch"
        Public Const XML_PATH_FOR_SELECT_MWSCRIP As String = "/MarketWatch/MarketFields/MarketField"
        Public Const XML_PATH_FOR_SELECT_MWSCRIPSPANID As String = "/MarketWatch/MarketWatchTokens/MarketWatchToken"
        ''' <summary>The option chain's messages' title: blank, so the message box shows its own.</summary>
        Public Const blank_ As String = Constants.General.BLANK
    End Class

    ''' <summary>The scrips of the masters.</summary>
    Private ReadOnly Property ScripDetails As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

    Friend Const ScripDisplayName As String = "ScripDisplayName"

    Friend NotInheritable Class ScripsMsgConstants
        Public Const MSG_MW_EXCEEDED As String = "MSG_MW_EXCEEDED"
        Public Const MSG_MW_EXT_CREATION As String = "MSG_MW_EXT_CREATION"
        Public Const MSG_WINDOW_EXCEEDED As String = "MSG_WINDOW_EXCEEDED"
    End Class

    Friend Sub SetToTopLeft(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend NotInheritable Class ShowButtons
        Public Const ImportMarketWatch As String = "ImportMarketWatch"
    End Class

    ''' <summary>The program's font routine at the given size (Globals.ApplyFontSize).</summary>
    Friend Sub TabCodeFromWidth(ByVal pobjControl As Control, ByVal pdecFontSize As Decimal)
        큕.Globals.ApplyFontSize(pobjControl, pdecFontSize)
    End Sub

    Friend Shared Function UpdateDefaultMarketWatch() As Object
        Return Nothing
    End Function

End Class
