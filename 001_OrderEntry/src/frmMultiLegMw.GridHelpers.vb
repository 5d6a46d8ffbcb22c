' Builds, posts and reads rows for a multi-leg market watch grid, and keeps the form's menus and
' keys in step with the selected row. AddBlankRow sends the server parallel name and value lists,
' which GetNamesArray and GetValueArray build in the same order, and on success adds the script to
' the grid on the UI thread. The layout response held in mRecordHelper is read by GetMaxSequence,
' which sets the lowest negative placeholder token, and by ApplyColumnLayout, which decides which
' columns show and in what order. When a row is selected, its key is split into token, exchange id
' and market id, the script is looked up, and its fields are passed to EnableDisableMenuItems.
' GetMaxSequence should run on a loaded layout before blank rows are added, so that new
' placeholder tokens fall below existing ones.
Imports CommonDialog
Imports Constants
Imports GUI
Imports Infrastructure
Imports Utilities.Utilities

Partial Public Class frmMultiLegMW

    Inherits cmpForm
    Implements IBaseForm

#Region "Global Variables"
    ''' <summary>
    ''' Sent as the first value of every row that GetValueArray builds, in both the blank and the
    ''' searched-script case.
    ''' </summary>
    Private mCurrentToken As Long
    ''' <summary>
    ''' Parsed layout response: row 2 field 2 is the column count, the rows after it describe
    ''' columns, and later records are grid rows whose field 3 is the token.
    ''' </summary>
    Private mRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Set whenever a column header is clicked; nothing in this class clears it.
    ''' </summary>
    Private blnColumnChanged As Boolean
    ''' <summary>
    ''' Maps each shown column's upper-cased header to its order among the matched layout rows;
    ''' ApplyColumnLayout rebuilds it from zero.
    ''' </summary>
    Private mdictColumnOrder As Hashtable
    ''' <summary>
    ''' When set, OpenSecuritySearch refuses to open and checkForMaxScrips skips the row limit.
    ''' </summary>
    Private mblnValueFromAddArbitrageAction As Boolean
    ''' <summary>
    ''' When set, EnableDisableMenuItems hides all six buy and sell order items.
    ''' </summary>
    Private mblnEnableCallPut As Boolean
    ''' <summary>
    ''' Lowest placeholder token handed out so far. GetMaxSequence lowers it to the smallest
    ''' negative token in the layout, and each blank row decrements it before use, so -5 is followed
    ''' by -6.
    ''' </summary>
    Private mlngLastUsedId As Long
    ''' <summary>
    ''' Above 1, the selected row key holds one "~"-separated key per leg, and
    ''' GridViewSelectionChanged picks one of them by column.
    ''' </summary>
    Private mintCountOfSecurityAddedToMw As Integer
#End Region

