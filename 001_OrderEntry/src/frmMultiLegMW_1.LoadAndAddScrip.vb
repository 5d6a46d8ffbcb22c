' Loads a multi-leg market watch grid from a local controller or from a server request, adds and
' selects scrips in it, and tells other listeners through broadcast messages when it opens and
' closes. LoadMultiLegMW drives the load. LoadMarketWatchData fills the grid and the shared row
' counter, then the open broadcast carries the grid's keys, default column names are recorded and
' market statistics are opened. AddRowToMW and AddScripInMultiLegMW check the scrip limit first,
' and a multi-leg row counts once per leg. The validation callback from the add bar rejects legs
' that are already present. The KeyDown handler maps Ctrl shortcuts to tab cycling and to cut,
' copy and paste of rows, F4 to the add bar and Delete to row removal, and keeps the clipboard
' state in this form's fields.
Imports Utilities
Imports Constants
Imports GUI
Imports Search
Imports ContractSelector
Imports RecordSplitter
Imports System.Text
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmMultiLegMW_1
    Inherits cmpForm

    ''' <summary>
    ''' Parsed response of the last load. Field (0,0) holds the success flag and field (0,1) holds
    ''' the message shown on failure.
    ''' </summary>
    Private msfrmContractSelector As RecordHelper

    ''' <summary>
    ''' Keys read from the grid for the latest open broadcast. Once set it is blank rather than
    ''' Nothing.
    ''' </summary>
    Private mstrCurrentKeys As String

    Private mblnIsLoaded As Boolean 'To ensure that marketwatch details are loaded only once
    ''' <summary>
    ''' Receives the form's MyText after a successful load.
    ''' </summary>
    Private msFrmMultiLegMW As String

    ''' <summary>
    ''' Form that was the source of the last cut or copy. It is set to this form, or to Nothing when
    ''' the selection had no keys.
    ''' </summary>
    Private mfrmMultiLegMWCopy As frmMultiLegMW_1

    ''' <summary>
    ''' True after Ctrl+C. False after Ctrl+X, or when the selection had no keys.
    ''' </summary>
    Private mblnIsCopyMode As Boolean
    ''' <summary>
    ''' Grid row captured on Ctrl+X. Paste moves the row from this position to the current row.
    ''' </summary>
    Private mintRowNo As Integer

    ''' <summary>
    ''' Keys of the row selected at the last cut or copy. While this is Nothing, paste does nothing.
    ''' </summary>
    Private mstrCopiedKeys As String()

    ''' <summary>
    ''' Statistics form handed to DisplayMarketStatistics each time statistics are opened.
    ''' </summary>
    Private msfrmMarketStatistics As frmMarketStatistics
    ''' <summary>
    ''' Multicaste Implemementation (loading from local if multicast configured else from server)
    ''' </summary>
    ''' <remarks></remarks>
    Private mblnMulticastConfigured As Boolean

    ''' <summary>
    ''' Row count kept beside the grid. It is zeroed at the start of each load, copied from the
    ''' grid's MaxRow on success and raised by one for each add in AddRowToMW.
    ''' </summary>
    Private mintMaxRows As Integer

    ''' <summary>
    ''' When True, AddRowToMW and the F4 key show the updating-data message instead of adding a row.
    ''' </summary>
    Private mblnLocalDB As Boolean

    ''' <summary>
    ''' Controller created afresh on each load from the local source, built from the user id, the
    ''' exchange string and the watch id.
    ''' </summary>
    Private mobjller As ZALRORO.LocalMarketWatch.MarketWatchController


