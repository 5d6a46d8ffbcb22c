' Shows a small draggable window with three running totals, mark-to-market, profit and loss, and
' their sum, over the user's net positions. The positions live in mdicNetPos, keyed by token,
' exchange, market, client and intraday flag. On load the form fills two paired name/value arrays
' and sends an asynchronous net-position request; InquireForVVNET rebuilds the table from the
' reply and sends an open message for every token found. Afterwards AutoRefresh updates one
' position in place through UpdateMTMForVVNet, or reloads through ComputeMTMandPL when the
' position is unknown, and UpdateOnlineMTM hands price broadcasts to RefreshMTM on the UI thread.
' AutoRefresh, InquireForVVNET and RefreshMTM each lock on the form instance, so their updates of
' the shared table never interleave.
#Region "imports "

Imports System.Threading
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Common

#End Region

''' <summary>
''' The form keeps all position state in instance fields, so the same values are shared by the load,
''' refresh, broadcast and closing paths.
''' </summary>
Public Class frmMTMPL

#Region "enum"
    ''' <summary>
    ''' Indexes the paired arrays mstrIndices and mstrValues; a parameter's name and its value sit
    ''' at the same index. The existing trailing comments give each member's number, e.g. Token is
    ''' 11.
    ''' </summary>
    Enum Net_Pos_Parameters

        Exchange = 0
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition

        USID
        ''' <summary>
        ''' SIZE ends up as 16, while both arrays are created with 19 slots (0 to 18), so slots 16
        ''' to 18 are never filled by the setup methods.
        ''' </summary>
        SIZE

    End Enum

    Enum List_Net_Position

        TOKEN = 0
        EXCHANGE
        SEGMENT
        CFQTY
        CFAVPR
        CMP
        M2M
        PL
        SYMBOL
        MKT

    End Enum

    ''' <summary>
    ''' NET starts at 2, so AVERAGE, CMP, MTM and PL take 3 to 6, and TOTAL is set explicitly to 8,
    ''' leaving 7 without a member.
    ''' </summary>
    Private Enum COLUMN_IS_FOR_WPL
        NET = 2
        AVERAGE
        CMP
        MTM
        PL
        TOTAL = 8
    End Enum

#End Region

#Region "structs"

    ''' <summary>
    ''' One position's figures as the code fills them: cq net quantity, cp average price, cmp last
    ''' price, mtm mark-to-market and pl profit and loss. As a structure it is copied when read out
    ''' of a Hashtable, so every change has to be written back under its key.
    ''' </summary>
    Private Structure NetPositionValues

        Public cp As Double
        Public cq As Double
        Public cmp As Double
        Public mtm As Double
        Public pl As Double

    End Structure

#End Region

#Region "variable declaration "
    ''' <summary>
    ''' Parameter names sent with the net-position request, filled by StructureMarketWatchForVVNet
    ''' and indexed by Net_Pos_Parameters.
    ''' </summary>
    Private mstrIndices() As String = New String(18) {}
    ''' <summary>
    ''' Parameter values matching mstrIndices slot for slot; Inquire overwrites the USID, Exchange
    ''' and Token slots, and those values stay for the next request.
    ''' </summary>
    Private mstrValues() As String = New String(18) {}
    ''' <summary>
    ''' Maps "token_exchange_market_client_intraday" keys (joined with objCon.UNDERLINE) to
    ''' NetPositionValues. Nothing or empty means the next AutoRefresh does a full reload instead of
    ''' an in-place update.
    ''' </summary>
    Private mdicNetPos As Hashtable

    ''' <summary>
    ''' Distinct "token_exchange_market" keys that open messages were sent for; exposed through
    ''' TokenColl and used by SendCloseMBPMessage to decide which close messages to send.
    ''' </summary>
    Private marFreshToken As New ArrayList

    ''' <summary>
    ''' The same distinct keys as marFreshToken, filled in step with it; RefreshMTM checks a
    ''' broadcast key against this list before repricing anything.
    ''' </summary>
    Private marUniqueGroup As New ArrayList

    ''' <summary>
    ''' The distinct keys, each followed by objCon.BARS, used as the token part of open messages
    ''' from GetOpenMessage and sendOpenMBPMessage.
    ''' </summary>
    Private mstrUSId As New System.Text.StringBuilder

    ''' <summary>
    ''' Running MTM total over all positions; reset and refilled by InquireForVVNET and RefreshMTM,
    ''' and shown by ShowTotals.
    ''' </summary>
    Private mdblNetPositionTotalMTM As Double = 0

    Private mdblNetPositionTotalPL As Double = 0

    ''' <summary>
    ''' Checked inside the RefreshMTM loop; when True the loop returns at once, before the totals
    ''' are written to the text boxes.
    ''' </summary>
    Private THREADLOCK As Boolean = False

    Private mptzDownPosition As Point = New Point

    Private pobjMovedPoint As Point = New Point

    ''' <summary>
    ''' Pointer position inside the clicked control at mouse-down; Label_MouseMove subtracts it so
    ''' the form keeps the same offset under the pointer.
    ''' </summary>
    Private mintDownX, mintDownY As Integer

    ''' <summary>
    ''' True only between MouseDown and MouseUp on the labels or text boxes, so plain mouse moves do
    ''' not drag the form.
    ''' </summary>
    Private pblnMouseDown As Boolean = False

    ''' <summary>
    ''' Created on the first SQL Server or SQLite refresh and reused after that; it fetches the full
    ''' position data for InquireForVVNetSql.
    ''' </summary>
    Private mSs As LocalDb.ScreenSQL

    ''' <summary>
    ''' Fields parsed from the current record by UpdateMTMForVVNet and kept at class level, so they
    ''' hold the values of the last update.
    ''' </summary>
    Private mstrExchange As String = objCon.NULLSTRING
    Private mstrMarket As String = objCon.NULLSTRING
    Private mstrToken As String = objCon.NULLSTRING
    Private mintProductType As Short
    Private mstrClientId As String
    Private mstrCFNumber As String
    Private mdblPL As Double = 0
    ''' <summary>
    ''' Start-of-day buy/sell quantities and amounts for the position being updated, read back by
    ''' UpdateMTMForVVNet from what the load paths stored.
    ''' </summary>
    Private mobjSDValues As ZALRORO.StartOfDayPositions.SDvalues

    ''' <summary>
    ''' Net start-of-day amount (sell minus buy) and net quantity (buy minus sell), recomputed on
    ''' each update.
    ''' </summary>
    Private lSDNetAmount As Long = 0
    Private lSDNetQty As Long = 0
    ''' <summary>
    ''' Working values of UpdateMTMForVVNet. They are class fields, not locals, so a product type
    ''' that matches no Case reuses the values of the previous call.
    ''' </summary>
    Private lBuy_Traded_Quantity As Long = 0
    Private lSell_traded_Quantity As Long = 0
    Private dBuy_traded_Value As Double = 0
    Private dSell_traded_Value As Double = 0
    Private lBuy_TOTQty As Long
    Private lSell_TOTQty As Long
    Private dNetAmount As Double = 0
    Private ldNetNetAvg As Double = 0
    Private lNetQty As Long = 0
    Private lNetPos As String = objCon.NULLSTRING
    Private mintLotSize As Long = 0

    Private CML_Name As String = objCon.NULLSTRING

    ''' <summary>
    ''' Aborted and cleared when the form closes, if it is set.
    ''' </summary>
    Private mthrdProcess As System.Threading.Thread

    Private mAsyncTickerRes As IAsyncResult     'To get the asynchronous call back result

    ''' <summary>
    ''' Has the same signature as RefreshMTM so UpdateOnlineMTM can queue RefreshMTM on the UI
    ''' thread with BeginInvoke.
    ''' </summary>
    Private Delegate Sub DelegateTickerRefresh(ByVal pstrBroadCastMsg As String)

    ''' <summary>
    ''' Snapshot of mdicNetPos that RefreshMTM enumerates while it writes new values into mdicNetPos
    ''' itself.
    ''' </summary>
    Private dicMtmPl As New Hashtable

#End Region

#Region "Constructor "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Property "

    ''' <summary>
    ''' Returns the live marFreshToken list, not a copy; InquireForVVNET swaps in a new list, so a
    ''' reference taken earlier no longer follows updates.
    ''' </summary>
    Public ReadOnly Property TokenColl As ArrayList
        Get
            Return marFreshToken
        End Get
    End Property

#End Region

#Region "function/methods "