#Region "Common Methods"

    ''' <summary>
    ''' Posts one row for leg 0 to the add-tokens URL as parallel lists: the user id pair first,
    ''' then 12 names matched by position to 12 values, then two empty pairs. Returns True only when
    ''' the first response field equals SUCCESS_FLAG; any other reply leaves it False. With
    ''' pblnAddBlankRow set, the row is a placeholder and mlngLastUsedId is decremented.
    ''' </summary>
    Public Function AddBlankRow(Optional ByVal pblnAddBlankRow As Boolean = False) As Boolean
        Try
            Dim blnReturn As Boolean
            Dim i As Integer
            Dim lstNameArray As ArrayList
            Dim lstValueArray As ArrayList
            Dim strServerResponse As String
            Dim mQueue As RecordSplitter.RecordHelper
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strurl As String
            blnReturn = False
            i = 0
            lstNameArray = New ArrayList
            lstValueArray = New ArrayList
            strServerResponse = EMPTY
            'add user id and publish  tuple 
            lstNameArray.Add(Constants.General.USERID_TAG)
            lstValueArray.Add(Userid)
            ' countLeg is fixed at 1, so the loop adds exactly one leg with id 0, giving names
            ' such as COL_TOKEN & "0".
            Dim countLeg As Int16 = 1
            For i = 0 To countLeg - 1
                lstNameArray.AddRange(GetNamesArray(i))
                lstValueArray.AddRange(GetValueArray(i, pblnAddBlankRow))

            Next
            lstNameArray.Add(EMPTY)
            lstValueArray.Add(EMPTY)
            lstNameArray.Add(EMPTY)
            lstValueArray.Add(EMPTY)

            strurl = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS
            ' Values are paired with names only by index, so a column added to GetNamesArray needs
            ' a value at the same index in both branches of GetValueArray.
            strServerResponse = CallC(strurl, lstNameArray.ToArray(GetType(String)), lstValueArray.ToArray(GetType(String)), False, Nothing, False, EMPTY)
            objRecordHelper = New RecordSplitter.RecordHelper(strServerResponse)
            If strServerResponse IsNot Nothing Then
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    AddBlankRow = True
                    ' The grid collection is changed through a dispatcher on the UI thread; when
                    ' no WPF Application object exists, the dispatcher of mainApplication is used
                    ' instead.
                    If System.Windows.Application.Current Is Nothing Then
                        CommonFrontEnd.View.Touchline.MarketWatch.mainApplication.Dispatcher.Invoke(New System.Action(Sub() MainWindow_AddScriptToCustomCollectionForMultilegMW()))
                    Else
                        System.Windows.Application.Current.Dispatcher.Invoke(New System.Action(Sub() MainWindow_AddScriptToCustomCollectionForMultilegMW()))
                    End If
                End If
            Else
                AddBlankRow = False
                Exit Function
            End If
            lstNameArray = Nothing
            lstValueArray = Nothing
            mQueue = Nothing
        Catch ex As Exception
            ' Any failure, including the server call or response parsing, surfaces as a new
            ' exception carrying MsgLoc.ERROR0021, with the original as its inner exception.
            Throw New Exception(MsgLoc.ERROR0021, ex)
        End Try
    End Function

    ''' <summary>
    ''' Opens the scrip search for the configured exchange's equity market unless arbitrage values
    ''' are shown or the grid is full. A limit of 0 means no limit; with a limit of 50 and 50 rows,
    ''' MESSAGE0019 is shown followed by 50.
    ''' </summary>
    Public Sub OpenSecuritySearch()
        If mblnValueFromAddArbitrageAction = True Then
            MyMessage.Show(MsgLoc.MESSAGE0022, BOLT_APPLICATION, MyBase.MyText, CustomDialogIcons.Information)
            Exit Sub
        End If
        If GLOBAL_MAX_SCRIPS <> 0 Then
            If mainWindow.objMKtWatchVM.dataGrid.Items.Count >= GLOBAL_MAX_SCRIPS Then
                MyMessage.Show(MsgLoc.MESSAGE0019 & GLOBAL_MAX_SCRIPS, BOLT_APPLICATION, Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
        ScriptSearch(CInt(objUserConfiguration.GetExchangeId(EXCHANGE_VALUE)), CInt(Constants.General.MKT_EQUITY_VALUE))
    End Sub

    ''' <summary>
    ''' Builds the 12 column names for one leg by appending the leg id to each column constant;
    ''' positions 0 to 11 are the ones both branches of GetValueArray fill.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lstName As ArrayList
        lstName = New ArrayList
        lstName.Insert(0, MarketwatchConstants.COL_ROWNO & pintLegId)
        lstName.Insert(1, MarketwatchConstants.COL_MARKETID & pintLegId)
        lstName.Insert(2, MarketwatchConstants.COL_EXCHANGEID & pintLegId)
        lstName.Insert(3, MarketwatchConstants.COL_TOKEN & pintLegId)
        lstName.Insert(4, MarketwatchConstants.COL_SYMBOL & pintLegId)
        lstName.Insert(5, MarketwatchConstants.COL_SERIES & pintLegId)
        lstName.Insert(6, MarketwatchConstants.COL_INSTRUMENTNAME & pintLegId)
        lstName.Insert(7, MarketwatchConstants.COL_EXPIRYDATE & pintLegId)
        lstName.Insert(8, MarketwatchConstants.COL_STRIKEPRICE & pintLegId)
        lstName.Insert(9, MarketwatchConstants.COL_OPTIONTYPE & pintLegId)
        lstName.Insert(10, MarketwatchConstants.COL_TIMEQUEUESEQUENCE & pintLegId)
        lstName.Insert(11, MarketwatchConstants.COL_LEGID & pintLegId)
        Return lstName
    End Function

    ''' <summary>
    ''' Returns 12 values in the order of GetNamesArray. A blank row is all EMPTY except the row
    ''' value mCurrentToken, the generic market and exchange, a new negative token and the leg id.
    ''' Otherwise every value comes from mobjSearchedScript, which a search must already have set.
    ''' </summary>
    Public Function GetValueArray(ByVal pintLegId As Integer, Optional ByVal pblnAddBlankRow As Boolean = False, Optional ByVal pstrRowNo As String = Nothing) As ArrayList
        Dim lstValues As ArrayList
        lstValues = New ArrayList
        If pblnAddBlankRow Then
            For intVal As Integer = 0 To 11
                lstValues.Insert(intVal, EMPTY)
            Next
            lstValues(0) = mCurrentToken.ToString()
            lstValues(1) = GENERIC_COLUMN.ToString()
            lstValues(2) = GENERIC_COLUMN.ToString()
            lstValues(11) = pintLegId.ToString()
            ' Decremented before use, so the placeholder sits below every negative token already
            ' known; each blank call uses up one id, for example -5 becomes -6.
            mlngLastUsedId -= 1
            lstValues(3) = mlngLastUsedId.ToString()
        Else
            lstValues.Insert(0, mCurrentToken.ToString())
            lstValues.Insert(1, mobjSearchedScript.MarketId.ToString())
            lstValues.Insert(2, mobjSearchedScript.ExchangeId.ToString())
            lstValues.Insert(3, mobjSearchedScript.Id.ToString()) 'token
            lstValues.Insert(4, mobjSearchedScript.Symbol.ToString())
            ' Equity and EGR scripts are cast to SecurityBase and carry only a series. Every other
            ' market is cast to ContractBase and fills instrument, expiry, strike and option type,
            ' leaving the series empty.
            If mobjSearchedScript.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse mobjSearchedScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                'objequitybase for equity script
                Dim objequitybase = CType(mobjSearchedScript, Utilities.SecurityBase)
                If objequitybase.Series IsNot Nothing Then
                    lstValues.Insert(5, objequitybase.Series.ToString)
                Else
                    lstValues.Insert(5, EMPTY)
                End If
                lstValues.Insert(6, EMPTY)
                lstValues.Insert(7, EMPTY)
                lstValues.Insert(8, EMPTY)
                lstValues.Insert(9, EMPTY)
            Else
                'objcontractbase for contract script and future script 
                Dim objcontractbase = CType(mobjSearchedScript, Utilities.ContractBase)
                lstValues.Insert(5, EMPTY)
                lstValues.Insert(6, objcontractbase.InstrumentName.ToString()) 'instrument name
                lstValues.Insert(7, objcontractbase.ExpiryDate.ToString()) 'Expiry 
                ' The strike is passed through GetActualStrikePrice with the contract's market id
                ' rather than sent as stored.
                lstValues.Insert(8, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(objcontractbase.StrikePrice.ToString(), objcontractbase.MarketId))
                lstValues.Insert(9, objcontractbase.OptionType.ToString()) 'option cp
            End If

            ' Without an explicit row number, the current grid count is used, which is the
            ' position the new row will take; 7 existing rows give "7".
            If pstrRowNo Is Nothing Then
                lstValues.Insert(10, mainWindow.objMKtWatchVM.dataGrid.Items.Count.ToString())
            Else
                lstValues.Insert(10, pstrRowNo)
            End If
            lstValues.Insert(11, pintLegId.ToString())
        End If
        Return lstValues
    End Function

    ''' <summary>
    ''' Keys split on PREFIX_ADJUSTED into token, exchange id and market id at indexes 0, 1 and 2;
    ''' this returns part 1. A key with fewer parts raises an index exception to the caller.
    ''' </summary>
    Public Shared Function GetExchangeIdFromSelectedLegKey(pstrKey As String) As String
        Dim arrstrKey() As String
        Dim strToken As String = EMPTY
        arrstrKey = pstrKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)
        If arrstrKey(1) <> EMPTY Then
            strToken = arrstrKey(1)
        End If
        Return strToken
    End Function

    ''' <summary>
    ''' Same split as the other key getters; returns part 2, the market id.
    ''' </summary>
    Public Shared Function GetMarketIdFromSelectedLegKey(pstrKey As String) As String
        Dim arrstrKey() As String
        Dim strToken As String = EMPTY
        arrstrKey = pstrKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)
        If arrstrKey(2) <> EMPTY Then
            strToken = arrstrKey(2)
        End If
        Return strToken
    End Function

    ''' <summary>
    ''' Same split as the other key getters; returns part 0, the token.
    ''' </summary>
    Public Shared Function GetTokenFromSelectedLegKey(pstrKey As String) As String
        Dim arrstrKey() As String
        Dim strToken As String = EMPTY
        arrstrKey = pstrKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)
        If arrstrKey(0) <> EMPTY Then
            strToken = arrstrKey(0)
        End If
        Return strToken
    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Scans the grid records in mRecordHelper for the lowest negative token and lowers
    ''' mlngLastUsedId to it. Positive tokens and zero are ignored, and the field is never raised.
    ''' </summary>
    Private Sub GetMaxSequence()
        Try
            Dim lng_LastUsedId As Long
            Dim count As Int32
            'first row in grid has type name
            'second row in grid has column name
            'third row in grid has tags
            'forth and fifth are for user id
            'count is the no of column and we need RowNo column
            count = Convert.ToInt32(mRecordHelper.getField(2, 2)) + 4
            ' The record just after the column rows, at index columns + 3, holds in field 2 a
            ' number of further records to skip. With 10 columns and a 2 there, the scan starts at
            ' 2 + 14 + 1 = 17.
            Dim startrecord As Integer = Convert.ToInt32(mRecordHelper.getField(Convert.ToInt32(mRecordHelper.getField(2, 2)) + 3, 2)) + count + 1

            For intTokenCount As Integer = startrecord To mRecordHelper.records.Length - 1
                ' Field 3 is converted implicitly to Long; a non-numeric value throws, is only
                ' logged, and leaves mlngLastUsedId at whatever it reached.
                lng_LastUsedId = mRecordHelper.records(intTokenCount)(3)
                If lng_LastUsedId > 0 Then
                    'do not check values more than zero
                    Continue For
                ElseIf lng_LastUsedId < 0 Then
                    'select the lowest negative value
                    If lng_LastUsedId < mlngLastUsedId Then
                        mlngLastUsedId = lng_LastUsedId
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in frmMultiLegMW : GetMaxSequence() " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Controls.DataGridColumnEventArgs)
        blnColumnChanged = True
    End Sub

    ''' <summary>
    ''' For window message &amp;H100, the MDI form's key-mapped handler runs with no key arguments,
    ''' and the message then still goes to base processing.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim MDIObj As frmMDI
        Select Case m.Msg
            Case &H100
                MDIObj = My.Forms.frmMDI
                MDIObj.CallKeyMappedFunction(Nothing)
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' True for letters A to Z and for keys whose code is a digit character (top-row 0 to 9, codes
    ''' 48 to 57). A key that Chr maps to "?" is rejected first.
    ''' </summary>
    Private Shared Function CheckIfAlphaNumeric(ByVal e As KeyEventArgs) As Boolean

        If Chr(e.KeyCode) = "?" Then
            Return False
        End If

        If e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z OrElse IsNumeric(Chr(e.KeyCode)) Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Function GetKeywordIndex(ByVal searchedKeyword As String) As Boolean

        Dim intIndex As Integer = objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex
        Dim intSelectedRowIndex As Integer = mainWindow.objMKtWatchVM.GetIndexForColumn(CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SearchColumn, searchedKeyword, intIndex)
        Return True

    End Function

    ''' <summary>
    ''' Converts WPF key arguments to Windows Forms ones, then runs the Ctrl shortcuts, command
    ''' buttons, type-to-search, Escape, Tab, F4 and Delete, Insert, and arrow navigation in that
    ''' order. Several blocks can act on one key: Ctrl+F reaches both the MDI key map and
    ''' EnableDisableCommandButtons.
    ''' </summary>
    Private Sub dataGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs)
        Dim eTemp As System.Windows.Forms.KeyEventArgs = ConvKeyEventArgs(e)
        ' WPF reports F10 in SystemKey rather than Key, so it is rebuilt as plain Keys.F10 with no
        ' modifiers.
        If e.SystemKey = System.Windows.Input.Key.F10 Then
            eTemp = New System.Windows.Forms.KeyEventArgs(Keys.F10)
        End If
        ' Every Ctrl letter combination except C, V, Z, W, L and G is handed to the MDI key map.
        If eTemp.Control = True AndAlso (eTemp.KeyCode >= Keys.A AndAlso eTemp.KeyCode <= Keys.Z) Then
            If eTemp.KeyCode = Keys.A OrElse (eTemp.KeyCode <> Keys.C AndAlso eTemp.KeyCode <> Keys.V AndAlso eTemp.KeyCode <> Keys.Z) Then
                If eTemp.KeyCode = Keys.W OrElse eTemp.KeyCode = Keys.L Then
                    'do not perform any action
                ElseIf eTemp.KeyCode = Keys.G Then
                    'Do nothing
                Else
                    My.Forms.frmMDI.CallKeyMappedFunction(eTemp)
                End If
            End If
        End If

        ' Every Ctrl combination except cut, copy and paste updates the command buttons, including
        ' Ctrl+W, L and G, which the key map skips.
        If eTemp.Control = True AndAlso (eTemp.KeyCode <> Keys.X AndAlso eTemp.KeyCode <> Keys.V AndAlso eTemp.KeyCode <> Keys.C) Then
            EnableDisableCommandButtons(eTemp)
        End If

        If CheckIfAlphaNumeric(eTemp) Then

            ' Only unmodified letters and digits start the scrip search, and the key is marked
            ' handled so the grid does not act on it as well.
            If eTemp.Shift = False AndAlso eTemp.Alt = False AndAlso eTemp.Control = False Then

                Dim searchedKeyword As String = Chr(eTemp.KeyValue)
                mainWindow.objMKtWatchVM.DataGrid_SearchScrip(e)
                e.Handled = True
            End If
        End If
        If eTemp.KeyCode = Keys.Escape Then
            FillRowCount(False)
        End If

        ' Tab leaves the event unhandled, so the grid still moves focus after ProcessTabKey.
        If eTemp.KeyCode = Keys.Tab And eTemp.Control = False Then
            ProcessTabKey(True)
            e.Handled = False
        ElseIf eTemp.KeyCode = Keys.F4 And eTemp.Alt = False And eTemp.Shift = False Then
            If Not checkForMaxScrips() Then
                If objFrmMultiLegMW IsNot Nothing Then
                    CallMultiLegScreenMW(CType(objFrmMultiLegMW.NoOfLegs, Short), objFrmMultiLegMW.mExchangeList, objFrmMultiLegMW.mMarketList, objFrmMultiLegMW.mNameList, objFrmMultiLegMW.MarketWatchId, Me, Constants.General.MKT_EQUITY, True)
                End If
            End If
            e.Handled = True
        ElseIf eTemp.KeyCode = Keys.Delete Then
            dataGridDeleteAction()
        End If
        ' A separate If, so Insert adds a placeholder row through AddBlankRow(True) whatever the
        ' branches above did.
        If eTemp.KeyCode = Keys.Insert Then
            AddBlankRow(True)
        End If

        ' Arrows are handled here instead of by the grid. Down stops at the last row and Up at row
        ' 0, the new selection is scrolled into view, and Left and Right are swallowed.
        If e.Key = System.Windows.Input.Key.Down Then
            If mainWindow.objMKtWatchVM.dataGrid.Items.Count - 1 > mainWindow.objMKtWatchVM.dataGrid.SelectedIndex Then
                mainWindow.objMKtWatchVM.dataGrid.SelectedIndex += 1
                mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(mainWindow.objMKtWatchVM.dataGrid.SelectedItem)
                e.Handled = True
            Else
                e.Handled = True
            End If
        ElseIf e.Key = System.Windows.Input.Key.Up Then
            If mainWindow.objMKtWatchVM.dataGrid.SelectedIndex = 0 Then
                e.Handled = True
            Else
                If mainWindow.objMKtWatchVM.dataGrid.SelectedIndex > 0 Then
                    mainWindow.objMKtWatchVM.dataGrid.SelectedIndex -= 1
                End If
                If mainWindow.objMKtWatchVM.dataGrid.SelectedItem IsNot Nothing Then 'To solve null error

                    mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(mainWindow.objMKtWatchVM.dataGrid.SelectedItem)
                End If
                e.Handled = True
            End If
        Else
            If eTemp.KeyData = Keys.Left Or eTemp.KeyData = Keys.Right Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides every column, then walks layout rows 3 to count + 2 (10 columns gives rows 3 to 12).
    ''' It shows the column whose header matches field 4 case-insensitively where field 5 is empty,
    ''' taking its width from field 6 and its display index from field 3. Columns not listed stay
    ''' hidden.
    ''' </summary>
    Private Sub ApplyColumnLayout()
        Dim intColumnIndex As Integer
        Try
            intColumnIndex = 0
            mdictColumnOrder.Clear()
            For Each objColumn As System.Windows.Controls.DataGridColumn In mainWindow.dataGridViewInVM.Columns
                objColumn.Visibility = System.Windows.Visibility.Hidden
            Next
            For intRow As Integer = 3 To CInt(mRecordHelper.getField(2, 2)) + 2
                For Each objColumn As System.Windows.Controls.DataGridColumn In mainWindow.dataGridViewInVM.Columns
                    If objColumn.Header.ToString().ToUpper() = mRecordHelper.getField(intRow, 4).ToUpper() AndAlso mRecordHelper.getField(intRow, 5) = EMPTY Then
                        objColumn.Width = CDbl(mRecordHelper.getField(intRow, 6))
                        objColumn.DisplayIndex = CInt(mRecordHelper.getField(intRow, 3))
                        objColumn.Visibility = System.Windows.Visibility.Visible
                        ' The order index counts only matched rows, so it can differ from field 3.
                        ' A name repeated in the layout makes Add throw, which ends the layout
                        ' early and is only logged.
                        mdictColumnOrder.Add(mRecordHelper.getField(intRow, 4).ToUpper(), intColumnIndex)
                        intColumnIndex += 1
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in multileg MW : ApplyColumnLayout() " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the selected row's key into token, exchange id and market id, looks the script up in
    ''' the security master, and stores its display fields for the context menu.
    ''' </summary>
    Private Sub GridViewSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            blnMultiLegSearchPreviousKeyPressed = False
            Dim strKey As String
            Dim strToken As String
            Dim strExchangeId As String
            Dim strExchange As String
            Dim objScriptInfoEquity As Utilities.SecurityBase
            Dim objScriptInfoZalvitroEgr As Utilities.BSEEGR
            Dim objContractBase As Utilities.ContractBase
            strKey = getCurrentKeys()(0)
            ' With several legs, the key is "~"-joined per leg, and the leg is chosen by the last
            ' character of the current column's SortMemberPath: "Symbol1" picks sp(1). With no
            ' current column, leg 0 is used, and a non-digit last character throws and is logged.
            If mintCountOfSecurityAddedToMw > 1 Then
                Dim sp() As String = strKey.Split("~"c)
                If CType(sender, System.Windows.Controls.DataGrid).CurrentCell.Column IsNot Nothing Then
                    Dim kstr As String = CType(sender, System.Windows.Controls.DataGrid).CurrentCell.Column.SortMemberPath.ToString
                    Dim i As Integer = Convert.ToDecimal(kstr(kstr.Length - 1).ToString)
                    strKey = sp(i)
                Else
                    strKey = sp(0)
                End If
            End If

            If Not strKey Is Nothing AndAlso strKey.Trim.Length > 0 Then
                strExchangeId = strKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)(1)
                strExchange = strKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)(2)
                strToken = strKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)(0)

                ' objMarketWatchId keeps its previous value when the key is empty, and that value
                ' still chooses the menu branch at the end.
                objMarketWatchId = CInt(strExchange)
                ' Equity rows store the reordered display key, token and exchange name, and take
                ' symbol and series from the script, or EMPTY when the lookup finds nothing.
                If objMarketWatchId = Constants.General.MKT_EQUITY_VALUE Then
                    mstrDisplayKey = ConvertKeyFormat(strKey)
                    mlngToken = strToken
                    mstrExchange = objUserConfiguration.GetExchangeString(strExchangeId)
                    objScriptInfoEquity = CType(ObjectSecurityMaster.GetScript(Integer.Parse(strExchangeId), mlngToken, objMarketWatchId), Utilities.SecurityBase)
                    If objScriptInfoEquity IsNot Nothing Then
                        mstrInstrumentType = objScriptInfoEquity.Symbol
                        mstrSeries = objScriptInfoEquity.Series
                    Else
                        mstrInstrumentType = EMPTY
                        mstrSeries = EMPTY
                    End If
                Else
                    mlngContractToken = strToken
                    mstrContractExchange = objUserConfiguration.GetExchangeString(strExchangeId)

                    ' Non-equity lookups choose the market by token value: above 50000000 up to
                    ' 70000000 uses MKT_FNO_FUTURE, above 70000000 uses MKT_FNO_OPTION, otherwise
                    ' BSEEGR or the key's own market. A token of 60000000 is looked up as a
                    ' future.
                    If CType(strToken, Double) > 50000000 AndAlso CType(strToken, Double) <= 70000000 Then
                        objContractBase = CType(ObjectSecurityMaster.GetScript(Integer.Parse(strExchangeId), mlngContractToken, CInt(Constants.General.MKT_FNO_FUTURE)), Utilities.ContractBase)
                    ElseIf CType(strToken, Double) > 70000000 Then
                        objContractBase = CType(ObjectSecurityMaster.GetScript(Integer.Parse(strExchangeId), mlngContractToken, CInt(Constants.General.MKT_FNO_OPTION)), Utilities.ContractBase)
                    ElseIf objMarketWatchId = IndicesTYpe.BSEEGR Then
                        objScriptInfoZalvitroEgr = CType(ObjectSecurityMaster.GetScript(Integer.Parse(strExchangeId), mlngContractToken, objMarketWatchId), Utilities.BSEEGR)
                    Else
                        objContractBase = CType(ObjectSecurityMaster.GetScript(Integer.Parse(strExchangeId), mlngContractToken, objMarketWatchId), Utilities.ContractBase)
                    End If

                    ' Future stock instruments clear strike and option type; when no script is
                    ' found, every contract field is cleared.
                    If objContractBase IsNot Nothing Then
                        mstrInstrumentname = objContractBase.InstrumentName
                        mstrContractInstrumentType = objContractBase.Symbol
                        mstrExpiry = objContractBase.DisplayExpiryDate
                        mstrStrike = CStr(objContractBase.StrikePrice)
                        If mstrInstrumentname = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                            mstrStrike = EMPTY
                            mstrOptionType = EMPTY
                        Else
                            mstrOptionType = objContractBase.OptionType
                        End If
                    ElseIf objScriptInfoZalvitroEgr IsNot Nothing Then
                        mstrInstrumentname = objScriptInfoZalvitroEgr.Name
                        mstrContractInstrumentType = objScriptInfoZalvitroEgr.Symbol
                        If mstrInstrumentname = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                            mstrStrike = EMPTY
                            mstrOptionType = EMPTY
                        End If
                    Else
                        mstrInstrumentname = EMPTY
                        mstrContractInstrumentType = EMPTY
                        mstrExpiry = EMPTY
                        mstrStrike = EMPTY
                        mstrStrike = EMPTY
                        mstrOptionType = EMPTY
                    End If
                End If
            Else
                mstrInstrumentType = EMPTY
                mstrSeries = EMPTY
                mstrDisplayKey = EMPTY
                mstrInstrumentname = EMPTY
                mstrContractInstrumentType = EMPTY
                mstrExpiry = EMPTY
                mstrStrike = EMPTY
                mstrStrike = EMPTY
                mstrOptionType = EMPTY
            End If

            ' Market 1 passes the equity symbol and exchange; any other market passes the contract
            ' ones.
            If objMarketWatchId = 1 Then
                EnableDisableMenuItems(mstrInstrumentType, mstrExchange)
            Else
                EnableDisableMenuItems(mstrContractInstrumentType, mstrContractExchange)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in multileg MW : GridViewSelectionChanged() Event " + ex.StackTrace & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With mblnEnableCallPut set, all order items are hidden. Otherwise Sell is shown, and Buy
    ''' only for a valid exchange. The watch, best bid and offer, call, put and sell items are then
    ''' shown with the instrument type appended, and the row-count label is refreshed.
    ''' </summary>
    Private Sub EnableDisableMenuItems(ByVal pstrInstrumentType As String, ByVal pstrExchange As String)
        Try
            If mblnEnableCallPut = True Then
                mnuItemSellOrder().Visible = False
                mnuItemBuyOrder().Visible = False
                mnuItemSellCallOrder().Visible = False
                mnuItemBuyCallOrder().Visible = False
                mnuItemSellPutOrder().Visible = False
                mnuItemBuyPutOrder().Visible = False
            Else
                mnuItemSellOrder().Visible = True
                If objUserConfiguration.IsValidExchange(Constants.General.EX_USE_VALUE) Then
                    mnuItemBuyOrder().Visible = True
                Else
                    mnuItemBuyOrder().Visible = False
                End If
            End If
            mnuItemAddToWatch().Visible = True
            mnuItemBestBid().Visible = True
            mnuItemBestOffer().Visible = True
            mnuItemSellCall().Visible = True
            mnuItemBuyCall().Visible = True
            mnuItemSellPut().Visible = True
            mnuItemBuyPut().Visible = True
            mnuItemSell().Visible = True

            mnuItemSellCall().Text = SELL_CALL & pstrInstrumentType
            mnuItemAddToWatch().Text = ADD_TO_WATCH_STRING & pstrInstrumentType
            mnuItemBestBid().Text = BEST_BID_STRING & pstrInstrumentType
            mnuItemBestOffer().Text = BEST_OFFER_STRING & pstrInstrumentType
            mnuItemBuyCall().Text = BUY_CALL & pstrInstrumentType
            mnuItemSellPut().Text = SELL_PUT & pstrInstrumentType
            mnuItemBuyPut().Text = BUY_PUT & pstrInstrumentType
            mnuItemSell().Text = SELL_STRING & pstrInstrumentType
            mnurowscount().Text = MNU_ROWSCOUNT & mainWindow.objMKtWatchVM.dataGrid.Items.Count
            ' With no selected key, every instrument-specific item is hidden and the method
            ' returns before the exchange checks and the bulk export item.
            If getCurrentKeys()(0) Is Nothing Then
                mnuChartMenu().Visible = False
                mnuSymbolInfo().Visible = False
                mnuItemAddToWatch().Visible = False
                mnuItemBestBid().Visible = False
                mnuItemBestOffer().Visible = False
                mnuItemSellCall().Visible = False
                mnuItemBuyCall().Visible = False
                mnuItemSellPut().Visible = False
                mnuItemBuyPut().Visible = False
                mnuItemSell().Visible = False
                Exit Sub
            End If

            ' The exchange is matched by substring and the first match wins, so FEQ_IDX_CUR is
            ' tested before EQUITY_TEXT, STOCK_FUTURE and CONTRACT_TEXT; only that first case
            ' shows symbol info. An exchange matching none of them hides all these items.
            If pstrExchange.Contains(FEQ_IDX_CUR) Then
                mnuChartMenu().Text = MNU_CHARTMENU_TEXT & pstrInstrumentType
                mnuChartMenu().Visible = True
                mnuSymbolInfo().Visible = True
                mnuSymbolInfo().Text = FEQ_CONTRACT_TEXT & pstrInstrumentType & SYMBOL_INFO_SUFFIX
            ElseIf pstrExchange.Contains(EQUITY_TEXT) Then
                mnuChartMenu().Text = MNU_CHARTMENU_TEXT & pstrInstrumentType
                mnuChartMenu().Visible = True
                mnuSymbolInfo().Visible = False
            ElseIf pstrExchange.Contains(STOCK_FUTURE) Then
                mnuChartMenu().Text = MNU_CHARTMENU_TEXT & pstrInstrumentType
                mnuSymbolInfo().Visible = False
            ElseIf pstrExchange.Contains(CONTRACT_TEXT) Then
                mnuChartMenu().Text = MNU_CHARTMENU_TEXT & pstrInstrumentType
                mnuSymbolInfo().Visible = False
            Else
                mnuChartMenu().Visible = False
                mnuSymbolInfo().Visible = False
                mnuItemAddToWatch().Visible = False
                mnuItemBestBid().Visible = False
                mnuItemBestOffer().Visible = False
                mnuItemSellCall().Visible = False
                mnuItemBuy().Visible = False
                mnuItemBuyCall().Visible = False
                mnuItemSellPut().Visible = False
                mnuItemBuyPut().Visible = False
                mnuItemSell().Visible = False
            End If

            ' Export to bulk order is offered only while the bulk upload form stored under
            ' MDI_BULK_OrdER in hstMainMDI exists and is visible.
            Dim objUploadBulkOrders As frmUploadBulkOrders = Nothing
            If hstMainMDI IsNot Nothing Then
                If hstMainMDI.Count > 0 Then
                    objUploadBulkOrders = CType(hstMainMDI(MDI_BULK_OrdER), frmUploadBulkOrders)
                End If
            End If

            If (objUploadBulkOrders IsNot Nothing) AndAlso (objUploadBulkOrders.Visible = True) Then
                mnuItemExportBulkOrder().Visible = True
            Else
                mnuItemExportBulkOrder().Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in multileg MW : EnableDisableMenuItems() " & ex.StackTrace & ex.Message)
        End Try
    End Sub

    Private Sub mnuItemExportBulkOrder_Click(sender As Object, e As EventArgs)
        MyMDIForm.OpenUploadBulkOrders(Nothing)
    End Sub


    ''' <summary>
    ''' Splits the key as the key getters do and rebuilds it with part 2 first, then the token, then
    ''' part 1.
    ''' </summary>
    Public Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim strToken As String = EMPTY
        Dim strMarket As String = EMPTY
        Dim strExchange As String = EMPTY
        Dim strDisplayKey As String = EMPTY
        Dim keySplit() As String = pstrKey.Split(Constants.MarketwatchConstants.PREFIX_ADJUSTED)
        If Not keySplit Is Nothing AndAlso keySplit.Length > 0 Then
            strToken = keySplit(0)
            strMarket = keySplit(1)
            strExchange = keySplit(2)
            strDisplayKey = EMPTY & strExchange & EMPTY & strToken & EMPTY & strMarket
        End If
        Return strDisplayKey
    End Function

    ''' <summary>
    ''' Position cursor as per current market watch selected script
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetSelectedScriptRow()
        ' For each leg of the bulk order script control, the key MarketWatchId, PREFIX_ADJUSTED
        ' and leg index gives its token, exchange and market, and the matching grid row is
        ' selected, so the last leg found wins. Skipped while blnValueFromCashFund is set.
        Dim intSelectedIndex As Integer
        If Not blnValueFromCashFund AndAlso objFrmBulkOrders IsNot Nothing Then
            For intBookCount As Integer = 0 To objFrmBulkOrders.getctlScript.NumberOfLegs - 1
                Dim strKey As String = MarketWatchId.ToString & MarketwatchConstants.PREFIX_ADJUSTED & intBookCount.ToString
                intSelectedIndex = objFrmMultiLegMW.mainWindow.objMKtWatchVM.GetIndex(objFrmBulkOrders.getctlScript.GetToken(strKey), objUserConfiguration.GetExchangeId(objFrmBulkOrders.getctlScript.GetExchange(strKey)), objUserConfiguration.GetMarketId(objFrmBulkOrders.getctlScript.GetMarket(strKey)))
                If intSelectedIndex >= 0 Then
                    objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex = intSelectedIndex
                End If
            Next
        End If

        ' The script control is refreshed through SetData only while the bulk order form is below
        ' its own row limit.
        If objFrmBulkOrders IsNot Nothing AndAlso Not objFrmBulkOrders.checkForMaxScrips() Then
            objFrmBulkOrders.getctlScript.SetData()
        End If

        ' Scrolls only when a row is selected, because SelectedIndex -1 would be an invalid index
        ' into Items.
        If objFrmMultiLegMW.mainWindow IsNot Nothing AndAlso objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex <> -1 Then
            objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.Items(objFrmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex))
        End If
    End Sub



    ''' <summary>
    ''' Returns True, after showing MESSAGE0019 with the limit, when the grid holds at least
    ''' GLOBAL_MAX_SCRIPS rows. Returns False when the limit is 0 or when arbitrage values are
    ''' shown.
    ''' </summary>
    Public Function checkForMaxScrips() As Boolean
        checkForMaxScrips = False
        If mblnValueFromAddArbitrageAction Then
            Return False
        End If
        If GLOBAL_MAX_SCRIPS <> 0 Then
            If mainWindow IsNot Nothing AndAlso mainWindow.dataGridViewInVM.Items.Count >= GLOBAL_MAX_SCRIPS Then
                MyMessage.Show(MsgLoc.MESSAGE0019 & GLOBAL_MAX_SCRIPS, BOLT_APPLICATION, Text, CustomDialogIcons.Information)
                Return True
            End If
        End If
    End Function


#End Region

End Class
