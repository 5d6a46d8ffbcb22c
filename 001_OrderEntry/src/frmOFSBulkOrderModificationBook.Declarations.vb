' Declares the state, column enums and delegates of a bulk order book form, and handles its list
' actions: reading values from the selected row, cancelling checked or selected orders, cancelling
' the whole list, moving focus, gathering selected scripts into a temporary window, copying an
' order number and reacting to window messages. GetValue resolves a logical column name through
' the base form's FormColumnMap lookup and then reads the selected row of OrderListView. The
' cancel handlers build parameter arrays, turn controls off, send the request and turn controls
' back on afterwards. LoadMultilegs depends on GetSelectedMultilegs filling objSelectedScripts
' before it opens a TemporaryMW.
Imports GUI
Imports Infrastructure
Imports KeyMaps
Imports RecordSplitter
Imports Utilities
Imports OFSCommon.modGlobal

'*****************************************************************************************************
'Class Name : frmOFSBulkOrderModificationBook
'Comments   : Implements order book form
'*****************************************************************************************************
Partial Public Class frmOFSBulkOrderModificationBook
    Inherits cmpForm
    Implements IBaseForm

#Region "Variables Declaration"

#Region "Private Variables"
    ''' <summary>
    ''' GetValue checks the mintTotal* fields as gates: a value of zero or more returns the matching
    ''' Shared total, and a negative value returns an empty string instead.
    ''' </summary>
    Private mintTotalValue As Short
    ''' <summary>
    ''' Sub-item index of the order number column, used by CopyOrderNumerInClipBoard. A negative
    ''' value means the column is not available and shows a notice.
    ''' </summary>
    Private mintOrdeNum As Short
    Private mintTotalQTY As Short
    Private mintTotalPendingQty As Short
    ''' <summary>
    ''' LoadMultilegs fills these three fields. objSelectedScripts is rebuilt on every call to
    ''' GetSelectedMultilegs.
    ''' </summary>
    Private temporaryMWin As TemporaryMW
    Private itemClickedEventArgs As Search.SearchEventArgs
    Private objSelectedScripts As ScriptCollection
    ''' <summary>
    ''' Set to False while the cancel button has focus and back to True when it loses focus.
    ''' </summary>
    Private blnllDefaultReturn As Boolean
    ''' <summary>
    ''' WndProc sets both window-state flags. mblnMaximized is cleared again at the end of most
    ''' handling of the second message case.
    ''' </summary>
    Private mblnRestore As Boolean
    Private mblnMaximized As Boolean

    ''' <summary>
    ''' These totals are Shared, so every instance of this form reads the same values. GetValue
    ''' returns them for the TOTALQTY, TOTALPENDINGQTY and TOTALVALUE keys.
    ''' </summary>
    Private Shared mlngTotalQTY As Long
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdcmTotalValue As Decimal

#End Region

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Members take values from 0 upward, so SIZE equals the number of fields before it (21 here).
    ''' That lets SIZE serve as an array length.
    ''' </summary>
    Enum OrderList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        Token
        ExpiryDate
        OrderNumber
        StartTime
        EndTime
        StrikePrice
        SIZE 'should always be at the end
    End Enum

    ''' <summary>
    ''' Compared with OrderList, this enum drops Status, StartTime and EndTime and adds TRNumber, so
    ''' SIZE works out to 19.
    ''' </summary>
    Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        StrikePrice
        SIZE 'should always be at the end
    End Enum

#End Region

#Region "Delegates"

    'Delegates
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)

    ''' <summary>
    ''' Parameters match a list request filtered by order number, user, exchange, token, trade
    ''' number and transaction code, plus a flag to read them from controls instead.
    ''' </summary>
    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, _
    ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, _
    ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, _
    ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

    ''' <summary>
    ''' Private delegate shapes for calls that take a string, nothing or a boolean.
    ''' </summary>
    Private Delegate Sub StringDelegate(ByVal pstrValue As String)
    Private Delegate Sub VoidDelegate()
    Private Delegate Sub BooleanDelegate(ByVal pblnValue As Boolean)

#End Region

#Region "Event Handlers"

