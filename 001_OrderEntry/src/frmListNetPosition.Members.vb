''' <summary>
''' Members that the files of frmListNetPosition use and no file declares: the form's list and search
''' control under the other names its partial files use, and the fields, constants and helpers
''' that stand nowhere else (texts as placeholders made from each name).
''' </summary>
Partial Public Class frmListNetPosition

    ''' <summary>Builds the window, joins its handlers to the window's events and puts its panels on its status strip.</summary>
    Public Sub New()
        InitializeComponent()
        ' Each window gets two new, empty tables: one for the contracts picked in the list and one
        ' for the contracts picked for square-off. They are made before any handler below is
        ' joined, so none of those handlers can run while the tables are still Nothing.
        m_htSelectedContracts = New Hashtable
        m_htSelectedContractsSquareOff = New Hashtable
        ' The handlers are joined with AddHandler rather than a Handles clause, so this
        ' constructor joins each of them once per window. If any of them were joined a second time
        ' elsewhere, it would run twice for every event it answers.
        AddHandler Me.Closing, AddressOf frmListNetPosition_Closing
        AddHandler Me.KeyDown, AddressOf frmListNetPosition_KeyDown
        AddHandler Me.Activated, AddressOf frmListNetPosition_Activated
        AddHandler Me.MdiChildActivate, AddressOf frmListNetPosition_MdiChildActivate
        AddHandler Me.MouseEnter, AddressOf frmListNetPosition_MouseEnter
        ' AddStatusStripItems places its panels first. Items.Add appends at the end of the strip's
        ' item collection, so the net MTM profit and loss label always comes after those panels.
        ' tsslNetMTMPL is created by its field initializer, which runs before this constructor
        ' body, so it already exists here.
        AddStatusStripItems()
        sbarStatusStrip.Items.Add(tsslNetMTMPL)
    End Sub

    ''' <summary>
    ''' Brings the window forward and lists the positions; the third flag (read from memory) is
    ''' the trade-wise window's and has no use here.
    ''' </summary>
    Public Sub ListNetPositions(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pblnIsGetFromMemory As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        ' Double buffering draws the window into a memory buffer before showing it, which keeps a
        ' list that redraws often from flickering. Setting it again on later calls leaves it as it
        ' was.
        Me.DoubleBuffered = True
        ' Only a window that is already shown is made opaque, brought forward and activated. A
        ' hidden window is still listed below but stays hidden, so a refresh never pops it up.
        ' OpenNetPosition sets Visible to True before calling here so that its window takes this
        ' branch.
        If Me.Visible Then
            ' Opacity runs from 0 to 1, and a larger value counts as 1, so 100 leaves the window
            ' fully opaque.
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
        End If
        ' Invalidate only queues a repaint of the whole window; the painting itself happens later
        ' on the message loop, after the listing below has started.
        Me.Invalidate()
        ' The three key values, the record helper and the data go on to ListNetPosition unchanged,
        ' in the same order, after the two leading flags. OpenNetPosition passes True for the
        ' first flag after writing its selection into the search control, while the refresh
        ' methods further down pass False.
        ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
    End Sub

    ''' <summary>The list of positions, which the blocked users window focuses.</summary>
    Friend ReadOnly Property objPositionCtrl As InheritedList.InheritedVirtualListfast
        Get
            ' Every list property and list function in this file returns this one NetPositionList.
            ' A column, row or setting changed under any of those names therefore changes the
            ' single list the window shows.
            Return NetPositionList
        End Get
    End Property

    ''' <summary>The selection of exchange, market, account and symbol that the list is filtered by.</summary>
    Friend ReadOnly Property ctlFilter As SearchControl.SearchControl
        Get
            ' Every search-control member in this file returns this one spActivateColorConfig. A
            ' selection written under one name can be read back under any other.
            Return spActivateColorConfig
        End Get
    End Property

    ''' <summary>The account selection, which a window that embeds this one hides.</summary>
    Friend ReadOnly Property ctlBackOffice As SearchControl.SearchControl
        Get
            ' The same control as ctlFilter is returned. A window that hides it through this name
            ' also hides the exchange, market, segment and symbol selection that the same control
            ' holds.
            Return spActivateColorConfig
        End Get
    End Property

    ''' <summary>The top button panel, which a window that embeds this one hides.</summary>
    Friend ReadOnly Property pnl1 As GUI.cmpPanel
        Get
            ' TopControlPanel is the panel whose visibility this governs. Hiding it hides every
            ' control placed inside it, since a hidden container does not show its children.
            Return TopControlPanel
        End Get
    End Property

    ''' <summary>
    ''' Opens the window filtered by the given account, exchange, market, segment and contract;
    ''' blank values leave the selection as it is.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)
        ' Each field is written only when its argument is neither Nothing nor empty. A caller
        ' therefore cannot clear a selection by passing a blank value; the control keeps whatever
        ' it held before. The token does not go into the control; it is handed straight to the
        ' listing below.
        With spActivateColorConfig
            ' For example, an account of "A1" with every other argument blank changes only the
            ' selected account, and the exchange, market and contract fields keep their current
            ' values.
            If Not String.IsNullOrEmpty(pstrBackOfficeId) Then .SelectedAccount = pstrBackOfficeId
            If Not String.IsNullOrEmpty(pstrExchangeId) Then .SelectedExchangeId = pstrExchangeId
            If Not String.IsNullOrEmpty(pstrMarketId) Then .SelectedMarketId = pstrMarketId
            If Not String.IsNullOrEmpty(pstrSegmentId) Then .SelectedSegmentId = pstrSegmentId
            If Not String.IsNullOrEmpty(pstrSymbol) Then .SelectedSymbol = pstrSymbol
            If Not String.IsNullOrEmpty(pstrSeries) Then .SelectedSeries = pstrSeries
            If Not String.IsNullOrEmpty(pstrInstrumentType) Then .SelectedInstrumentName = pstrInstrumentType
            If Not String.IsNullOrEmpty(pstrExpiryDate) Then .SelectedDisplayExpiryDate = pstrExpiryDate
            If Not String.IsNullOrEmpty(pstrOptionType) Then .SelectedOptionType = pstrOptionType
            If Not String.IsNullOrEmpty(pstrBuySellIndicator) Then .SelectedBuySell = pstrBuySellIndicator
        End With
        ' The window is made visible before listing. This lets ListNetPositions take its Visible
        ' branch, so a window opened this way is also made opaque, brought to the front and
        ' activated.
        Me.Visible = True
        ' All three flags are True, so the listing reads the selection just written from the
        ' control. The user and exchange go as blanks, and the token is the only key value handed
        ' on.
        ListNetPositions(True, True, True, "", "", pstrToken, Nothing, "")
    End Sub

    ''' <summary>The address and filter of a request; the account is part of the filter already read from the controls.</summary>
    Private Function GetParameterValues(ByVal userID As String, ByVal exchangeid As String, ByVal marketid As String, ByVal account As String) As String
        ' Overload resolution picks the three-argument GetParameterValues here, so this
        ' four-argument version never calls itself. The account argument is dropped, and any
        ' account in the request comes only from what the controls hold.
        Return GetParameterValues(userID, exchangeid, marketid)
    End Function

    ''' <summary>Whether a row's key is filtered out; the other two values play no part.</summary>
    Private Function FilterDataRow(ByVal pstrUniqueKey As String, ByVal p1 As Object, ByVal p2 As Object) As Boolean
        ' Overload resolution picks the one-argument FilterDataRow, so this call does not recurse.
        ' Any two extra values give the same answer as the key alone.
        Return FilterDataRow(pstrUniqueKey)
    End Function

    ''' <summary>
    ''' This calls the Win32 SendMessageW function directly and returns only after the target window
    ''' has handled the message. The trade-wise window's LV_COLUMN structure is passed by reference,
    ''' so the list view can read it for a set message or fill it in for a get message. The Int32
    ''' result is whatever that message returns.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW", CharSet:=System.Runtime.InteropServices.CharSet.Unicode)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInt32, ByVal wParam As Int32, ByRef lParam As frmListNetPosition_TradeWise.LV_COLUMN) As Int32
    End Function

    ''' <summary>The prefix record that a queued quote is read after.</summary>
    Friend NotInheritable Class MarketWatch
        Public Const miQueryMessageFail As String = "miQueryMessageFail"
    End Class

    ''' <summary>
    ''' The first delegate matches a call that takes no values; the second matches a call that takes
    ''' the net MTM total as a Double.
    ''' </summary>
    Private Delegate Sub ListNetPositionsCallback()
    Private Delegate Sub SetTextCallback(ByVal ldblNetMTMPL As Double)

    Friend mintDayBuyQty As Long
    Friend mintDaySellQty As Long

    ''' <summary>Lists the positions of the key user|exchange|token.</summary>
    Private Sub _RepDataToListNetPosition(ByVal pstrKey As String)
        ' The two extra pipes make sure the split yields at least three parts, so indexes 0 to 2
        ' always exist. For example, "U1|NSE|2885" becomes "U1|NSE|2885||" and splits into "U1",
        ' "NSE", "2885", "", "". A bare "U1" gives "U1", "", "", and an empty key gives three
        ' empty strings. Anything after a third pipe in the key is ignored.
        Dim strParts() As String = (pstrKey & DELIMITER_PIPE & DELIMITER_PIPE).Split(CChar(DELIMITER_PIPE))
        ' The five-argument overload receives the user, exchange and token from the key, with no
        ' record helper and no data.
        _RepDataToListNetPosition(strParts(0), strParts(1), strParts(2), Nothing, "")
    End Sub

    Friend NotInheritable Class ActiveUser
        Public Const DELIMETER As String = "DELIMETER"
    End Class

    Friend NotInheritable Class ApplicationConstants
        Public Const ENCF_AREACODE As String = "ENCF_AREACODE"
        Public Const ON_NO_SELECTION As String = "ON_NO_SELECTION"
    End Class

    Private Function BLOCKLISTRESPONSE(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The selections that the window's layout starts its list and search control with: no
    ''' screen, exchange or market (-1, the controls' "nothing selected"), the first side.
    ''' </summary>
    Friend NotInheritable Class BOLTTypes
        Friend Enum BuySell
            BUY = 0
        End Enum
        Friend Enum ExchangeID
            NONE = -1
        End Enum
        Friend Enum MarketID
            NONE = -1
        End Enum
        Friend Enum ScreenID
            NONE = -1
        End Enum
    End Class

    Private Function BkUpdatedRow(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function BkUpdatingRow(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' These controls are created by field initializers when the window is built, before the
    ''' constructor body runs. WithEvents lets Handles clauses in the other partial files attach to
    ''' them. A control only shows once some code adds it to a Controls collection.
    ''' </summary>
    Friend WithEvents CHKBoxA As New GUI.cmpCheckbox

    Friend WithEvents CHKBoxI As New GUI.cmpCheckbox

    Friend WithEvents CHKBoxM As New GUI.cmpCheckbox

    Friend Const COMB_SELECT_ALL_EXCH_TXT As String = "COMB_SELECT_ALL_EXCH_TXT"

    Friend NotInheritable Class CSVFileNameConstants
        Public Const NETPOSCNFG_FILE As String = "NETPOSCNFG_FILE"
        Public Const POSCNFC_FILE As String = "POSCNFC_FILE"
        Public Const POSITIONCNFGFILE_PATH As String = "POSITIONCNFGFILE_PATH"
    End Class

    ''' <summary>The totals of the listed positions.</summary>
    Private Sub CalculateStats()
        ' The totals come from CalculateTotals alone, so a change to the totals belongs there;
        ' both names then give the same result.
        CalculateTotals()
    End Sub

    Private Function CalculateTotalLTQ(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ChangeSubMenuTextForNetPos(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function CheckComboStatus(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function CleanUp(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ClearPositionValues(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class ClsGeneralizedMethods
        Public Shared Function GetExchangeString(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class ClsInternalSocketHelper2
        Public Shared Function CancelIfExists(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SendMessage(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class ClsQuotesHash
        Public Shared Function GetLTPFromHash(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetMktlotFromHash(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetMultiplierFromHash(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class ComboCategory
        Public Shared Text As Object
    End Class

    Friend NotInheritable Class ComboValues
        Public Const CONSOLIDATED As String = "CONSOLIDATED"
    End Class

    Friend NotInheritable Class ConstantsDataView
        Public Shared InitialPopulationExc As Object
        Public Shared any As Object
        Public Shared strException As String
        Public Shared strInsertIntoOrderBookMDS As String
    End Class

    Friend NotInheritable Class CurrencyMktLot
        Public Const DEFAULT_CURRENCY_CONTRACT_SIZE As String = "DEFAULT_CURRENCY_CONTRACT_SIZE"
    End Class

    ''' <summary>
    ''' This pipe is what _RepDataToListNetPosition splits its key on. CChar keeps only the first
    ''' character of a string, so if this constant were ever made longer, only its first character
    ''' would split the key.
    ''' </summary>
    Friend Const DELIMITER_PIPE As String = "|"

    Private Function DisableForm(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const ERROR_IN_CONCURRENT_ARRAY As String = "ERROR_IN_CONCURRENT_ARRAY"

    ''' <summary>Enables or disables the window's controls while a request is under way.</summary>
    Private Sub EnableControls(ByVal pblnEnable As Boolean)
        ' Only the window's top-level controls are switched. A control inside a panel is not
        ' changed itself, but it cannot take input while its disabled parent is disabled. When the
        ' window is enabled again, each child's own setting applies as before. A window with no
        ' controls leaves the loop at once.
        For Each objControl As Control In Me.Controls
            objControl.Enabled = pblnEnable
        Next
    End Sub


    Friend NotInheritable Class ExceptionConstants
        Public Const ENCFARRAYPOS As String = "ENCFARRAYPOS"
        Public Const ENCFRESTORECOLMN As String = "ENCFRESTORECOLMN"
        Public Const ENCFRESTOREVALUE As String = "ENCFRESTOREVALUE"
        Public Const ENCF_BACKFROMCHLD As String = "ENCF_BACKFROMCHLD"
        Public Const ENCF_ESC_LOGIC As String = "ENCF_ESC_LOGIC"
        Public Const ENCF_NET_POS As String = "ENCF_NET_POS"
        Public Const ENCF_SUBSCRBMSG As String = "ENCF_SUBSCRBMSG"
        Public Const ENCF_XCNFGNC As String = "ENCF_XCNFGNC"
        Public Const ENCF_XOMMRGN As String = "ENCF_XOMMRGN"
    End Class

    Friend Const FIELD5 As String = "FIELD5"

    Friend Const FIELD_KEY_FIELD As String = "FIELD_KEY_FIELD"

    Friend Const FIELD_NET_FLAG As String = "FIELD_NET_FLAG"

    Friend Const FIELD_SCRIPT_IDENTIFIER As String = "FIELD_SCRIPT_IDENTIFIER"

    Friend Const FONT_BOLD_TAG As String = "FONT_BOLD_TAG"

    Friend NotInheritable Class FTConstants
        Public Const ALL As String = "ALL"
        Public Const ASSET_CLASS As String = "ASSET_CLASS"
        Public Const ASSET_INSTANCE As String = "ASSET_INSTANCE"
        Public Const AVG_BUY_PRICE As String = "AVG_BUY_PRICE"
        Public Const BOS_DATE_TIME As String = "BOS_DATE_TIME"
        Public Const BOS_NET_PRICE As String = "BOS_NET_PRICE"
        Public Const BOS_QTY As String = "BOS_QTY"
        Public Const BUYQTY As String = "BUYQTY"
        Public Const BUYVALUE As String = "BUYVALUE"
        Public Const CA_LEVEL As String = "CA_LEVEL"
        Public Const CMDSEPARATOR As String = "CMDSEPARATOR"
        Public Const CM_BUY_SELL_IND As String = "CM_BUY_SELL_IND"
        Public Const CONTRACT_DESCRIPTION As String = "CONTRACT_DESCRIPTION"
        Public Const CORP_ACT_SEQ_NO As String = "CORP_ACT_SEQ_NO"
        Public Const DDMMYYYY As String = "DDMMYYYY"
        Public Const DISCLOSED_QTY As String = "DISCLOSED_QTY"
        ''' <summary>
        ''' Unlike most constants of this class, a few hold real characters: the dollar sign here,
        ''' and further down the empty string, period, pipe, tilde and zero. Code that splits, joins
        ''' or compares on them depends on those exact values.
        ''' </summary>
        Public Const DOL As String = "$"
        Public Const DUE_EXPIRY As String = "DUE_EXPIRY"
        Public Const EMPTY_STRING As String = ""
        Public Const EXDET As String = "EXDET"
        Public Const EXDET1 As String = "EXDET1"
        Public Const EXPIRY_DATE As String = "EXPIRY_DATE"
        Public Const EX_BOTH_VALUE As String = "EX_BOTH_VALUE"
        Public Const FUTURE_VALUE As String = "FUTURE_VALUE"
        Public Const GSM As String = "GSM"
        Public Const GV_BUY_QTY As String = "GV_BUY_QTY"
        Public Const GV_BUY_VALUE As String = "GV_BUY_VALUE"
        Public Const GV_NET_QTY As String = "GV_NET_QTY"
        Public Const GV_SELL_QTY As String = "GV_SELL_QTY"
        Public Const GV_SELL_VALUE As String = "GV_SELL_VALUE"
        Public Const INDEXDET As String = "INDEXDET"
        Public Const INST_TYPE As String = "INST_TYPE"
        Public Const ISIN As String = "ISIN"
        Public Const ISIN_DESC As String = "ISIN_DESC"
        Public Const LAST_UPD_IN_TIME As String = "LAST_UPD_IN_TIME"
        Public Const LISTNETPOSITION_TRUNCATEERROR As String = "LISTNETPOSITION_TRUNCATEERROR"
        Public Const LISTNETPOS_REQUESTQUOTE_ERROR As String = "LISTNETPOS_REQUESTQUOTE_ERROR"
        Public Const LISTNETPOS_REQUESTQUOTE_TOKEN As String = "LISTNETPOS_REQUESTQUOTE_TOKEN"
        Public Const LISTNETPOS_TRIGGERPLACE_ERROR As String = "LISTNETPOS_TRIGGERPLACE_ERROR"
        Public Const MTF_BUY_QTY As String = "MTF_BUY_QTY"
        Public Const MTF_SELL_QTY As String = "MTF_SELL_QTY"
        Public Const NETBUYQTY As String = "NETBUYQTY"
        Public Const NETBUYVALUE As String = "NETBUYVALUE"
        Public Const NETSELLVALUE As String = "NETSELLVALUE"
        Public Const NETTRDVALUE As String = "NETTRDVALUE"
        Public Const NET_PRICE As String = "NET_PRICE"
        Public Const NOOFBUYORDERS As String = "NOOFBUYORDERS"
        Public Const NOOFBUYTRADES As String = "NOOFBUYTRADES"
        Public Const NOOFSELLORDERS As String = "NOOFSELLORDERS"
        Public Const NOOFSELLTRADES As String = "NOOFSELLTRADES"
        Public Const NSE_EQ As String = "NSE_EQ"
        Public Const NUM_OPTION_VALUE As String = "NUM_OPTION_VALUE"
        Public Const OPEN_INTEREST As String = "OPEN_INTEREST"
        Public Const [OPTION] As String = "OPTION"
        Public Const OPTIONBUYORSELL As String = "OPTIONBUYORSELL"
        Public Const OPTION_TYPE As String = "OPTION_TYPE"
        Public Const OPTSTKNAME As String = "OPTSTKNAME"
        Public Const OPTSTKTYPE As String = "OPTSTKTYPE"
        Public Const ORIGINAL_BUY_QTY As String = "ORIGINAL_BUY_QTY"
        Public Const ORIGINAL_QTY As String = "ORIGINAL_QTY"
        Public Const ORIGINAL_VALUE As String = "ORIGINAL_VALUE"
        Public Const PERIOD As String = "."
        Public Const PIPE As String = "|"
        Public Const ROW_HEADER_END As String = "ROW_HEADER_END"
        Public Const ROW_HEADER_START As String = "ROW_HEADER_START"
        Public Const ROW_STATUS As String = "ROW_STATUS"
        Public Const SELLQTY As String = "SELLQTY"
        Public Const SELLVALUE As String = "SELLVALUE"
        Public Const SEQ_NO As String = "SEQ_NO"
        Public Const SHAREDET As String = "SHAREDET"
        Public Const SHAREDET1 As String = "SHAREDET1"
        Public Const SLBNO As String = "SLBNO"
        Public Const STRIKE_PRICE As String = "STRIKE_PRICE"
        Public Const SYMBOL As String = "SYMBOL"
        Public Shared So50 As Object
        Public Const TILD As String = "~"
        Public Const TOKEN_NO As String = "TOKEN_NO"
        Public Const TRENDET As String = "TRENDET"
        Public Const TRENDET_VAL As String = "TRENDET_VAL"
        Public Const T_PLUS_1 As String = "T_PLUS_1"
        Public Const UNDERLYING As String = "UNDERLYING"
        Public Const USER_ID As String = "USER_ID"
        Public Const USR_DEFINED_STRATEGY_ID As String = "USR_DEFINED_STRATEGY_ID"
        Public Const WEEKLY_EXPIRY As String = "WEEKLY_EXPIRY"
        Public Const YOO_REF_NO As String = "YOO_REF_NO"
        Public Const ZERO As String = "0"
    End Class

    Friend NotInheritable Class FileAndFolderAndDomain
        Public Const ENCF_FILE_NOT_FOUND As String = "ENCF_FILE_NOT_FOUND"
    End Class

    ''' <summary>A text of the string table; a fixed placeholder made from its name.</summary>
    Private Function FnClFNb() As String
        Return "FnClFNb"
    End Function

    Friend NotInheritable Class GUIMsgStr
        Public Const NO4SCRNCFG As String = "NO4SCRNCFG"
        Public Const SBSCRBMSG As String = "SBSCRBMSG"
        Public Const SELSTOCK As String = "SELSTOCK"
    End Class

    Friend NotInheritable Class GenericConstants
        Public Shared EXCHANGE As Object
        Public Const KEYDELIMITER As String = "KEYDELIMITER"
        Public Const MSGDELIMITER As String = "MSGDELIMITER"
        Public Shared SCRIP As Object
        Public Const STRINGDELIMITER As String = "STRINGDELIMITER"
    End Class

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetActiveList() As InheritedList.InheritedVirtualListfast
        Return NetPositionList
    End Function

    Friend NotInheritable Class GetCombobox
        Public Shared SelectedIndex As Object
        Public Shared Text As Object
    End Class

    ''' <summary>The form's search control, under the name this code calls.</summary>
    Private Function GetCurrentContext() As SearchControl.SearchControl
        Return spActivateColorConfig
    End Function

    ''' <summary>The window's text of a name; each is a placeholder made from its name.</summary>
    Private Function GetCustomResourceString(ByVal pstrName As String) As String
        ' The name comes back unchanged, so Nothing passed in comes back as Nothing. A caller that
        ' measures or joins the result must allow for that.
        Return pstrName
    End Function

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetListControl() As InheritedList.InheritedVirtualListfast
        Return NetPositionList
    End Function

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetListView() As InheritedList.InheritedVirtualListfast
        Return NetPositionList
    End Function

    Friend GetPositionINRBalanceBroughtForward As Object

    Friend GetPositionUSDBalanceBroughtForward As Object

    Friend GetPositionUSDBalanceCarriedForward As Object

    Private Function GetReports(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>Hands the screen layout the net positions database that the views are checked in.</summary>
    Private Sub GetScreenDatabaseConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' Every screen id gets the same connection, and the ByRef argument is overwritten.
        ' Whatever connection the caller passed in is dropped without being closed here, and the
        ' connection handed back is the shared one that netPositionsDb reads each time.
        pobjDatabaseConn = globalsub.netPositionsDb
    End Sub

    Friend NotInheritable Class GlobalConstants
        Public Const EmptyString As String = ""
        Public Const FontName As String = "Microsoft Sans Serif"
        ''' <summary>
        ''' This value is spelt exactly as the form's class is named, while the next constant holds
        ''' the window's displayed title.
        ''' </summary>
        Public Const FormNameNetPosition As String = "frmListNetPosition"
        Public Const FormNetPositionName As String = "Net Position"
    End Class

    Friend NotInheritable Class GlobalVariables
        ''' <summary>
        ''' These are Shared fields, so there is one value for the whole program. A value set
        ''' through one window is read by every window, and until something sets them they hold
        ''' False, zero and Nothing.
        ''' </summary>
        Public Shared gblnTruncatePrices As Boolean
        Public Shared gintPriceDecimalPlaces As Integer
        Public Shared objCommonFunctions As Object
    End Class

    Private Function HandleMarketMessage(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const INSTRUMENT_NAME_FIELD As String = "INSTRUMENT_NAME_FIELD"

    Friend IsFinalNetgetactivate As Boolean

    Friend KeyMapObject As Object

    Friend NotInheritable Class LineLevelDelimiters
        Public Const LOGIN_DELIMETER As String = "LOGIN_DELIMETER"
        Public Const TRADE_ROW_DELIMETER As String = "TRADE_ROW_DELIMETER"
        Public Const USER_DELIMETER As String = "USER_DELIMETER"
    End Class

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property ListNetPositionOCXMW1 As SearchControl.SearchControl
        Get
            Return spActivateColorConfig
        End Get
    End Property


    Private Sub ListView_ItemsChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Function MainWinForm_MouseEnter(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class MathFunctions
        Public Shared AsNumber As Object
    End Class

    Private Function Me_LostFocus(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class MessageCodes
        Public Const NCF_SCRIP_SUBSCRIPTION_REQUEST As String = "NCF_SCRIP_SUBSCRIPTION_REQUEST"
        Public Const QUERY_NP_SCRIP_REQ As String = "QUERY_NP_SCRIP_REQ"
    End Class

    Friend NotInheritable Class MessageType
        Public Shared AtmQuery As Object
        Public Shared Delivery As Object
        Public Shared Intraday As Object
        Public Shared ModifyPartialOrder As Object
        Public Shared SquareOffPositions As Object
    End Class

    Friend NotInheritable Class MsgType_Active
        Public Const ColumnNameNetQty As String = "ColumnNameNetQty"
        Public Const Intraday As String = "Intraday"
        Public Const PositionListEmpty As String = "PositionListEmpty"
        Public Const PositionListEmptyForPartialExit As String = "PositionListEmptyForPartialExit"
        Public Const PositionListModifyOrderConfirmation As String = "PositionListModifyOrderConfirmation"
        Public Const PositionListSquareOffConfirmation As String = "PositionListSquareOffConfirmation"
        Public Const ProductTypeColumnName As String = "ProductTypeColumnName"
        Public Const SelectOnlyOnePositionPartialExit As String = "SelectOnlyOnePositionPartialExit"
        Public Const SelectPositionModify As String = "SelectPositionModify"
        Public Const SquareOffOrder As String = "SquareOffOrder"
        Public Const TradingSymbolHeader As String = "TradingSymbolHeader"
        Public Const msgPositionModifyEmptyList As String = "msgPositionModifyEmptyList"
        Public Const msgPositionModifyOrder As String = "msgPositionModifyOrder"
        Public Const requestKey As String = "requestKey"
    End Class

    Friend NotInheritable Class MyLoginConfiguration
        Public Shared LoginKeyValue As Object
    End Class

    Friend NotInheritable Class MyUserConfiguration
        Public Shared UserId As Object
    End Class

    Friend NotInheritable Class NCFCommonConstants
        Public Const AGGR_AVG As String = "AGGR_AVG"
        Public Const AMOUNTTI As String = "AMOUNTTI"
        Public Const AVG_BUY As String = "AVG_BUY"
        Public Const AVG_SELL As String = "AVG_SELL"
        Public Const CHANGE As String = "CHANGE"
        Public Shared CHANGEInOUT As Object
        Public Const CLOSERANK As String = "CLOSERANK"
        Public Shared ENCF_SELCTD As Object
        Public Const EXCH As String = "EXCH"
        Public Const NETPOSITION As String = "NETPOSITION"
        Public Const NET_AMT As String = "NET_AMT"
        Public Shared NET_AMTav As Object
        Public Shared NET_QTY As Object
        Public Const NET_VALUE As String = "NET_VALUE"
        Public Const NET_VALUE_CHANGE As String = "NET_VALUE_CHANGE"
        Public Shared OPENPOS As Object
        Public Const OPT_TYPE As String = "OPT_TYPE"
        Public Const PRODUCTTYPE As String = "PRODUCTTYPE"
        Public Const QTY As String = "QTY"
        Public Shared SEGMENT As Object
        Public Const SEGMENT2 As String = "SEGMENT2"
        Public Const STRIKE_PRICE As String = "STRIKE_PRICE"
        Public Shared SYMBOL As Object
        Public Shared TOKEN As Object
        Public Const TRANDATE As String = "TRANDATE"
        Public Shared TRAN_DATE As Object
    End Class

    Friend Const NORMAL_FONT_TAG As String = "NORMAL_FONT_TAG"

    Friend Const NOT_APPLICABLE_NUMBER As String = "NOT_APPLICABLE_NUMBER"

    ''' <summary>The search control's text for a field that does not apply.</summary>
    Friend Const NOT_APPLICABLE_STRING As String = "NA"

    ''' <summary>
    ''' Both this constant and NOT_APPLICABLE_STRING hold the same text "NA". A cell compared
    ''' against either of them matches the same way.
    ''' </summary>
    Friend Const NOT_APPLICABLE_STRING_UPPER As String = "NA"

    Friend Const OPEN_ORDERMODE_AOO As String = "OPEN_ORDERMODE_AOO"

    Friend Const OPEN_ORDERMODE_AVO As String = "OPEN_ORDERMODE_AVO"

    Friend Const OPEN_ORDERMODE_NVO As String = "OPEN_ORDERMODE_NVO"

    Friend Const OPEN_ORDER_TYPE_FIELD As String = "OPEN_ORDER_TYPE_FIELD"

    Friend Const ORDER_QUOTE As String = "ORDER_QUOTE"

    Friend Const PKT_DELIM As String = "PKT_DELIM"

    Friend NotInheritable Class QueryReply
        Public Const OUTLOOK As String = "OUTLOOK"
        Public Shared Function QueryStringsFromResourceManager(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Const STRING_EMPTY As String = ""
    End Class

    Friend NotInheritable Class QueueTables
        Public Shared tempTrade1 As Object
    End Class

    Friend Const REQUEST_SPECIFIC As String = "REQUEST_SPECIFIC"

    Friend Const ROW_SUBTYPE_IDENTIFIER As String = "ROW_SUBTYPE_IDENTIFIER"

    Friend Const ROW_TYPE_IDENTIFIER As String = "ROW_TYPE_IDENTIFIER"

    ''' <summary>Lists the positions again once an order's reply has come back.</summary>
    Public Sub RefreshForm(ByVal pstrResponse As String, ByVal pstrOrderNumber As String)
        ' The reply and the order number do not reach the listing. This call is the same as those
        ' in RefreshOnPosConversion and RefreshNetPositions: the first flag is False, unlike
        ' OpenNetPosition, and all the key values are blank.
        ListNetPositions(False, True, True, "", "", "", Nothing, "")
    End Sub

    ''' <summary>Lists the positions again after a position conversion.</summary>
    Public Sub RefreshOnPosConversion()
        ListNetPositions(False, True, True, "", "", "", Nothing, "")
    End Sub

    ''' <summary>Lists the positions again with the filter the controls hold.</summary>
    Private Sub RefreshNetPositions()
        ListNetPositions(False, True, True, "", "", "", Nothing, "")
    End Sub

    Friend NotInheritable Class Renmerioglobal
        ''' <summary>
        ''' Every field of this class is Shared, so one value serves the whole program, and these
        ''' flags start as False until some code sets them.
        ''' </summary>
        Public Shared ProcessAutoLogout As Boolean
        Public Shared ServerRunTilEODSession As Boolean
        Public Shared g_bIsDesktopMode As Boolean
        Public Shared g_bSendViaOrderServer As Boolean
        Public Shared g_blnEnableEvents As Boolean
        Public Shared g_blnSessionLogout As Boolean
        Public Shared g_clsObjExchDef As Object
        ''' <summary>
        ''' One list of forms is shared by the whole program and is created once, when the class is
        ''' first used. List(Of Form) takes no lock, so adding and removing forms should stay on the
        ''' window thread.
        ''' </summary>
        Public Shared g_fmActiveForms As New List(Of Form)
        Public Shared ReadOnly Property g_mainWindow As frmMDI
            Get
                ' The main window is read from Global.큕.Globals.MainForm on every access and not
                ' stored here. A value replaced there is seen at once, and Nothing is returned
                ' while nothing has been set.
                Return Global.큕.Globals.MainForm
            End Get
        End Property
        Public Shared m_blnSquareOffConfirmation As Boolean
        ''' <summary>
        ''' Every member of g_maps is Shared, so a call made through this instance reaches the same
        ''' method as a call made through the class name. The instance itself holds no state.
        ''' </summary>
        Public Shared g_maps As New g_maps
    End Class

    Private Function ResetParameters(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ResetPositionParameters(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class RowLevelDelimiters
        Public Const COMMA_TOKEN As String = "COMMA_TOKEN"
        Public Const COMMA_VALUE As String = "COMMA_VALUE"
        Public Const DOUBLEDOT As String = "DOUBLEDOT"
        Public Const NEW_PL_DELIMETER As String = "NEW_PL_DELIMETER"
        Public Const NEW_TOTAL_DELIMETER As String = "NEW_TOTAL_DELIMETER"
        Public Const OLD_PL_DELIMETER As String = "OLD_PL_DELIMETER"
        Public Const OLD_TOTAL_DELIMETER As String = "OLD_TOTAL_DELIMETER"
        Public Const UPDATED_TOTAL_DELIMETER As String = "UPDATED_TOTAL_DELIMETER"
    End Class

    Friend Const STRIKE_PRICE_EMPTY As String = "STRIKE_PRICE_EMPTY"

    Friend Const STRIKE_PRICE_NOT_APPLICABLE As String = "STRIKE_PRICE_NOT_APPLICABLE"

    Friend ScreenId As Object

    Private Function SetButtonStatus(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>Writes a new last traded price and the profit or loss it gives into a row.</summary>
    Private Sub SetNewNetMTMPL(ByVal strLTP As String, ByVal intRowNo As Integer, ByVal strLotSize As String, ByVal strMktType As String, ByVal strExchange As String, ByVal strTokenNo As String, ByVal dblMultiplier As Double, Optional ByVal blnIsNew As Boolean = False)
        ' The arguments go on to UpdateLTPAndMTM unchanged and in the same order, so the row
        ' number must be valid for that method. blnIsNew stays False unless a caller sets it.
        UpdateLTPAndMTM(strLTP, intRowNo, strLotSize, strMktType, strExchange, strTokenNo, dblMultiplier, blnIsNew)
    End Sub

    Friend NotInheritable Class SharedFunctions
        Public Shared DefaultForms As Object
        Public Const ENCF_ESC_ACTIVE As String = "ENCF_ESC_ACTIVE"
        Public Const ENCF_FILTER_START_TIME As String = "ENCF_FILTER_START_TIME"
        Public Shared ENCF_WIN_FLAG As Boolean
        Public Shared ENCF_WIN_FLASH As Boolean
        Public Shared Is2ndLvlActive As Boolean
        Public Shared IsCommodity As Boolean
        Public Shared IsMultiLogin As Boolean
        Public Shared PriceTouchLine As Object
        Public Const SENDMULTIVIEW_FLAG As String = "SENDMULTIVIEW_FLAG"
        Public Shared SET_ACTIVE_FORM_FLAG As Boolean
        Public Const SET_EXCH_ON_SCREEN As String = "SET_EXCH_ON_SCREEN"
        Public Const SMARTFX_TITLE As String = "SMARTFX_TITLE"
        Public Shared SelectedArea As Object
        Public Shared Function SendMultiQuery(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SendSingleQuery(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function Set2ndLevelFocus(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SetFocusOnExchange(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SetFocusOnHandle(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function ShowF5Msg(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function ShowSmartFXMsgBox(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared SmartFrm As Object
        Public Shared UserConfiguration As Object
        Public Const VIEW_NCF_LIST As String = "VIEW_NCF_LIST"
    End Class

    Friend NotInheritable Class TextValues
        Public Shared Function GetSelectedProductName(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetUnsettledBuyExProduct(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetUnsettledBuyExProductName(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetUnsettledSaleProduct(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetUnsettledSaleProductName(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetCurrentProduct(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetCurrentProductName(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetDefaultRate(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetGeneralLogDetails(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetLotSize(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetSelectedProduct(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' This is a Windows Forms timer. It starts stopped, ticks every 100 ms unless its Interval is
    ''' changed, and raises Tick on the window's own thread, so its handler can touch controls
    ''' directly. The loading and m_timerSymRefresh timers below work the same way.
    ''' </summary>
    Friend WithEvents TmrRvrsOrdr As New System.Windows.Forms.Timer

    Friend NotInheritable Class TransactionType
        Public Shared verifyBasketStatus As Object
    End Class

    Friend Const USER_ID_FIELD As String = "USER_ID_FIELD"

    Private Function UpdateHashTable(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const UserMessage As String = "UserMessage"

    Friend NotInheritable Class UserPrefValue
        Public Shared SelectDay As Object
    End Class

    ''' <summary>A column moved or resized: the positions are listed again in the new layout.</summary>
    Private Sub VstlListNetPosition_ColumnResizePositionComplete()
        ' ListNetPosition is called directly rather than through ListNetPositions. After a column
        ' is moved or resized, the window is therefore not brought to the front, activated or
        ' repainted as a whole; only the list is rebuilt, with the first flag False and blank
        ' keys.
        ListNetPosition(False, True, "", "", "", Nothing, "")
    End Sub

    Private Sub _ItemChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend NotInheritable Class _appLocalDBHandler
        Public Shared Function addDataIntoNetPosInsertQue(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function insertDataIntoTables(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Private Function _checkEndofFirstTime(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend _currentSymbol As String = "_currentSymbol"

    Private Function _getHeaderData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function _processReply(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function _setControlData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend adversitySign As String = "adversitySign"

    Friend adversitycompare As String = "adversitycompare"

    Friend adversityend As String = "adversityend"

    Friend adversityparameter As String = "adversityparameter"

    Friend adversitypercentage As String = "adversitypercentage"

    Friend adversitystar As String = "adversitystar"

    Friend adversitystarend As String = "adversitystarend"

    Friend adversitysuffix As String = "adversitysuffix"

    Friend blnNetPositionActivated As Boolean

    Friend blnViewModeDisableflag As Boolean

    Friend blnfitColumnAll As Object

    Friend blnfitHeaderAll As Object

    ''' <summary>
    ''' Like the checkboxes above, these buttons, checkboxes and combo boxes exist from the moment
    ''' the window is built. They are only seen, and only reached by EnableControls, if some code
    ''' adds them to the window's Controls.
    ''' </summary>
    Friend WithEvents btnBACK As New GUI.cmpButton

    Friend WithEvents btnFETCHLIMIT As New GUI.cmpButton

    Friend WithEvents btnGroup As New GUI.cmpButton

    Friend WithEvents btnLookup As New GUI.cmpButton

    Friend WithEvents btnProperty As New GUI.cmpButton

    Friend WithEvents btnREVERSEORDER As New GUI.cmpButton

    Friend WithEvents btnSQUAREOFF As New GUI.cmpButton

    Friend WithEvents btnSendTolinks As New GUI.cmpButton


    Friend WithEvents btnSummary As New GUI.cmpButton

    Friend WithEvents btnVIEW_LIST As New GUI.cmpButton

    Friend WithEvents chckNetNonZeroBalance As New GUI.cmpCheckbox

    Friend WithEvents chckNetNonZeroQty As New GUI.cmpCheckbox

    Friend WithEvents chkNetNonZeroAmount As New GUI.cmpCheckbox

    Friend WithEvents cmbBXENCFSELECTLISTPOS As New GUI.cmpCombobox

    Friend WithEvents cmbExch As New GUI.cmpCombobox

    Friend WithEvents cmbxViewBy As New GUI.cmpCombobox

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property cmpMarketSegmentExchangeSymbol As SearchControl.SearchControl
        Get
            ' This is the same spActivateColorConfig that ctlFilter returns. A selection made
            ' under this name is the one the listing reads.
            Return spActivateColorConfig
        End Get
    End Property

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property ctlBackOfficeId As SearchControl.SearchControl
        Get
            ' This name also returns the same control, so setting its account changes the same
            ' selection that OpenNetPosition writes through SelectedAccount.
            Return spActivateColorConfig
        End Get
    End Property

    Friend defaultStr As String = "defaultStr"

    Friend failure As String = "failure"

    Friend flgFromColumnResize As Boolean

    Friend flgFromExpand As Boolean

    Friend flgFromGlobal As Boolean

    Friend g_hashTable As Object

    Friend g_is2rateInNSE As Boolean

    Friend g_isBreakevenonly As Boolean

    Friend g_isCurrency As Boolean

    Friend g_isNetPosition As Boolean

    Friend NotInheritable Class g_maps
        Public Shared Function DisplayMessage(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        ''' <summary>Sends a request to the application server and returns its reply.</summary>
        Public Shared Function QuerySendRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            ' All seven arguments go unchanged to modMDI.GetDataFromServer, and its reply is
            ' returned as it comes. The delegate, the order book flag and the order number are
            ' passed through untouched for that method to use.
            Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
        ''' <summary>Sends an order request to the application server and returns its reply.</summary>
        Public Shared Function SendOrderRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            ' This makes exactly the same call as QuerySendRequest, so an order request and a
            ' query reach the server the same way. Any difference between them has to come from
            ' the servlet, parameters and values that the caller passes.
            Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
        Public Shared Function ActivateWindow(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function ChangeSearchOptionSR(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Friend g_strApplicationPath As String

    ''' <summary>The session under this name: the user and the orders, trades and positions databases are the program's own.</summary>
    Friend NotInheritable Class globalsub
        Public Shared IsConsolHeaderDisplay As Boolean
        Public Shared IsFullHeaderDisplay As Boolean
        Public Shared NSEFOIsEntitled As Boolean
        Public Shared mblnIsLogClkSeg As Boolean
        Public Shared ReadOnly Property mobjPendingOrderSQLite As SqlClient.SqlConnection
            Get
                ' The connection is read from Global.큕.Globals on every access, so a connection
                ' replaced there is seen here at once. Nothing in this class opens or closes it.
                Return Global.큕.Globals.gconOrders
            End Get
        End Property
        Public Shared mobjTempTradeQueueSQLite As Object
        Public Shared ReadOnly Property mobjTempTradeSQLite As SqlClient.SqlConnection
            Get
                ' The trades connection is likewise read on each access and is neither opened nor
                ' closed here.
                Return Global.큕.Globals.gconTrades
            End Get
        End Property
        Public Shared ReadOnly Property netPositionsDb As SqlClient.SqlConnection
            Get
                ' GetScreenDatabaseConnection hands out this connection for every screen, so the
                ' screen layout and the listing use the same positions connection, read fresh on
                ' each access.
                Return Global.큕.Globals.gconPositions
            End Get
        End Property
        Public Shared ReadOnly Property objUserPreference As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                ' The login details are read from Global.큕.Globals each time, so a user who logs
                ' in again is seen without this window being rebuilt.
                Return Global.큕.Globals.gobjLoginDetails
            End Get
        End Property
        Public Shared Function CheckWhetherRespinserequired(ParamArray ByVal args() As Object) As Boolean
            Return False
        End Function
        Public Shared Function GetPrevClickTime() As Object
            Return Nothing
        End Function
        Public Shared Function StopProcessing(ParamArray ByVal args() As Object) As Boolean
            Return False
        End Function
    End Class

    Private Function init(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend isAdministratorUser As Boolean

    Friend isBackOfficeUser As Boolean

    Friend isMarginAllowed As Boolean

    Friend isMarginAuthorized As Boolean

    Friend isServerSDBSPersisted As Boolean

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property ljvPositionBook As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    Friend WithEvents loading As New System.Windows.Forms.Timer

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property lstVIEWLIST As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property lstWatch As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property m_objPositionVM As SearchControl.SearchControl
        Get
            Return spActivateColorConfig
        End Get
    End Property

    Friend WithEvents m_timerSymRefresh As New System.Windows.Forms.Timer

    Friend mdblBuy_Excercise_Amount As Double

    Friend mdblClosingPrice As Double

    Friend mdblCurrentNetPrice As Double

    Friend mdblIntraDayProfit As Double

    Friend mdblNetAmount As Double

    Friend mdblNetQtyBuyPrice As Double

    Friend mdblNetQtySellPrice As Double

    Friend mdblRealisedProfitLoss As Double

    Friend mdblSellPrice As Double

    Friend mdblSell_Excercise_Amount As Double

    Friend mdblTotal_Sell_Amount As Double

    Friend mintBuyOrSell As Integer

    Friend mintBuy_Excercise_Qty As Integer

    Friend mintNetQty As Integer

    Friend mintSell_Excercise_Qty As Integer

    Friend mintTotalNetQty As Integer

    Friend mintTotal_SD_Net_Amount As Integer

    Friend mintTotal_SD_Net_Qty As Integer

    Friend mlngExchangeRate As Long

    Friend moCarryForwardData As Object

    Friend NotInheritable Class modGlobal
        Public Shared gblnDigitGrouping As Boolean
        Public Shared gblnRefreshOnFOSTC As Boolean
        Public Shared gblnRefreshOnFOSTCTrade As Boolean
        Public Shared gblnShowNSEColumns As Boolean
        Public Shared gblnTruncateDecimals As Boolean
        Public Shared gintDisplayDecimals As Integer
    End Class

    Friend mstrBuyorSell As String

    Friend mstrExchangeCode As String

    Friend mstrMarketType As String

    Friend mstrOrderBookType As String

    Friend mstrPriceUnit As String

    Friend mstrSegmentfromExchange As String

    Friend mstrSymbolToken As String

    Friend mstrTraderAccountNo As String

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property objOVL_GrdListNetPosition As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    ''' <summary>The program's scrip master under this name.</summary>
    Friend NotInheritable Class objScriptMaster
        Public Shared ReadOnly Property ScriptDetails As Utilities.UtilitiesHelper.UtilityScript
            Get
                ' The scrip master is read from Global.큕.Globals on each access, so lookups always
                ' go to the program's current master and nothing is copied into this class.
                Return Global.큕.Globals.gobjScriptMaster
            End Get
        End Property
    End Class


    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property olvListNetPosition As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    Friend WithEvents pnlViewBy As New GUI.cmpPanel

    ''' <summary>The window's texts by name; each is a placeholder made from its name.</summary>
    Friend NotInheritable Class rm
        Public Shared Function GetString(ByVal pstrName As String) As String
            ' This gives the same text as GetCustomResourceString for any name, and Nothing comes
            ' back for Nothing.
            Return pstrName
        End Function
    End Class

    Friend scriptConn As Object

    Friend star As String = "star"

    Friend strInsertIntoOrderBookMDS As String

    Friend strNewRecord As String

    ''' <summary>
    ''' The constructor appends this label to the status strip after the panels from
    ''' AddStatusStripItems. The WithEvents declaration lets Handles clauses elsewhere answer its
    ''' events.
    ''' </summary>
    Friend WithEvents tsslNetMTMPL As New System.Windows.Forms.ToolStripStatusLabel

    Friend NotInheritable Class utilitiesModule
        Public Shared Function GetMessageConnection(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function GetUtilities(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SendOrder(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared LoginValues As Object
        Public Shared RequestType As Object
        Public Shared ShowBoth As Object
        Public Shared SocketData As Object
    End Class

    Friend value_EXCHANGE_EMPTY As String = "value_EXCHANGE_EMPTY"

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property vstlListNetPosition As InheritedList.InheritedVirtualListfast
        Get
            Return NetPositionList
        End Get
    End Property

    ''' <summary>The panels of the status strip, under the names the window's code reads them by.</summary>
    Private ReadOnly Property 퀐 As New ToolStripStatusLabel

    ''' <summary>
    ''' Each of these read-only auto-properties creates its own label once, when the window is
    ''' built, and returns that same label on every read. Being ReadOnly, none of them can be
    ''' pointed at another label later.
    ''' </summary>
    Private ReadOnly Property 퀭 As New ToolStripStatusLabel

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetNetPositionList() As InheritedList.InheritedVirtualListfast
        Return NetPositionList
    End Function

    Private ReadOnly Property 퀲 As New ToolStripStatusLabel

    Private ReadOnly Property 퀵 As New ToolStripStatusLabel

    Private ReadOnly Property 큃 As New ToolStripStatusLabel

    Private Function 큕(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private ReadOnly Property 큲 As New ToolStripStatusLabel

    Private ReadOnly Property 큺 As New ToolStripStatusLabel

End Class

Namespace Global.Utilities
    ''' <summary>The names and texts that the net position window's layout gives its controls.</summary>
    Friend NotInheritable Class Constants
        Public Const BottomRightPanel As String = "BottomRightPanel"
        Public Const ButtonName As String = "ButtonName"
        Public Const ButtonNameBuyUPValue As String = "ButtonNameBuyUPValue"
        Public Const ButtonNameNetQty As String = "ButtonNameNetQty"
        Public Const ButtonNameProduct As String = "ButtonNameProduct"
        Public Const ButtonNameSL As String = "ButtonNameSL"
        Public Const ButtonNameSLM As String = "ButtonNameSLM"
        Public Const CheckBoxName As String = "CheckBoxName"
        Public Const CheckBoxName1 As String = "CheckBoxName1"
        Public Const CheckBoxName2 As String = "CheckBoxName2"
        Public Const ComboBoxName1 As String = "ComboBoxName1"
        Public Const EmptyString As String = ""
        Public Const LabelName As String = "LabelName"
        Public Const LabelNameFilter As String = "LabelNameFilter"
        Public Const ListName As String = "ListName"
        Public Const PanelName As String = "PanelName"
        Public Const PanelNameBottom As String = "PanelNameBottom"
        Public Const PanelNameTop As String = "PanelNameTop"
        Public Const PanelNameTotal As String = "PanelNameTotal"
        Public Const SearchControlName As String = "SearchControlName"
        Public Const TablePanel As String = "TablePanel"
        Public Const TsLeftPad As String = "TsLeftPad"
        Public Const netPositionListCount As String = "netPositionListCount"
        Public Const nextSearchCount As String = "nextSearchCount"
        Public Const spaceBetweenNextSearschAndMessage As String = "spaceBetweenNextSearschAndMessage"
        Public Const spaceBetweenPriceSearch As String = "spaceBetweenPriceSearch"
        Public Const stBOId As String = "stBOId"
        Public Const stBOName As String = "stBOName"
        Public Const stData As String = "stData"
    End Class
End Namespace

Namespace Global.Constants
    ''' <summary>The text that the net position window logs before an error of its quote updates.</summary>
    Friend Module NetPositionLogTexts
        Friend Const any As String = "any"
    End Module

    ''' <summary>The texts that the net position window writes to the log before a value or error.</summary>
    Friend NotInheritable Class ErrorMsgConstants
        Public Const CARRY_FWD_QTY_BUY As String = "CARRY_FWD_QTY_BUY"
        Public Const CARRY_FWD_QTY_SELL As String = "CARRY_FWD_QTY_SELL"
        Public Const DQTY_BUY As String = "DQTY_BUY"
        Public Const DQTY_SELL As String = "DQTY_SELL"
        Public Const ERRMSG_AUTOLIST_NETPOS_EXCEP As String = "ERRMSG_AUTOLIST_NETPOS_EXCEP"
        Public Const ERRMSG_EXCEPTION As String = "ERRMSG_EXCEPTION"
        Public Const ERRMSG_NOMATCH_NESTEDREC As String = "ERRMSG_NOMATCH_NESTEDREC"
        Public Const ERRMSG_RECORD_NOTFOUND As String = "ERRMSG_RECORD_NOTFOUND"
        Public Const ERRMSG_ROW_NOTFOUND As String = "ERRMSG_ROW_NOTFOUND"
        Public Const SCRNACTION As String = "SCRNACTION"
        Public Const SQUAREUP_QTY As String = "SQUAREUP_QTY"
        Public Const TOTAL_QTY_BUY As String = "TOTAL_QTY_BUY"
        Public Const TOTAL_QTY_SELL As String = "TOTAL_QTY_SELL"
    End Class
End Namespace

Namespace Global.AppCommon
    ''' <summary>The display settings that the net position window reads.</summary>
    Friend NotInheritable Class GlobalData
        ''' <summary>
        ''' These Shared settings are one value for the whole program. They start as False and
        ''' Nothing until some code sets them, and every window that reads them sees the same value.
        ''' </summary>
        Public Shared blnGroupDigits As Boolean
        Public Shared blnSplitIntradayColumns As Boolean
        Public Shared blnTruncatePrices As Boolean
        Public Shared objMultiplierHash As Object
    End Class
End Namespace
