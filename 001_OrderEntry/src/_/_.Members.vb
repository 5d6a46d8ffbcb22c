Imports System.Data.SqlClient

Namespace 큕
''' <summary>
''' The members of this module that its routines read and no file declared: the connection and
''' server settings of the session, the user's settings that the settings routines read, the
''' windows and connections it keeps, and the names and positions of its request and message
''' fields.
''' </summary>
Partial Friend Module 퀭

#Region "Connection settings of the session"
    Public gobjSessionConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gstrConnectionProfile As String = "LAN"
    Public gblnVSATUserSetting As Boolean
    Public gstrFtpServerSetting As String
    Public gstrFtpUserNameSetting As String
    Public gstrFtpPasswordSetting As String
    Public gstrFtpPathSetting As String
    Public gstrFtpMastersFileNameSetting As String
    Public gstrFtpScreensFileNameSetting As String
    Public gstrFtpCommoditiesFileNameSetting As String
    Public glngLockIntervalSetting As Long
    Public glngLogOutTimeSetting As Long
    Public gintHTTPTimeOutSetting As Integer
    Public gblnHTTPCompressedSetting As Boolean
    Public gblnUseSecureHTTPSetting As Boolean
    Public 쿾퀞 As Boolean
    Public 쿾쿿 As Boolean
    Public 퀎퀖 As Boolean
    Public gobjSessionHTTPHelper As HTTPRequestHelper.HTTPHelper
    Public gstrConnectionModeSetting As String
    Public gstrBroadcastReceiveIPSetting As String
    Public gstrBroadcastServerIPSetting As String
    Public gstrInteractiveIPSetting As String
    Public 퀿큹 As Boolean
    Public gblnBroadCastOverHTTPSetting As Boolean
#End Region

#Region "Theme colours"
    Public gstrThemeName As String
    Public gintThemeMajorGrade2R As Integer
    Public gintThemeMajorGrade2G As Integer
    Public gintThemeMajorGrade2B As Integer
    Public gintThemeFontR As Integer
    Public gintThemeFontG As Integer
    Public gintThemeFontB As Integer
    Public gintThemeMinorR As Integer
    Public gintThemeMinorG As Integer
    Public gintThemeMajorGrade1R As Integer
    Public gintThemeMajorGrade1G As Integer
    Public gintThemeMajorGrade1B As Integer
#End Region

#Region "The user's settings"
    Public 퀚큺 As String
    Public gblnSetBlankBackOfficeIdSetting As Boolean
    Public gblnAlwaysOpenAllInNetPosSetting As Boolean
    Public gblnAlwaysOpenAllInOrdEntrySetting As Boolean
    Public gblnSixLakhSeriesAlertSetting As Boolean
    Public gblnScripCode5LakhPrefixSetting As Boolean
    Public gblnOADefFocusNoSetting As Boolean
    Public gblnCloseOnSubmitSetting As Boolean
    Public gblnEnableDPRCheckSetting As Boolean
    Public gblnIsOrdBkOwnOnF3Setting As Boolean
    Public gblnIsTrdBkOwnOnF8Setting As Boolean
    Public gblnIsDefProInAuctionSetting As Boolean
    Public gblnIsOrderQtyBlnkOnOpenSetting As Boolean
    Public gblnIsDisableSymInOrdEntrySetting As Boolean
    Public gblnRetainLastOrdDetailsOnSubmitSetting As Boolean
    Public gstrDefaultIndicesSetting As String
    Public 퀿큺 As String
    Public 퀔퀯 As String
    Public DelayInScripSearch As Long = 2
    Public 퀶 As Long = 2
    Public gblnFitToColumnSettingsRead As Boolean
    Public gblnFitToColumnAllSettingsRead As Boolean
    Public gblnScripAddBarHeightSet As Boolean
    Public 퀚퀙 As Boolean
    Public 쿾퀨 As Boolean
    Public 퀚클 As String
    Public gintScripAddLegCount As Integer
    ''' <summary>The order entry control that takes the focus when an order window opens.</summary>
    Public Enum 퀯퀀
        oqty
    End Enum
#End Region

#Region "Windows, tickers and connections the module keeps"
    Public gobjScripAddForm As frmScripAdd
    Public gobjScripAddNewForm As frmScripAddNew
    Public gobjIndicesForm As frmIndices
    Public gobjSessionUserAlerts As UserAlertsController
    Public gobjSessionUserAlertHits As ObjectModel.ObservableCollection(Of UserAlertHitNotification)
    Public gobjDockedWindowContent As Crownwood.Magic.Docking.WindowContent
    ''' <summary>The state of one ticker strip: whether it is shown.</summary>
    Public Structure TickerState
        Public 퀖큅 As Boolean
    End Structure
    Public 퀚큱 As TickerState
    Public 퀚큸 As TickerState
    Public 퀚퀓 As SqlConnection
    Public 퀚퀆 As SqlConnection
    Public 퀚큠 As SqlConnection
    Public 퀚쿾 As SqlConnection
    Public 퀚퀌 As SqlConnection
    Public 퀚퀧 As Object
    Public 퀚퀡 As Object
    Public 퀚큘 As Object
    Public 퀚퀈 As Object
    Public gobjNetPositionCache As Object