#Region "Component Handlers"

    ''' <summary>
    ''' Returns Nothing when the name is blank, when g_TradeLayoutDefault is Nothing, or when the
    ''' mapped actual column name is blank. If no map exists for the name, the name itself is used
    ''' as the column. Any exception is logged and whatever objValue held at that point is returned.
    ''' </summary>
    Public Function GetValue(pstrName As String) As Object Implements IBaseForm.GetValue
        'Gets datavalue of the column name passed as input parameter.
        Dim objValue As Object = Nothing
        Dim objFormColumnMap As FormColumnMap
        Dim strActualName As String = String.Empty
        Dim blnProceedByActualName As Boolean = False

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim().Length > 0 Then
                If g_TradeLayoutDefault IsNot Nothing Then
                    ' The base lookup gives the layout's mapping from the logical key to the
                    ' column actually shown in the list.
                    objFormColumnMap = CType(MyBase.GetValue(pstrName, String.Empty), FormColumnMap)
                    If objFormColumnMap IsNot Nothing Then
                        strActualName = objFormColumnMap.ActualColumnName
                        If strActualName.Trim().Length > 0 Then
                            blnProceedByActualName = True
                        End If
                    Else
                        strActualName = pstrName
                        blnProceedByActualName = True
                    End If
                End If
                If blnProceedByActualName Then
                    Select Case pstrName.Trim().ToUpper()
                        Case KeyMapConstants.EXCHANGE.ToUpper()
                            ' Exchange and segment are shown as display text in the list, so they
                            ' are converted to ids through g_objCmnServer before being returned.
                            Dim strExchange As String = CType(OrderListView().GetSelectedValue(strActualName), String)
                            objValue = g_objCmnServer.GetExchangeId(strExchange)
                        Case KeyMapConstants.MARKET.ToUpper()
                            Dim strMarket As String = CType(OrderListView().GetSelectedValue(strActualName), String)
                            ' The market column is first turned into a segment id. That id is then
                            ' combined with the row's instrument type to get the market id, and a
                            ' blank segment id leaves the result Nothing.
                            strMarket = g_objCmnServer.GetSegmentId(strMarket)
                            If Not String.IsNullOrWhiteSpace(strMarket) Then
                                Dim strInstrumentType As String = CType(OrderListView().GetSelectedValue(KeyMapConstants.INSTRUMENT_TYPE), String)
                                objValue = CStr(g_objCmnServer.GetMarketIDBasedOnSegmentNInstrumentName(strMarket, strInstrumentType))
                            End If
                        Case KeyMapConstants.SEGMENT.ToUpper()
                            Dim strSegment As String = CType(OrderListView().GetSelectedValue(strActualName), String)
                            objValue = g_objCmnServer.GetSegmentId(strSegment)
                        Case KeyMapConstants.TOKEN.ToUpper()
                            Dim strToken As String = CType(OrderListView().GetSelectedValue(strActualName), String)
                            objValue = strToken
                        Case KeyMapConstants.KEY
                            ' Builds the composite key by calling GetValue recursively for token,
                            ' exchange id and market id. For example, "500", "1" and "2" give
                            ' "500" & KeyDelimiter & "1" & KeyDelimiter & "2". If any part is
                            ' blank, the result stays Nothing.
                            Dim strSymboltoken As String = CType(Me.GetValue(KeyMapConstants.TOKEN), String)
                            Dim lngExchange As String = CType(Me.GetValue(KeyMapConstants.EXCHANGE), String)
                            Dim strMarket As String = CType(Me.GetValue(KeyMapConstants.MARKET), String)
                            If (strSymboltoken IsNot Nothing AndAlso strSymboltoken.Trim.Length > 0) _
                                AndAlso (lngExchange IsNot Nothing AndAlso lngExchange.Trim.Length > 0) _
                                AndAlso (strMarket IsNot Nothing AndAlso strMarket.Trim.Length > 0) Then
                                objValue = strSymboltoken & KeyDelimiter & lngExchange & KeyDelimiter & strMarket
                            End If
                        Case KeyMapConstants.TOTALQTY
                            ' An empty list reports 0 no matter what the flag or the Shared total
                            ' holds.
                            objValue = 0
                            If OrderListView.GetItemCount() > 0 Then
                                If mintTotalQTY >= 0 Then
                                    objValue = mlngTotalQTY
                                Else
                                    objValue = String.Empty
                                End If
                            End If
                        Case KeyMapConstants.TOTALPENDINGQTY
                            objValue = 0
                            If OrderListView.GetItemCount() > 0 Then
                                If mintTotalPendingQty >= 0 Then
                                    objValue = mlngTotalPendingQty
                                Else
                                    objValue = String.Empty
                                End If
                            End If
                        Case KeyMapConstants.TOTALVALUE
                            objValue = 0
                            If OrderListView.GetItemCount() > 0 Then
                                If mintTotalValue >= 0 Then
                                    objValue = mdcmTotalValue
                                Else
                                    objValue = String.Empty
                                End If
                            End If
                        Case Else
                            objValue = OrderListView().GetSelectedValue(strActualName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in GetValue : " & ex.Message)
        End Try

        Return objValue

    End Function

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Handles cancel or delete action of an selected order

        Dim NVCparameters(5) As String
        Dim NVCvalues(5) As String

        Dim strResult As String
        Dim SplittedResult() As String
        Dim intOffset As Integer

        Dim objItem As System.Windows.Forms.ListViewItem = Nothing

        ' When check boxes are shown, checked rows drive the cancel. Otherwise selected rows do,
        ' and objItem is the first of them.
        If Me.OrderListView().CheckBoxes Then
            intOffset = Me.OrderListView.CheckedItems.Count
            If OrderListView.CheckedItems.Count > 0 Then
                objItem = Me.OrderListView.CheckedItems(0)
            End If
        Else
            intOffset = Me.OrderListView.SelectedItems.Count
            If OrderListView.SelectedItems.Count > 0 Then
                objItem = Me.OrderListView.SelectedItems(0)
            End If
        End If


        Me.Cursor = Cursors.WaitCursor
        If intOffset = 0 Then
            ShowNotification(Me, Constants.OrderConstants.MODIFYNULLSELECTION, g_ntfDefaultType, Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A row whose first sub-item is blank is treated as an empty filler row and cannot be
        ' cancelled.
        If objItem.SubItems.Item(0).Text.Trim() = Constants.General.EMPTY_STRING Then
            ShowNotification(Me, Constants.OrderConstants.CANCEL_EMPTY_ROW, g_ntfDefaultType, Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only an explicit Yes proceeds. No and Cancel just restore the cursor.
        If ShowNotification(Me, Constants.OrderConstants.CANCELORDER, g_ntfDefaultType, Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk) = System.Windows.Forms.DialogResult.Yes Then

            NVCparameters(0) = Constants.Orders.OE_ID
            ' Sends the order ids as CSV with the bulk release mode. The False argument differs
            ' from the True passed by CancelAllButton_Click.
            NVCvalues(0) = GetAllOrderIdAsCSV(False)
            NVCparameters(1) = Constants.OrderConstants.PARAMBULKORDERMODE
            NVCvalues(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE

            Try
                DisableControls(False)

                strResult = MakeHttpAPIRequest(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, NVCparameters, NVCvalues, False, Nothing, False, String.Empty)

                ' The response is pipe-delimited. The first field is compared with the success
                ' flag, and on failure the second field is shown as the message.
                SplittedResult = strResult.Split("|"c)

                If SplittedResult(0) <> Constants.General.SUCCESS_FLAG Then
                    ShowNotification(Me, SplittedResult(1).ToString(), g_ntfDefaultType, Text, MessageBoxIcon.Exclamation)
                Else
                    Dim lstIndices As New System.Collections.Generic.List(Of Integer)
                    If Me.OrderListView().CheckBoxes Then
                        For Each intIndex As Integer In CType(OrderListView, System.Windows.Forms.ListView).CheckedIndices
                            lstIndices.Add(intIndex)
                        Next
                    Else
                        For Each intIndex As Integer In CType(OrderListView, System.Windows.Forms.ListView).SelectedIndices
                            lstIndices.Add(intIndex)
                        Next
                    End If
                    ' Indices are sorted and then removed from highest to lowest, so each removal
                    ' does not shift rows still waiting to be removed. For example, with 2 and 5
                    ' selected, row 5 is removed first and then row 2.
                    lstIndices.Sort()
                    For intPos As Integer = lstIndices.Count - 1 To 0 Step -1
                        OrderListView().DecrementRecordCount()
                        OrderListView().RemoveObjectAt(lstIndices(intPos))
                    Next
                End If
            Catch ex As Exception
                Logger.WriteLog("Exception in CancelOrder : " & ex.Message)
            End Try

            ' Runs after the Try block, so controls are turned back on even when the request
            ' throws.
            DisableControls(True)

            Me.Cursor = Cursors.Default

        Else
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Works on the whole list rather than a selection. Answers other than Yes exit before any
    ''' request is built.
    ''' </summary>
    Private Sub CancelAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Handles cancel all orders
        Dim NVCparameters(5) As String
        Dim NVCvalues(5) As String

        If OrderListView.GetItemCount = 0 Then
            ShowNotification(Me, Constants.OrderConstants.CANCELALLNULLSELECTION, g_ntfDefaultType, Text, MessageBoxIcon.Asterisk)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If ShowNotification(Me, Constants.OrderConstants.CANCEL_ENTIRE_LIST, g_ntfDefaultType, Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk) <> System.Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        NVCparameters(0) = Constants.Orders.OE_ID
        NVCvalues(0) = GetAllOrderIdAsCSV(True)

        NVCparameters(1) = Constants.OrderConstants.PARAMBULKORDERMODE
        NVCvalues(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE

        Try
            DisableControls(False)

            ' CancelAllOrder receives the same URL and parameter arrays that CancelButton_Click
            ' uses, with the order ids collected by GetAllOrderIdAsCSV(True).
            CancelAllOrder(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, NVCparameters, NVCvalues, False, "<unreadable>", String.Empty)
        Catch ex As Exception
            Logger.WriteLog("Exception in CancelOrder : " & ex.Message)
        End Try

        DisableControls(True)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Counts only rows with a non-blank first sub-item. Three rows with one blank give
    ''' COUNT_PREFIX &amp; "2", and zero counted rows give an empty title.
    ''' </summary>
    Private Function GenerateTitle() As String
        'Generates form title

        Dim intCount As Integer
        Dim strTitle As String

        strTitle = Constants.General.EMPTY_STRING
        intCount = 0

        For Each lstItem As System.Windows.Forms.ListViewItem In Me.OrderListView().Items
            If lstItem.SubItems.Item(0).Text.Trim().Length > 0 Then
                intCount = intCount + 1
            End If
        Next

        If intCount > 0 Then
            strTitle = Constants.OrderConstants.COUNT_PREFIX & CStr(intCount)
        End If

        Return strTitle
    End Function

    ''' <summary>
    ''' On activation, marks this layout as current, clears the account selection when default
    ''' account management is on, and selects the first row if nothing is selected yet.
    ''' </summary>
    Private Sub frmOfsOrderBook_Activated(ByVal sender As Object, ByVal e As System.EventArgs)

        g_cstCurrentLayout = LayoutTypes.frmOfsOrderBook

        If g_blnDefaultAccountManagement = True Then
            AccountSelector().SelectedAccount = Constants.General.EMPTY_STRING
        End If

        Me.OrderListView.Focus()

        'set initial focus on first item of grid if records are available
        If OrderListView.GetItemCount > 0 AndAlso OrderListView().SelectedItems.Count = 0 Then
            OrderListView().SetFocusNSelection(0, True)
        End If

        ' The account selector container is shown only when g_blnhasOrderBook is True.
        If g_blnhasOrderBook = True Then
            AccountSelectorContainer().Visible = True
        Else
            AccountSelectorContainer().Visible = False
        End If

    End Sub

    ''' <summary>
    ''' When pblnCancelOrder is True and nothing is selected, the first row is only selected and
    ''' nothing is cancelled. A cancel starts only when a selection already exists, and focus is
    ''' then put back on the list.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)
        'Handles setting focus on order book page from menu

        Me.OrderListView.Focus()
        If pblnCancelOrder = False Then
            If OrderListView.GetItemCount() > 0 Then
                If Me.OrderListView().SelectedItems.Count = 0 Then
                    OrderListView().SetFocusNSelection(0, True)
                End If
            End If
        Else
            If OrderListView.GetItemCount > 0 Then
                If OrderListView().SelectedItems.Count = 0 Then
                    OrderListView().SetFocusNSelection(0, True)
                Else
                    ' The selected order is cancelled and focus is set again.
                    If OrderListView.GetItemCount > 0 Then
                        CancelOrder(False)
                    End If
                    Me.OrderListView.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as SetFocus, with EditOrder(False) in place of the cancel. The
    ''' first call with no selection only selects row 0.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        'Handles setting focus on order book page from menu

        Me.OrderListView.Focus()
        If pblnModifyOrder = False Then
            If OrderListView.GetItemCount() > 0 Then
                If Me.OrderListView().SelectedItems.Count = 0 Then
                    OrderListView().SetFocusNSelection(0, True)
                End If
            End If
        Else
            If OrderListView.GetItemCount > 0 Then
                If OrderListView().SelectedItems.Count = 0 Then
                    OrderListView().SetFocusNSelection(0, True)
                Else
                    ' The selected order is edited.
                    If OrderListView.GetItemCount > 0 Then
                        EditOrder(False)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Relies on GetSelectedMultilegs filling objSelectedScripts rather than on its return value.
    ''' The temporary window opens only when at least one script was found.
    ''' </summary>
    Private Sub LoadMultilegs()
        If OrderListView.GetItemCount > 0 Then
            GetSelectedMultilegs()
            If Not objSelectedScripts Is Nothing AndAlso (objSelectedScripts.Count > 0) Then

                itemClickedEventArgs = New Search.SearchEventArgs(objSelectedScripts, Nothing, String.Empty)
                temporaryMWin = New TemporaryMW("Selected Scripts", itemClickedEventArgs, frmMultilegs, False, False, True)
            End If
        End If
    End Sub

    Private Function GetSelectedMultilegs() As ScriptCollection
        Dim objTokenScript As IScript
        Dim strExchanges() As String
        Dim strMarkets() As String
        Dim strTokens() As String

        Dim arrExchMkt As New ArrayList
        Dim strExchId As String
        Dim strMktId As String
        Dim strTokenId As String
        Dim strScriptId As String

        ' Each array holds the selected rows' values for one column, read by the layout's actual
        ' column name. The three arrays are indexed together row by row.
        strExchanges = OrderListView().GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, String.Empty), FormColumnMap).ActualColumnName)
        strMarkets = OrderListView().GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, String.Empty), FormColumnMap).ActualColumnName)
        strTokens = OrderListView().GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, String.Empty), FormColumnMap).ActualColumnName)

        objSelectedScripts = New ScriptCollection

        ' The check looks only at the first element of each array. If the first exchange, market
        ' or token is Nothing, a notice is shown and no scripts are collected.
        If Not (strExchanges(0) IsNot Nothing AndAlso strMarkets(0) IsNot Nothing) OrElse strTokens(0) Is Nothing Then
            ShowNotification(Me, TradeSelectionContainsNoSymbols, g_ntfDefaultType, Text, MessageBoxIcon.Asterisk)
            Return Nothing
        Else
            For intCount As Integer = 0 To strExchanges.Length - 1
                ' Rows with any blank exchange, market or token are skipped.
                If strExchanges(intCount).Trim.Length > 0 AndAlso strMarkets(intCount).Trim.Length > 0 AndAlso _
                strTokens(intCount).Trim.Length > 0 Then

                    strExchId = g_objCmnServer.GetExchangeId(strExchanges(intCount).Trim)
                    strMktId = g_objCmnServer.GetMarketId(strMarkets(intCount).Trim)
                    strTokenId = strTokens(intCount).Trim

                    ' The token, exchange id and market id key removes duplicates, so two selected
                    ' orders on the same instrument add only one script.
                    strScriptId = strTokenId & KeyDelimiter & strExchId & KeyDelimiter & strMktId
                    If arrExchMkt.Contains(strScriptId) = False Then
                        arrExchMkt.Add(strScriptId)
                        ' CInt and CType throw when the ids are not numeric, and a script that the
                        ' selector cannot find is silently left out.
                        objTokenScript = g_objScpSelector.GetScript(CInt(strExchId), CType(strTokenId, Long), CInt(strMktId))
                        If Not objTokenScript Is Nothing Then
                            objSelectedScripts.Add(objTokenScript)
                        End If
                    End If
                End If
            Next
            Return Nothing
        End If
    End Function

    Private Sub btnCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Disable default return key capture
        blnllDefaultReturn = False
    End Sub

    Private Sub btnCancel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Enable default return key capture
        blnllDefaultReturn = True
    End Sub

    Private Sub OrderList_Click(ByVal sender As Object, ByVal e As EventArgs)
        'Handles setting focus on when click event fired
        Me.OrderListView.Focus()

        'set initial focus on first item of grid if records are available
        If OrderListView.GetItemCount > 0 AndAlso OrderListView().SelectedItems.Count = 0 Then
            OrderListView().SetFocusNSelection(0, True)
        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Copies the order number of the first selected row only. A blank value copies nothing, and
    ''' having no selection shows the OrdeBookNoRow notice.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lstrOrderNumber As String
        If OrderListView().SelectedItems.Count > 0 Then
            If mintOrdeNum > -1 Then
                lstrOrderNumber = CStr(OrderListView().SelectedItems(0).SubItems(mintOrdeNum).Text)
                If Not lstrOrderNumber Is Nothing AndAlso lstrOrderNumber.Trim.Length > 0 Then
                    System.Windows.Forms.Clipboard.SetDataObject(lstrOrderNumber)
                End If
            Else
                ShowNotification(Me, Constants.OrderConstants.NO_SELECTION, g_ntfDefaultType, CaptionSelection, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowNotification(Me, OrdeBookNoRow, g_ntfDefaultType, OrdeBook, MessageBoxIcon.Asterisk)
        End If

    End Sub

#Region "Additional windows messages"

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first, so the cases below react after default processing has
        ' already happened.
        MyBase.WndProc(m)

        Select Case m.Msg
            ' For message 274 with WParam 61472, the form records mblnMaximized and switches to a
            ' fixed tool-window border.
            Case 274
                If m.WParam.ToInt32() = 61472 Then
                    mblnMaximized = True
                    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            ' For message 161, WParam values 10 through 17 return early when the form is not
            ' flagged maximized. WParam 20 closes the form, and WParam 2 restores it from
            ' minimized.
            Case 161
                If mblnMaximized = False AndAlso m.WParam <> CType(2, IntPtr) AndAlso m.WParam <> CType(20, IntPtr) Then
                    If m.WParam.ToInt32() >= 10 AndAlso m.WParam.ToInt32() <= 17 Then
                        Exit Sub
                    End If
                Else
                    If m.WParam = CType(20, IntPtr) Then
                        ' While g_blnOnClose is False, only this form is removed from g_colWindows
                        ' and closed. Otherwise the whole application is closed through
                        ' CloseApplication(True).
                        If g_blnOnClose = False Then
                            g_colWindows.Remove(Me)
                            Me.Close()
                        Else
                            CloseApplication(True)
                        End If
                    ElseIf m.WParam = CType(2, IntPtr) Then
                        ' Restoring also switches the border back to Sizable, undoing the
                        ' tool-window border set in the first case.
                        If Me.WindowState = FormWindowState.Minimized Then
                            mblnRestore = True
                            Me.WindowState = FormWindowState.Normal
                            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                            Me.Focus()
                        End If
                    End If
                End If
                mblnMaximized = False
            Case 279

                ' The high word of LParam is compared with 1. Message 31 is sent to this form only
                ' when the mouse lies right of the menu button width, measured from the form's
                ' left edge. For example, a form at X=100 with the mouse at 140 and a width of 18
                ' gives 40, which is more than 18, so the message is sent.
                If m.LParam.ToInt32() >> 16 = 1 Then
                    Dim lngMenuButton As Integer = (MousePosition.X - Me.Bounds.X)
                    If lngMenuButton > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, 31UI, 0, 0)
                    End If
                End If
                ' The result is set to zero for every message 279, whether or not message 31 was
                ' sent.
                m.Result = IntPtr.Zero
        End Select

    End Sub
#End Region

End Class
