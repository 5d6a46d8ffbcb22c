' Holds the order-entry program's settings and shared state as public module fields, which other
' code reads and writes directly; the initializers here are defaults until settings are loaded. A
' group of StateChange handlers keeps each shared SQL connection open. When a connection reports
' Closed, its handler opens it again, or creates it through LocalDbUtilitySQL if the field is
' still Nothing, and it does nothing once gblnMDIClosing is True. ReadPortsInGlobalVar and
' ReadColorSettingsInGlobalVars copy connection and theme values from settings readers into these
' globals, and ReplaceExchangeNames rewrites the exchange name variables from gobjUtilityEMS. With
' Option Strict Off, strings read from settings are converted implicitly when they are assigned to
' numeric fields.
Option Strict Off
Option Explicit On

Imports System.Configuration
Imports Utilities
Imports System.Collections.Concurrent
Imports GUI
Imports GUI.Constants
Imports Constants.General
Imports HTTPRequestHelper
Imports SocketConnection
Imports System.Data.SqlClient
Imports Infrastructure
Imports MagicLibrary


Partial Module modMDI

#Region "---------------------Public Variable--------------" 'Used To Store User Information
    '-----------------------------------------------------------
    '   Add here the public variables that will store the 
    '   user information (database, licenced module, etc.)
    '-----------------------------------------------------------
    Public gblnSoftwareRendering As Boolean = False

    Public glbIsOrdBookOwnOnF3 As Boolean = False

    Public glbIsTrdBookOwnOnF8 As Boolean = False

    Public glbOrderQtyBlnkOnOpen As Boolean = False

    Public glbSymDisableInOrdEntry As Boolean = True

    Public glbDefProInAuction As Boolean = True

    ''' <summary>
    ''' ReadPortsInGlobalVar passes this value to ConnPorts.ReadPorts, so it must hold the intended
    ''' settings file before that call.
    ''' </summary>
    Public gstrCurrSettingsFile As String = "" 'Used For opening Custom Setting File

    Public gblnResizeMainWindow As Boolean = False

    ''' <summary>
    ''' These are copied from the constants when the module initializes, so code can change the
    ''' title and registration text at runtime while MY_TITLE and SEBI_REG_NO stay the same.
    ''' </summary>
    Public gstrMyTitle As String = MY_TITLE

    Public gstrSebiRegNo As String = SEBI_REG_NO

    Public gblnFloatingIndices As Boolean = False

    Public gblnShowAdminOrderTradeMessages As Boolean = False

    Public gblnIsFloatingIndicesVisible As Boolean = True

    Public gblstrVendorCode As String = String.Empty

    Public gintHighlightedDecInMBPMW As Integer = 2

    Public gintBSECOMMDecInMBPMW As Integer = 0

    Public gblnTimeInStatusStripDefault As Boolean = True

    Public gstrTimeInStatusStripForeColor As String = ""

    Public gstrTimeInStatusStripBackColor As String = ""

    Public gstrAccountPrefix As String = ""
    Public gstrRptAccountPrefix As String = ""

    Public glngScripSearchTimeDelayInMilliSeconds As Long = 1000
    Public glngUserSearchTimeDelayInMilliSeconds As Long = 1000

    Public gblnSearchByLoginId As Boolean = True
    Public gblnSearchByFirstName As Boolean = True
    Public gblnSearchByLastName As Boolean = True

    ''' <summary>
    ''' Hashtable keys and values are typed Object, so every reader has to cast what it takes out.
    ''' </summary>
    Public gobjCharts As New Hashtable

    Public gblnShowFormBackColor As Boolean = True

    Public gblnShowButtonBackColor As Boolean = True

    Public gblnShowSingleLineBroadCast As Boolean = False

    Public gblnSetSingleLineFontonly As Boolean = False

    Public gblnShowExchangeMesages As Boolean = False

    ''' <summary>
    ''' Selected tabs default to a red-to-yellow pair and deselected tabs to a green-to-yellow pair;
    ''' each pair is the two ends of one gradient.
    ''' </summary>
    Public gobjTabSelectedColorGrad1 As Color = Color.Red

    Public gobjTabSelectedColorGrad2 As Color = Color.Yellow

    Public gobjTabDeSelectedColorGrad1 As Color = Color.Green

    Public gobjTabDeSelectedColorGrad2 As Color = Color.Yellow

    Public gstrSetFocusOnControl As String = "Quantity"

    Public gblnAlwaysOpenAllInNetPos As Boolean = False

    Public gblnRetainLastOrdDetailsOnSubmit As Boolean = False

    Public gblnAlwaysOpenAllInOrdEntry As Boolean = False

    Public gbln6LakhSeriesAlert As Boolean = False

    Public gblnScripCode5LakhPrefix As Boolean = False

    Public gblnOADefFocusNo As Boolean = False

    Public gblnCloseOnSubmit As Boolean = False

    Public gblnEnableDPRCheck As Boolean = False

    Public gblnBeepOnReject As Boolean = False

    Public gblnIsAdminMenu As Boolean = False

    ''' <summary>
    ''' These multi-leg refresh flags are Public despite the m prefix, so any part of the program
    ''' can set or read them.
    ''' </summary>
    Public mblnIsLegRefresh_MultiLeg As Boolean = False

    Public mblnIsEQRefresh_MultiLeg As Boolean = False


    Public mblnIsBSEderRefresh_MultiLeg As Boolean = False

    Public mblnIsNSEDerRefresh_MultiLeg As Boolean = False

    Public mblnIsZALVITROCurrRefresh_MultiLeg As Boolean = False

    Public gblnfirsttymLoginMultiLeg As Boolean = False

    Public gblnMultiLegOrderEntryFast As Boolean = False

    Public gstrLastLogin As String = ""

    Public gblnShowWebChart As Boolean = False

    Public gstrExchLimitMemType As String = "" 'Added for MCX Expiry

    Public gstrExchLimitTrdCd As String = "" 'Added for MCX Expiry

    Public gblnIsNowModel As Boolean = False

    Public gblnUseConsizedMWMsg As Boolean = True 'msg prefer tradelink

    Public gstrZALRORO_UserName As String = "sa" 'ZALRORO UserName

    Public gstrZALRORO_Password As String = "<ZALRORO_PASSWORD>" 'ZALRORO Password

    Public gobjActiveStrategyCache As New Hashtable()

#End Region
    Public gblnPartialClientDownload As Boolean = False
    Public gblnFullClientDownload As Boolean = False
    Public gblnRowSelectionChangeOnAutoRefresh As Boolean = True

    Public gblnDefaultOpenSearchPanelInBooks As Boolean = False

    Public gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos As Boolean = False

    Public gblnDefaultOpenSearchPanelInBooksAfterLoadTrades As Boolean = False

    Public gblnDefaultOpenSearchPanelInBooksAfterLoadOrders As Boolean = False

    Public gstrServerSocketIP As String = "127.0.0.1"

    ''' <summary>
    ''' The port is an Integer despite the str prefix; it defaults to 2222, alongside the loopback
    ''' address above.
    ''' </summary>
    Public gstrServerSocketPort As Integer = 2222

    Public gobjServerMBPColl As New ArrayList()
    Public gblnOpenReportsInBrowser As Boolean = True

    Public gobjExcelOrderColl As New Hashtable()
    Public gstrLastSavedUserMarginUser As String = ""

    Public gblnFitToColumn As Boolean = False
    Public gblnFitToHeaderData As Boolean = False

    Public clkgblnSizeToFit As Boolean = False

    Public gblnFitToColumnAll As Boolean = False
    Public gblnFitToHeaderDataAll As Boolean = False
    Public clkgblnSizeToFitAll As Boolean = False
    Public gblnTruncatePolicyAvgPrc As Boolean = True
    Public gblnOpenExcelOrderBook As Boolean = True
    Public gblnOpenExcelTradeBook As Boolean = True
    Public gblnOpenExcelNetPosition As Boolean = True
    Public gblnOpenExcelMBP As Boolean = True

    ''' <summary>
    ''' Both rates are Integer. With Option Strict Off, a fractional value assigned here is rounded
    ''' with banker's rounding, so 6.5 becomes 6 and 7.5 becomes 8.
    ''' </summary>
    Public gintIntrestRate As Integer = 0
    Public gintDividentRate As Integer = 0

    ''' <summary>
    ''' The writer starts as Nothing, so any code that writes through it must check that it has been
    ''' assigned first.
    ''' </summary>
    Public mobjStreamWriter As System.IO.StreamWriter = Nothing

    Public gblnIsOppositeScripPresentinMW As Boolean = False

    Public glnAvgPrcDec As Integer = 2

    Public gbLtdMsgSend As Boolean = True

    Public gbAllInMemory As Boolean = True
    Public glnBCASTQueueCNT As Integer = 2000

    Public mblnMultilegThreadComplete As Boolean = False
    Public mblnZALVITRODerMultilegThreadComplete As Boolean = False
    Public mblnZALVITROCurrMultilegThreadComplete As Boolean = False
    Public mblnBSEEQMultilegThreadComplete As Boolean = False
    Public gIntSecurityFlag As Integer = 1

    Public gintSubscribeCount As Integer = 300

    Public gbThousandSeparator As Boolean = False

    ''' <summary>
    ''' The default comes from Constants.Ticker.TICKER_REQUEST_DELAY when the module first
    ''' initializes, and settings code can overwrite it later.
    ''' </summary>
    Public glngTickerRequestDelay As Long = Constants.Ticker.TICKER_REQUEST_DELAY

    Public gstrZALROROInstanceName As String = ""

    Public gblnShowDownloadScriptsWarningOnLogin As Boolean = True


    Public gblnSpeculative As Boolean = True

    ''' <summary>
    ''' Module field initializers run the first time any member of modMDI is touched, so
    ''' BusinessLogic.GetInstance is called at that moment and not at a fixed point in startup.
    ''' </summary>
    Public gobjBusinessLogic As BusinessLogic = BusinessLogic.GetInstance()

    Public gblnProfiles As Boolean = True
    Public gblnRolesAndActions As Boolean = False

    ''' <summary>
    ''' The instance is created with the module. MyCustomSetting declares no members, so the field
    ''' holds no data of its own.
    ''' </summary>
    Public gobjMyCustomSetting As New MyCustomSetting()
    ''' <summary>
    ''' The user's own settings of the session; the program reads none of them yet.
    ''' </summary>
    Public Class MyCustomSetting
    End Class

    ''' <summary>
    ''' The denied and granted lists are untyped ArrayLists, so readers cast each element.
    ''' </summary>
    Public gobjDeniedHash As New ArrayList()
    Public gobjGrantHash As New ArrayList()

    Public mblnDockpnlstate As Boolean = True

    Public gblnUseForceFullReconnect As Boolean = True

    Public gblnShowOrderSent As Boolean = True
    'Freeze orderbk/trdbk on inactivity
    Public gblnFreezeOrderKeyBooks As Boolean = False
    Public gblnFreezeTradeKeyBooks As Boolean = False
    Public gblnFreezeNetPotnBooks As Boolean = False
    Public gblnFreezeBooks As Boolean = False
    Public gblnFocusMWfrmBks As Boolean = False
    'Focus on order book on new order
    Public gblnSetFocusonOrdBookOnNewOrder As Boolean = False

    ''' <summary>
    ''' The field is a Long despite the int prefix, so it takes values beyond the Integer range
    ''' without overflow.
    ''' </summary>
    Public gintOrderDelayTime As Long = 0

    Public gblnIsAtsMarketWatchOpen As Boolean = False

    Public glngMaxUserInDropDown As Long = 100

    Public glngMaxUserCollCount As Long = 20000

    Public gblnIsMenuHeightExtended As Boolean = False


    '************* Updating Broadcast Message ******************
    'Creating ConcurrentDictionary to save the message.

    Public gMainMarketWatchHash As New ConcurrentDictionary(Of String, MessageArrivedEventArgs)
    ''' <summary>
    ''' Its values are Short, the same type as gintLatestAndProcessed and gintLatestNotProcessed
    ''' just below.
    ''' </summary>
    Public gMarketWatchHelperHash As New ConcurrentDictionary(Of String, Short)

    'Setting the values for the variable used in TCP processing. 
    Public gintLatestAndProcessed As Short = 1
    Public gintLatestNotProcessed As Short = 0

    Public glngMessageRecievedCount As Long = 0
    Public glngMessageProcessedCount As Long = 0
    Public glngMessageRemovedFromQueueCount As Long = 0

    'creating a collection of  MW for broadcasting in a collection
    Public gfrmMarketWatch As New List(Of frmMultiLegMW)

    ''''''''
    'MarketWatch Fast Order
    ''''''''
    Public gstrBuyPriceColNm As String = "BUY PRICE"
    ''' <summary>
    ''' The borrow and lend captions are mixed case while the other captions are upper case, so a
    ''' case-sensitive comparison must use them exactly as written.
    ''' </summary>
    Public gstrBorrowPriceColNm As String = "Borrow Rate"
    Public gstrBuyQtyColNm As String = "BUY QTY"
    Public gstrSellPriceColNm As String = "SELL PRICE"
    Public gstrLendPriceColNm As String = "Lend Rate"
    Public gstrSellQtyColNm As String = "SELL QTY"
    Public gstrSymbolColNm As String = "SYMBOL"

    'traversal using delegate
    Public gintNoOfMWOpen As Short = 0

    Public gfrmListOrderGlobal As frmListOrders = Nothing

#Region "---Account Switch---"

    Public gfrmSwitchPopupWinColl As New List(Of cmpForm)
    Public gfrmPopupWinColl As New Hashtable()
    Public gstrActivePopupWin As String = ""
    ''' <summary>
    ''' The tab index is an Integer despite the str prefix.
    ''' </summary>
    Public gstrActivePopUpTabIndex As Integer = 0
    Public gblnIsMBPActive As Boolean = False
    Public gblnIsNetPosTradeWiseActive As Boolean = False
    Public gblnIsListActivityLogActive As Boolean = False
    Public gblnIsNetPosActive As Boolean = False
    Public gblnIsOrdBkActive As Boolean = False
    Public gblnIsTrdBkActive As Boolean = False
    Public gblnIsOrderExecutionSummaryActive As Boolean = False
    'Global variables define for FIX/RMS multiple scrip add in MW
    Public gblnIsFIXAddScrip As Boolean = True
    Public gblnMultipleF6Allow As Boolean = False