#Region "Request "
    'function to prepare request according to the parameter send by parameter
    Private Function fillRequest(Optional ByVal userid As String = "", _
    Optional ByVal token As String = "", Optional ByVal exchange As String = "") As String

        ' Builds a request from objCon.HEADER plus, when a user id is given, pipe-separated user
        ' id, exchange and token parameters. With an empty user id the result is the header alone;
        ' on any exception it returns objCon.NULLSTRING.
        Try

            Dim msgstr As String = objCon.NULLSTRING

            Dim strMsg As New System.Text.StringBuilder
            strMsg.Append(objCon.HEADER)

            If (userid.Length > 0) Then

                ' The pipe goes in only when something is already in the builder, so an empty
                ' header would not leave a leading separator.
                If (strMsg.Length > 0) Then

                    strMsg.Append(objCon.DELIMETER_PIPE)

                End If

                strMsg.Append(Constants.SearchConstants.PARAMUSERID + objCon.EQUALTO + userid)
                strMsg.Append(objCon.DELIMETER_PIPE + Constants.SearchConstants.PARAMEXCHANGE + objCon.EQUALTO + exchange)
                strMsg.Append(objCon.DELIMETER_PIPE + Constants.SearchConstants.PARAMTOKEN + objCon.EQUALTO + token)

            End If

            msgstr = strMsg.ToString()

            Return msgstr

        Catch objException As Exception

        End Try

        Return objCon.NULLSTRING
    End Function

    ''' <summary>
    ''' Handler for mSs.GetDatabaseConnection: opens the market ticker table for the current user
    ''' under the startup path and returns objCon.recMarketTicker through the ByRef argument.
    ''' </summary>
    Private Sub GetConnections(ByRef cn As SqlClient.SqlConnection, ByVal limit As Integer)

        ZALRORO.Order.OpenTable(objCon.recMarketTicker, objCon.objUserDetailsBean.UserId, Application.StartupPath, False)

        cn = objCon.recMarketTicker

    End Sub


    ''' <summary>
    ''' Fills the parameter names for the net-position request. It must run before
    ''' SendNetPositionRequest or Inquire, which is why frmMTMPL_Load calls it first.
    ''' </summary>
    Private Sub StructureMarketWatchForVVNet()

        mstrIndices(Net_Pos_Parameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE  '0
        mstrIndices(Net_Pos_Parameters.Market) = Constants.SearchConstants.PARAMMARKET  '1
        mstrIndices(Net_Pos_Parameters.Segment) = Constants.SearchConstants.PARAMSEGMENT '2
        mstrIndices(Net_Pos_Parameters.Token) = Constants.SearchConstants.PARAMTOKEN '11
        mstrIndices(Net_Pos_Parameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL  '3
        mstrIndices(Net_Pos_Parameters.Series) = Constants.SearchConstants.PARAMSERIES  '4
        mstrIndices(Net_Pos_Parameters.IntraDay) = Constants.SearchConstants.PARAMINTRADAY  '5
        mstrIndices(Net_Pos_Parameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE  '6
        mstrIndices(Net_Pos_Parameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE  '7
        mstrIndices(Net_Pos_Parameters.Account) = Constants.UserBean.f_BackOfficeId '8
        mstrIndices(Net_Pos_Parameters.Group) = Constants.SearchConstants.PARAMGROUP    '9
        mstrIndices(Net_Pos_Parameters.Aggregate) = Constants.SearchConstants.PARAMAGGREGATE    '10
        ' These three slots use literal column names instead of SearchConstants entries.
        mstrIndices(Net_Pos_Parameters.BroughtForward) = "Log_Brought_Forward_Quantity"
        mstrIndices(Net_Pos_Parameters.CarryForward) = "Log_Carry_Forward_Quantity"
        mstrIndices(Net_Pos_Parameters.DaysPosition) = "Quantity"
        mstrIndices(Net_Pos_Parameters.USID) = Constants.SearchConstants.PARAMUSERID

    End Sub


    ''' <summary>
    ''' Sets the default value for each parameter: numeric zero for exchange, market and segment,
    ''' "0" for group and the quantity slots, and empty strings elsewhere.
    ''' </summary>
    Private Sub StructureMarketWatchValuesForVVNet()

        mstrValues(Net_Pos_Parameters.Exchange) = objCon.NUMBER_ZERO '0
        mstrValues(Net_Pos_Parameters.Market) = objCon.NUMBER_ZERO  '1
        mstrValues(Net_Pos_Parameters.Segment) = objCon.NUMBER_ZERO '2
        mstrValues(Net_Pos_Parameters.Symbol) = objCon.NULLSTRING '3
        mstrValues(Net_Pos_Parameters.Token) = objCon.NULLSTRING '11
        mstrValues(Net_Pos_Parameters.Series) = objCon.NULLSTRING  '4
        mstrValues(Net_Pos_Parameters.IntraDay) = objCon.NULLSTRING  '5
        mstrValues(Net_Pos_Parameters.InstrumentType) = objCon.NULLSTRING '6
        mstrValues(Net_Pos_Parameters.OptionType) = objCon.NULLSTRING '7
        mstrValues(Net_Pos_Parameters.Account) = objCon.NULLSTRING '8
        mstrValues(Net_Pos_Parameters.Group) = "0"   '9
        mstrValues(Net_Pos_Parameters.Aggregate) = ""  '10
        mstrValues(Net_Pos_Parameters.BroughtForward) = "0"
        mstrValues(Net_Pos_Parameters.CarryForward) = "0"
        mstrValues(Net_Pos_Parameters.DaysPosition) = "0"
        mstrValues(Net_Pos_Parameters.USID) = objCon.NULLSTRING

    End Sub

    ''' <summary>
    ''' Sends the request asynchronously: objResponse routes the reply to InquireForVVNET, so True
    ''' only means the request was handed to ProcessMessage, not that positions were loaded.
    ''' </summary>
    Private Function SendNetPositionRequest() As Boolean

        Try

            Dim objResponse As New ResponseReturned(AddressOf InquireForVVNET)

            objCon.ProcessMessage("", mstrIndices, mstrValues, False, objResponse, False, objCon.NULLSTRING)

            Return True

        Catch objException As Exception

            ' On failure the cursor is reset and the error is shown in a dialog, and False tells
            ' the caller nothing was sent.
            Me.Cursor = Cursors.Default

            CommonDialog.MyMessage.Show(objException.Message, objCon.AppTitle, Text, CommonDialog.CustomDialogIcons.Error)

            Return False

        End Try

    End Function


    ''' <summary>
    ''' Entry point for a single position update. It picks the SQL path for SQL Server or SQLite,
    ''' otherwise the DB path, under a lock on the form so it cannot overlap InquireForVVNET or
    ''' RefreshMTM. Any exception is swallowed here.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pstrUsid As String, ByVal pstrToken As String, ByVal pstrExch As String, _
    ByVal pstrData As String)

        'So that there won't be any interference, so this function should sequentially proceed
        SyncLock Me

            Try

                If objCon.IsSQLServer OrElse objCon.IsSQLite Then

                    InquireForVVNetSql(pstrUsid, pstrExch, pstrToken, pstrData)

                Else

                    InquireForVVNetDB(pstrUsid, pstrExch, pstrToken, pstrData)

                End If

            Catch objException As Exception

            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' Three outcomes: an empty table triggers a full reload through mSs; an update whose key is
    ''' not in the table also triggers a reload; a found update counted twice is applied again in
    ''' refresh mode so the intraday key is updated too.
    ''' </summary>
    Private Sub InquireForVVNetSql(ByVal pstrUsid As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)

        Try

            Dim strMsg As String = objCon.NULLSTRING
            Dim blnAutoRefreshFound As Boolean = False
            Dim inAutoRefreshCount As Short = 0

            ' The ScreenSQL object, its connection handler and the view check are set up once, on
            ' the first call; later calls reuse mSs.
            If mSs Is Nothing Then
                mSs = New LocalDb.ScreenSQL(objCon.objUserDetailsBean.UserId, CInt(Constants.General.VIEW_VVNETPOSITON_ID), objCon.sqlConNetPosition, objCon.sqlConUserSettings)

                AddHandler mSs.GetDatabaseConnection, AddressOf GetConnections

                ZALRORO.NetPositions.CheckViews(objCon.recMarketTicker, objCon.objUserDetailsBean.UserId, Constants.General.VIEW_VVNETPOSITON_ID, 0, False)
            End If

            If mdicNetPos Is Nothing OrElse mdicNetPos.Count = 0 Then

                ' ProcessHeaderData runs the request built by fillRequest, and FullData then holds
                ' the reply in the record format ComputeMTMandPL parses.
                mSs.ProcessHeaderData(fillRequest(pstrUsid, pstrToken, pstrExch), Nothing)

                strMsg = mSs.FullData

                ComputeMTMandPL(strMsg)

            Else
                ' inAutoRefreshCount comes back as 2 only for product type 1 when both the
                ' carry-forward figures and the day totals are non-zero, meaning the update
                ' touches two keys.
                blnAutoRefreshFound = UpdateMTMForVVNet(pstrData, False, inAutoRefreshCount)

                If Not blnAutoRefreshFound Then
                    mSs.ProcessHeaderData(fillRequest(pstrUsid, pstrToken, pstrExch), Nothing)

                    strMsg = mSs.FullData

                    ComputeMTMandPL(strMsg)
                Else

                    If inAutoRefreshCount = 2 Then

                        ' The second pass uses the day fields and the NUMBER_ONE key suffix; if
                        ' that key is missing the whole set is reloaded.
                        blnAutoRefreshFound = UpdateMTMForVVNet(pstrData, True, inAutoRefreshCount)

                        If Not blnAutoRefreshFound Then
                            mSs.ProcessHeaderData(fillRequest(pstrUsid, pstrToken, pstrExch), Nothing)

                            strMsg = mSs.FullData

                            ComputeMTMandPL(strMsg)
                        End If

                    End If

                End If

            End If

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Same three-way decision as InquireForVVNetSql, but a reload goes through Inquire and
    ''' objCon.ProcessMessage instead of ScreenSQL.
    ''' </summary>
    Private Sub InquireForVVNetDB(ByVal pstrUsid As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)

        Try

            Dim strMsg As String = objCon.NULLSTRING
            Dim blnAutoRefreshFound As Boolean = False
            Dim inAutoRefreshCount As Short = 0

            If mdicNetPos Is Nothing OrElse mdicNetPos.Count = 0 Then

                strMsg = Inquire(pstrUsid, pstrExch, pstrToken)
                ComputeMTMandPL(strMsg)

            Else
                blnAutoRefreshFound = UpdateMTMForVVNet(pstrData, False, inAutoRefreshCount)

                If Not blnAutoRefreshFound Then
                    strMsg = Inquire(pstrUsid, pstrExch, pstrToken)
                    ComputeMTMandPL(strMsg)
                Else

                    If inAutoRefreshCount = 2 Then

                        blnAutoRefreshFound = UpdateMTMForVVNet(pstrData, True, inAutoRefreshCount)

                        If Not blnAutoRefreshFound Then
                            strMsg = Inquire(pstrUsid, pstrExch, pstrToken)
                            ComputeMTMandPL(strMsg)
                        End If

                    End If

                End If

            End If

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Merges a full position reply into mdicNetPos without replacing keys that are already
    ''' present, records start-of-day figures, recomputes the totals from every stored position and
    ''' sends open messages only for tokens not seen before.
    ''' </summary>
    Private Sub ComputeMTMandPL(ByVal pstrMsg As String)

        Dim objRecordHandler As RecordHelper
        Dim objstr As System.Text.StringBuilder
        Dim intNumOfRecords As Integer
        Dim strUniqueNetPositionKey, strClientId, strCFNumber, strIntraDay As String
        Dim dblMTM, dblPL, dblNetQty, dblAvgPrice, dblCMP As Double
        Dim strExchange, strMarket, strToken As String
        Dim sbOpenMessage1 As System.Text.StringBuilder
        Dim dblTotalMTM, dblTotalPL, dblAmount As Double
        Dim objValues As NetPositionValues
        Dim lastField As Short

        Try

            objstr = New System.Text.StringBuilder

            objRecordHandler = New RecordHelper(pstrMsg)

            ' An error reply is recognised by field 0 being ERROR_CODE or field 1 being
            ' ERROR_DATA; then nothing changes.
            If objRecordHandler.getField(0, 0) <> objCon.ERROR_CODE And objRecordHandler.getField(0, 1) <> objCon.ERROR_DATA Then

                ' The collections are created on demand, so this method also works as the first
                ' load when SaveFormClosing or a failed start left them Nothing.
                If marFreshToken Is Nothing Then marFreshToken = New ArrayList
                If marUniqueGroup Is Nothing Then marUniqueGroup = New ArrayList
                If mdicNetPos Is Nothing Then mdicNetPos = New Hashtable

                ' Field 2 of the header record is the count of position records; zero leaves the
                ' totals and text boxes as they were.
                intNumOfRecords = CInt(objRecordHandler.getField(0, 2))

                If intNumOfRecords > 0 Then

                    dblMTM = 0
                    dblPL = 0
                    dblNetQty = 0
                    dblAvgPrice = 0
                    dblCMP = 0

                    sbOpenMessage1 = New System.Text.StringBuilder

                    ' Data records run from the count back from the end up to the next-to-last
                    ' record, so the last record is never read as a position.
                    For myindex As Integer = Convert.ToInt32(objRecordHandler.numberOfRecords - CDbl(objRecordHandler.getField(0, 2))) To objRecordHandler.numberOfRecords - 2

                        strMarket = objRecordHandler.getFieldByName(myindex, "", 1)
                        dblMTM = CDbl(FormatNumber(CDbl(objRecordHandler.getFieldByName(myindex, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                        dblPL = CDbl(FormatNumber(CDbl(objRecordHandler.getFieldByName(myindex, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                        dblAvgPrice = CDbl(FormatNumber(CDbl(objRecordHandler.getFieldByName(myindex, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                        dblNetQty = CDbl(objRecordHandler.getFieldByName(myindex, "", 1))
                        dblCMP = CDbl(objRecordHandler.getFieldByName(myindex, "", 1))
                        strExchange = objRecordHandler.getFieldByName(myindex, "", 1)
                        strToken = objRecordHandler.getFieldByName(myindex, "", 1)
                        strClientId = objRecordHandler.getFieldByName(myindex, "", 1)
                        strCFNumber = objRecordHandler.getFieldByName(myindex, objCon.CARRY_FORWARD_NUMBER, 1)
                        strIntraDay = objRecordHandler.getFieldByName(myindex, "", 1)
                        ' Any intraday value equal to ALPHABETICKEY or NUMBER_ONE becomes
                        ' NUMBER_ONE, everything else "0"; the same two values end the keys
                        ' UpdateMTMForVVNet builds.
                        strIntraDay = CStr(IIf(strIntraDay = objCon.ALPHABETICKEY OrElse strIntraDay = objCon.NUMBER_ONE, objCon.NUMBER_ONE, "0"))

                        objstr = Nothing
                        objstr = New System.Text.StringBuilder

                        ' The base key joins token, exchange and market with objCon.UNDERLINE, the
                        ' same order RefreshMTM builds from broadcast fields 4, 2 and 3.
                        objstr.Append(strToken)
                        objstr.Append(objCon.UNDERLINE)
                        objstr.Append(strExchange)
                        objstr.Append(objCon.UNDERLINE)
                        objstr.Append(strMarket)

                        strUniqueNetPositionKey = objstr.ToString

                        objValues.cq = dblNetQty
                        objValues.cp = dblAvgPrice
                        objValues.cmp = dblCMP
                        objValues.mtm = dblMTM
                        objValues.pl = dblPL

                        ' Existing entries are kept as they are, so a reload never overwrites
                        ' values that in-place updates already changed.
                        If Not mdicNetPos.Contains(strUniqueNetPositionKey + objCon.UNDERLINE + strClientId + objCon.UNDERLINE + strIntraDay) Then mdicNetPos.Add(strUniqueNetPositionKey + objCon.UNDERLINE + strClientId + objCon.UNDERLINE + strIntraDay, objValues)

                        ' Only the first record of each token adds it to the lists and to this
                        ' call's open message, so a token held by several clients is opened once.
                        If Not marFreshToken.Contains(strUniqueNetPositionKey) Then

                            marUniqueGroup.Add(strUniqueNetPositionKey)

                            marFreshToken.Add(strUniqueNetPositionKey)

                            mstrUSId.Append(strUniqueNetPositionKey + objCon.BARS)

                            sbOpenMessage1.Append(strUniqueNetPositionKey + objCon.BARS)

                        End If

                        ' A record carries start-of-day data only when its length equals header
                        ' field 3 plus four; the four fields at the end are then stored in that
                        ' order.
                        lastField = CShort(Convert.ToInt16(objRecordHandler.getField(0, 3)) + 4)

                        If lastField = objRecordHandler.getRecord(myindex).Length() Then

                            ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(strClientId, strExchange, strMarket, strToken, CLng(objRecordHandler.getField(myindex, lastField - 4)), CLng(objRecordHandler.getField(myindex, lastField - 3)), CLng(objRecordHandler.getField(myindex, lastField - 2)), CLng(objRecordHandler.getField(myindex, lastField - 1)), strCFNumber, "0")

                        End If

                    Next

                    dblTotalMTM = 0
                    dblTotalPL = 0

                    ' Totals are summed over the whole table, not just this reply, so positions
                    ' loaded earlier stay in the figures.
                    For Each objItem As NetPositionValues In mdicNetPos.Values
                        dblTotalMTM += objItem.mtm
                        dblTotalPL += objItem.pl
                    Next

                    ' FormatNumber's group separators are removed so the text can be read back
                    ' with CDbl for findColor.
                    txtMTM.Text = FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtMTM.ForeColor = findColor(CDbl(txtMTM.Text), dblTotalMTM)

                    txtPL.Text = FormatNumber(dblTotalPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtPL.ForeColor = findColor(CDbl(txtPL.Text), dblTotalPL)

                    ' The grand total is plain MTM plus PL, e.g. MTM -120.5 and PL 300 give 179.5.
                    dblAmount = dblTotalMTM + dblTotalPL

                    txtTotal.Text = FormatNumber(dblAmount, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtTotal.ForeColor = findColor(CDbl(txtTotal.Text), dblAmount)

                    ' Sends nothing when this reply brought no new tokens.
                    If (sbOpenMessage1.ToString.Length > 0) Then

                        sendOpenMBPMessage(sbOpenMessage1.ToString, False)

                    End If

                End If

            End If

        Catch objException As Exception

            Infrastructure.Logger.WriteLog("" & objException.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Applies one position update record and returns True only if the position key already exists
    ''' in mdicNetPos. The net quantity and average are derived from buy/sell fields chosen by
    ''' product type and corrected for start-of-day values. pintCount is incremented for the
    ''' caller's decision to run a second refresh pass.
    ''' </summary>
    Private Function UpdateMTMForVVNet(ByVal pstrData As String, Optional ByVal pblnIsRefresh As Boolean = False, Optional ByRef pintCount As Short = 0) As Boolean

        Dim sbKey As New System.Text.StringBuilder
        Dim blnIsFound As Boolean = False
        Dim objRecordHelper As New RecordHelper(pstrData)
        Dim blnIsCarryForward As Boolean
        Dim objLTP As ZALRORO.CurrentMarketByPrice.structLTPValues
        Dim objValues As NetPositionValues
        Dim dblLTP, dblMTM, dblTotalMTM, dblTotalPL As Double

        Try

            mstrExchange = objRecordHelper.getField(0, 3)
            mstrMarket = objRecordHelper.getField(0, 6)
            mstrToken = objRecordHelper.getField(0, 7)
            mintProductType = CShort(objRecordHelper.getField(0, 8))
            mstrClientId = objRecordHelper.getField(0, 4)
            mstrCFNumber = objRecordHelper.getField(0, 58)
            mdblPL = CDbl(objRecordHelper.getField(0, 33))

            ' Start-of-day quantities and amounts come back from what the load paths stored under
            ' the same client, exchange, market, token and carry-forward number.
            mobjSDValues = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstrClientId, mstrExchange, mstrMarket, mstrToken, mstrCFNumber, "0")

            lSDNetAmount = mobjSDValues.SDSellAmount - mobjSDValues.SDBuyAmount
            lSDNetQty = mobjSDValues.SDBuyQuantity - mobjSDValues.SDSellQuantity

            ' pblnIsRefresh False takes product-specific fields; True always uses the day fields
            ' 17 to 20 and the NUMBER_ONE key suffix.
            If Not pblnIsRefresh Then

                Select Case mintProductType

                    ' Product type 1 counts as carry-forward when fields 21/23 or any start-of-day
                    ' quantity is positive; then the start-of-day net is added in and the key ends
                    ' in "0", otherwise the day fields give a NUMBER_ONE key.
                    Case 1

                        blnIsCarryForward = False

                        lBuy_Traded_Quantity = CLng(objRecordHelper.getField(0, 21))
                        lSell_traded_Quantity = CLng(objRecordHelper.getField(0, 23))
                        dBuy_traded_Value = CDbl(objRecordHelper.getField(0, 22))
                        dSell_traded_Value = CDbl(objRecordHelper.getField(0, 24))
                        lBuy_TOTQty = CLng(objRecordHelper.getField(0, 17))
                        lSell_TOTQty = CLng(objRecordHelper.getField(0, 19))

                        If lBuy_Traded_Quantity > 0 OrElse lSell_traded_Quantity > 0 OrElse mobjSDValues.SDBuyQuantity > 0 OrElse mobjSDValues.SDSellQuantity > 0 Then
                            dNetAmount = dSell_traded_Value - dBuy_traded_Value + lSDNetAmount
                            lNetQty = lBuy_Traded_Quantity - lSell_traded_Quantity + lSDNetQty
                            lNetPos = "0"
                            blnIsCarryForward = True
                            pintCount = CShort(pintCount + 1)
                        End If

                        ' Non-zero day totals add a second count, so a count of 2 means both
                        ' figure sets exist and the caller runs the refresh pass.
                        If lBuy_TOTQty > 0 OrElse lSell_TOTQty > 0 Then pintCount = CShort(pintCount + 1)

                        If Not blnIsCarryForward Then
                            lBuy_Traded_Quantity = CLng(objRecordHelper.getField(0, 17))
                            lSell_traded_Quantity = CLng(objRecordHelper.getField(0, 19))
                            dBuy_traded_Value = CDbl(objRecordHelper.getField(0, 18))
                            dSell_traded_Value = CDbl(objRecordHelper.getField(0, 20))
                            dNetAmount = dSell_traded_Value - dBuy_traded_Value
                            lNetQty = lBuy_Traded_Quantity - lSell_traded_Quantity
                            lNetPos = objCon.NUMBER_ONE
                        End If

                    ' Start-of-day values are subtracted from the totals and the start-of-day net
                    ' quantity added back, e.g. buy 10, sell 4, start buy 3, start sell 1 gives 7
                    ' - 3 + 2 = 6, which equals 10 - 4; the net amount leaves start-of-day amounts
                    ' out.
                    Case 3, 4, 6

                        lBuy_Traded_Quantity = CLng(objRecordHelper.getField(0, 21))
                        lSell_traded_Quantity = CLng(objRecordHelper.getField(0, 23))
                        dBuy_traded_Value = CDbl(objRecordHelper.getField(0, 22))
                        dSell_traded_Value = CDbl(objRecordHelper.getField(0, 24))
                        lBuy_Traded_Quantity = lBuy_Traded_Quantity - mobjSDValues.SDBuyQuantity
                        dBuy_traded_Value -= mobjSDValues.SDBuyAmount
                        lSell_traded_Quantity = lSell_traded_Quantity - mobjSDValues.SDSellQuantity
                        dSell_traded_Value -= mobjSDValues.SDSellAmount
                        dNetAmount = dSell_traded_Value - dBuy_traded_Value
                        lNetQty = lBuy_Traded_Quantity - lSell_traded_Quantity + lSDNetQty
                        lNetPos = "0"

                    ' Same correction as the case above but on fields 17 to 20, and the key ends
                    ' in NUMBER_ONE.
                    Case 2, 5

                        lBuy_Traded_Quantity = CLng(objRecordHelper.getField(0, 17))
                        lSell_traded_Quantity = CLng(objRecordHelper.getField(0, 19))
                        dBuy_traded_Value = CDbl(objRecordHelper.getField(0, 18))
                        dSell_traded_Value = CDbl(objRecordHelper.getField(0, 20))
                        lBuy_Traded_Quantity = lBuy_Traded_Quantity - mobjSDValues.SDBuyQuantity
                        dBuy_traded_Value -= mobjSDValues.SDBuyAmount
                        lSell_traded_Quantity = lSell_traded_Quantity - mobjSDValues.SDSellQuantity
                        dSell_traded_Value -= mobjSDValues.SDSellAmount
                        dNetAmount = dSell_traded_Value - dBuy_traded_Value
                        lNetQty = lBuy_Traded_Quantity - lSell_traded_Quantity + lSDNetQty
                        lNetPos = objCon.NUMBER_ONE

                End Select

            Else

                lBuy_Traded_Quantity = CLng(objRecordHelper.getField(0, 17))
                lSell_traded_Quantity = CLng(objRecordHelper.getField(0, 19))
                dBuy_traded_Value = CDbl(objRecordHelper.getField(0, 18))
                dSell_traded_Value = CDbl(objRecordHelper.getField(0, 20))
                dNetAmount = dSell_traded_Value - dBuy_traded_Value
                lNetQty = lBuy_Traded_Quantity - lSell_traded_Quantity
                lNetPos = objCon.NUMBER_ONE

            End If

            ' Average is |net amount / net quantity|, e.g. -5000 / 10 gives 500 before scaling; a
            ' zero quantity gives 0.
            ldNetNetAvg = CDbl(Math.Abs(IIf(lNetQty <> 0, dNetAmount / lNetQty, 0)))

            mintLotSize = CLng(objRecordHelper.getField(0, 54))

            ' Currency market: lot size is forced to 1000 for Constants.General.EX_NSE_VALUE, the
            ' average is scaled by 0.0001 and divided by the lot size, and amounts keep 4
            ' decimals. Other markets scale by 0.0001 and keep 2 decimals.
            If mstrMarket = Constants.General.MKT_CURRENCY_VALUE Then
                If mstrExchange = Constants.General.EX_NSE_VALUE Then mintLotSize = 1000
                ldNetNetAvg = ldNetNetAvg * 0.0001 / mintLotSize
                dNetAmount = CDbl(FormatNumber(dNetAmount * 0.0001, 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                mdblPL *= 0.0001
            Else
                ldNetNetAvg = ldNetNetAvg * 0.0001
                dNetAmount = CDbl(FormatNumber(dNetAmount * 0.0001, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                mdblPL *= 0.0001
            End If

            ' This key has the layout ComputeMTMandPL and InquireForVVNET store, with lNetPos in
            ' the intraday slot.
            sbKey.Append(mstrToken).Append(objCon.UNDERLINE).Append(mstrExchange).Append(objCon.UNDERLINE).Append(mstrMarket).Append(objCon.UNDERLINE).Append(mstrClientId).Append(objCon.UNDERLINE).Append(lNetPos)

            If mdicNetPos.ContainsKey(sbKey.ToString()) Then

                blnIsFound = True

                dblLTP = 0
                dblMTM = 0

                ' Price and MTM start at zero and stay zero unless SQL Server or SQLite supplies a
                ' last traded price.
                objValues.cp = ldNetNetAvg
                objValues.cq = lNetQty
                objValues.pl = mdblPL
                objValues.cmp = 0
                objValues.mtm = 0

                If objCon.IsSQLServer OrElse objCon.IsSQLite Then

                    objLTP = ZALRORO.CurrentMarketByPrice.GetLTP(objCon.sqlConMarketByPrice, objCon.objUserDetailsBean.UserId, CInt(mstrExchange), CInt(mstrMarket), CInt(mstrToken), objCon.IsSQLServer)

                    dblLTP = Convert.ToDouble(objLTP.LTP)

                    ' A zero LTP is left unscaled; otherwise currency uses 0.001 and other markets
                    ' 0.0001, both divided by the lot size.
                    If dblLTP <> 0 Then
                        If mstrMarket = Constants.General.MKT_CURRENCY_VALUE Then
                            dblLTP = dblLTP * 0.001 / mintLotSize
                        Else
                            dblLTP = dblLTP * 0.0001 / mintLotSize
                        End If
                    End If

                    ' Long: (LTP - avg) * qty * lot - PL; short: (avg - LTP) * |qty| * lot - PL.
                    ' E.g. avg 100, LTP 104, qty 5, lot 1, PL 3 give 4 * 5 - 3 = 17; a flat
                    ' position keeps MTM 0.
                    If lNetQty <> 0 Then
                        If lNetQty > 0 Then
                            dblMTM = (dblLTP - ldNetNetAvg) * Math.Abs(lNetQty) * mintLotSize - mdblPL
                        Else
                            dblMTM = (ldNetNetAvg - dblLTP) * Math.Abs(lNetQty) * mintLotSize - mdblPL
                        End If
                        objValues.mtm = dblMTM
                    End If

                    objValues.cmp = dblLTP

                End If

                ' Remove then Add replaces the stored copy of the structure with the new values
                ' under the same key.
                mdicNetPos.Remove(sbKey.ToString())
                mdicNetPos.Add(sbKey.ToString(), objValues)

                dblTotalMTM = 0
                dblTotalPL = 0

                ' The totals are recomputed over every position so the text boxes show the whole
                ' book, not just this update.
                For Each objItem As NetPositionValues In mdicNetPos.Values
                    dblTotalMTM += objItem.mtm
                    dblTotalPL += objItem.pl
                Next

                ' A display error is logged on its own so it does not hide that the update itself
                ' was found and stored.
                Try

                    txtMTM.Text = FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtMTM.ForeColor = findColor(CDbl(txtMTM.Text), dblTotalMTM)

                    txtPL.Text = FormatNumber(dblTotalPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtPL.ForeColor = findColor(CDbl(txtPL.Text), dblTotalPL)

                    Dim dblAmount As Double = dblTotalMTM + dblTotalPL

                    txtTotal.Text = FormatNumber(dblAmount, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                    txtTotal.ForeColor = findColor(CDbl(txtTotal.Text), dblAmount)

                Catch ex As Exception

                    Infrastructure.Logger.WriteLog("" & ex.Message)

                End Try

            End If

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try

        Return blnIsFound

    End Function

    ''' <summary>
    ''' Runs the net-position request synchronously for one user, exchange and token and returns the
    ''' raw reply. With an MDB store it also records start-of-day figures from each full-length
    ''' record before returning.
    ''' </summary>
    Private Function Inquire(ByVal pstrUsid As String, ByVal pstrExch As String, ByVal pstrToken As String) As String

        Dim strMsg As String = objCon.NULLSTRING

        Try

            mstrValues(Net_Pos_Parameters.USID) = pstrUsid
            mstrValues(Net_Pos_Parameters.Exchange) = pstrExch
            mstrValues(Net_Pos_Parameters.Token) = pstrToken

            ' Passing Nothing as the callback makes ProcessMessage return the reply here instead
            ' of calling InquireForVVNET.
            strMsg = objCon.ProcessMessage("", mstrIndices, mstrValues, False, Nothing, False, objCon.NULLSTRING)

            Try

                If objCon.MDB Then

                    Dim objRecordHelper As New RecordHelper(strMsg)

                    If objRecordHelper.getField(0, 0) <> objCon.ERROR_CODE AndAlso objRecordHelper.getField(0, 1) <> objCon.ERROR_DATA Then

                        ' Records are only walked when the reply holds at least as many records as
                        ' the header count, so the start index is not negative.
                        If objRecordHelper.numberOfRecords >= CDbl(objRecordHelper.getField(0, 2)) Then

                            Dim lastField As Short = CShort(Convert.ToInt16(objRecordHelper.getField(0, 3)) + 4)

                            Dim startRecord As Integer = Convert.ToInt32(objRecordHelper.numberOfRecords() - CDbl(objRecordHelper.getField(0, 2)))

                            For i As Integer = startRecord To objRecordHelper.numberOfRecords() - 2

                                ' As in ComputeMTMandPL, only records of length header field 3
                                ' plus four hold start-of-day data.
                                If lastField = objRecordHelper.getRecord(i).Length Then

                                    'Pass the following values to store in the local DB
                                    ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(objRecordHelper.getFieldByName(i, "", 1), objRecordHelper.getFieldByName(i, "", 1), objRecordHelper.getFieldByName(i, "", 1), objRecordHelper.getFieldByName(i, "", 1), CLng(objRecordHelper.getField(i, lastField - 4)), CLng(objRecordHelper.getField(i, lastField - 3)), CLng(objRecordHelper.getField(i, lastField - 2)), CLng(objRecordHelper.getField(i, lastField - 1)), objRecordHelper.getFieldByName(i, objCon.CARRY_FORWARD_NUMBER, 1), "0")

                                End If

                            Next

                        End If

                    End If

                End If

            Catch objException As Exception

            End Try

        Catch objException As Exception

            ' Only the time of the failure is logged, and strMsg stays at whatever was assigned
            ' before the error.
            Infrastructure.Logger.WriteLog("" & CStr(DateTime.Now))

        End Try

        Return strMsg

    End Function

    'A function to handle netposition response for VVNET
    Private Sub InquireForVVNET(ByVal pstrData As String)

        'SyncLock to avoid interleaving of the code
        SyncLock Me
            ' Callback for SendNetPositionRequest: a valid reply throws away all previous
            ' positions, token lists and totals and rebuilds them from scratch. An error reply
            ' changes nothing, but the current totals are still shown and open messages still go
            ' out for the tokens already held.
            Try

                Dim rhInquire As RecordHelper
                Dim objstr As New System.Text.StringBuilder

                rhInquire = New RecordHelper(pstrData)

                If rhInquire.getField(0, 0) <> objCon.ERROR_CODE And rhInquire.getField(0, 1) <> objCon.ERROR_DATA Then

                    marFreshToken = New ArrayList
                    marUniqueGroup = New ArrayList
                    mdicNetPos = New Hashtable

                    ' Setting Length to 0 empties the token string while keeping the same builder
                    ' for GetOpenMessage.
                    mstrUSId.Length = 0
                    mdblNetPositionTotalMTM = 0
                    mdblNetPositionTotalPL = 0

                    'get the no of records 
                    Dim intNumOfRecords As Integer = CInt(rhInquire.getField(0, 2))

                    If intNumOfRecords > 0 Then

                        Dim strKey, strClientId, strCFNumber, strIntraDay As String
                        Dim dblMTM As Double = 0
                        Dim dblPL As Double = 0
                        Dim dblTotalMTM As Double = 0
                        Dim dblTotalPL As Double = 0
                        Dim dblNetQty As Double = 0
                        Dim dblAvgPrice As Double = 0
                        Dim dblCMP As Double = 0
                        Dim strExch, strMkt, strToken As String

                        ' Same record range as ComputeMTMandPL: from the header count back from
                        ' the end up to the next-to-last record.
                        For i As Integer = Convert.ToInt32(rhInquire.numberOfRecords - CDbl(rhInquire.getField(0, 2))) To rhInquire.numberOfRecords - 2

                            strMkt = rhInquire.getFieldByName(i, "", 1)

                            ' Currency-market figures keep 4 decimals and all others 2, e.g. an
                            ' MTM of 12.3456 outside currency becomes 12.35.
                            If strMkt = Constants.General.MKT_CURRENCY_VALUE Then
                                dblMTM = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                ' Totals are added before the Add below, so a record whose Add
                                ' fails still counts in the totals.
                                dblTotalMTM += dblMTM
                                dblPL = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                dblTotalPL += dblPL
                                dblAvgPrice = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                            Else
                                dblMTM = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                dblTotalMTM += dblMTM
                                dblPL = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                dblTotalPL += dblPL
                                dblAvgPrice = CDbl(FormatNumber(CDbl(rhInquire.getFieldByName(i, "", 1)), 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                            End If

                            dblNetQty = CDbl(rhInquire.getFieldByName(i, "", 1))
                            dblCMP = CDbl(rhInquire.getFieldByName(i, "", 1))
                            strExch = rhInquire.getFieldByName(i, "", 1)
                            strToken = rhInquire.getFieldByName(i, "", 1)
                            strClientId = rhInquire.getFieldByName(i, "", 1)
                            strCFNumber = rhInquire.getFieldByName(i, objCon.CARRY_FORWARD_NUMBER, 1)
                            strIntraDay = rhInquire.getFieldByName(i, "", 1)
                            strIntraDay = CStr(IIf(strIntraDay = objCon.ALPHABETICKEY OrElse strIntraDay = objCon.NUMBER_ONE, objCon.NUMBER_ONE, "0"))

                            objstr = Nothing
                            objstr = New System.Text.StringBuilder

                            objstr.Append(strToken)
                            objstr.Append(objCon.UNDERLINE)
                            objstr.Append(strExch)
                            objstr.Append(objCon.UNDERLINE)
                            objstr.Append(strMkt)

                            strKey = objstr.ToString

                            Dim objValues As NetPositionValues
                            objValues.cq = dblNetQty
                            objValues.cp = dblAvgPrice
                            objValues.cmp = dblCMP
                            objValues.mtm = dblMTM
                            objValues.pl = dblPL

                            Try

                                ' Add throws on a key already present; the catch logs the message
                                ' and the key, and that record then adds no token and no
                                ' start-of-day figures.
                                mdicNetPos.Add(strKey + objCon.UNDERLINE + strClientId + objCon.UNDERLINE + strIntraDay, objValues)

                                If Not marFreshToken.Contains(strKey) Then
                                    marUniqueGroup.Add(strKey)
                                    marFreshToken.Add(strKey)
                                    mstrUSId.Append(strKey + objCon.BARS)
                                End If

                                Dim lastField As Short = CShort(Convert.ToInt16(rhInquire.getField(0, 3)) + 4)

                                If lastField = rhInquire.getRecord(i).Length Then

                                    ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(strClientId, strExch, strMkt, strToken, CLng(rhInquire.getField(i, lastField - 4)), CLng(rhInquire.getField(i, lastField - 3)), CLng(rhInquire.getField(i, lastField - 2)), CLng(rhInquire.getField(i, lastField - 1)), strCFNumber, "0")

                                End If

                            Catch ex As Exception

                                Infrastructure.Logger.WriteLog("" & ex.Message)
                                Infrastructure.Logger.WriteLog("" & strKey & objCon.UNDERLINE & strClientId & objCon.UNDERLINE & strIntraDay)

                            End Try

                        Next

                        ' The summed totals feed ShowTotals and are the base that RefreshMTM
                        ' rebuilds on the next price broadcast.
                        mdblNetPositionTotalMTM = dblTotalMTM
                        mdblNetPositionTotalPL = dblTotalPL

                    End If

                End If

                ShowTotals()

                ' One open message carries every token of the rebuilt list.
                If mstrUSId.ToString.Length > 0 Then sendOpenMBPMessage(mstrUSId.ToString, False)

            Catch ex As Exception

                Infrastructure.Logger.WriteLog("" & ex.Message)

            End Try
        End SyncLock

    End Sub

    'To create the open message for net position
    Public Function GetOpenMessage() As String

        ' Joins user id, login key and the token list; with no tokens it returns objCon.NULLSTRING
        ' so callers can skip sending.
        If mstrUSId IsNot Nothing AndAlso mstrUSId.Length > 0 Then
            Return "" & CStr(objCon.objUserDetailsBean.UserId) & "" & objCon.objLoginBean.LoginKeyValue & "" & mstrUSId.ToString
        Else
            Return objCon.NULLSTRING
        End If

    End Function

    ''' <summary>
    ''' Sends an open message for the given tokens, or for the whole mstrUSId list when pstrTokens
    ''' is Nothing or pblnForceSendAllTokens is True. Failures are logged, not raised.
    ''' </summary>
    Public Sub sendOpenMBPMessage(ByVal pstrTokens As String, Optional ByVal pblnForceSendAllTokens As Boolean = False)

        Try

            Dim sbMessage As New System.Text.StringBuilder

            If pstrTokens Is Nothing Then pstrTokens = mstrUSId.ToString

            sbMessage.Append("")
            sbMessage.Append(objCon.objUserDetailsBean.UserId)
            sbMessage.Append("")
            sbMessage.Append(objCon.objLoginBean.LoginKeyValue)
            sbMessage.Append("")

            If Not pblnForceSendAllTokens Then
                sbMessage.Append(pstrTokens)
            Else
                If mstrUSId Is Nothing Then SendNetPositionRequest()
                pstrTokens = mstrUSId.ToString
                sbMessage.Append(pstrTokens)
            End If

            Dim strMessage As String = sbMessage.ToString

            objCon.SendToServer(strMessage)

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Sends a close message for each token this form opened unless the ticker control, a visible
    ''' net position list window or the quote strategies still use it. Nothing is sent when no
    ''' tokens remain, and any exception is ignored.
    ''' </summary>
    Private Sub SendCloseMBPMessage()

        Try

            If marFreshToken IsNot Nothing AndAlso marFreshToken.Count > 0 Then

                Dim sbMessage As New System.Text.StringBuilder
                Dim strTickerToken1 As String = objCon.NULLSTRING
                Dim strTickerToken2 As String = objCon.NULLSTRING
                Dim arListTokens, arStrategyTokens As ArrayList
                Dim sbTokens As System.Text.StringBuilder
                Dim strFields(), strTokens() As String

                ' The ticker's TokenString holds up to two "~"-separated entries of "|"-separated
                ' fields; fields 2, exchange id of field 4, and 0 rebuild the same key layout as
                ' this form's tokens.
                If objCon.TickerControl IsNot Nothing AndAlso objCon.TickerControl.Visible Then

                    strTokens = objCon.TickerControl.TokenString.Split(New Char() {"~"c})
                    strFields = strTokens(0).Split(New Char() {"|"c})

                    sbMessage.Append(strFields(2))
                    sbMessage.Append(objCon.UNDERLINE)
                    sbMessage.Append(objCon.ExchangeMaster.GetExchangeId(strFields(4)))
                    sbMessage.Append(objCon.UNDERLINE)
                    sbMessage.Append(strFields(0))

                    strTickerToken1 = sbMessage.ToString

                    If strTokens.Length = 2 Then

                        strFields = strTokens(1).Split(New Char() {"|"c})

                        sbMessage = Nothing
                        sbMessage = New System.Text.StringBuilder

                        sbMessage.Append(strFields(2))
                        sbMessage.Append(objCon.UNDERLINE)
                        sbMessage.Append(objCon.ExchangeMaster.GetExchangeId(strFields(4)))
                        sbMessage.Append(objCon.UNDERLINE)
                        sbMessage.Append(strFields(0))

                        strTickerToken2 = sbMessage.ToString

                    End If

                    strFields = Nothing
                    strTokens = Nothing

                End If

                arListTokens = Nothing

                Dim objNetPosition As frmListNetPosition

                ' The list window's tokens count only while it is visible; otherwise arListTokens
                ' stays Nothing and only strategy tokens are excluded.
                If objCon.htOpenForms IsNot Nothing AndAlso objCon.htOpenForms.ContainsKey("") Then

                    objNetPosition = CType(objCon.htOpenForms(""), frmListNetPosition)

                    If objNetPosition.Visible AndAlso objNetPosition.TokenColl IsNot Nothing Then arListTokens = objNetPosition.TokenColl

                End If

                arStrategyTokens = Nothing

                If objCon.IsStrategyEnabled Then
                    Try
                        ' Errors while reading the strategy tokens are ignored, leaving an empty
                        ' exclusion list.
                        If objCon.objQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then arStrategyTokens = frmQuoteStrategies.TokenColl
                    Catch ex As Exception

                    End Try
                End If

                If arStrategyTokens Is Nothing Then arStrategyTokens = New ArrayList

                sbTokens = New System.Text.StringBuilder

                ' A token is closed only if it matches neither ticker token, is not in the list
                ' window's tokens and is not a strategy token.
                For intIndex As Integer = 0 To marFreshToken.Count - 1

                    If CStr(marFreshToken(intIndex)) <> strTickerToken1 AndAlso CStr(marFreshToken(intIndex)) <> strTickerToken2 Then

                        If arListTokens IsNot Nothing Then

                            If Not arListTokens.Contains(marFreshToken(intIndex)) Then
                                If Not arStrategyTokens.Contains(marFreshToken(intIndex)) Then sbTokens.Append(marFreshToken(intIndex) & objCon.BARS)
                            End If

                        Else

                            If Not arStrategyTokens.Contains(marFreshToken(intIndex)) Then sbTokens.Append(marFreshToken(intIndex) & objCon.BARS)

                        End If

                    End If

                Next

                ' An empty token list produces no message, so nothing is sent when every token is
                ' still in use elsewhere.
                If Not String.IsNullOrWhiteSpace(sbTokens.ToString) Then

                    sbMessage = Nothing
                    sbMessage = New System.Text.StringBuilder

                    sbMessage.Append("")
                    sbMessage.Append(objCon.objUserDetailsBean.UserId)
                    sbMessage.Append("")
                    sbMessage.Append(objCon.objLoginBean.LoginKeyValue)
                    sbMessage.Append("")
                    sbMessage.Append(sbTokens.ToString)

                    Dim strMessage As String = sbMessage.ToString

                    objCon.SendToServer(strMessage)

                    Infrastructure.Logger.WriteLog("" & sbTokens.ToString)

                    strMessage = Nothing
                    sbTokens = Nothing
                    sbMessage = Nothing

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Passes market-by-price broadcasts, recognised by their first two characters, to RefreshMTM
    ''' on the UI thread; other messages are ignored. The caller blocks until RefreshMTM has
    ''' finished.
    ''' </summary>
    Public Sub UpdateOnlineMTM(ByVal pstrBroadCastMsg As String)

        Try

            If pstrBroadCastMsg.Substring(0, 2) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then

                Dim objRefresh As New DelegateTickerRefresh(AddressOf RefreshMTM)

                ' BeginInvoke queues RefreshMTM on the thread that owns the form, so the text
                ' boxes are only changed from that thread.
                mAsyncTickerRes = Me.BeginInvoke(objRefresh, New Object() {pstrBroadCastMsg})

                ' Polls every 5 ms until the queued call has run.
                While (Not mAsyncTickerRes.IsCompleted)

                    Thread.Sleep(5)

                End While

                ' EndInvoke passes any exception from RefreshMTM back here, where its stack trace
                ' is logged.
                Me.EndInvoke(mAsyncTickerRes)

                objRefresh = Nothing

            End If

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.StackTrace)

        End Try

    End Sub

#End Region

#Region "Formats "

    Private Sub FormatScreen()

    End Sub

#End Region

#Region "refresh "

    ''' <summary>
    ''' Reprices every position of the broadcast token with the new last price and rebuilds both
    ''' totals over all positions. MTM is written back only for positions whose stored price differs
    ''' and whose quantity is non-zero.
    ''' </summary>
    Public Sub RefreshMTM(ByVal pstrBroadCastMsg As String)

        Dim objRecordHelper As RecordHelper
        Dim strKey As String
        Dim intMarket As Integer
        Dim objValues As NetPositionValues
        Dim dblNetQty, dblAvgPrice, dblCMP, dblMTM, dblPL As Double
        Dim strLotSize As String
        Dim sbKey As System.Text.StringBuilder
        Dim strLTP As String

        ' Holds the form lock so the table cannot be rebuilt by InquireForVVNET or updated by
        ' AutoRefresh in the middle of the loop.
        SyncLock Me
            Try

                pstrBroadCastMsg = "" & pstrBroadCastMsg

                objRecordHelper = New RecordHelper(pstrBroadCastMsg)

                dblNetQty = 0
                dblAvgPrice = 0
                dblCMP = 0
                dblMTM = 0
                dblPL = 0

                sbKey = New System.Text.StringBuilder
                ' Record 2, fields 4, 2 and 3 give token, exchange and market, matching the
                ' "token_exchange_market" keys in marUniqueGroup.
                sbKey.Append(objRecordHelper.getField(2, 4))
                sbKey.Append(objCon.UNDERLINE)
                sbKey.Append(objRecordHelper.getField(2, 2))
                sbKey.Append(objCon.UNDERLINE)
                sbKey.Append(objRecordHelper.getField(2, 3))

                strKey = sbKey.ToString

                intMarket = CInt(objRecordHelper.getField(2, 3))

                strLTP = objRecordHelper.getField(2, 8)

                ' A broadcast with no last price changes nothing, not even the displayed totals.
                If strLTP <> objCon.NULLSTRING Then

                    strLotSize = objRecordHelper.getField(2, 70)

                    ' Field 70 is the lot size; when it is missing or not numeric, field 64 is
                    ' used instead.
                    If strLotSize Is Nothing OrElse Not IsNumeric(strLotSize) Then strLotSize = objRecordHelper.getField(2, 64)

                    If marUniqueGroup IsNot Nothing AndAlso marUniqueGroup.Count > 0 AndAlso mdicNetPos IsNot Nothing AndAlso mdicNetPos.Count > 0 Then

                        ' Totals are rebuilt only for a known token; for an unknown one the text
                        ' boxes below are refreshed with the totals already held.
                        If marUniqueGroup.Contains(strKey) Then

                            mdblNetPositionTotalMTM = 0
                            mdblNetPositionTotalPL = 0

                            dicMtmPl.Clear()
                            ' The loop walks the snapshot's keys, because assigning into
                            ' mdicNetPos while enumerating its own keys would make the Hashtable
                            ' enumerator throw.
                            dicMtmPl = CType(mdicNetPos.Clone(), Hashtable)

                            For Each strPosKey As String In dicMtmPl.Keys

                                objValues = CType(mdicNetPos(strPosKey), NetPositionValues)

                                ' Positions of other tokens add their stored MTM and PL unchanged
                                ' to the totals.
                                dblMTM = objValues.mtm
                                dblPL = objValues.pl

                                ' The trailing UNDERLINE selects every client and intraday variant
                                ' of this token, but not tokens that merely begin with the same
                                ' digits.
                                If strPosKey.StartsWith(strKey & objCon.UNDERLINE) Then

                                    dblNetQty = objValues.cq
                                    dblAvgPrice = objValues.cp
                                    dblCMP = objValues.cmp
                                    dblPL = objValues.pl

                                    ' An unchanged price keeps the stored MTM, which still goes
                                    ' into the total below.
                                    If dblCMP <> CDbl(strLTP) Then

                                        ' E.g. qty -3, avg 200, LTP 190, lot 10 give (200 - 190) *
                                        ' 3 * 10 = 300; with PL 20 the stored MTM is 280.
                                        If dblNetQty <> 0 Then

                                            If dblNetQty > 0 Then
                                                dblMTM = (CDbl(strLTP) - dblAvgPrice) * Math.Abs(dblNetQty) * CDbl(strLotSize)
                                            Else
                                                dblMTM = (dblAvgPrice - CDbl(strLTP)) * Math.Abs(dblNetQty) * CDbl(strLotSize)
                                            End If

                                            ' Rounding happens before PL is taken off: 4 decimals
                                            ' for the currency market, 2 for all others.
                                            If intMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                                dblMTM = CDbl(FormatNumber(dblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                            Else
                                                dblMTM = CDbl(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault))
                                            End If

                                            dblMTM -= dblPL

                                            objValues.cmp = CDbl(strLTP)
                                            objValues.mtm = dblMTM

                                            ' Writing the copy back is required, since objValues
                                            ' is a copy of the stored structure.
                                            mdicNetPos(strPosKey) = objValues

                                        End If

                                    End If

                                End If

                                ' Every position adds to the totals, repriced or not, so the
                                ' totals always cover the whole table.
                                mdblNetPositionTotalMTM += dblMTM
                                mdblNetPositionTotalPL += dblPL

                                If THREADLOCK Then Return

                            Next

                        End If

                        ' Shown with 4 decimals and no group separators, matching ShowTotals.
                        Try

                            txtMTM.Text = FormatNumber(mdblNetPositionTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                            txtMTM.ForeColor = findColor(CDbl(txtMTM.Text), mdblNetPositionTotalMTM)

                            txtPL.Text = FormatNumber(mdblNetPositionTotalPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                            txtPL.ForeColor = findColor(CDbl(txtPL.Text), mdblNetPositionTotalPL)

                            Dim Amount As Double = mdblNetPositionTotalMTM + mdblNetPositionTotalPL

                            txtTotal.Text = FormatNumber(Amount, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
                            txtTotal.ForeColor = findColor(CDbl(txtTotal.Text), Amount)

                        Catch ex As Exception

                            Infrastructure.Logger.WriteLog("" & ex.Message)

                        End Try

                    End If

                End If

                strKey = Nothing
                objRecordHelper = Nothing

            Catch ex As Exception

                Infrastructure.Logger.WriteLog("" & ex.Message)

            End Try
        End SyncLock

    End Sub

#End Region

#Region "show "

    ''' <summary>
    ''' Shows the stored MTM and PL totals and their sum, each coloured by findColor; errors are
    ''' only logged.
    ''' </summary>
    Private Sub ShowTotals()

        Try

            txtMTM.Text = FormatNumber(mdblNetPositionTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
            txtMTM.ForeColor = findColor(CDbl(txtMTM.Text), mdblNetPositionTotalMTM)

            txtPL.Text = FormatNumber(mdblNetPositionTotalPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
            txtPL.ForeColor = findColor(CDbl(txtPL.Text), mdblNetPositionTotalPL)

            Dim Amount As Double = mdblNetPositionTotalMTM + mdblNetPositionTotalPL

            txtTotal.Text = FormatNumber(Amount, 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(objCon.COMMA, objCon.NULLSTRING)
            txtTotal.ForeColor = findColor(CDbl(txtTotal.Text), Amount)

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Negative new values are Red; otherwise a value above pdblOldValue is Blue, below it Red, and
    ''' equal Blue. Callers pass the value parsed back from the 4-decimal text as pdblOldValue, e.g.
    ''' 12.34567 against text 12.3457 compares lower and gives Red.
    ''' </summary>
    Private Function findColor(ByVal pdblOldValue As Double, ByVal pdblNewValue As Double) As Color

        Try

            ' Math.Abs(x) equals x for zero and positive numbers, so only negative values take
            ' this branch.
            If Not Math.Abs(pdblNewValue) = pdblNewValue Then
                findColor = Color.Red
            ElseIf pdblNewValue > pdblOldValue Then
                findColor = Color.Blue
            ElseIf pdblNewValue < pdblOldValue Then
                findColor = Color.Red
            Else
                findColor = Color.Blue
            End If

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("" & ex.Message)

        End Try

    End Function

#End Region

#End Region

#Region "handler "

    ''' <summary>
    ''' The order matters: both arrays have to be filled before SendNetPositionRequest passes them
    ''' to ProcessMessage.
    ''' </summary>
    Private Sub frmMTMPL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Structure Market Watch Grid Column and MarketWatch Row
        StructureMarketWatchForVVNet()
        StructureMarketWatchValuesForVVNet()
        SendNetPositionRequest()
        SetFormLocation()

    End Sub

    ''' <summary>
    ''' On closing, tokens no other window uses get a close message, the location is saved, both
    ''' position tables are cleared and released and the worker thread is aborted; any error is
    ''' ignored.
    ''' </summary>
    Private Sub SaveFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Try

            SendCloseMBPMessage()
            SaveFormLocation()

            ' After these lines mdicNetPos and dicMtmPl are Nothing, so later broadcasts find no
            ' table and change nothing.
            dicMtmPl.Clear()

            If mdicNetPos IsNot Nothing Then mdicNetPos.Clear()

            mdicNetPos = Nothing
            dicMtmPl = Nothing

            If mthrdProcess IsNot Nothing Then
                mthrdProcess.Abort()
                mthrdProcess = Nothing
            End If

        Catch obj As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All six labels and text boxes share these handlers, so dragging any of them moves the whole
    ''' form.
    ''' </summary>
    Private Sub Label_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMTM.MouseDown, lblPL.MouseDown, lblTotal.MouseDown, txtMTM.MouseDown, txtPL.MouseDown, txtTotal.MouseDown

        pblnMouseDown = True
        mptzDownPosition = New Point(e.X, e.Y)
        mintDownX = e.X
        mintDownY = e.Y

    End Sub

    Private Sub Label_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMTM.MouseMove, lblPL.MouseMove, lblTotal.MouseMove, txtMTM.MouseMove, txtPL.MouseMove, txtTotal.MouseMove

        If Not pblnMouseDown Then Return

        ' e.X and e.Y are relative to the control, so the form moves by the pointer's drift from
        ' the down point, e.g. down at (10,5) and move at (15,8) shifts the form by (5,3).
        pobjMovedPoint = New Point(Location.X + e.X - mintDownX, Location.Y + e.Y - mintDownY)
        Location = pobjMovedPoint

    End Sub

    Private Sub Label_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMTM.MouseUp, lblPL.MouseUp, lblTotal.MouseUp, txtMTM.MouseUp, txtPL.MouseUp, txtTotal.MouseUp

        pblnMouseDown = False

    End Sub

#End Region

#Region "save/retrieve "

    ''' <summary>
    ''' Restores the saved location when the user's window settings have an entry for this form;
    ''' otherwise the form goes to half the main form's width from the left, e.g. Left 640 for a
    ''' width of 1280, and Top 1.
    ''' </summary>
    Private Sub SetFormLocation()

        Dim htSettings As Hashtable

        If objCon.IsSQLServer OrElse objCon.IsSQLite Then
            htSettings = UserWindowSettingsSQL.GetWindowsLocationAndSize(objCon.sqlConUserSettings, objCon.objUserDetailsBean.UserId)
        Else
            htSettings = UserWindowSettings.GetWindowsLocationAndSize(objCon.mdbUserSettings, objCon.objUserDetailsBean.UserId)
        End If

        If htSettings IsNot Nothing AndAlso htSettings.ContainsKey("") Then

            Dim objLocation As GUI.WindowLocationAndSize = CType(htSettings(""), GUI.WindowLocationAndSize)

            Location = objLocation.Location

            objLocation = Nothing

            htSettings.Clear()
            htSettings = Nothing

        Else

            Me.Left = CInt(objCon.objMainForm.Width / 2)
            Me.Top = 1

        End If

    End Sub

    ''' <summary>
    ''' Saves one entry with location and size to the SQL or MDB settings store, matching what
    ''' SetFormLocation reads; errors are ignored.
    ''' </summary>
    Private Sub SaveFormLocation()

        Try

            Dim htSettings As New Hashtable

            Dim objLocation As New GUI.WindowLocationAndSize("", Location.X, Location.Y, Size.Width, Size.Height)

            htSettings.Add("", objLocation)

            If objCon.IsSQLServer OrElse objCon.IsSQLite Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(objCon.sqlConUserSettings, htSettings, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(objCon.mdbUserSettings, htSettings, False)
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
