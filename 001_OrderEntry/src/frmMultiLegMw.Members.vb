''' <summary>
''' Members that the files of frmMultiLegMW use and no file declares.
''' </summary>
Partial Class frmMultiLegMW

    ''' <summary>
    ''' Typed as Object, so any member called on it is bound at run time and a wrong name fails only
    ''' when that call runs. It is Nothing until something assigns it.
    ''' </summary>
    Friend _moAlertHelper As Object

    Friend _moUserConfiguration As Object

    Friend _sendForm As Object

    Friend Const ADD_TO_WATCH_STRING As String = "ADD_TO_WATCH_STRING"

    ''' <summary>
    ''' New Object(99) {} makes 100 slots, indices 0 through 99, all Nothing at first. Index 100 or
    ''' above throws IndexOutOfRangeException, so any loop over it should stop at UBound, which is
    ''' 99.
    ''' </summary>
    Friend AddRowToGrid As Object() = New Object(99) {}

    ''' <summary>The scrip add window that the market watches share.</summary>
    Friend ReadOnly Property AddScrip As frmScripAddNew
        Get
            ' Reads the global gfrmScripAddNew on every access rather than caching it. If that
            ' global is replaced, the next read returns the new window, and it returns Nothing
            ' while the global is unset.
            Return gfrmScripAddNew
        End Get
    End Property

    Friend Const APPLICATION_FORMULA_COL As String = "APPLICATION_FORMULA_COL"

    ''' <summary>
    ''' Const members are fixed when compiled and copied into every place that uses them. The class
    ''' holds only constants and cannot be inherited, so callers reach them as
    ''' ApplicationConstants.NAME without an instance.
    ''' </summary>
    Friend NotInheritable Class ApplicationConstants
        Public Const COLUMN_VOLUME As String = "COLUMN_VOLUME"
        Public Const C_ARROW As String = "C_ARROW"
        Public Const C_COLUMN_BUY_SELL As String = "C_COLUMN_BUY_SELL"
        Public Const C_COLUMN_LTP As String = "C_COLUMN_LTP"
        Public Const C_COLUMN_OPEN_INTEREST As String = "C_COLUMN_OPEN_INTEREST"
        Public Const C_COLUMN_QTY As String = "C_COLUMN_QTY"
        Public Const C_EMPTY As String = ""
        Public Const C_ERROR_KEY_INITIALISEEVALUATE_ERROR As String = "C_ERROR_KEY_INITIALISEEVALUATE_ERROR"
        Public Const C_ERROR_KEY_LOADMARKETWATCH_ERROR As String = "C_ERROR_KEY_LOADMARKETWATCH_ERROR"
        Public Const C_ERROR_KEY_LOAD_LOAD_INSTRUMENT As String = "C_ERROR_KEY_LOAD_LOAD_INSTRUMENT"
        Public Const C_ERROR_KEY_LOAD_MULTILEG_MW As String = "C_ERROR_KEY_LOAD_MULTILEG_MW"
        Public Const C_ERROR_KEY_MULTILEG_COLHEADERSET As String = "C_ERROR_KEY_MULTILEG_COLHEADERSET"
        Public Const C_ERROR_KEY_SETFORMULA_ERROR As String = "C_ERROR_KEY_SETFORMULA_ERROR"
        Public Const C_EXTRA_PARAM_NAME As String = "C_EXTRA_PARAM_NAME"
        Public Const C_EXTRA_PARAM_VALUE As String = "C_EXTRA_PARAM_VALUE"
        Public Const C_HEADER_HEIGHT As String = "C_HEADER_HEIGHT"
        Public Const C_PARAM_MARKET_WATCH_ID As String = "C_PARAM_MARKET_WATCH_ID"
        Public Const C_PARAM_USER_ID As String = "C_PARAM_USER_ID"
    End Class

    ''' <summary>The key map, which the main window runs (CallKeyMappedFunction).</summary>
    Friend NotInheritable Class ApplicationUtils
        ''' <summary>
        ''' Shared, so callers reach the main window as ApplicationUtils.KeyMapping with no
        ''' frmMultiLegMW instance. It returns the same gfrmMDIMain that frmMain and objMDIParent
        ''' return, but typed as frmMDI, so its members are checked when compiled rather than bound
        ''' late.
        ''' </summary>
        Public Shared ReadOnly Property KeyMapping As frmMDI
            Get
                Return gfrmMDIMain
            End Get
        End Property
    End Class

    Friend Sub AssignAuditDetails(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const BackUp_FIELD_ID As String = "BackUp_FIELD_ID"

    Friend Const Backup_Legid As String = "Backup_Legid"

    Friend BaseForm As Object

    Friend Const BEST_BID_STRING As String = "BEST_BID_STRING"

    Friend Const BEST_OFFER_STRING As String = "BEST_OFFER_STRING"

    ''' <summary>The legs whose broadcasts fill the columns of a linked (multi-leg) watch, from its reply: column count and leg ids.</summary>
    Friend Sub bindLinkedBcAssinments(ByVal pstrRecords As String, ByVal pintColumns As Integer, ByVal pstrLegs As String())
        ' Keeps a reference to the caller's array, not a copy, so later changes to that array's
        ' elements show through mstrLinkedLegs. Each call replaces the previous legs, and a
        ' Nothing argument is stored as Nothing.
        mstrLinkedLegs = pstrLegs
    End Sub
    ''' <summary>
    ''' Nothing until bindLinkedBcAssinments stores a leg array, so any reader must allow for
    ''' Nothing before its first call.
    ''' </summary>
    Private mstrLinkedLegs As String()

    Friend blnMultiLegSearchPreviousKeyPressed As Boolean

    ''' <summary>What the watch's rows are: market depth rows (a touchline watch has none) and legs of a multi-leg watch.</summary>
    Private ReadOnly Property Util As frmMultiLegMW
        Get
            ' Returns the window itself, so a call written as Util.IsDepthEnabled() reaches this
            ' instance's own member and no separate helper object exists.
            Return Me
        End Get
    End Property
    Friend Function IsDepthEnabled() As Boolean
        ' Returns the constant False, so every caller that tests it takes its no-depth path
        ' whatever the watch holds.
        Return False
    End Function
    Friend ReadOnly Property IsMultiLegEnabled As Boolean
        Get
            ' True only when there are at least two legs. For example, NoOfLegs 1 gives False and
            ' 2 gives True, while 0 or a negative count also gives False.
            Return NoOfLegs > 1
        End Get
    End Property

    Friend blnSendSetColumns As Boolean

    Friend blnSetColumns As Boolean

    Friend blnValueFromCashFund As Boolean

    Friend Const BOLT_APPLICATION As String = "BOLT_APPLICATION"

    Friend BroadcastListener As Object

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function BroadcastMessage(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        ' Passes every argument through unchanged, the optional defaults included, and returns the
        ' reply exactly as GetDataFromServer gives it. There is no handler here, so any exception
        ' from that call reaches the caller.
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Const BUY_CALL As String = "BUY_CALL"

    Friend Const BUY_PUT As String = "BUY_PUT"

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function CallC(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        ' Same pass-through as BroadcastMessage. The two names differ only in what callers write,
        ' and a change to one should be matched in the other.
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Sub CallMultiLegScreenMW(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing)
    End Sub

    Friend Const cFS As String = "cFS"

    Friend cmpSplash As Object

    Friend Const ColSeparator As String = "ColSeparator"

    Friend Const COLUMN_ROWSTATE As String = "COLUMN_ROWSTATE"

    Friend Const COLUMN_SEPARATOR_EQUAL As String = "COLUMN_SEPARATOR_EQUAL"

    Friend Const COMMA_SEPARATOR As String = ","

    ''' <summary>
    ''' [ALIAS] needs brackets because Alias is a Visual Basic keyword. Callers can write
    ''' Contants.ALIAS once it is qualified.
    ''' </summary>
    Friend NotInheritable Class Contants
        Public Const [ALIAS] As String = "ALIAS"
        Public Const UPDATE_CELL As String = "UPDATE_CELL"
    End Class

    Friend Const CONTRACT_TEXT As String = "CONTRACT_TEXT"

    ''' <summary>A key of the WPF grid as a Windows Forms key event: the key with the held modifiers.</summary>
    Friend Function ConvKeyEventArgs(ByVal e As System.Windows.Input.KeyEventArgs) As KeyEventArgs
        ' VirtualKeyFromKey turns the WPF key into its Win32 virtual-key code, whose numbers match
        ' the Windows Forms Keys enumeration, so the CType only relabels the value.
        Dim lenmKeys As Keys = CType(System.Windows.Input.KeyInterop.VirtualKeyFromKey(e.Key), Keys)
        ' Modifiers are read from the keyboard's state at the moment of the call, not from the
        ' event. Each held modifier is then ORed into the key value, so Ctrl+Shift+S becomes
        ' Keys.S Or Keys.Control Or Keys.Shift, and the new KeyEventArgs reports KeyCode S with
        ' Control and Shift as its Modifiers.
        Dim lenmModifiers As System.Windows.Input.ModifierKeys = System.Windows.Input.Keyboard.Modifiers
        If (lenmModifiers And System.Windows.Input.ModifierKeys.Control) <> 0 Then lenmKeys = lenmKeys Or Keys.Control
        If (lenmModifiers And System.Windows.Input.ModifierKeys.Shift) <> 0 Then lenmKeys = lenmKeys Or Keys.Shift
        ' Only Control, Shift and Alt are carried over. Any other modifier the keyboard reports,
        ' such as the Windows key, is dropped from the result.
        If (lenmModifiers And System.Windows.Input.ModifierKeys.Alt) <> 0 Then lenmKeys = lenmKeys Or Keys.Alt
        Return New KeyEventArgs(lenmKeys)
    End Function

    ''' <summary>The watch's records as the grid reads them: the server's reply keeps that layout, single- and multi-leg.</summary>
    Friend Function createFormatedRecord(ByVal pobjRecords As RecordSplitter.RecordHelper) As String
        ' Returns the helper's data unchanged, with no reformatting. Any change to the grid's
        ' record layout therefore has to happen in RecordHelper.GetActualData or in the server
        ' reply.
        Return pobjRecords.GetActualData()
    End Function

    Friend Function createFormatedRecordWithLinked(ByVal pobjRecords As RecordSplitter.RecordHelper) As String
        ' Identical to createFormatedRecord, so linked and plain records reach the grid in the
        ' same layout.
        Return pobjRecords.GetActualData()
    End Function

    Friend Sub createGVSearchTable(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub createMarketWatchTable(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub CreateMultiLegMainMW()
    End Sub

    ''' <summary>
    ''' Despite the constant-style name, this is a mutable Object field, unlike the Const strings
    ''' around it. It starts as Nothing, and the same holds for CURRENT_DERIVATIVE_TOKEN,
    ''' CURRENT_EXCHANGE, CURRENT_MODE and CURRENT_TOKEN.
    ''' </summary>
    Friend CURRENT_DERIVATIVE_EXCHANGE As Object

    Friend Const CURRENT_DERIVATIVE_SYMBOL As String = "CURRENT_DERIVATIVE_SYMBOL"

    Friend CURRENT_DERIVATIVE_TOKEN As Object

    Friend CURRENT_EXCHANGE As Object

    Friend Const CURRENT_INSTRUMENT_NAME As String = "CURRENT_INSTRUMENT_NAME"

    Friend CURRENT_MODE As Object

    Friend Const CURRENT_SERIES As String = "CURRENT_SERIES"

    Friend Const CURRENT_SYMBOL As String = "CURRENT_SYMBOL"

    Friend CURRENT_TOKEN As Object

    Friend Sub dataGrid_LayoutUpdated(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub dataGridDeleteAction()
    End Sub

    Friend Const DataGridLTP As String = "DataGridLTP"

    Friend Const DataGridMarketDepth As String = "DataGridMarketDepth"

    Friend Const DataGridQty As String = "DataGridQty"

    Friend Sub dataGridViewin_CellMouseDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>A column of the grid moved: the watch's layout changed and is offered for saving.</summary>
    Friend Sub dataGridViewin_ColumnMoved(ByVal sender As Object, ByVal e As System.Windows.Controls.DataGridColumnEventArgs)
        ' Written with the full CommonFrontEnd path because an unqualified MarketWatchVM inside
        ' this class would resolve to the nested MarketWatchVM class declared below, whose
        ' hasMarketWatchChanged is a different Object field. The full path sets the view model's
        ' shared flag that the save logic reads.
        CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.hasMarketWatchChanged = True
    End Sub

    Friend Sub dataGridViewin_ColumnWidthChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>On the grid's thread after the server took a new row: the grid shows its rows again and the watch counts as changed.</summary>
    Private Sub MainWindow_AddScriptToCustomCollectionForMultilegMW()
        ' Items.Refresh makes the grid re-read its bound collection so the added row appears. WPF
        ' controls may only be touched on the thread that owns them, so this must run through the
        ' grid's dispatcher.
        mainWindow.objMKtWatchVM.dataGrid.Items.Refresh()
        ' The flag is set after the refresh and in every case, so the watch counts as changed even
        ' when the refresh added nothing visible.
        CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.hasMarketWatchChanged = True
    End Sub

    ''' <summary>The watch's notice line above the grid, cleared when rows arrive (made when first used, on the grid's thread).</summary>
    Friend ReadOnly Property Label4 As System.Windows.Controls.Label
        Get
            ' Created on first read and reused afterwards, so every later read returns the same
            ' Label. A WPF element belongs to the thread that created it, so the first read fixes
            ' which thread all later reads must use.
            If mobjLabel4 Is Nothing Then mobjLabel4 = New System.Windows.Controls.Label
            ' The backing field is typed Object, so the stored label is cast back to Label on each
            ' read. The cast cannot fail because only this getter assigns the field.
            Return CType(mobjLabel4, System.Windows.Controls.Label)
        End Get
    End Property
    Private mobjLabel4 As Object

    ''' <summary>A key pressed in the grid goes to the window's shortcuts.</summary>
    Friend Sub dataGridViewin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
        ' The WPF key is converted first because HandleKeyboardShortcuts takes a Windows Forms
        ' KeyEventArgs. e.Handled is not set here, so WPF still routes the key on to the grid
        ' after the shortcuts run.
        HandleKeyboardShortcuts(ConvKeyEventArgs(e))
    End Sub

    Friend Sub dataGridViewin_LayoutUpdated(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub DeleteMethod()
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to this textbox. If the field
    ''' is assigned a new instance, Visual Basic detaches those handlers from the old one and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents dgRestoreWindow As New GUI.cmpTextbox

    Friend Const DIRECTION As String = "DIRECTION"

    Friend Const DISPLAY_INDEX As String = "DISPLAY_INDEX"

    Friend Sub EnableDisableCommandButtons(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const EQUITY_TEXT As String = "EQUITY_TEXT"

    Friend Const ERR_MESSAGE_001 As String = "ERR_MESSAGE_001"

    Friend Const ERR_MESSAGE_002 As String = "ERR_MESSAGE_002"

    Friend Const ERROR_WHILE_HANDLING_KEY_BOARD_SHORTCUTS As String = "ERROR_WHILE_HANDLING_KEY_BOARD_SHORTCUTS"

    Friend Const ERROR_WHILE_UPDATING_UI As String = "ERROR_WHILE_UPDATING_UI"

    Friend Const ERRORMSG_MW_LAYOUT_CREATION_FAILED As String = "ERRORMSG_MW_LAYOUT_CREATION_FAILED"

    Friend Const ERRORMSG_WHILE_CREATING_MW_LAYOUT As String = "ERRORMSG_WHILE_CREATING_MW_LAYOUT"

    Friend Const EXCHANGE_VALUE As String = "EXCHANGE_VALUE"

    Friend Const FAILURE_FLAG As String = "FAILURE_FLAG"

    Friend Const FEQ_CONTRACT_TEXT As String = "FEQ_CONTRACT_TEXT"

    Friend Const FEQ_IDX_CUR As String = "FEQ_IDX_CUR"

    Friend Const FIELD_NAME As String = "FIELD_NAME"

    Friend Sub FillRowCount(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub fnActiveHandle(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub fnSaveAsMultilegMW(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub fnSaveMutiLeg(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' Opens the contract search for the watch: the main module's ShowScripSearchForm, under the
    ''' name the watch calls it by.
    ''' </summary>
    Friend Sub fnScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjSearchFormObject As Search.frmSearchContracts, ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True, Optional ByVal pblnMultiSelect As Boolean = True)
        ' pobjSearchFormObject is passed on ByRef. When ShowScripSearchForm also takes it ByRef, a
        ' search form it creates or replaces lands in the caller's variable, so callers can reuse
        ' that form on the next search.
        ShowScripSearchForm(pintExchangeId, pintMarketId, pobjSearchFormObject, pobjCallerForm, pobjMdiParent, pstrReceiveScripsFucnName, pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh, pblnMultiSelect)
    End Sub

    Friend Const FORMNAME_CONTRACT_BSEEGR As String = "FORMNAME_CONTRACT_BSEEGR"

    Friend Const FORMNAME_CONTRACT_DGCX As String = "FORMNAME_CONTRACT_DGCX"

    Friend Const FORMNAME_CONTRACT_MCX As String = "FORMNAME_CONTRACT_MCX"

    Friend Const FORMNAME_CONTRACT_MCXCurrency As String = "FORMNAME_CONTRACT_MCXCurrency"

    Friend Const FORMNAME_CONTRACT_NSECOMM As String = "FORMNAME_CONTRACT_NSECOMM"

    Friend Const FORMNAME_MARKETWATCH As String = "FORMNAME_MARKETWATCH"

    Friend Const FormulaText As String = "FormulaText"

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property frmMain As Object
        Get
            ' Returns gfrmMDIMain as Object, so each member used through frmMain is bound at run
            ' time, and a misspelt member fails only when reached rather than when compiled.
            Return gfrmMDIMain
        End Get
    End Property

    Friend frmMarketWatchInstance As Object

    ''' <summary>
    ''' Shared, so one value is seen by every frmMultiLegMW window. Setting it from one window
    ''' changes it for all of them.
    ''' </summary>
    Friend Shared frmMultiLeg As Object

    Friend frmMultiLegMWInstance As Object

    Friend frmSecurityInstance As Object

    Friend frmSnapQuote As Object

    ''' <summary>
    ''' The Boolean fields from here down start as False, and the Integer and Long fields start as
    ''' 0, until something assigns them.
    ''' </summary>
    Friend g_blnDayOrderValidity As Boolean

    Friend g_blnInvalidPrice As Boolean

    Friend g_blnIsDematEnabled As Boolean

    Friend g_blnPriceCapping As Boolean

    Friend g_blnSquareOffFeature As Boolean

    Friend gAddColumnB As Object

    Friend gAddColumnG As Object

    Friend gAddColumnR As Object

    Friend gAddFontColor2B As Object

    Friend gAddFontColor2G As Object

    Friend gAddFontColor2R As Object

    Friend gblnDBConnected As Boolean

    Friend gblnEditMW As Boolean

    Friend gblnEnableRefreshTouchlineAfterMarketWatch As Boolean

    Friend gblnIsThickClient As Boolean

    Friend gblnIsWorkspaceWindow As Boolean

    Friend gblnLimitApplicationOblicationsToMainWindow As Boolean

    Friend gblnSendExtraParameter As Boolean

    Friend gblnUseHttpBroadcast As Boolean

    Friend gCollScripsInMemory As Object

    Friend gdblAssetToken As Double

    Friend gdialShowMarketWatch As Object

    Friend GENERIC_COLUMN As Object

    Friend Function GetDataForStocksInstance() As Object
        Return Nothing
    End Function

    Friend Function GetID() As Object
        Return Nothing
    End Function

    Friend Function GetMarketWatchKey() As Object
        Return Nothing
    End Function

    Friend Shared Function GetMarketWatchTokensInfoString(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>The scrips of the masters by exchange, token and market, under the name the watch's symbol
    ''' search reads them by (one masters database holds the equity and F&amp;O scrips).</summary>
    Friend ReadOnly Property gFOHashTable As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' Reads ScripMaster, which asks UtilityScript.GetInstance on each access. This name
            ' and gHashTable therefore hand out whatever that call returns, one source for both
            ' names.
            Return ScripMaster
        End Get
    End Property

    ''' <summary>The scrips of the masters by exchange, token and market, under the name the watch's symbol
    ''' search reads them by (one masters database holds the equity and F&amp;O scrips).</summary>
    Friend ReadOnly Property gHashTable As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' Same source as gFOHashTable. Code reading either name sees the same scrip data, so
            ' there is nothing to keep in step between the two.
            Return ScripMaster
        End Get
    End Property

    Friend gHeaderColorB As Object

    Friend gHeaderColorG As Object

    Friend gHeaderColorR As Object

    Friend gintColumnTextColorB As Integer

    Friend gintColumnTextColorG As Integer

    Friend gintColumnTextColorR As Integer

    Friend gintHeaderColorB As Integer

    Friend gintHeaderColorG As Integer

    Friend gintHeaderColorR As Integer

    Friend gintInstrumentType As Integer

    Friend gintMaxLimitOfScrips As Integer

    Friend gintSelectedMarket As Integer

    Friend gintTouchLineSecurityToken As Integer

    Friend gintTouchLineToken As Integer

    ''' <summary>
    ''' [Global] needs brackets because Global is a Visual Basic keyword. Its Shared fields hold one
    ''' value for the whole application, Nothing or False until assigned, and the Const members are
    ''' fixed at compile time.
    ''' </summary>
    Friend NotInheritable Class [Global]
        Public Const ApplicationTitle As String = "ApplicationTitle"
        Public Shared CStreamerDepthMap As Object
        Public Shared Connection As Object
        Public Shared ExchangeManamagerObj As Object
        Public Shared FOContractManagerObject As Object
        ''' <summary>
        ''' This is a Shared Object field, separate from the frmMultiLegMW instance field
        ''' LocalDbCollection declared further down. An unqualified LocalDbCollection inside this
        ''' class names the instance field, so this one must be written as
        ''' [Global].LocalDbCollection.
        ''' </summary>
        Public Shared LocalDbCollection As Object
        Public Const MaxRowCount As String = "MaxRowCount"
        Public Const MultiLegMW As String = "MultiLegMW"
        Public Const RES_ASK_VIEWPRICE As String = "RES_ASK_VIEWPRICE"
        Public Const RES_BID_VIEWPRICE As String = "RES_BID_VIEWPRICE"
        Public Shared SQLITEConnection As Object
        Public Shared mobjResMgr As Object
        Public Shared pblnIsFOEnabled As Object
        ''' <summary>Whether the user may trade on the MCX-SX exchange, as pblnIsFOEnabled for F&amp;O.</summary>
        Public Shared pblnIsMCXSXEnabled As Boolean
    End Class

    Friend Const GLOBAL_MAX_SCRIPS As String = "GLOBAL_MAX_SCRIPS"

    Friend gLoginConfiguration As Object

    Friend gMyUserSetting As Object

    ''' <summary>
    ''' WithEvents, like dgRestoreWindow, so Handles clauses follow the instance if the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents gobjAddScripMW As New GUI.cmpTextbox

    Friend gobjCurrentMarketWatch As Object

    Friend gobjExchangeInfo As Object

    Friend gObjMaximumToken As Object

    Friend gobjScripInfo As Object

    Friend gObjSearchDelay As Object

    Friend gobjUser As Object

    Friend gobjWinClientCSUserParameters As Object

    Friend gObjWinClientData As Object

    Friend gObjWinClientMemoryCache As Object

    Friend gobjWinClientUserData As Object

    ''' <summary>
    ''' The String fields from here down start as String.Empty rather than Nothing, so string
    ''' members such as Length or Trim can be called on them before they are first set.
    ''' </summary>
    Friend gstrAssetToken As String = String.Empty

    Friend gstrBuySellSearchColumn As String = String.Empty

    Friend gstrDefaultSelectedSearchColumn As String = String.Empty

    Friend gstrExpiryDate As String = String.Empty

    Friend gstrInstrumentName As String = String.Empty

    ''' <summary>The market watch database's connection, under the name the window builds its market
    ''' watch controller on (the connection the login opens, Globals.gconMarketWatch).</summary>
    Friend ReadOnly Property gstrLocalDBPath As Finisar.SQLite.SQLiteConnection
        Get
            ' Returns 큕.Globals.gconMarketWatch fresh on every read, so replacing that connection
            ' is seen at once. Despite the property's name, callers get the SQLite connection
            ' object, not a path string.
            Return 큕.Globals.gconMarketWatch
        End Get
    End Property

    Friend gstrLtpSearchColumn As String = String.Empty

    Friend gstrOISearchColumn As String = String.Empty

    Friend gstrOptionType As String = String.Empty

    Friend gstrQtySearchColumn As String = String.Empty

    Friend gstrSelectedSeries As String = String.Empty

    Friend gstrSelectiveFandOExch As String = String.Empty

    Friend gstrSelectiveStockExch As String = String.Empty

    Friend gstrSelectiveStockKey As String = String.Empty

    Friend gstrSelectiveSymbol As String = String.Empty

    Friend gstrStrikePrice As String = String.Empty

    Friend gstrSymbol As String = String.Empty

    Friend gstrTouchLineContractExchange As String = String.Empty

    Friend gstrTouchLineContractSymbol As String = String.Empty

    Friend gstrTouchLineExchange As String = String.Empty

    Friend gstrTouchLineExpiryDate As String = String.Empty

    Friend gstrTouchLineInstrumentName As String = String.Empty

    Friend gstrTouchLineOptionType As String = String.Empty

    Friend gstrTouchLineSelectedKey As String = String.Empty

    Friend gstrTouchLineSeries As String = String.Empty

    Friend gstrTouchLineStrikePrice As String = String.Empty

    Friend gstrTouchLineSymbol As String = String.Empty

    Friend Const HEADER_COLUMN_SEPARATOR As String = "HEADER_COLUMN_SEPARATOR"

    Friend Const HEADER_RECORD_SEPARATOR As String = "HEADER_RECORD_SEPARATOR"

    Friend Const HEADER_ROW_SEPARATOR As String = "HEADER_ROW_SEPARATOR"

    Friend Const HEADER_TOTAL_RECORDS As String = "HEADER_TOTAL_RECORDS"

    ''' <summary>
    ''' Like AddRowToGrid, this holds 100 slots, indices 0 through 99, all Nothing at first.
    ''' </summary>
    Friend hstMainMDI As Object() = New Object(99) {}

    Friend NotInheritable Class IndicesTYpe
        Public Const BSEEGR As String = "BSEEGR"
    End Class

    Friend Sub initMarketWatch()
    End Sub

    Friend int_SelectedExchangeId As Integer

    Friend int_SelectedScripMarketId As Integer

    Friend IsArbitrageMarketWatch As Boolean

    ''' <summary>The request field that carries the sort frequency of an arbitrage watch (its edit request).</summary>
    Friend Const LABEL As String = "LABEL"

    Friend LastTime As Object

    Friend Sub LaunchWebCharts(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const LIMIT1 As String = "LIMIT1"

    ''' <summary>The open multi-leg market watches.</summary>
    Friend Shared listFrmMultiLeg As New List(Of frmMultiLegMW)

    Friend Sub LoadBackOfficeSymbol(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const LOC_IN_EXCHANGE As String = "LOC_IN_EXCHANGE"

    Friend Const LOC_LIST_OF_EXCHANGE As String = "LOC_LIST_OF_EXCHANGE"

    Friend Const LOC_LOAD_FILE As String = "LOC_LOAD_FILE"

    Friend Const LOC_MULTI_LEG_MW As String = "LOC_MULTI_LEG_MW"

    Friend Const LOC_SCRIP_EXISTS As String = "LOC_SCRIP_EXISTS"

    ''' <summary>The user's own database, where the watch's tokens are kept.</summary>
    Friend LocalDbCollection As Finisar.SQLite.SQLiteConnection

    Friend NotInheritable Class Login
        Public Const UserId As String = "UserId"
    End Class

    Friend NotInheritable Class LogMessages
        Public Const FN_STATIC As String = "FN_STATIC"
    End Class

    Friend long_SelectedScripToken As Long

    Friend mainApp As Object

    Friend NotInheritable Class MarketWatchVM
        ''' <summary>
        ''' Typed Object and reached as frmMultiLegMW.MarketWatchVM.hasMarketWatchChanged. It is a
        ''' different flag from
        ''' CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.hasMarketWatchChanged, which the grid
        ''' handlers set through their fully qualified path.
        ''' </summary>
        Public Shared hasMarketWatchChanged As Object
    End Class

    Friend NotInheritable Class MasterConstants
        Public Const MKT_DER_FUT_TOK_INST_TYPE As String = "MKT_DER_FUT_TOK_INST_TYPE"
        Public Const MKT_DER_OPT_TOK_INST_TYPE As String = "MKT_DER_OPT_TOK_INST_TYPE"
    End Class

    Friend mblnStatus As Boolean

    Friend Const MDI_BULK_OrdER As String = "MDI_BULK_OrdER"

    Friend mdiBOWeb As Object

    Friend mdichildActive As Object

    ''' <summary>The scrips found by symbol, by key.</summary>
    Friend mdictSymbolSearch As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Reading a missing key from a Hashtable returns Nothing rather than throwing, so lookups must
    ''' check for Nothing. Keys compare case-sensitively by default.
    ''' </summary>
    Friend mdishares As New Hashtable

    Friend Const MESSAGE_MARKETWATCHSAVED As String = "MESSAGE_MARKETWATCHSAVED"

    Friend Const MessageHeader As String = "MessageHeader"

    Friend NotInheritable Class Messages
        Public Shared strDetailsNotAvailable As Object
        Public Shared strMarketSelection As Object
        Public Shared strMultiLegExportNotAllowed As Object
        Public Shared strOnlyOptionTrading As Object
        Public Shared strSLBMWMessage As Object
    End Class

    ''' <summary>The open futures and options multi-leg watches.</summary>
    Friend mFOMultiMktWatches As New ArrayList

    Friend mfrmActiveMultiLegMW As Object

    Friend mintMultilegsMWCount As Integer

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property MktEnum As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' Calls GetInstance on each access rather than caching it here.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend mlngContractToken As Long

    Friend mlngToken As Long

    Friend mMarket_Movements_Main_Form As Object

    Friend Const MNU_CHARTMENU_TEXT As String = "MNU_CHARTMENU_TEXT"

    Friend Const MNU_ROWSCOUNT As String = "MNU_ROWSCOUNT"

    Friend Function mnuChartMenu() As Object
        Return Nothing
    End Function

    Friend Function mnuItemAddToWatch() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBestBid() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBestOffer() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuy() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuyCall() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuyCallOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuyOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuyPut() As Object
        Return Nothing
    End Function

    Friend Function mnuItemBuyPutOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemExportBulkOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSell() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSellCall() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSellCallOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSellOrder() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSellPut() As Object
        Return Nothing
    End Function

    Friend Function mnuItemSellPutOrder() As Object
        Return Nothing
    End Function

    Friend Function mnurowscount() As Object
        Return Nothing
    End Function

    Friend Function mnuSymbolInfo() As Object
        Return Nothing
    End Function

    Friend mobjUcConfigDetails As Object

    Friend Const MSG_HEADER As String = "MSG_HEADER"

    Friend NotInheritable Class MsgLoc
        Public Const ERROR0021 As String = "ERROR0021"
        Public Const MESSAGE0019 As String = "MESSAGE0019"
        Public Const MESSAGE0022 As String = "MESSAGE0022"
    End Class

    Friend mstrContractExchange As String = String.Empty

    Friend mstrContractInstrumentType As String = String.Empty

    Friend mstrDisplayKey As String = String.Empty

    Friend mstrExpiry As String = String.Empty

    Friend mstrExpiryDateSpot As String = String.Empty

    Friend mstrInstrumentname As String = String.Empty

    Friend mstrStrike As String = String.Empty

    Friend Const Multi_Leg_Field_Four As String = "Multi_Leg_Field_Four"

    Friend Const Multi_Leg_Field_One As String = "Multi_Leg_Field_One"

    Friend Const Multi_Leg_Field_Three As String = "Multi_Leg_Field_Three"

    Friend Const Multi_Leg_Field_Two As String = "Multi_Leg_Field_Two"

    Friend Const Multi_Leg_Number_of_Legs As String = "Multi_Leg_Number_of_Legs"

    Friend Const MULTI_MW_REQUEST_CODE As String = "MULTI_MW_REQUEST_CODE"

    Friend Const MultiLeg_MultiLegMarketWatchID As String = "MultiLeg_MultiLegMarketWatchID"

    Friend Const MultiLegMarketWatch_ADMIN As String = "MultiLegMarketWatch_ADMIN"

    Friend Const MultiLegMarketWatch_FORMAT As String = "MultiLegMarketWatch_FORMAT"

    Friend Const MultiLegMarketWatch_ISTEMP As String = "MultiLegMarketWatch_ISTEMP"

    Friend Const MultiLegMarketWatch_ISTEMP_COLUMNS As String = "MultiLegMarketWatch_ISTEMP_COLUMNS"

    Friend Const MultiLegMarketWatch_name As String = "MultiLegMarketWatch_name"

    Friend Const MultiLegMarketWatch_SEGMENT_ID As String = "MultiLegMarketWatch_SEGMENT_ID"

    Friend Const MultiLegMarketWatch_TYPE As String = "MultiLegMarketWatch_TYPE"

    Friend Const MultiLegMarketWatch_USID As String = "MultiLegMarketWatch_USID"

    Friend Const MW_ID As String = "MW_ID"

    Friend mWSSRow As Object

    Friend MyMDIForm As Object

    Friend NotInheritable Class MyMessageButtons
        Public Const OK As String = "OK"
    End Class

    Friend Const NEW_MW_NAME As String = "NEW_MW_NAME"

    ''' <summary>On the grid's thread after the server deleted the chosen rows: they leave the grid's collection.</summary>
    Friend Sub objCollectionAfterDeleteRow()
        With mainWindow.objMKtWatchVM
            ' SelectedItems is a non-generic list, hence Cast(Of Object). OfType then keeps only
            ' MarketWatchModel rows, skipping entries such as the grid's new-item placeholder, and
            ' ToList copies the selection first. Removing rows from the bound collection changes
            ' SelectedItems, so enumerating it directly while removing would throw
            ' InvalidOperationException.
            For Each lobjRow As CommonFrontEnd.Model.MarketWatchModel In .dataGrid.SelectedItems.Cast(Of Object).OfType(Of CommonFrontEnd.Model.MarketWatchModel).ToList
                .ObjTouchlineDataCollection.Remove(lobjRow)
            Next
        End With
        ' Set even when nothing was selected and no row was removed, so the watch may be offered
        ' for saving with no change to its rows.
        CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.hasMarketWatchChanged = True
    End Sub

    Friend ObjectSecurityMaster As Object

    Friend objFrmBulkOrders As Object

    Friend objFrmMultiLegMW As Object

    Friend objfrmOptionAid As Object

    Friend objMarketWatchId As Object

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property objMDIParent As Object
        Get
            ' Same gfrmMDIMain as frmMain, also typed Object, so its members are bound when
            ' called.
            Return gfrmMDIMain
        End Get
    End Property

    Friend objMyZalvitroForm As Object

    Friend objUserConfiguration As Object

    Friend Sub OpenAutoOrderExcel()
    End Sub

    Friend Sub OpenDefaultBrowser(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend WithEvents OpenFileDialogImport As New OpenFileDialog

    Friend Sub OpenMWInExcelAPI(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub OpenScripQuote(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const Option_SLB As String = "Option_SLB"

    ''' <summary>
    ''' The host of the window's market watch grid: the designer's element host, which fills the
    ''' window and carries its quick menu.
    ''' </summary>
    Friend ReadOnly Property pnlControl As System.Windows.Forms.Integration.ElementHost
        Get
            ' Returns the designer's host control itself, not a wrapper. LinkGrd returns this same
            ' object, so hiding or resizing through either name affects the one host.
            Return elementHostComplexOrders
        End Get
    End Property

    Friend Const RECORD_SEPARATOR_MT002 As String = "RECORD_SEPARATOR_MT002"

    Friend Sub RefreshData_Elapsed(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Loads the watch again: -1 (or the watch's own id) reloads the watch shown (RefreshMe),
    ''' another id loads that watch.
    ''' </summary>
    Friend Sub RefreshMarketWatch(ByVal pintMarketWatchId As Integer)
        ' OrElse short-circuits, so for -1 CInt(MarketWatchId) is never evaluated. For a watch
        ' whose id is 12, passing -1 or 12 runs RefreshMe, and passing 7 runs LoadMultiLegMW(7).
        ' If MarketWatchId cannot be converted to Integer, CInt throws InvalidCastException for
        ' any argument other than -1.
        If pintMarketWatchId = -1 OrElse pintMarketWatchId = CInt(MarketWatchId) Then
            RefreshMe()
        Else
            LoadMultiLegMW(pintMarketWatchId)
        End If
    End Sub

    Friend Const REQUEST_NAME_MT002 As String = "REQUEST_NAME_MT002"

    Friend Const REQUEST_NUMBER As String = "REQUEST_NUMBER"

    Friend Const REQUEST_NUMBER_ZERO As String = "0"

    Friend Const REQUEST_TOKEN As String = "REQUEST_TOKEN"

    Friend Const REQUEST_TOKEN_PROPERTY As String = "REQUEST_TOKEN_PROPERTY"

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function RequestStoreInBackOffice(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        ' Same pass-through to GetDataFromServer as BroadcastMessage and CallC. The name alone
        ' decides nothing about where the request goes; pstrServlet does.
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Const RESPONSE_DELIMITER As String = "RESPONSE_DELIMITER"

    Friend Const ROW_ID As String = "ROW_ID"

    Friend Const ROW_SEPARATOR_TILDA As String = "ROW_SEPARATOR_TILDA"

    Friend Const ROWSTATE As String = "ROWSTATE"

    Friend Const RS As String = "RS"

    Friend Sub SaveMarketWatch(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>The scrips of the masters.</summary>
    Private ReadOnly Property ScripMaster As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' Each read asks GetInstance again instead of holding a reference, so gFOHashTable and
            ' gHashTable always go through this one call.
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

    Friend Sub ScrollToTop_Elapsed(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Const SELL_CALL As String = "SELL_CALL"

    Friend Const SELL_PUT As String = "SELL_PUT"

    Friend Const SELL_STRING As String = "SELL_STRING"

    Friend Sub sendBroadcastMessage(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SendBroadcastOverSocket(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function SendCloseBroadcastMsg(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function SendData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        ' Same pass-through to GetDataFromServer as the other senders. The reply string comes back
        ' unparsed, so splitting it is left to the caller.
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Function SendInfoOnRowAdd(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function SendRequestToMWT002(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Const SEQUENCE As String = "SEQUENCE"

    Friend Sub SetMinSize(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend NotInheritable Class SharedFunctions
        Public Const ID_DELIMITER As String = "ID_DELIMITER"
    End Class

    Friend Sub ShowAddScripMultiplePage(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing)
    End Sub

    Friend Sub ShowMessageBox(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing)
    End Sub

    Friend Sub ShowMultiLegMarketWatch(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing)
    End Sub

    Friend Sub ShowMWAfterLoadStatus()
    End Sub

    Friend Sub ShowScripDetails(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const SOCKET_EOL As String = "SOCKET_EOL"

    Friend Const SOCKET_MINI_COLON_DELIMETER As String = "SOCKET_MINI_COLON_DELIMETER"

    Friend SQLUserSettingsCon As Object

    Friend Const STOCK_EXCHANGE_MESSAGE As String = "STOCK_EXCHANGE_MESSAGE"

    Friend Const STOCK_FUTURE As String = "STOCK_FUTURE"

    Friend Const STOCK_TOKEN As String = "STOCK_TOKEN"

    Friend Const STOCK_TOKEN_PROPERTY As String = "STOCK_TOKEN_PROPERTY"

    Friend str_Empty As String = String.Empty

    Friend Const STR_String As String = "STR_String"

    Friend NotInheritable Class StringLiterals
        Public Const DELIMITER As String = "DELIMITER"
    End Class

    Friend strName As String = String.Empty

    Friend Const SYMBOL_INFO_SUFFIX As String = "SYMBOL_INFO_SUFFIX"

    Friend Const TEMPLATE_NAME As String = "TEMPLATE_NAME"

    Friend Const TemporaryMarketWatch As String = "TemporaryMarketWatch"

    Friend Const TOKEN_SEPARATOR As String = "TOKEN_SEPARATOR"

    Friend Const TOKEN_SEPARATOR_PIPE As String = "|"

    Friend Const TOTAL_COLUMNS As String = "TOTAL_COLUMNS"

    Friend Const TOTAL_ROWS As String = "TOTAL_ROWS"

    Friend Const USE_SQL As String = "USE_SQL"

    Friend Const Userid As String = "Userid"

    Friend userMessages As Object

    ''' <summary>The user's settings database.</summary>
    Friend UserSettingsTable As Finisar.SQLite.SQLiteConnection

    Friend Const UseSQLforUserSettings As String = "UseSQLforUserSettings"

    Friend NotInheritable Class Workspace
        Public Const UserConfigurationFilePath As String = "UserConfigurationFilePath"
    End Class

    ''' <summary>The selected row's scrip, as the current-cell handler reads it for the order windows.</summary>
    Friend mstrExchange As String = String.Empty
    Friend mstrInstrumentType As String = String.Empty
    Friend mstrSeries As String = String.Empty
    Friend mstrOptionType As String = String.Empty

    Friend Const SPACE As String = " "

    ''' <summary>Whether the market watches show their title bar (the user's setting, shared by all of them).</summary>
    Public Shared Property SHOW_TITLE_BAR As Boolean

    ''' <summary>
    ''' The multi-leg grid of the watch, under the name the main window hides it by when it is
    ''' minimized (LinkGrd; MultiLegUC shows it again): the host of its WPF grid.
    ''' </summary>
    Friend ReadOnly Property LinkGrd As System.Windows.Forms.Integration.ElementHost
        Get
            ' Goes through pnlControl to the same elementHostComplexOrders instance. Hiding
            ' LinkGrd hides the whole grid host, and showing it again restores that same host with
            ' its grid intact.
            Return pnlControl
        End Get
    End Property

End Class
