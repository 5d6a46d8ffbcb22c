' Lists a user's unsent orders and cancels the checked ones or all of them. verifyAccount picks
' the data source. When IsOwnAccount returns False for the selected account, it posts the search
' fields to the unsent-order list URL and FillDataGrid fills ctlInheritedList from the reply.
' Otherwise it builds a filter with GetWhereClauseForZALRORO and runs it through a ScreenSQL that
' is created once, against the per-user transaction database. The delete handlers mark their
' button's Tag before calling GetIdFromGrid, which reads that Tag to choose checked rows or all
' rows and then clears it. While a request runs, EnableButtons(False) disables Delete, Delete All
' and Find, and IsUpdateInProgress reads that same state so Activated does not start a second
' load.
Imports System.Text
Imports RecordSplitter.RecordHelper
Imports HTTPRequestHelper.HTTPHelper
Imports CommonDialog
Imports LocalDb
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports ZALRORO.Order
Imports Constants
Imports Constants.StockConstants
Imports Infrastructure
Imports AppGlobals

Public Class frmCancelUnsentOrders
    Inherits GUI.cmpForm

#Region ""

    ''' <summary>
    ''' Each member is an index into arrParameters and arrValues, so FetchUnsentOrders writes a
    ''' parameter name and its value at the same position. Group is index 11.
    ''' </summary>
    Enum ListOrderParameters
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentName
        OptionType
        UserIds
        Account
        Day
        BuySell
        Group
        SIZE
    End Enum

    Enum FetchParameter
        Id
        Cancellation_Transcode
        Destination
        SIZE
    End Enum