#End Region

    ''' <summary>
    ''' Two pairs of limits both default to 10 market watches; MAX_NO_OF_MARKET_WATCHES_OPEN is a
    ''' mutable Public field despite its constant-style name.
    ''' </summary>
    Public gintNumberOfMarketWatch As Integer = 0
    Public gintMaxNoOfMWsCreatable As Integer = 10

    Public MAX_NO_OF_MARKET_WATCHES_OPEN As Integer = 10
    Public MAX_MARKET_WATCH_TOKENS_PER_MW As Integer = 100

    Public gblnMarketWatchLocal As Boolean = False

    Public gblnRefreshBooksOnBroadcast As Boolean = False
    Public gblnRefreshMTM As Boolean = False
    Public gblnOnlineMTMPL As Boolean = False

    Public gblnDisplaySelectedContractInAdd As Boolean = False

    'Used to save the default settings of MW to each user
    Public BROKER_ID As String = "BROKER"

    Public gblnDownloadStatus As Boolean = True
    ''' <summary>
    ''' These take the value EX_NSE had when the module initialized. ReplaceExchangeNames later
    ''' assigns a new string to EX_NSE, but that does not change these fields. They keep the earlier
    ''' name until code assigns them again.
    ''' </summary>
    Public gstrCMExchange As String = EX_NSE
    Public gstrDefaultExchange As String = ""
    'Configuration Flag for application, which when set, means to restart again
    Public gblnIsSettingsChanged As Boolean = False
    Public gstrFNOExchange As String = EX_NSE

    Public gintHTTPTimeOut As Integer = HTTP_TIMEOUT_MIN

    Public gbln100Continues As Boolean = True
    Public gblnHTTPCompressed As Boolean = False
    ''' <summary>
    ''' A single HTTPHelper is created when the module initializes and is shared by everything that
    ''' uses gobjHTTPHelper.
    ''' </summary>
    Public gobjHTTPHelper As HTTPHelper = New HTTPHelper()

    Public mintOTPCounter As Integer = 0

    ''' <summary>
    ''' ReadColorSettingsInGlobalVars fills these components from the theme string in a fixed order.
    ''' Parts 0 to 2 go to the minor colour, 3 to 5 to grade 1, and 6 to 8 to grade 2. The font
    ''' colour comes from a separate string.
    ''' </summary>
    Public gintMajorGrade1R As Integer = 0
    Public gintMajorGrade1G As Integer = 0
    Public gintMajorGrade1B As Integer = 0

    Public gintMajorGrade2R As Integer = 0
    Public gintMajorGrade2G As Integer = 0
    Public gintMajorGrade2B As Integer = 0

    Public gintMinorR As Integer = 0
    Public gintMinorG As Integer = 0
    Public gintMinorB As Integer = 0
    Public gintFontR As Integer = 0
    Public gintFontG As Integer = 0
    Public gintFontB As Integer = 0


    'Masters & Screen updation via Sync on HO - Start
    Public gstrFtpPath As String = ""
    Public gstrFtpMastersFileName As String = "Masters.zip"
    Public gstrFtpScreensFileName As String = "Screens.zip"
    'Masters & Screen updation via Sync on HO - End

    Public gstrMaxOrderQuantity As String = ""
    Public gstrMaxOrderValue As String = ""
    Public gstrMinOrderQuantity As String = ""

    Public glngDefaultQuantity As Long = 0
    Public glngDefaultDisclosedQuantity As Long = 0
    Public glngDQPercentage As Long = 0
    ''' <summary>
    ''' The default price and protection percentage are Double despite the lng prefix, so they can
    ''' hold fractions.
    ''' </summary>
    Public glngDefaultPrice As Double = 0
    Public glngDefaultProtectionPercentage As Double = 0
    Public gblnShowAdminPopUp As Boolean = True
    'Disable Confirm Trade and Confirm Order pop-up.
    Public gblnDisableConfirmationPopUp As Boolean = False
    Public gblnBeepOnTrade As Boolean = False
    Public gblnDownloadAllTradesOnQuery As Boolean = False
    Public gblnBeepOnTrigger As Boolean = False
    Public gblnBeepOnOrder As Boolean = False
    Public gblnInteractiveOrderResponse As Boolean = True

    'Blink red in market watch when order gateway is off.
    Public gblnOrderGatewayOff As Integer = 0


    Public gblnShowFastOrderEntryPanel As Boolean = False
    Public gstrOrdRetentionStatus As String = EOTODY
    Public gblnDoNotCloseMWonLock As Boolean = False

    Public gblnControlOnOrderEntry As Boolean = True
    Public gblnCustomOrderEntryKeys As Boolean = False
    Public gstrOrderKey1 As String = ""
    Public gstrOrderKey2 As String = ""
    Public gblnOrderEntryOnCustomKeyCombination As Boolean = True

    Public gblnOpenAllInLogin As Boolean = False

    'Interop change
    Public gblnIsInterOp As Boolean = False

    'Arbitrage order settings       START    --------------------- 
    Public gstrArbitrageOrderPriceType As String = ARBITRAGE_ORDERPRICE_TYPE_LTP
    Public gstrArbitrageOrderVolumeType As String = ARBITRAGE_ORDERVOLUME_TYPE_FIXED
    Public gstrArbitrageOrderVolumeValue As String = ""
    'Arbitrage order settings       END  ---------------------

    Public gobjBroadCastMessagePumpAdditionalThreads(0) As Threading.Thread

    Public gblnSendOrderOverInteractiveIP As Boolean = False
    Public gblnOrdOverTCP As Boolean = False
    Public gblnBooksOverTCP As Boolean = False
    Public gintSocketPoolFreqInteractive As Integer = 1
    Public gintSocketPoolFreqBroadcast As Integer = 1

    Public lintSkippedMessageCount As Long = 0
    Public gblnConnectOnHTTP As Boolean = False

    Public gblnStopHTTPThread As Boolean = False

    ''' <summary>
    ''' A bound of 2 gives three slots, indexes 0 to 2, in each parallel array.
    ''' </summary>
    Public mstrBroadcastParameterNames(2) As String
    Public mstrBroadcastParameterValues(2) As String

    Public gMaxMessagesCount As Integer = 40

    Public gintMWThreasholdValue_Close As Integer = 0
    Public gintMWThreasholdValue_open As Integer = 200

    'Enable/Disable all action on screen
    Public gblnTerminalLocked As Boolean = False

    Public glngLockInterval As Long = ConnSettings.DEFAULT_LOCK_INTERVAL
    Public glngLogOutInterval As Long = ConnSettings.DEFAULT_LOGOUT_INTERVAL

    ''' <summary>
    ''' These private fields are fixed-width pieces of a message header, padded with spaces. For
    ''' example, "0".PadRight(10) gives "0" followed by nine spaces, and the table name "Refresh" is
    ''' padded to 30 characters.
    ''' </summary>
    Private mstrMsgCode As String = New String(CChar(" "), 10)
    Private mstrTblName As String = "Refresh".PadRight(30, CChar(" "))
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0".PadRight(10, CChar(" "))
    Private mstrISINNo As String = New String(CChar(" "), 30)
    Private mstrInstrumentType As String = New String(CChar(" "), 10)
    Private mstrSymbol As String = New String(CChar(" "), 20)
    Private mstrSeries As String = New String(CChar(" "), 2)
    Private mstrExpiryDate As String = "0".PadRight(10, CChar(" "))
    Private mstrStrikePrice As String = "0".PadRight(20, CChar(" "))
    Private mstrOptionType As String = New String(CChar(" "), 10)
    Private mstrMsgType As String = " "
    Private mstrExchange As String = " "
    Private mstrMarket As String = " "
    Private mstrSegment As String = " "
    Private mstrFiller As String = "  "
    Private mstrDestination As String = " "
    Private mstrToken1 As String = "0".PadRight(10, CChar(" "))
    Private mstrToken2 As String = "0".PadRight(10, CChar(" "))
    Private mstrMsgOrgTime As String = "0".PadRight(10, CChar(" "))
    Private mstrPurpose As String = "P"
    ''' <summary>
    ''' Field initializers run in textual order, so both header parts must stay below the pieces
    ''' they join. If they were moved above, the pieces would still be Nothing, &amp; would treat
    ''' them as empty, and the header would come out short. The upper part is 10 + 30 = 40
    ''' characters.
    ''' </summary>
    Private mstrHeaderUpperPart As String = mstrMsgCode & mstrTblName
    ''' <summary>
    ''' The lower part joins 19 pieces into 151 characters, in this order: 1, 10, 30, 10, 20, 2, 10,
    ''' 20, 10, 1, 1, 1, 2, 1, 1, 10, 10, 10 and 1. Market, segment and filler come before exchange,
    ''' which is not the order in which the fields are declared above.
    ''' </summary>
    Private mstrHeaderLowerPart As String = mstrDirection & mstrIntToken & mstrISINNo & mstrInstrumentType & mstrSymbol & mstrSeries & mstrExpiryDate & mstrStrikePrice & mstrOptionType & mstrMsgType & mstrMarket & mstrSegment & mstrFiller & mstrExchange & mstrDestination & mstrToken1 & mstrToken2 & mstrMsgOrgTime & mstrPurpose

    ''' <summary>
    ''' A bound of 24 gives 25 slots in each parallel array of order parameter names and values.
    ''' </summary>
    Private mstrOrderNameParameters(24) As String
    Private mstrOrderValuesParameters(24) As String

    Public gblnEnable2FA_OTP_GA As Boolean = False

    Public gblnBulkOrderCount As Integer = 0
    Public gstr2FAFileName As String = ""
    Public bInterop As String = "N"

    Public glnSyncServerCnt As Integer = 0

    ''' <summary>
    ''' The bulk send interval is an Integer count of seconds and defaults to 10.
    ''' </summary>
    Public gblnBulkSendTimer As Integer = 10 'seconds

    Public glnNSESlicingAllowed As Boolean = False
    Public glnZALVITROSlicingAllowed As Boolean = False

    Private _isAutoPosition As Boolean = False

    ''' <summary>
    ''' The handler runs on every state change of the masters connection but acts only while the
    ''' main window is not closing. If the field is still Nothing, it hands the field to
    ''' LocalDbUtilitySQL.OpenDatabase with the name Masters_Express. If the connection is Closed,
    ''' it calls Open. Any other state is left as it is. Open raises StateChange again with state
    ''' Open, so the handler does nothing the second time and does not loop. Every exception is
    ''' caught and ignored, so a failed reopen leaves the connection closed and gives no signal.
    ''' </summary>
    Public Sub OnSQLMastersConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLMastersConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLMastersConn, "Masters_Express", "")
                Else
                    If gobjSQLMastersConn.State = ConnectionState.Closed Then
                        gobjSQLMastersConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The screens connection gets the same reopen-on-Closed handling, using the database name
    ''' Screens_Express. Exceptions are dropped without a log entry.
    ''' </summary>
    Public Sub OnSQLScreensConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, "Screens_Express", "")
                Else
                    If gobjSQLScreensConn.State = ConnectionState.Closed Then
                        gobjSQLScreensConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The global user screens connection gets the same handling, using the database name
    ''' UserScreenFields_Express.
    ''' </summary>
    Public Sub OnSQLGlobalUserScreensConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLGlobalUserScreensConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(gobjSQLGlobalUserScreensConn, "UserScreenFields_Express", "")
                Else
                    If gobjSQLGlobalUserScreensConn.State = ConnectionState.Closed Then
                        gobjSQLGlobalUserScreensConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the handlers above, it opens a per-user database through OpenUserSpecificDatabase,
    ''' keyed by gobjUtilityLoginDetails.UserId, with the DATABASE_TRANSACTION name and the
    ''' application startup path. This needs a login to have filled gobjUtilityLoginDetails; if it
    ''' is Nothing, the resulting exception is swallowed and nothing opens.
    ''' </summary>
    Public Sub OnTransactionConnStateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjTransactionConn.State = ConnectionState.Closed Then
                        gobjTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The order-transaction connection is a separate object but is opened on the same per-user
    ''' DATABASE_TRANSACTION database with the same arguments as gobjTransactionConn.
    ''' </summary>
    Public Sub OnOrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjOrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjOrdTransactionConn.State = ConnectionState.Closed Then
                        gobjOrdTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The quote-entry connection is also its own object on the same per-user transaction database,
    ''' reopened only from Closed and never while the main window is closing.
    ''' </summary>
    Public Sub OnQuoteEntryTransactionConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjQuoteEntryConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjQuoteEntryConn.State = ConnectionState.Closed Then
                        gobjQuoteEntryConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The trade-transaction connection follows the same pattern and the same user-specific
    ''' database as the other transaction connections.
    ''' </summary>
    Public Sub OnTrdTransactionConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTrdTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjTrdTransactionConn.State = ConnectionState.Closed Then
                        gobjTrdTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The net-position connection is one more separate connection to the per-user transaction
    ''' database, with failures ignored.
    ''' </summary>
    Public Sub OnNetTransactionConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjNetTransactionConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjNetTransactionConn.State = ConnectionState.Closed Then
                        gobjNetTransactionConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The LTP update connection is the sixth handler here that targets DATABASE_TRANSACTION for
    ''' the logged-in user. Each one owns its own connection field.
    ''' </summary>
    Public Sub OnLTPUpdConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjLTPUpdConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                Else
                    If gobjLTPUpdConn.State = ConnectionState.Closed Then
                        gobjLTPUpdConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' This handler opens DATABASE_USER_SCREEN_FIELDS for the user and passes False where the
    ''' transaction handlers pass Application.StartupPath.
    ''' </summary>
    Public Sub OnUserScreenFieldsConnStateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjUserScreenFieldsConn Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, DATABASE_USER_SCREEN_FIELDS, False, "")
                Else
                    If gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        gobjUserScreenFieldsConn.Open()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ' Compression used while sending socket messages.
    Public Property SocketCompressionType() As String
        Get
            ' Every read returns SocketHelper.Compression_Normal. The setter body is empty, so an
            ' assigned value is not kept and the next read still gives Compression_Normal.
            Return SocketConnection.SocketHelper.Compression_Normal
        End Get
        Set(ByVal value As String)

        End Set

    End Property

    'bod purpose msse change
    Public Sub ReplaceExchangeNames()
        ' ValidExhangeIDs and EXCHANGES are read as parallel arrays, so EXCHANGES must have at
        ' least as many items. When the ID at an index matches a known value, the name at the same
        ' index replaces that exchange variable. For example, if ValidExhangeIDs(2) equals
        ' EX_MCX_VALUE, EX_MCX becomes EXCHANGES(2). IDs that match no value are skipped, and if
        ' an ID repeats, the later index wins.
        For intIndex As Integer = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
            If (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_ZALVITRO_VALUE) Then
                EX_ZALVITRO = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_NSE_VALUE) Then
                EX_NSE = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_MCX_VALUE) Then
                EX_MCX = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_NCDEX_VALUE) Then
                EX_NCDEX = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_NMCE_VALUE) Then
                EX_NMCE = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_USE_VALUE) Then
                EX_USE = gobjUtilityEMS.EXCHANGES(intIndex)
            ElseIf (gobjUtilityEMS.ValidExhangeIDs(intIndex) = EX_DGCX_VALUE) Then
                EX_DGCX = gobjUtilityEMS.EXCHANGES(intIndex)

            End If
        Next
    End Sub

    Public Sub ReadPortsInGlobalVar()

        ' A fresh ConnPorts reader is made for each call, so values are always read again from the
        ' settings file rather than reused.
        Dim objConnPorts As ConnPorts = New ConnPorts()

        Try
            ' -- Free any previously used memory
            gstrConnectionMode = ""
            gstrBroadcastReceiveIP = ""
            gstrBroadcastServerIP = ""
            gstrInteractiveIP = ""
            gstrBroadcastMode = ""
            gblnBroadcastOverHTTP = False

            ' The reader is pointed at gstrCurrSettingsFile, so this call reads whichever file is
            ' current at that moment.
            objConnPorts.ReadPorts(gstrCurrSettingsFile)

            gstrConnectionMode = objConnPorts.ConnectionMode

            gstrBroadcastReceiveIP = objConnPorts.BroadcastReceiveIP

            gstrBroadcastServerIP = objConnPorts.BroadcastServerIP

            gstrInteractiveIP = objConnPorts.InteractiveIP

            gstrBroadcastMode = objConnPorts.BroadcastMode

            gblnBroadcastOverHTTP = objConnPorts.BroadCastOverHTTP
            ' The feed's requests (SendMessagesOverSocket) go over HTTP in that mode.
            gblnConnectOnHTTP = gblnBroadcastOverHTTP


        Catch Exc As Exception
            ' Failures are written to the log. Callers see no exception and get empty IP
            ' and mode values.
            Logger.WriteLog("Error in ReadPortsInGlobalVar : " & Exc.Message)
        Finally
            objConnPorts = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The theme name is stored first, then two pipe-separated strings are split and each part is
    ''' assigned to an Integer field through an implicit conversion. For example, "240|248|255|…"
    ''' sets gintMinorR to 240, gintMinorG to 248 and gintMinorB to 255. A non-numeric part, or
    ''' fewer than nine theme parts or three font parts, throws; the exception is logged and the
    ''' method stops. Fields assigned before the failure keep their new values and the rest keep
    ''' their old ones.
    ''' </summary>
    Public Sub ReadColorSettingsInGlobalVars()

        Dim objThemeSetting As UtilityThemeSetting = New UtilityThemeSetting()
        Try

            objThemeSetting.ReadSettings()

            gstrTheme = objThemeSetting.StrTheme
            ' Parts are taken by position with no length check, so the theme string must carry at
            ' least nine values in minor, grade 1, grade 2 order.
            Dim arrThemeRGBs() As String = objThemeSetting.StrThemeRGBs.Split(CChar("|"))

            gintMinorR = arrThemeRGBs(0).ToString()
            gintMinorG = arrThemeRGBs(1).ToString()
            gintMinorB = arrThemeRGBs(2).ToString()

            gintMajorGrade1R = arrThemeRGBs(3).ToString()
            gintMajorGrade1G = arrThemeRGBs(4).ToString()
            gintMajorGrade1B = arrThemeRGBs(5).ToString()

            gintMajorGrade2R = arrThemeRGBs(6).ToString()
            gintMajorGrade2G = arrThemeRGBs(7).ToString()
            gintMajorGrade2B = arrThemeRGBs(8).ToString()

            'Font Color
            Dim arrThemeFontRGBs() As String = objThemeSetting.StrThemeFontRGBs.Split(CChar("|"))

            gintFontR = arrThemeFontRGBs(0).ToString()
            gintFontG = arrThemeFontRGBs(1).ToString()
            gintFontB = arrThemeFontRGBs(2).ToString()

        Catch Exc As Exception
            Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " & Exc.Message)
        Finally
            objThemeSetting = Nothing
        End Try

    End Sub
End Module