#End Region

#Region "Request and message fields"
    ''' <summary>The positions of a list request's filter names and values.</summary>
    Public Enum EnumRequestData
        Exchange
        Segment
        Symbol
        Token
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        Intraday
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        ExpiryDate
        OrderNumber
        ApplicableMarginBuy
        ApplicableMarginSell
    End Enum
    ''' <summary>The first two fields of an order, trade or position message: its code and its kind.</summary>
    Public Enum EnumMessageFields
        MessageLength = 0
        ScriptCode = 1
    End Enum
    ''' <summary>The fields of a price message that name its contract.</summary>
    Public NotInheritable Class QueryStringParser
        Public Enum messageFields
            EXCHANGE = 2
            MARKET_ID = 3
            TOKEN = 4
        End Enum
    End Class
    ''' <summary>The kinds of message the exchange-message routine builds.</summary>
    Public Enum eo
        큋큶
    End Enum
    ''' <summary>The log texts of the settings routines, by slot.</summary>
    Public ReadOnly 퀓립븍계 As String() = Enumerable.Range(0, 40).Select(Function(i) "Settings " & i & ": ").ToArray()
    ''' <summary>The font of the rounded labels.</summary>
    Public NotInheritable Class SingleConstants
        Public Const ARIALROUNDED As String = "Arial Rounded MT Bold"
    End Class
    Public Const BOXREGULAR As String = "BOXREGULAR"
    ''' <summary>The log texts of the real-time application start.</summary>
    Public NotInheritable Class IPAddressModule
        Public Const READATLTIMEAPPLICATION As String = "Reading the real-time application setting: "
        Public Const READATLTIMEAPPLICATIONWITHNOLOADERMODE As String = "Reading the real-time application without the loader: "
        Public Const READATLTIMEAPPLICATIONERROR As String = "Real-time application error: "
        Public Const CALLREALTIMEAPPERROR As String = "Starting the real-time application: "
    End Class
#End Region

#Region "Routines"
    ''' <summary>Whether mouse or keyboard input waits in the thread's queue.</summary>
    Private Declare Function 퀹 Lib "user32" Alias "GetInputState" () As Integer
    ''' <summary>The user's settings table is opened; nothing else is read before the values.</summary>
    Private Sub 퀠()
    End Sub
    ''' <summary>The background work after the masters' scripts are read; the scripts are all read already.</summary>
    Private Sub kg()
    End Sub
#End Region

    ''' <summary>
    ''' The fields of a request packet that its constructor sets and no file declared.
    ''' </summary>
    Partial Public Class ep
        Public Property 큞 As String
        Public Property 큣 As String
        Public Property 쿼 As String
        Public Property 큵 As String
        Public Property 큃 As String
        Public Property 퀵 As String
        Public Property 퀏 As String
        Public Property 퀐 As String
        Public Property 큺 As String
        Public Property 큲 As String
        Public Property 퀭 As String
        Public Property 퀲 As String
        Public Property 퀷 As String
        Public Property 큨 As String
        Public Property 큜 As String
        Public Property 퀰 As String
        Public Property 큊 As String
        Public Property 큰 As String
        Public Property 퀯 As String
        Public Property 큸 As String

        ''' <summary>The text that stands for an empty field: a string of the table.</summary>
        Private Shared Function 퀙() As String
            Return a.fn.퀙()
        End Function
    End Class

    ''' <summary>The eight header fields of an order book request, before its twenty fields.</summary>
    Partial Public Class OrderBook
        Public Property 큕 As String
        Public Property 퀫 As String
        Public Property 퀘 As String
        Public Property 퀈 As String
        Public Property 퀀 As String
        Public Property 큓 As String
        Public Property 퀂 As String
        Public Property 클 As String
    End Class

End Module
End Namespace