#End Region

    ''' <summary>
    ''' Both arrays have upper bound 14, giving 15 slots. FetchUnsentOrders fills only indexes 0 to
    ''' 11, and the rest stay Nothing. The whole arrays are passed to ServerConnection.
    ''' </summary>
    Private arrParameters() As String = New String(14) {}
    Private arrValues() As String = New String(14) {}
    ''' <summary>
    ''' Created on the first local lookup in verifyAccount and kept for the life of the form, so its
    ''' connection handler is attached only once.
    ''' </summary>
    Private objScreenSQL As ScreenSQL

    Private Sub ChangeButtonsText()
        ' With both tags cleared, GetIdFromGrid matches neither branch and returns NULL_STRING
        ' until a delete handler sets a tag again.
        btnDelete.Tag = StockConstants.NULL_STRING
        btnDeleteAll.Tag = StockConstants.NULL_STRING
    End Sub

    Private Sub CancelUnsentOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Enter in the search panel runs the Find button and so verifyAccount.
        Me.AcceptButton = cmdFind

        ' set the screen id for cancel order
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ORDER
        DockManager(Me, pnlSearch, "", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Find does no work of its own; the account check decides whether the list comes from the
        ' server or from the local store.
        verifyAccount()
    End Sub

    Private Sub verifyAccount()
        Dim userAccount As String = ctlSearchControl.SelectedAccount
        ' The negated test sends every other account to the server fetch, which finishes in
        ' FillDataGrid. Only the account that passes IsOwnAccount continues to the local query
        ' below.
        If Not IsOwnAccount(objLoginDetails.UserId, userAccount) Then
            FetchUnsentOrders()
            Exit Sub
        End If

        Dim errMsg As String = NULL_STRING
        Try
            ' Creating the ScreenSQL and attaching the handler inside this test keeps later calls
            ' from adding GetDatabaseConnection handlers a second time.
            If (objScreenSQL Is Nothing) Then
                objScreenSQL = New ScreenSQL(objLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_ORDER), ZALROROScreenConnection, ZALROROScreenCommand)
                AddHandler objScreenSQL.GetDatabaseConnection, AddressOf ScreenSQL_GetDatabaseConnection
            End If
            ' GetWhereClauseForZALRORO can throw, for example when the order table cannot be
            ' opened. The Catch below then logs the exception, and errMsg is still NULL_STRING in
            ' the dialog.
            objScreenSQL.ProcessHeaderData(GetWhereClauseForZALRORO(), Nothing)
            errMsg = objScreenSQL.FullData
            ' The list is cleared before SetMessage so the rows from the previous search do not
            ' stay under the new result.
            ctlInheritedList.Clear()
            ctlInheritedList.SetMessage(errMsg)
        Catch ex As System.Exception
            Logger.WriteLog("frmCancelUnsentOrders verifyAccount method()" & ex.Message)
            MyMessage.Show("Error trying to save record locally! Exception:" & errMsg, objMainForm, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the base local-store filter from the order ids reported by ZALRORO.Order, the
    ''' confirmation transaction codes and the remaining volume. Anything that throws is logged and
    ''' passed on to the caller.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        ' The clause has three parts joined by LOGICAL_AND: the id test against the ids from
        ' ZALRORO.Order, the transaction code test against the four confirmation codes joined by
        ' LOGICAL_OR, and the remaining volume test.
        Dim sbDisplay As New StringBuilder
        Dim objOrder As ZALRORO.Order
        Dim strTransactionCodes As String = Nothing

        Try
            objOrder = New ZALRORO.Order
            ' The order table must be opened on objOrderConnection before GetOrderIdsToBeDisplayed
            ' reads from that same connection.
            ZALRORO.Order.OpenTable(objOrderConnection, objLoginDetails.UserId, Application.StartupPath, False)
            strTransactionCodes = ZALRORO.Order.GetOrderIdsToBeDisplayed(objOrderConnection)
            sbDisplay.Append(StockConstants.BRACKET_OPEN)

            sbDisplay.Append(OrderBean.f_Id)
            ' strTransactionCodes is appended as returned, with no quoting or escaping added here.
            sbDisplay.Append(StockConstants.NEGATION_OPERATOR).Append(strTransactionCodes).Append(StockConstants.BRACKET_CLOSE)
            sbDisplay.Append(StockConstants.LOGICAL_AND)
            sbDisplay.Append(OrderBean.f_TransactionCode)
            sbDisplay.Append(StockConstants.NEGATION_OPERATOR)
            sbDisplay.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
            sbDisplay.Append(StockConstants.LOGICAL_OR)
            sbDisplay.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
            sbDisplay.Append(StockConstants.LOGICAL_OR)
            sbDisplay.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
            sbDisplay.Append(StockConstants.LOGICAL_OR)
            sbDisplay.Append(StockConstants.ORDER_MIRAGE)
            sbDisplay.Append(StockConstants.BRACKET_CLOSE)

            sbDisplay.Append(StockConstants.LOGICAL_AND)
            sbDisplay.Append(OrderBean.f_VolumeRemaining)
            sbDisplay.Append(StockConstants.LESS_THAN_ZERO)
            Return sbDisplay.ToString
        Catch Exp As System.Exception
            Logger.WriteLog("frmCancelUnsentOrders GetOrdersToDisplay method() : " & Exp.Message)
            ' Throw keeps the original exception for the caller after it is logged.
            ' GetWhereClauseForZALRORO passes it on, and verifyAccount's Catch reports it.
            Throw
        End Try
        Return NULL_STRING
    End Function

    ''' <summary>
    ''' Starts from GetOrdersToDisplay and appends one condition per filled search field, each
    ''' prefixed with LOGICAL_AND. Combo fields are skipped when empty or left at CONST_SELECT.
    ''' SelectedGroup is sent in the server path only and is not part of this clause.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO() As String
        Dim sbOrderFilter As New StringBuilder
        Try
            sbOrderFilter.Append(GetOrdersToDisplay())

            If ((ctlSearchControl.SelectedExchangeId <> NULL_STRING) AndAlso (ctlSearchControl.SelectedExchangeId <> CONST_SELECT)) Then
                ' The length test avoids a leading LOGICAL_AND. In practice the base filter from
                ' GetOrdersToDisplay is already in the builder, so the prefix is added.
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Exchange)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                ' Exchange, segment, market and buy/sell ids are appended without quotes, while
                ' the free-text fields below are wrapped in SINGLE_QUOTE.
                sbOrderFilter.Append(ctlSearchControl.SelectedExchangeId)
            End If

            If ((ctlSearchControl.SelectedSegmentId <> NULL_STRING) AndAlso (ctlSearchControl.SelectedSegmentId <> CONST_SELECT)) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Segment)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(ctlSearchControl.SelectedSegmentId)
            End If

            If (ctlSearchControl.SelectedSymbol <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Symbol)
                sbOrderFilter.Append(StockConstants.EQUAL)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                ' The symbol is upper-cased and each quote is doubled before WILDCHAR_QUERY is
                ' appended. For example, ab'c becomes 'AB''C followed by the wildcard and the
                ' closing quote.
                sbOrderFilter.Append(ctlSearchControl.SelectedSymbol.ToUpper.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.WILDCHAR_QUERY)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If ((ctlSearchControl.SelectedMarketId <> NULL_STRING) AndAlso (ctlSearchControl.SelectedMarketId <> CONST_SELECT)) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Market)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(ctlSearchControl.SelectedMarketId)
            End If

            If (ctlSearchControl.SelectedSeries <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Series)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                sbOrderFilter.Append(ctlSearchControl.SelectedSeries.ToUpper.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If (ctlSearchControl.SelectedInstrumentName <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_InstrumentType)
                sbOrderFilter.Append(StockConstants.EQUAL)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                ' The instrument name is handled like the symbol: upper-cased, quotes doubled, and
                ' followed by WILDCHAR_QUERY.
                sbOrderFilter.Append(ctlSearchControl.SelectedInstrumentName.ToUpper.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.WILDCHAR_QUERY)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If (ctlSearchControl.SelectedOptionType <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_OptionType)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                ' Option type, account and day keep their original case; only their quotes are
                ' doubled.
                sbOrderFilter.Append(ctlSearchControl.SelectedOptionType.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If (ctlSearchControl.SelectedAccount <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_USBackOfficeId)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                sbOrderFilter.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If (ctlSearchControl.SelectDay <> NULL_STRING) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_Field3)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
                sbOrderFilter.Append(ctlSearchControl.SelectDay.Replace("'", "''"))
                sbOrderFilter.Append(StockConstants.SINGLE_QUOTE)
            End If

            If ((ctlSearchControl.SelectedBuySell <> NULL_STRING) AndAlso (ctlSearchControl.SelectedBuySell <> CONST_SELECT)) Then
                If (sbOrderFilter.Length > 0) Then sbOrderFilter.Append(StockConstants.LOGICAL_AND)
                sbOrderFilter.Append(OrderBean.f_BuySellIndicator)
                sbOrderFilter.Append(StockConstants.NOT_EQUALS)
                sbOrderFilter.Append(ctlSearchControl.SelectedBuySell)
            End If

            Return sbOrderFilter.ToString
        Catch ex As Exception
            ' Rethrows unchanged, so the caller sees the exception from GetOrdersToDisplay or from
            ' the search control.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Called by ScreenSQL whenever it needs a connection. It hands back the shared
    ''' objTransactionConnection through the ByRef parameter and reopens it first if it is not open.
    ''' </summary>
    Private Sub ScreenSQL_GetDatabaseConnection(ByRef objConnection As SqlClient.SqlConnection, ByVal caller As Integer)
        If Not (objTransactionConnection.State = ConnectionState.Open) Then
            If (objTransactionConnection IsNot Nothing) Then
                objTransactionConnection = Nothing
            End If
            ' OpenUserSpecificDatabase fills objTransactionConnection by reference with the
            ' per-user transaction database, which is then returned below.
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objTransactionConnection, objLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, NULL_STRING)
        End If
        objConnection = objTransactionConnection
    End Sub

    Private Function FetchUnsentOrders() As Boolean
        Try

            ' Each name and value goes to the same ListOrderParameters index, so the two arrays
            ' stay paired.
            arrParameters(ListOrderParameters.Exchange) = SearchConstants.PARAMEXCHANGE
            arrValues(ListOrderParameters.Exchange) = ctlSearchControl.SelectedExchangeId

            arrParameters(ListOrderParameters.Segment) = SearchConstants.PARAMSEGMENT
            arrValues(ListOrderParameters.Segment) = ctlSearchControl.SelectedSegmentId

            arrParameters(ListOrderParameters.Symbol) = SearchConstants.PARAMSYMBOL
            arrValues(ListOrderParameters.Symbol) = ctlSearchControl.SelectedSymbol

            arrParameters(ListOrderParameters.Market) = SearchConstants.PARAMMARKET
            arrValues(ListOrderParameters.Market) = ctlSearchControl.SelectedMarketId

            arrParameters(ListOrderParameters.Series) = SearchConstants.PARAMSERIES
            arrValues(ListOrderParameters.Series) = ctlSearchControl.SelectedSeries

            arrParameters(ListOrderParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            arrValues(ListOrderParameters.InstrumentName) = ctlSearchControl.SelectedInstrumentName

            arrParameters(ListOrderParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            arrValues(ListOrderParameters.OptionType) = ctlSearchControl.SelectedOptionType

            arrParameters(ListOrderParameters.UserIds) = SearchConstants.PARAMUSER
            ' The user id comes from the login details rather than from the search control, so the
            ' server is always asked for the logged-in user.
            arrValues(ListOrderParameters.UserIds) = CStr(objLoginDetails.UserId)

            arrParameters(ListOrderParameters.Account) = SearchConstants.PARAMACCOUNT
            arrValues(ListOrderParameters.Account) = ctlSearchControl.SelectedAccount

            arrParameters(ListOrderParameters.Day) = SearchConstants.PARAMINTRADAY
            arrValues(ListOrderParameters.Day) = ctlSearchControl.SelectDay

            arrParameters(ListOrderParameters.BuySell) = SearchConstants.PARAMBUYSELLINDICATOR
            arrValues(ListOrderParameters.BuySell) = ctlSearchControl.SelectedBuySell

            arrParameters(ListOrderParameters.Group) = SearchConstants.PARAMGROUP
            arrValues(ListOrderParameters.Group) = ctlSearchControl.SelectedGroup

            ' Buttons are disabled and the wait cursor is set before the request. FillDataGrid
            ' restores both when the reply arrives, and the Catch below restores them if the call
            ' throws.
            Me.EnableButtons(False)
            Dim status As New ResponseReturned(AddressOf FillDataGrid)
            Me.Cursor = Cursors.WaitCursor
            ' The reply is handed to FillDataGrid through the ResponseReturned delegate. True only
            ' means the request was issued.
            ServerConnection(OrderConstants.URL_LIST_UNSENT_ORDERS, arrParameters, arrValues, False, status, False, NULL_STRING)
            Return True
        Catch ex As System.Exception
            Logger.WriteLog("frmCancelUnsentOrders objectExecute method : " & ex.Message)
            Me.Cursor = Cursors.Default
            Me.EnableButtons(True)
            Return False
        End Try
    End Function

    Private Sub FillDataGrid(ByVal oFetchedData As String)
        ' SyncLock on the form keeps two replies from filling the list at the same time.
        SyncLock (Me)
            Try
                Dim objRec As New RecordSplitter.RecordHelper(oFetchedData)
                ' Field (0,0) is read as an error count: a value above 0 shows the text in field
                ' (0,1) as an error, and 0 passes the record to the list. A non-numeric field
                ' makes CInt throw, and the exception is logged.
                If (CInt(objRec.getField(0, 0)) > 0) Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRec.getField(0, 1), objMainForm, Me.Text, CustomDialogIcons.Stop)
                Else
                    ctlInheritedList.SetMessage(objRec)
                End If
            Catch ex As System.Exception
                Logger.WriteLog("frmCancelUnsentOrders FillDataGrid method() : " & ex.Message)
            End Try
            ' Placed after the Try so the cursor and buttons are restored whether the reply was
            ' shown, rejected or threw.
            Me.Cursor = Cursors.Default
            Me.EnableButtons(True)
        End SyncLock
    End Sub


    Private Sub cmpButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' These local arrays hide the form-level fields of the same name. Only indexes 0 to 2 are
        ' filled.
        Dim arrParameters(5) As String
        Dim arrValues(5) As String

        Me.Cursor = Cursors.WaitCursor

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("No Records Selected To Cancel!", objMainForm, Me.Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf (ctlInheritedList.CheckedItems(0).SubItems(0).Text = NULL_STRING) Then
            'check wheather Already Sent or Not
            MyMessage.Show("Cannot Cancel already sent order.", objMainForm, Me.Text, CustomDialogIcons.Stop)
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf (MyMessage.Show("Do you really want to cancel the Order(s)?", objMainForm, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes) Then


            ' The tag must be set before GetIdFromGrid, which reads it to choose the checked rows
            ' and then clears it.
            btnDelete.Tag = StockConstants.SINGLE_DELETE.ToUpper
            arrParameters(0) = Orders.OE_ID
            arrValues(0) = GetIdFromGrid()
            arrParameters(1) = Orders.OE_TRANSCODE
            arrValues(1) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)
            arrParameters(2) = Orders.OE_DESTINATION
            arrValues(2) = Orders.DEFAULT_DESTINATION
            Try

                Me.EnableButtons(False)
                ' With no delegate, the reply is used directly as the return value and split
                ' below.
                Dim strResults As String = ServerConnection(Orders.SERVLET_NAME_DELETE_UNSENTORDER, arrParameters, arrValues, False, Nothing, False, NULL_STRING)
                ' The timer fires once, runs verifyAccount to reload the list, and then disables
                ' itself in tmrRefresh_Tick.
                tmrRefresh.Enabled = True

                ' The reply is split on '|'. Part 0 is compared with SUCCESS_FLAG and part 1 holds
                ' the message. A failing reply without '|' makes the read of part 1 throw, and the
                ' Catch shows that exception instead.
                Dim strResponse() As String = strResults.Split("|"c)
                If (strResponse(0) <> General.SUCCESS_FLAG) Then
                    MyMessage.Show(strResponse(1).ToString, objMainForm, Me.Text, CustomDialogIcons.Stop)
                End If


            Catch ex As System.Exception
                Logger.WriteLog("frmCancelUnsentOrders cmpButton1_Click method : " & ex.Message)
                MyMessage.Show("The Order(s) could not be cancelled: " & ex.Message, objMainForm, Me.Text, CustomDialogIcons.Stop)

            End Try
            Me.EnableButtons(True)
            Me.Cursor = Cursors.Default
        End If


    End Sub

    ' Purpose : To enable/disable essential buttons status.
    '           While an update is happening button actions are to be disabled as a precautionary measure
    '           Enable/Disable actions on :
    '               DELETE, DELETE ALL, FIND
    Private Sub EnableButtons(ByVal bEnable As Boolean)
        ' IsUpdateInProgress reads these same three flags, so changing this set must be matched
        ' there.
        btnDelete.Enabled = bEnable
        btnDeleteAll.Enabled = bEnable
        cmdFind.Enabled = bEnable
    End Sub


    ' Purpose : Checks whether the essential buttons are disabled, i.e. an update is in progress.
    '           Returns FALSE if all buttons are enabled
    '           Returns TRUE if any of them is disabled
    Private Function IsUpdateInProgress() As Boolean
        ' Returns False only when Delete, Delete All and Find are all enabled. Any one of them
        ' disabled counts as an update in progress.
        If ((btnDelete.Enabled) AndAlso (btnDeleteAll.Enabled)) Then
            If (cmdFind.Enabled) Then
                Return False
            End If
        End If
        Return True
    End Function

    ' Purpose : Gets the UnsentOrder transactionCode!
    ' Returns : transactioncode's String of unsentorder
    ' Input : 
    '   NONE. 
    Private Function GetIdFromGrid() As String
        ' VB array bounds are upper limits, so each array has one more slot than there are rows.
        ' The extra last slot stays empty, which is why the join loops stop at length minus 2.
        Dim arrIds(ctlInheritedList.CheckedItems.Count) As String
        Dim orderIds(ctlInheritedList.Items.Count) As String
        Dim i As Integer = 0
        Dim li As ListViewItem
        Dim strIds As String = NULL_STRING

        ' The tag set by the calling handler chooses the branch: btnDelete means checked rows,
        ' btnDeleteAll means every row, and neither returns NULL_STRING.
        If btnDelete.Tag = StockConstants.SINGLE_DELETE.ToUpper Then
            ' If delete Single clicked then

            ' If selected item count =0 then selected row & also return
            If ctlInheritedList.CheckedItems.Count = 0 Then
                Return NULL_STRING
            End If
            ' The ID list is filled outside the loop so that all selected records can be deleted!
            ' If selected rows more than one then fetch id and form arrIds string
            For Each li In ctlInheritedList.CheckedItems
                arrIds(i) = CType(li.SubItems(0).Text.Trim, String)
                i += 1
            Next

            ' Fetching the first transaction code from the string array 'arrIds'
            strIds = arrIds(0)

            ' Forming the string of Ids which should be send to the serverconnection to delete
            Dim nLength As Integer = arrIds.GetLength(0) - 2
            For i = 1 To nLength
                strIds = strIds & CANCEL_DELIMETER & arrIds(i)
            Next
            ' Both tags are cleared so that a later call without a new click does not reuse this
            ' selection.
            btnDelete.Tag = NULL_STRING
            btnDeleteAll.Tag = NULL_STRING
            Return strIds
        ElseIf btnDeleteAll.Tag = StockConstants.SINGLE_DELETE.ToUpper Then
            ' If Delete All Cliked then

            For Each li In ctlInheritedList.Items
                ' copy the ids
                orderIds(i) = CType(li.SubItems(0).Text.Trim, String)
                ' increment the index
                i += 1
            Next

            ' Fetching the first transaction code from the string array 
            strIds = orderIds(0)

            ' The same rule applies to every row in the list: n rows give n ids joined by
            ' CANCEL_DELIMETER. Any check marks are ignored here.
            Dim nLength As Integer = orderIds.GetLength(0) - 2
            For i = 1 To nLength
                strIds = strIds & CANCEL_DELIMETER & orderIds(i)
            Next
            btnDelete.Tag = NULL_STRING
            btnDeleteAll.Tag = NULL_STRING
            Return strIds
        End If
        Return NULL_STRING
    End Function

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Resizing or moving a column reloads the list through the same account check as Find.
        verifyAccount()
    End Sub

    Private Sub cmpButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Dim arrParameters(5) As String
        Dim arrValues(5) As String

        Me.Cursor = Cursors.WaitCursor
        ' With an empty list nothing is sent and no message is shown.
        If ctlInheritedList.Items.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Only the first row is tested for an empty id before all rows are sent.
        If (ctlInheritedList.Items(0).SubItems(0).Text = NULL_STRING) Then
            'check wheather Already Sent or Not
            MyMessage.Show("Cannot Cancel already sent order.", objMainForm, Me.Text, CustomDialogIcons.Stop)
            Me.Cursor = Cursors.Default
            Exit Sub

        ElseIf (MyMessage.Show("Do you really want to cancel the Order(s)?", objMainForm, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes) Then

            ' The Delete All tag makes GetIdFromGrid collect ids from every row instead of only
            ' the checked ones.
            btnDeleteAll.Tag = StockConstants.SINGLE_DELETE.ToUpper
            arrParameters(0) = Orders.OE_ID
            arrValues(0) = GetIdFromGrid()
            arrParameters(1) = Orders.OE_TRANSCODE
            arrValues(1) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)
            arrParameters(2) = Orders.OE_DESTINATION
            arrValues(2) = Orders.DEFAULT_DESTINATION
            Try

                Me.EnableButtons(False)
                ' Unlike the single delete, no refresh timer is started here, and an exception is
                ' only logged without a dialog.
                Dim strResults As String = ServerConnection(Orders.SERVLET_NAME_DELETE_UNSENTORDER, arrParameters, arrValues, False, Nothing, False, NULL_STRING)
                Dim strResponse() As String = strResults.Split("|"c)
                If (strResponse(0) <> General.SUCCESS_FLAG) Then
                    MyMessage.Show(strResponse(1).ToString, objMainForm, Me.Text, CustomDialogIcons.Information)
                End If

            Catch ex As System.Exception
                Logger.WriteLog("frmCancelUnsentOrders cmpButton1_Click method : " & ex.Message)

            End Try
            Me.EnableButtons(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub

#Region "KeyPress and Close events"

    Private Sub cmpForm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The key character is compared as a code with Keys.Escape, so only Escape closes the
        ' form.
        Dim nKeyCode As Integer = AscW(e.KeyChar)

        If nKeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        ' One refresh after a single delete: the timer is switched off right after verifyAccount
        ' so it does not repeat.
        verifyAccount()
        tmrRefresh.Enabled = False
    End Sub

    Private Sub frmCancelUnsentOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub cmpButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region


    ' Purpose : The selected account is checked and, unless an update is in progress, verifyAccount method is called.
    Private Sub frmCancelUnsentOrders_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Nothing reloads until an account is chosen. While a request keeps the buttons disabled,
        ' returning to the form starts no second load.
        If (ctlSearchControl.SelectedAccount <> NULL_STRING) Then
            If (IsUpdateInProgress()) Then
                Return
            End If
            verifyAccount()
        End If
    End Sub


End Class