#Region "Sending broadcast when Multileg MarketWatch is open"

    ''' <summary>
    ''' Raises a broadcast with the msg - 
    ''' BOADCAST_MARKETWATCH_OPEN^&UserId&^&LoginKeyValue&^&ID&^The current keys of the marketwatch
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendOpenBroadcastMsg()
        ' Sends the set-columns message first when its flag is set, then reads the grid keys for
        ' -1,-1. A Nothing result becomes blank, so the message always ends with a keys field.
        Dim lstrOpenBroadcastMsg As String
        If gblnSetColumnMessage Then SendSetColumnsMsg()
        mstrCurrentKeys = Me.MultiLegMW1.GetKeys(-1, -1)
        If mstrCurrentKeys Is Nothing Then
            mstrCurrentKeys = CONST_BLANK
        End If

        With gobjConnParams
            ' Field order is event name, user id, login key value, this form's watch id and then
            ' the current keys, all joined by the parameter delimiter.
            lstrOpenBroadcastMsg = CONST_BOADCAST_MARKETWATCH_OPEN & CONST_PARAMETER_DELIMETER & gobjPrefs.UserId & CONST_PARAMETER_DELIMETER & .LoginKeyValue & CONST_PARAMETER_DELIMETER & mlngMarketWatchID & CONST_PARAMETER_DELIMETER & mstrCurrentKeys
        End With
        SendBroadCast(lstrOpenBroadcastMsg)

    End Sub
    ''' <summary>
    ''' This fucntion will be used to send the close broad cast msg
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendCloseBroadcastMsg(Optional ByVal plngMarketWatchID As Long = -1)
        Dim lstrCloseBroadcastMsg As String
        Dim larrNameCollection As New ArrayList
        Dim larrDataCollection As New ArrayList
        Dim lstrMarketWatchID As String
        ' A watch id of -1, the default, means this form's own mlngMarketWatchID. Any other value
        ' is sent as given, converted to text.
        If plngMarketWatchID = -1 Then
            lstrMarketWatchID = mlngMarketWatchID
        Else
            lstrMarketWatchID = plngMarketWatchID
        End If
        ' The flag only chooses the event name. The remaining fields (user id, login key value and
        ' watch id) are the same in both forms.
        If gblnMCXEnableMarketWatchCloseChangeEvent = True Then
            lstrCloseBroadcastMsg = CONST_BOADCAST_MARKETWATCH_CLOSE_CHANGE & CONST_PARAMETER_DELIMETER & gobjPrefs.UserId & CONST_PARAMETER_DELIMETER & gobjConnParams.LoginKeyValue & CONST_PARAMETER_DELIMETER & lstrMarketWatchID
        Else
            lstrCloseBroadcastMsg = CONST_BOADCAST_MARKETWATCH_CLOSE & CONST_PARAMETER_DELIMETER & gobjPrefs.UserId & CONST_PARAMETER_DELIMETER & gobjConnParams.LoginKeyValue & CONST_PARAMETER_DELIMETER & lstrMarketWatchID
        End If

        ' Without gblnSkipDeath the message goes out through SendBroadCast. Otherwise the whole
        ' message is posted to the broadcast servlet as the sub-entity code, along with the custom
        ' exchange, the market-watch entity code and the login and thick-client parameters.
        If Not gblnSkipDeath Then
            SendBroadCast(lstrCloseBroadcastMsg)
        Else

            Dim lclsDataForStocks As DataForStocks.GetDataForStocks
            lclsDataForStocks = GetDataForStocksInstance()

            ' Names and values are added in matching order because the two arrays are passed as
            ' parallel lists.
            larrNameCollection.Add(CONST_CUSTOM_EXCHANGE)
            larrDataCollection.Add(CONST_CUSTOM_MCXEQ)

            larrNameCollection.Add(CONST_KEY_ENTITY_CODE)
            larrDataCollection.Add(CONST_MARKETWATCH)

            larrNameCollection.Add(CONST_KEY_SUB_ENTITY_CODE)
            larrDataCollection.Add(lstrCloseBroadcastMsg)

            larrNameCollection.Add(gobjConnParams.LoginKeyName)
            larrDataCollection.Add(gobjConnParams.LoginKeyValue)

            larrNameCollection.Add(gobjConnParams.ThickClientParameter)
            larrDataCollection.Add(gobjConnParams.ThickClientValue)

            lclsDataForStocks.GetDataFromServer(BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(larrNameCollection.ToArray(GetType(String)), String()), CType(larrDataCollection.ToArray(GetType(String)), String()), False, Nothing)
        End If

    End Sub
#End Region

    Public Sub ForceRefresh()
        ' Asks the grid to refill its data, passing True to FillData.
        Me.MultiLegMW1.FillData(True)
    End Sub
    ''' <summary>
    ''' to select script in multileg marketwatch from other windows 
    ''' used when searching scrip in marketwatch script search control
    ''' </summary>
    ''' <param name="pstrKey"></param>
    ''' <param name="pblnSelectRow"></param>
    ''' <remarks></remarks>
    Public Sub SelectScrip(ByVal pstrKey As String, ByVal pblnSelectRow As Boolean)
        'The key arrives as exchange, series and token separated by ^
        Dim strKey As String = pstrKey
        Dim sbKey As New System.Text.StringBuilder
        Dim objMw As MultiLegMW.MWRef
        Dim lPartsMultiLeg() As String
        Dim lstrMultiLegToken As String
        Dim lstrMultiLegSeries As String
        Dim lstrMultiLegExchange As String
        ' Split throws if the key has fewer than three parts. The rebuilt key puts the token
        ' first, then the exchange, then the series, joined by the token delimiter, which is the
        ' layout of MW_Datahash keys. For example, 1^2^500 becomes 500, 1 and 2 joined that way.
        lPartsMultiLeg = strKey.Split("^"c)
        lstrMultiLegExchange = lPartsMultiLeg(0)
        lstrMultiLegSeries = lPartsMultiLeg(1)
        lstrMultiLegToken = lPartsMultiLeg(2)
        sbKey.Append(lstrMultiLegToken)
        sbKey.Append(CONST_TOKEN_DELIMETER)
        sbKey.Append(lstrMultiLegExchange)
        sbKey.Append(CONST_TOKEN_DELIMETER)
        sbKey.Append(lstrMultiLegSeries)
        ' Only a single-leg watch adds a missing scrip. The scrip is looked up by exchange, token
        ' and series and added through AddSearchedScrips, so the lookup below can then find it.
        ' For a multi-leg watch, a missing key simply leaves the second check false.
        If mMarketWatchHelper.MaxLegs = 1 Then
            If Not (mMarketWatchHelper.MW_Datahash.Contains(sbKey.ToString) = True) Then
                Dim lScript As IScript = gobjScriptSearch.GetScript(CInt(lPartsMultiLeg(0)), CLng(lPartsMultiLeg(2)), CInt(lPartsMultiLeg(1)))
                Dim lScriptColl As New ScriptCollection()
                lScriptColl.Add(lScript)
                AddSearchedScrips(Nothing, lScriptColl, True)
            End If
        End If


        If mMarketWatchHelper.MW_Datahash.Contains(sbKey.ToString) = True Then
            ' The row position is looked up with a leg count of 1. The alert is then started on
            ' the row's MWRef, and the row is repainted so the highlight shows.
            Dim llngRowNumber As Integer = Me.MultiLegMW1.GetRowPositionOfKey(sbKey.ToString, 1)
            objMw = CType(mMarketWatchHelper.MW_Datahash(sbKey.ToString), MultiLegMW.MWRef)


            If objMw IsNot Nothing Then
                objMw.StartAlert()

                ' RowPainting
                Me.MultiLegMW1.RePaintRow(llngRowNumber)
            End If


            ' Clicking column 0 of the row makes it the current selection, as a user click would.
            If pblnSelectRow Then
                Me.MultiLegMW1.OnItemClicked(llngRowNumber, 0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' If new row is added using search control or multi asset scrip search dlg then add that row to MW_HELPER
    ''' </summary>
    ''' <param name="pstrMessage"></param>
    ''' <remarks></remarks>
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        ' When the local data source flag is set, nothing is added and the updating-data message
        ' is shown instead.
        If mblnLocalDB = False Then
            ' A gintMaxScrips of 0 means there is no limit. A single-leg watch is full when its
            ' row count reaches the limit. A multi-leg watch counts every leg: with a limit of 50
            ' and 3 legs, 16 rows (48) still accept one more row, while 17 rows (51) are refused.
            If mMarketWatchHelper.NoOfLegs = 1 Then
                'reset the max scrip check flag 
                If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                    Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                    MessageBox.Show(lstrNoOfLimitScrips, glbl_strApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                'reset the max scrip check flag 
                If gintMaxScrips <> 0 AndAlso Me.MultiLegMW1.MaxRow * mMarketWatchHelper.NoOfLegs >= gintMaxScrips Then
                    Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                    MessageBox.Show(lstrNoOfLimitScrips, glbl_strApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' With a single socket, the row counter rises whether or not AddRow succeeds.
            ' Otherwise the counter rises, and the add bar and event below run, only when AddRow
            ' returns True.
            If gblnUseSingleSocket = True Then

                mMarketWatchHelper.AddRow(pstrMessage)

                Me.mintMaxRows += 1
            Else
                If mMarketWatchHelper.AddRow(pstrMessage) Then
                    Me.mintMaxRows += 1
                    ' Finds the first ScriptAddControl with LegID 0 in the collection, refreshes
                    ' it and puts focus in the symbol box of its market's sub-control: equity,
                    ' SLB, repo, or futures for any other market. A blank market focuses the
                    ' collection itself. Only that first match is handled.
                    For lindexClosest As Integer = 0 To gobjScriptsCollection.Controls.Count - 1
                        If gobjScriptsCollection.Controls(lindexClosest).GetType Is GetType(ScriptAddControl) AndAlso CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).LegID = 0 Then
                            If CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).Market.Trim.Length > 0 Then
                                CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).PopulateControls()
                                If CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).Market = General.MKT_EQUITY Then
                                    CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).EquityControl.SetFocusToSymbol()
                                ElseIf CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).Market = General.MKT_SLB Then
                                    CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).SLBControl.SetFocusToSymbol()
                                ElseIf CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).Market = General.MKT_REPO Then
                                    CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).RepoControl.SetFocusToSymbol()
                                Else
                                    CType(gobjScriptsCollection.Controls(lindexClosest), ScriptAddControl).FutureControl.SetFocusToSymbol()
                                End If
                            Else
                                gobjScriptsCollection.Focus()
                            End If
                            Exit For
                        End If
                    Next

                    ' the below code has been added to show the first script on the strip after the row is added
                    ShowScriptOnStrip(Me.MultiLegMW1.CurRow, Me.MultiLegMW1.CurCol)
                    ' Builds the current row's key text from one or two keys, each followed by the
                    ' row separator. Heading rows, and rows with any other key count, yield an
                    ' empty string, which is still raised through OnScriptsAdded.
                    Dim lstrCurrentScrip As New StringBuilder
                    If Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM(0).StartsWith(CONST_HEADING) = False Then

                        If Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM.Length = 2 Then
                            lstrCurrentScrip = lstrCurrentScrip.Append(Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM(0) & CONST_ROW_SEPRATOR & Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM(1) & CONST_ROW_SEPRATOR)
                        ElseIf Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM.Length = 1 Then
                            lstrCurrentScrip = lstrCurrentScrip.Append(Me.MultiLegMW1.MW_Rows_Array(Me.MultiLegMW1.CurRow).KeysTEM(0) & CONST_ROW_SEPRATOR)
                        End If

                    End If
                    RaiseEvent OnScriptsAdded(lstrCurrentScrip.ToString)
                End If

            End If
        Else
            MyMessage.Show(MESSAGE_UPDATING_DATA, glbl_strApplicationName, CONST_ADD_ROW_CAPTION, CustomDialogIcons.Information)
        End If
    End Sub

#Region "Add scrip in MultiLegMW"

    'Add scrip to MultiLegMW(by other users or if scrip added from default marketwatch)
    ''' <summary>
    ''' Adds the scrip row after checking the maximum number of scrips
    ''' </summary>
    ''' <param name="pstrMessage">Message with exchange and type as ascii(type not present for 1.4 version) without currency code</param>
    ''' <remarks></remarks>
    Private Sub AddScripInMultiLegMW(ByVal pstrMessage As String)
        ' Uses the same limit rule as AddRowToMW, but shows the message through MyMessage with the
        ' form caption.
        If mMarketWatchHelper.NoOfLegs = 1 Then
            'reset the max scrip check flag 
            If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Else
            'reset the max scrip check flag 
            If gintMaxScrips <> 0 AndAlso Me.MultiLegMW1.MaxRow * mMarketWatchHelper.NoOfLegs >= gintMaxScrips Then
                Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        'Exchange,Type and symbol is available in the message
        If gblnUseSingleSocket = True Then
            ' mintMaxRows is left unchanged by adds through this path.
            mMarketWatchHelper.AddRow(pstrMessage)
        Else
            If Me.mMarketWatchHelper.AddRow(pstrMessage) Then

            End If
        End If
    End Sub

    Public Sub OnValidationFinished()
        ' The duplicate scan runs unless the limit check is on for a multi-leg watch. It also runs
        ' in any case while gobjScriptsCollection exists.
        If Not (gblnLimitCheck = True AndAlso mMarketWatchHelper.MaxLegs > 1) OrElse gobjScriptsCollection IsNot Nothing Then
            Dim lintLeg As Integer
            For lintLeg = 0 To gobjScriptsCollection.getctlScript.NumberOfLegs - 1
                ' The bar keeps each leg's row under the watch id and the leg (its AddLegs).
                Dim lstrLeg As String = gobjScriptsCollection.getctlScript.MarketWatchId & ScripAddMultiLeggedDummy.cLMN & lintLeg
                ' Each leg's key is built as token, exchange id and market id joined by the token
                ' delimiter, which is the MW_Datahash layout. A key that is already present stops
                ' the whole add.
                If Me.mMarketWatchHelper.MW_Datahash.Contains(gobjScriptsCollection.getctlScript.GetToken(lstrLeg) & CONST_TOKEN_DELIMETER & gScriptSearchControls.GetExchangeId(gobjScriptsCollection.getctlScript.GetExchange(lstrLeg)) & CONST_TOKEN_DELIMETER & gScriptSearchControls.GetMarketId(gobjScriptsCollection.getctlScript.GetMarket(lstrLeg))) Then
                    ' Leg numbers in the message are 1-based, so leg index 0 is reported as leg 1.
                    MyMessage.Show(MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_1 & gobjScriptsCollection.getctlScript.GetSymbol(lintLeg) & MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_2 & gobjScriptsCollection.getctlScript.GetExchange(lstrLeg) & MESSAGE_DUPLICATED_SYMBOL_LIMIT_IS_BEGINS_3 & (lintLeg + 1), glbl_strApplicationName, Me.Text, CustomDialogIcons.Error)
                    ' The existing row is found using the bar's leg count and selected in the
                    ' current column. Focus then returns to the bar, and SetData is skipped.
                    Dim lintRowPosition As Integer = Me.MultiLegMW1.GetRowPositionOfKey(gobjScriptsCollection.getctlScript.GetToken(lstrLeg) & CONST_TOKEN_DELIMETER & gScriptSearchControls.GetExchangeId(gobjScriptsCollection.getctlScript.GetExchange(lstrLeg)) & CONST_TOKEN_DELIMETER & gScriptSearchControls.GetMarketId(gobjScriptsCollection.getctlScript.GetMarket(lstrLeg)), gobjScriptsCollection.getctlScript.NumberOfLegs)
                    Me.MultiLegMW1.OnItemClicked(lintRowPosition, MultiLegMW1.CurCol)
                    gobjScriptsCollection.getctlScript.Focus()
                    Return
                End If
            Next
        End If
        ' Reached only when no leg is a duplicate. The bar's RowNo takes the grid's MaxRow, and
        ' SetData runs unless the collection's own limit check returns True.
        gobjScriptsCollection.getctlScript.RowNo = Me.MultiLegMW1.MaxRow
        If Not gobjScriptsCollection.checkForMaxScrips Then
            gobjScriptsCollection.getctlScript.SetData()
        End If

    End Sub

    'Add scrip from default marketwatch
    ''' <summary>
    ''' Adds the scrip row and writes the message to the log
    ''' </summary>
    ''' <param name="pstrMessage"></param>
    ''' <remarks></remarks>
    Private Sub AddScripInMultiLegMWFromDefault(ByVal pstrMessage As String)
        ' Adds the row and logs the raw message under both socket settings. No limit check is made
        ' on this path.
        If gblnUseSingleSocket = True Then
            mMarketWatchHelper.AddRow(pstrMessage)
            Logger.WriteLog(pstrMessage)
        Else
            mMarketWatchHelper.AddRow(pstrMessage)
            Logger.WriteLog(pstrMessage)
        End If
    End Sub
#End Region

#Region "LoadMultiLegMW"

    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        Try
            ' Loads data for the form's mlngMarketWatchID field. Nothing else in this method runs
            ' unless that load reports success.
            If LoadMarketWatchData(CType(mlngMarketWatchID, Integer)) Then

                ' The Set Column label is shown only for a single-leg watch.
                If CType(mMarketWatchHelper.MaxLegs, Integer) > 1 Then
                    lblSetColumn.Visible = False
                Else

                    lblSetColumn.Visible = True
                End If
                ' The open broadcast is sent after the load because it reads the keys now in the
                ' grid.
                SendOpenBroadcastMsg()
                msFrmMultiLegMW = MyText
                Try
                    ' Scans column names, upper-cased and trimmed. For LTQ, open interest, LTP and
                    ' symbol, the global default is recorded when a name contains that constant.
                    ' For expiry date, an exact match is required. Globals that no column matches
                    ' keep whatever value they already held.
                    For Each item As MultiLegMW.MWColumn In Me.MultiLegMW1.MW_Columns_Array
                        If (UCase(item.Name.Trim)).IndexOf(DEFAULT_MARKETWATCH_COLUMNS.ltq) > -1 Then
                            glblDefault_Mw_Ltq = DEFAULT_MARKETWATCH_COLUMNS.ltq
                        End If
                        If (UCase(item.Name.Trim)).IndexOf(DEFAULT_MARKETWATCH_COLUMNS.openinterest) > -1 Then
                            glblDefault_Mw_OPenInterest = DEFAULT_MARKETWATCH_COLUMNS.openinterest
                        End If
                        If (UCase(item.Name.Trim)).IndexOf(DEFAULT_MARKETWATCH_COLUMNS.ltp) > -1 Then
                            glblDefault_Mw_Ltp = DEFAULT_MARKETWATCH_COLUMNS.ltp
                        End If
                        If (UCase(item.Name.Trim)).IndexOf(DEFAULT_MARKETWATCH_COLUMNS.symbol) > -1 Then
                            glblDefault_Mw_Symbol = DEFAULT_MARKETWATCH_COLUMNS.symbol
                        End If
                        If (UCase(item.Name.Trim)) = DEFAULT_MARKETWATCH_COLUMNS.expirydate Then
                            gstrMultiLegMW_ColumnName = DEFAULT_MARKETWATCH_COLUMNS.expirydate
                        End If
                    Next
                    ' The search column takes the expiry-date global, which may still hold an
                    ' earlier value if no exact match was found.
                    mMarketWatchHelper.MW_SearchColumn = gstrMultiLegMW_ColumnName
                Catch ex As Exception
                    ' do nothing just skip the default column
                End Try
                ' Reached whether or not the column scan threw, so colours and statistics still
                ' load when the defaults are skipped.
                Me.MultiLegMW1.HighlightedDecimal = gdblLowHigh
                mMarketWatchHelper.LoadUserSelectedColors()
                Me.OpenMarketStatistics()
            End If
        Catch ex As Exception
            ' Errors from the load are logged here and not passed to the caller, including the
            ' wrapped exception that LoadMarketWatchData throws.
            Logger.WriteLog(MSG_ERROR_IN_LADING_MARKETWATCH & ex.Message)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' when multileg marketwatch is opened from add screen(ie. no marketwatch is selected from default) but directly from menu/marketwatch toolbar ‘OPEN MARKET WATCH’
    ''' </summary>
    ''' <param name="pintMarketWatchId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LoadMarketWatchData(ByVal pintMarketWatchId As Integer) As Boolean
        Dim lretMWHeader As String
        Try
            ' The row counter is zeroed first, so it is non-zero afterwards only through the
            ' success branch.
            Me.mintMaxRows = 0

            ' Single-socket and multicast setups read from the local controller. Other setups post
            ' to the list URL with the user login id, the watch id, the custom exchange when
            ' gblnSkipDeath is set, and the login and thick-client parameters. Both paths parse
            ' the response with RecordHelper.
            If gblnUseSingleSocket OrElse mblnMulticastConfigured Then
                Dim lstrMessage As String
                Me.mobjller = New ZALRORO.LocalMarketWatch.MarketWatchController(gobjPrefs.UserId, gstrExchangeString, pintMarketWatchId)
                lstrMessage = GetDataFromLocalDB(Me.mobjller, Nothing)

                msfrmContractSelector = New RecordHelper(lstrMessage)

                lretMWHeader = lstrMessage
            Else
                Dim larrNameCollection As New ArrayList
                Dim larrDataCollection As New ArrayList
                Dim lstrURLToHit As String = MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH

                ' The loaded flag is cleared here on the server path. On the local path it keeps
                ' its earlier value until the success check below.
                Me.mblnIsLoaded = False

                larrNameCollection.Add(NK_USERID)
                larrDataCollection.Add(gobjPrefs.UserLoginId)

                larrNameCollection.Add(NK_MARKETWATCH_ID)
                larrDataCollection.Add(pintMarketWatchId.ToString)

                If gblnSkipDeath Then

                    larrNameCollection.Add(CONST_CUSTOM_EXCHANGE)
                    larrDataCollection.Add(CONST_CUSTOM_MCXEQ)
                End If

                larrNameCollection.Add(gobjConnParams.LoginKeyName)
                larrDataCollection.Add(gobjConnParams.LoginKeyValue)

                larrNameCollection.Add(gobjConnParams.ThickClientParameter)
                larrDataCollection.Add(gobjConnParams.ThickClientValue)

                lretMWHeader = GetServerData(lstrURLToHit, CType(larrNameCollection.ToArray(GetType(String)), String()), CType(larrDataCollection.ToArray(GetType(String)), String()), False, Nothing, False, CONST_BLANK)

                msfrmContractSelector = New RecordHelper(lretMWHeader)
            End If

            'string format recordHeader|marketWatchName
            If msfrmContractSelector.getField(CType(0, Integer), CType(0, Integer)) = General.SUCCESS_FLAG Then
                ' The counter and the strip are read from the grid only after SetMessage has
                ' handled the full response, so this order is kept.
                Me.SetMessage(lretMWHeader)
                mintMaxRows = Me.MultiLegMW1.MaxRow

                ShowScriptOnStrip(0, 0)
                mblnIsLoaded = True
                ' The header is shown from a background task, with cross-thread call checks turned
                ' off first.
                Task.Factory.StartNew(Sub()
                                          Control.CheckForIllegalCrossThreadCalls = False

                                          HeaderDisplayHandler(SHOW_HEADER)

                                      End Sub)

            Else
                ' On failure, field (0,1) of the response is shown and the method returns the
                ' current value of mblnIsLoaded.
                MyMessage.Show(msfrmContractSelector.getField(CType(0, Integer), CType(1, Integer)), glbl_strApplicationName, CONST_LOAD_MW_CAPTION, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ' Any exception clears the flag and is rethrown, wrapped in a generic load error, so
            ' the Return below is skipped.
            mblnIsLoaded = False
            Throw New Exception(MSG_ERROR_LOADING_MARKETWATCH_GENERIC, ex)
        End Try

        Return mblnIsLoaded
    End Function

    Public Function checkForMaxScrips() As Boolean
        ' Returns True, after showing the limit message, only when a helper exists, a limit is set
        ' and the watch is full by the same rule as AddRowToMW. It returns False otherwise,
        ' including when the helper is Nothing.
        checkForMaxScrips = False
        'reset the max scrip check flag 
        If Not mMarketWatchHelper Is Nothing AndAlso mMarketWatchHelper.NoOfLegs = 1 Then
            If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                checkForMaxScrips = True
            End If
        ElseIf Not (mMarketWatchHelper Is Nothing) AndAlso gintMaxScrips <> 0 AndAlso (Me.MultiLegMW1.MaxRow * mMarketWatchHelper.NoOfLegs) >= gintMaxScrips Then
            Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
            MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
            checkForMaxScrips = True
        End If
    End Function

    Public Sub AddScript(ByVal pstrMarket As String)
        ' Applies the same limit rule and shows the message when the watch is full.
        If mMarketWatchHelper.NoOfLegs = 1 Then
            'reset the max scrip check flag 
            If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Else
            'reset the max scrip check flag 
            If gintMaxScrips <> 0 AndAlso Me.MultiLegMW1.MaxRow * mMarketWatchHelper.NoOfLegs >= gintMaxScrips Then
                Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection of the main tabs to the next marketwatch tab
    ''' </summary>
    Private Sub CycleThroughTabs(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lshtStartIndex As Short
        Dim lblnFound As Boolean = False
        Try
            ' With Shift held, the search starts one tab past the selected one, wrapping from the
            ' last tab to 0. It selects the first tab tagged as a market watch at or after that
            ' point. If none is found, it searches again from tab 0, which can land on the current
            ' tab. For example, with five tabs and tab 1 selected, it searches tabs 2 to 4, then 0
            ' to 4.
            If e.Shift Then
                lshtStartIndex = CShort(IIf(CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex = CType(gobjWorkspace.GetTabControl(), TabControl).TabPages.Count - 1, 0, CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex + 1))
                For lshtIndex As Short = lshtStartIndex To CShort(CType(gobjWorkspace.GetTabControl(), TabControl).TabCount - 1)
                    If CType(gobjWorkspace.GetTabControl(), TabControl).TabPages(lshtIndex).Tag = CONST_MARKETWATCH Then
                        CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex = lshtIndex
                        lblnFound = True
                        Exit For
                    End If
                Next
                If Not lblnFound Then
                    For lshtIndex As Short = 0 To CShort(CType(gobjWorkspace.GetTabControl(), TabControl).TabCount - 1)
                        If CType(gobjWorkspace.GetTabControl(), TabControl).TabPages(lshtIndex).Tag = CONST_MARKETWATCH Then
                            CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex = lshtIndex
                            lblnFound = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf e.KeyCode = Keys.Tab Then
                ' Without Shift, Ctrl+Tab selects the next tab of any kind, wrapping from the last
                ' tab to the first.
                CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex = CInt(IIf(CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex = CType(gobjWorkspace.GetTabControl(), TabControl).TabPages.Count - 1, 0, CType(gobjWorkspace.GetTabControl(), TabControl).SelectedIndex + 1))
            End If
        Catch ex As Exception
            ' Failures are logged with their message and stack trace and are not raised.
            Logger.WriteLog(MSG_ERROR_CYCLE_TABS & ex.Message)
            Logger.WriteLog(MSG_ERROR_CYCLE_TABS & ex.StackTrace)
        End Try
    End Sub

    Private Sub frmMultileg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Delete is left to other controls unless the grid has focus. Any Ctrl combination other
        ' than C, X and V goes to tab cycling and ends here, so Ctrl+F4, Ctrl+Escape and
        ' Ctrl+Delete never reach the branches below.
        If e.KeyCode = Keys.Delete AndAlso Me.ActiveControl.GetHashCode <> Me.MultiLegMW1.GetHashCode Then
            e.Handled = False
            Exit Sub
        ElseIf e.Control AndAlso (e.KeyCode <> Keys.X AndAlso e.KeyCode <> Keys.V AndAlso Not e.KeyCode = Keys.C) Then
            CycleThroughTabs(e)
            Exit Sub
        End If
        ' Escape closes the window, passing False to CloseWindow.
        If e.KeyCode = Keys.Escape Then
            CloseWindow(False)
        End If
        'Shift + Tab
        If e.KeyCode = Keys.Tab Then
            ' Plain Tab moves focus forward through the form's controls and leaves the key
            ' unhandled.
            Me.ProcessTabKey(True)
            e.Handled = False
            Exit Sub
        ElseIf e.KeyCode = Keys.F4 And e.Alt = False And e.Shift = False Then
            'ceate a new instance of the script add control and show it
            If mblnMulticastConfigured OrElse mblnLocalDB Then
                MyMessage.Show(MESSAGE_UPDATING_DATA, glbl_strApplicationName, CONST_ADD_SCRIP_CAPTION, CustomDialogIcons.Information)
            Else
                'reset the max scrip check flag 
                If Not checkForMaxScrips() AndAlso Not mMarketWatchHelper Is Nothing Then
                    ' F4 without Alt or Shift opens the add bar only after the limit check passes.
                    ' The bar gets the helper's leg-wise column count, exchanges, markets and leg
                    ' names, and starts on equity.
                    Dim llngColumnCount As Short = CShort(Me.mMarketWatchHelper.MW_Leg_Wise_Columns.Length)
                    Dim larrExchanges As ArrayList = Me.mMarketWatchHelper.Exchanges
                    Dim larrMarkets As ArrayList = Me.mMarketWatchHelper.Markets
                    Dim larrLegNames As ArrayList = Me.mMarketWatchHelper.LegNames

                    ShowScripAddControl(llngColumnCount, larrExchanges, larrMarkets, larrLegNames, Me.mlngMarketWatchID, Me, General.MKT_EQUITY)
                End If
                ' The key is marked handled even when the limit message was shown instead of the
                ' bar.
                e.Handled = True
            End If
        ElseIf e.Control AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.X) Then
            'Handling cut and copy of row
            mstrCopiedKeys = Me.MultiLegMW1.GetCurrentKeys
            ' Copy and cut both record this form as the source, but only cut stores the row
            ' number. A selection with no keys clears all clipboard state.
            If mstrCopiedKeys IsNot Nothing Then
                If e.KeyCode = Keys.C Then
                    mblnIsCopyMode = True
                ElseIf e.KeyCode = Keys.X Then
                    mblnIsCopyMode = False
                    mintRowNo = Me.MultiLegMW1.CurRow 'Handle to delete this row in case of cut
                End If
                mfrmMultiLegMWCopy = Me
            Else
                mstrCopiedKeys = Nothing
                mblnIsCopyMode = False
                mfrmMultiLegMWCopy = Nothing
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.V Then
            'Handling Paste of row(copy to paste)
            If mstrCopiedKeys IsNot Nothing Then  ' add the row from the selected mw
                ' Paste acts only when the source form's handle matches this form's handle. It
                ' then moves the row from the stored row number to the current row in both modes.
                ' With nothing copied, paste does nothing.
                If mfrmMultiLegMWCopy IsNot Nothing AndAlso mblnIsCopyMode = False Then
                    If mfrmMultiLegMWCopy.Handle.GetHashCode = Handle.GetHashCode Then
                        Me.MultiLegMW1.OnRowShifted(mintRowNo, Me.MultiLegMW1.CurRow)
                    End If

                ElseIf Not mfrmMultiLegMWCopy Is Nothing AndAlso mblnIsCopyMode = True Then
                    If mfrmMultiLegMWCopy.Handle.GetHashCode = Handle.GetHashCode Then
                        Me.MultiLegMW1.OnRowShifted(mintRowNo, Me.MultiLegMW1.CurRow)
                    End If

                End If
            End If

        ElseIf e.KeyCode = Keys.Delete Then
            ' Reached only when the grid has focus and Ctrl is not held. The multiple-delete flag
            ' is cleared after the deletion.
            DeleteScrip()
            Me.MultiLegMW1.mlbnDeleteMultiple = False
            e.Handled = True
        End If

    End Sub

#Region "ScriptSearch"
    Public Sub OpenSecuritySearch()
        ' Multicast setups show the loading message. Otherwise the search opens only for a
        ' single-leg watch below the limit, on the default exchange's id and the equity market. A
        ' multi-leg watch gets no response.
        If mblnMulticastConfigured Then
            MyMessage.Show(MESSAGE_MW_LOADING, glbl_strApplicationName, MyText, CustomDialogIcons.Information)
        Else
            'reset the max scrip check flag 
            If mMarketWatchHelper.MaxLegs = 1 Then
                If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                    Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                    MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                ScriptSearch(gScriptSearchControls.GetExchangeId(gstrDefaultExchange), CType(General.MKT_EQUITY_VALUE, Integer))
            End If

        End If
    End Sub
#End Region
    Public Sub OpenMarketStatistics(Optional ByVal pstrExchangeId As String = Constants.General.EX_ZALVITRO_VALUE, Optional ByVal pstrMarketId As String = Constants.General.MKT_EQUITY_VALUE)
        ' Uses the same gating as OpenSecuritySearch: multicast setups show the loading message,
        ' and only a single-leg watch below the limit goes on.
        If mblnMulticastConfigured Then
            MyMessage.Show(MESSAGE_MW_LOADING, glbl_strApplicationName, Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            If mMarketWatchHelper.MaxLegs = 1 Then
                'reset the max scrip check flag 
                If gintMaxScrips <> 0 AndAlso Not (Me.MultiLegMW1.MaxRow < gintMaxScrips) Then
                    Dim lstrNoOfLimitScrips As String = CONST_MSG_NUM_SCRIP_LIMITATION_BEGINS & vbCrLf & gintMaxScrips
                    MyMessage.Show(lstrNoOfLimitScrips, glbl_strApplicationName, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                Try
                    ' The string ids are converted to Integer inside the Try, so a non-numeric id
                    ' is reported through the error dialog like any display failure. The cursor is
                    ' reset on both paths.
                    DisplayMarketStatistics(CType(pstrExchangeId, Integer), CType(pstrMarketId, Integer), msfrmMarketStatistics, Me, Me.ParentForm, CONST_COMMENT12, CONST_BLANK, CONST_BLANK, CONST_BLANK, CONST_BLANK, False, True)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, glbl_strApplicationName, Text, CustomDialogIcons.Error)
                End Try
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

End Class
