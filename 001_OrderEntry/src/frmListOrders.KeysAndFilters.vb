' Handles the order book window's keys, hide-on-close, panel enabling and a cancel message over
' the shared socket, and builds the filter arrays the book is searched with. PoputalFields writes
' parameter names into fixed slots of strFields and repoNeighbourFields. ListOrderFilter reads the
' search control and combo boxes and calls one of two Populate overloads, which clear and refill
' userFields or FrontOfficeFields; in the slots both sides write, the value at index i goes with
' the name at the same index. Each Populate call rebuilds its array from scratch, so each filter
' run replaces the last. All these string arrays must already be allocated large enough for the
' highest slot written, or the assignments throw IndexOutOfRangeException.
Imports System.ComponentModel

Imports System.Runtime.InteropServices

Imports System.Text

Imports BoltFrontEnd.InstrumentBrokerSettingsUI

Imports BoltFrontEnd.CheckBoxComboBox

Imports Infrastructure.Extensions

Imports GUI.TemplateManager

Imports GUI.My_Templates

Imports Templates


Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Filter parameter names for the order book, one per slot; for slots 0 to 17 and 20 to 22,
    ''' userFields holds the matching value at the same index.
    ''' </summary>
    Private strFields() As String

    ''' <summary>
    ''' Filter values set by the first Populate overload; every slot is reset to an empty string at
    ''' the start of each call, so nothing from an earlier filter survives.
    ''' </summary>
    Private userFields() As String

    Private strNeighbourFields() As String

    ''' <summary>
    ''' Parameter names paired slot by slot with FrontOfficeFields for slots 0 to 16 and 18;
    ''' PoputalFields does not assign slot 17.
    ''' </summary>
    Private repoNeighbourFields() As String

    ''' <summary>
    ''' Filter values filled by the second Populate overload, which is the one chosen when Populate
    ''' is called with exactly 20 arguments.
    ''' </summary>
    Private FrontOfficeFields() As String

    ''' <summary>
    ''' The book type filter: the code sent (column 0) and the text shown (column 1): all, regular
    ''' and stop loss orders.
    ''' </summary>
    ''' <remarks></remarks>
    Public mStrBookType(,) As String = {{Constants.General.FILTER_ANY_VALUE, Constants.General.ALL}, {Constants.General.ORDER_TYPE_RL_SEARCH_STATUS_VALUE, Constants.General.ORDER_TYPE_RL}, {Constants.General.ORDER_TYPE_SL_SEARCH_STATUS_VALUE, Constants.General.ORDER_TYPE_SL}}

    ''' <summary>
    ''' Display values copied from the search control on each first-overload Populate call: slots 0
    ''' to 7 every time, slot 8 only outside the repo market.
    ''' </summary>
    Private arrdefaultValues() As String

    Private _bln_DockListBook As Boolean
    ''' <summary>
    ''' SendMessage appends the call_ strings in a fixed order around the order values; an empty or
    ''' Nothing string adds nothing to the StringBuilder.
    ''' </summary>
    Private call_manually As String

    Private call_orderNo As String

    Private call_exgOrderNo As String

    Private call_orderTime As String

    Private call_price As String

    Private call_qty As String

    Private call_status As String

    Private call_product As String

    Private call_validTm As String

    Private call_userid As String

    Private call_sessionId As String

    Private call_transactionType As String


    ''' <summary>
    ''' Win32 SendMessage imported with plain integer parameters; the Ctrl+F handler uses it to send
    ''' message 4631 to the list's tab handle.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    Private _isOwnFiltered As Boolean


    Private _prevFilter As Long



    ''' <summary>
    ''' This method returns the string for order type
    ''' </summary>
    ''' <param name="strordertypeid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetOrderString(ByVal strordertypeid As String) As String
        Dim trimmedOrderType As String
        Dim strOrderType As String

        Dim or_Market As String = SpecialConstants.OrderTypes.Market
        Dim or_Limt As String = SpecialConstants.OrderTypes.Limit

        Try
        strOrderType = strordertypeid
        ' Matching ignores surrounding spaces and case: input " limit " and a constant spelled
        ' "Limit" both reduce to "LIMIT". A Nothing argument makes Trim throw, and the Catch then
        ' returns Nothing.
        trimmedOrderType = strOrderType.Trim().ToUpper()

        ' Branches are tested top to bottom and the first match wins, so text equal to two
        ' constants gets the code of the earlier branch.
        If trimmedOrderType = Constants.General.ORDER_TYPE_LIMIT.ToUpper() Then

            Return Constants.General.ORDER_TYPE_LIMIT_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_MKT.ToUpper() Then

            Return Constants.General.ORDER_TYPE_MKT_VALUE
        ElseIf trimmedOrderType = Constants.General.RETEN_IOC.ToUpper() Then

            Return Constants.General.RETEN_IOC_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper() Then

            Return Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper() Then

            Return Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_LIMIT.ToUpper() Then

            Return Constants.OrderTypes.LimitBookOrder
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_SL.ToUpper() Then

            Return SpecialConstants.OrderTypes.StopLimit
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_SLM.ToUpper() Then
            Return SpecialConstants.OrderTypes.StopLimit
        ElseIf trimmedOrderType = or_Market Then
            Return Constants.General.ORDER_TYPE_LIMIT_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_RollOver.ToUpper() Then
            Return Constants.General.ORDER_TYPE_RollOver_VALUE
        ElseIf trimmedOrderType = Constants.General.ORDER_TYPE_OCO.ToUpper() Then
            Return Constants.General.ORDER_TYPE_OCO_VALUE
        Else
            ' Unknown text is returned as passed in, with its original spaces and case, not the
            ' trimmed upper-case form.
            Return strOrderType
        End If
        Catch ex As Exception
            Return strOrderType
        End Try

    End Function

#Region "Send Methods"
    Private Function SendMessage(ByVal strPin As String, ByVal strOrdNo As String, ByVal strOrdVal As String, ByVal strnxtday As String, ByVal strSession As String) As Boolean
        Try
            ' A missing pin ends the call before anything is built or sent; callers see the same
            ' False for a lost connection or an exception.
            If String.IsNullOrEmpty(strPin) Then Return False

            ' Fields are written in a fixed order: each call_ prefix, then its value where one
            ' follows. strnxtday is written twice, after call_exgOrderNo and after call_orderTime,
            ' and only the order number, user id and pin carry a trailing fldDelimiter here.
            Dim bufSnd As New StringBuilder
            bufSnd.Append(call_manually)
            bufSnd.Append(call_orderNo)
            bufSnd.Append(strOrdNo & Constants.fldDelimiter)
            bufSnd.Append(call_exgOrderNo)
            bufSnd.Append(strnxtday)
            bufSnd.Append(strSession)
            bufSnd.Append(call_orderTime)

            bufSnd.Append(strnxtday)
            bufSnd.Append(call_price)
            bufSnd.Append(call_qty)
            bufSnd.Append(call_status)
            bufSnd.Append(strOrdVal)
            bufSnd.Append(call_product)

            bufSnd.Append("" & call_validTm)
            bufSnd.Append(call_userid)
            bufSnd.Append(GlobalMethods.UserId & Constants.fldDelimiter)

            bufSnd.Append(call_sessionId)
            ' The pin goes after call_sessionId, while strSession goes in the block after
            ' call_exgOrderNo.
            bufSnd.Append(strPin & Constants.fldDelimiter)

            bufSnd.Append(call_transactionType)
            ' The transaction type is always msgCancelbasketValue, followed directly by the login
            ' key with no delimiter between them.
            bufSnd.Append(Constants.msgCancelbasketValue)
            bufSnd.Append(GlobalMethods.LoginKeyValue)

            ' Sends only while the global connected flag is set, the socket object exists and it
            ' reports a server connection. True means the text was passed to send and logged, not
            ' that the server accepted it.
            If g_blnConnected AndAlso g_SocketConnection IsNot Nothing AndAlso g_SocketConnection.ConnectedToServer Then
                g_SocketConnection.send(bufSnd.ToString(), True)
                Infrastructure.Logger.WriteLog(Constants.Messages.MSG_MODIFY_CANCEL_SENT & strOrdVal & " at " & DateTime.Now.ToString(Constants.SystemDateTimeFormat))
                bufSnd.Length = 0
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception during building, sending or logging becomes False.
            Return False
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Escape closes or hides the window and moves focus, Delete only ends cell edit, F5 refocuses
    ''' the exchange selector, Ctrl+F toggles column filtering, and other keys go to the MDI key
    ''' map.
    ''' </summary>
    Private Sub ObjListOrd_KeyDown(ByVal sender As Object, ByVal eExKey As System.Windows.Forms.KeyEventArgs) Handles vsvlistOrders.KeyDown
        If eExKey.KeyCode = Keys.Escape OrElse eExKey.KeyCode = Keys.Delete Then

            g_blnIsCellEdit = False
            ' Escape closes only when SetMultiFrmOnwer is Nothing; otherwise, like Delete, it just
            ' clears the cell-edit flag and is marked handled.
            If eExKey.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not isMDITab Then

                    ' The window is taken out of the global child list before Close, so the list
                    ' no longer holds it.
                    g_colMDIChildWindows.Remove(Me)

                    Me.Close()
                Else

                    CloseTabbedForm(True)
                End If

                ' Focus then moves on: outside tabbed MDI it goes wherever SendFocusBack sends it.
                ' Otherwise it goes to the visible tab strip, else to the active MDI child, else
                ' to the MDI frame.
                If Not IsTabbedMDI Then

                    SendFocusBack(True)
                ElseIf MDITabs IsNot Nothing AndAlso MDITabs.Visibility = System.Windows.Visibility.Visible Then

                    MDITabs.Focus()
                    ' This Return leaves the method before Handled is set, so Escape with the tab
                    ' strip visible is not marked handled.
                    Return
                ElseIf OMSMDI.ActiveMdiChild IsNot Nothing AndAlso OMSMDI.ActiveMdiChild.Visible AndAlso OMSMDI.ActiveMdiChild.Handle <> IntPtr.Zero Then

                    SetFocus(OMSMDI.ActiveMdiChild.Handle.ToInt64())
                    ' The child is matched by its Name but cast to frmMultiLegMW, and the grid
                    ' inside it then gets focus.
                    If OMSMDI.ActiveMdiChild.Name = "frmMultiLegTradebook" Then
                        CType(OMSMDI.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else

                    SetFocus(OMSMDI.Handle)
                End If

            End If


            eExKey.Handled = True
        Else
            ' In a single-line If, every statement after the colon belongs to Then, so the tick
            ' count is stored only when the cell-edit flag is raised; arrow keys leave both
            ' untouched.
            If Not (eExKey.KeyCode = Keys.Up OrElse eExKey.KeyCode = Keys.Down OrElse eExKey.KeyCode = Keys.Left OrElse eExKey.KeyCode = Keys.Right) Then g_blnIsCellEdit = True : g_blnIsCellEditStarted = Environment.TickCount
            If eExKey.Control AndAlso eExKey.KeyCode = Keys.Tab Then
                CloseTabbedForm(True)

            ElseIf eExKey.KeyCode = Keys.F5 Then
                OnF5Key(dockmanger, _bln_DockListBook)
                ' When the list is not docked, the form is activated before the exchange box gets
                ' focus.
                If _bln_DockListBook Then
                    frmSearchCntrl.setFocusOnExchange()
                Else
                    Me.Activate()
                    frmSearchCntrl.setFocusOnExchange()
                End If
                eExKey.Handled = True
            ElseIf eExKey.Modifiers = Keys.Control AndAlso eExKey.KeyCode = Keys.F Then

                ' Modifiers must equal Control exactly, so Ctrl+Shift+F does not reach here.
                ' BeginUpdate and EndUpdate bracket the toggle so the list redraws once, and
                ' Invalidate(True) repaints it with its child controls.
                ObjListOrd.BeginUpdate()
                If Not ObjListOrd.Filtered Then


                    ' ItemsChanged is subscribed only when filtering is switched on and
                    ' unsubscribed when it is switched off, so one on-off cycle adds and removes
                    ' the handler once.
                    ObjListOrd.Filtered = True
                    ObjListOrd.setTimeOut = g_ListBookClickTime
                    AddHandler ObjListOrd.ItemsChanged, AddressOf ObjListOrd_ItemsChanged
                Else

                    ObjListOrd.Filtered = False
                    RemoveHandler ObjListOrd.ItemsChanged, AddressOf ObjListOrd_ItemsChanged
                End If
                ObjListOrd.EndUpdate()
                ObjListOrd.Invalidate(True)

                If ObjListOrd.Filtered Then
                    ' Sent only after filtering is turned on; message 4631 goes to handleForTab
                    ' with zero wParam and lParam.
                    SendMessageW(ObjListOrd.handleForTab, 4631, 0, 0)
                End If

            ElseIf eExKey.KeyCode = Keys.F6 Or eExKey.KeyCode = Keys.F8 Or eExKey.KeyCode = Keys.F9 Then
                ' F6, F8 and F9 are forwarded together with the sender.
                OMSMDI.CallKeyMappedFunction(eExKey, sender)
            ElseIf eExKey.Alt AndAlso eExKey.KeyCode = Keys.Menu OrElse eExKey.Shift OrElse eExKey.Control Then
            Else
                ' Reached only if none of Shift, Control or Alt+Menu is down, because AndAlso
                ' binds tighter than OrElse in the empty branch above. Shift and Control
                ' combinations not handled earlier are therefore dropped rather than forwarded.
                OMSMDI.CallKeyMappedFunction(eExKey)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns closing into hiding: the close is cancelled, column filters are reset, the dock flag
    ''' is cleared and the form is hidden. Focus then moves as for Escape, except that the tab strip
    ''' is not tried.
    ''' </summary>
    Private Sub frmListOrders_FormClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Holding the lock on ObjListOrd keeps this sequence from interleaving with other code
        ' that locks the same list.
        SyncLock ObjListOrd
            g_colMDIChildWindows.Remove(Me)

            _bln_DockListBook = False
            ' Cancelling the close keeps the form object and its controls usable instead of
            ' disposing them.
            e.Cancel = True
            ObjListOrd.ResetColumnFiltering()
            ' Hide is queued with BeginInvoke rather than called directly, so it runs from the
            ' list's message loop instead of inside this handler.
            ObjListOrd.BeginInvoke(New MethodInvoker(Sub()
                                                         Me.Hide()
                                                     End Sub))
            If Not IsTabbedMDI Then
                SendFocusBack(True)
            Else
                If Not OMSMDI.ActiveMdiChild Is Nothing AndAlso OMSMDI.ActiveMdiChild.Visible AndAlso OMSMDI.ActiveMdiChild.Handle <> IntPtr.Zero Then

                    SetFocus(OMSMDI.ActiveMdiChild.Handle.ToInt64())
                    If OMSMDI.ActiveMdiChild.Name = "frmMultiLegTradebook" Then
                        CType(OMSMDI.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else

                    SetFocus(OMSMDI.Handle)
                End If
            End If
        End SyncLock
    End Sub

    Private Sub frmListOrders_EnableDisable(ByVal bln As Boolean)

        ' Calls from other threads are re-posted to the UI thread with the same flag and return at
        ' once, so the panels may change after the caller has moved on.
        If InvokeRequired Then
            BeginInvoke(New FunctionCallDelegate(AddressOf frmListOrders_EnableDisable), bln)
        Else
            pnltop.Enabled = bln

            pnlsetbox.Enabled = bln

            Me.pnlListView.Enabled = bln


            pnlSearch.Enabled = bln

        End If
    End Sub

    Public Sub RefreshControls()
        frmSearchCntrl.RefreshControls()
        ' Resets the status filter to the first entry of CmbStatus; setting the index throws if
        ' the combo has no items.
        CmbStatus.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Returns True when at least one of the four panels switched by frmListOrders_EnableDisable is
    ''' disabled, and False only when all four are enabled.
    ''' </summary>
    Private Function Controlpnl() As Boolean
        If pnltop.Enabled = False Or pnlsetbox.Enabled = False Or Me.pnlListView.Enabled = False Or pnlSearch.Enabled = False Then
            Return True
        Else
            Return False
        End If


    End Function
#Region "Property"
    ''' <summary>
    ''' The slot numbers are the contract with the Populate overloads, which write each value at the
    ''' same index as its name, so moving a name means moving its value too. strFields needs at
    ''' least 26 elements and repoNeighbourFields at least 19.
    ''' </summary>
    Private Sub PoputalFields()

        strFields(0) = Constants.SearchConstants.PARAMEXCHANGE
        strFields(1) = Constants.SearchConstants.PARAMSEGMENT
        strFields(2) = Constants.SearchConstants.PARAMSYMBOL
        ' Token sits in slot 15, among names otherwise written in order, matching userFields(15)
        ' in Populate.
        strFields(15) = Constants.SearchConstants.PARAMTOKEN   ' Grouping order symbol token
        strFields(3) = Constants.SearchConstants.PARAMMARKET
        strFields(4) = Constants.SearchConstants.PARAMSERIES     '"SERIES"
        strFields(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE     '"INSTRUMENTTYPE"
        strFields(6) = Constants.SearchConstants.PARAMOPTIONTYPE   '"OPTIONTYPE"
        strFields(7) = Constants.SearchConstants.PARAMUSER
        strFields(8) = Constants.SearchConstants.PARAMACCOUNT   '"ACCOUNT"
        strFields(9) = Constants.SearchConstants.PARAMINTRADAY   '"INTRADAY"
        strFields(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR   '"BACTION"
        strFields(11) = Constants.SearchConstants.PARAMGROUP       '"GROUP"
        strFields(12) = Constants.OrderBean.f_BookType '"BOOKTYPE"
        strFields(13) = Constants.SearchConstants.PARAMAGGREGATE           '"SEARCHBY"
        strFields(14) = Constants.OrderBean.f_Status       '"STATUS"
        strFields(16) = Constants.SearchConstants.PARAMEXPIRYDATE
        strFields(17) = Constants.SearchConstants.PARAMORDERNUMBER
        strFields(18) = Constants.SearchConstants.PARAMPRICE
        strFields(19) = Constants.INDEXAUTHORIZATION
        strFields(20) = Constants.SearchConstants.PARAMSTRIKEPRICE
        strFields(21) = Constants.NormalColumns.timeValue
        strFields(22) = Constants.NormalColumns.modifiedTime
        strFields(23) = Constants.SearchConstants.PARAMLOCATIONID
        strFields(24) = Constants.SearchConstants.PARAMTRADERID
        strFields(25) = Constants.SearchConstants.PARAMDEALERID

        strNeighbourFields(0) = ""
        strNeighbourFields(1) = ""

        repoNeighbourFields(0) = Constants.SearchConstants.PARAMEXCHANGE
        repoNeighbourFields(1) = Constants.SearchConstants.PARAMSEGMENT
        ' Token is slot 14 here, and expiry, order number and strike are 15, 16 and 18, lower than
        ' in strFields, matching FrontOfficeFields.
        repoNeighbourFields(14) = Constants.SearchConstants.PARAMTOKEN
        repoNeighbourFields(2) = Constants.SearchConstants.PARAMSYMBOL
        repoNeighbourFields(4) = Constants.SearchConstants.PARAMSERIES
        repoNeighbourFields(3) = Constants.SearchConstants.PARAMMARKET
        repoNeighbourFields(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        repoNeighbourFields(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        repoNeighbourFields(7) = Constants.SearchConstants.PARAMUSER
        repoNeighbourFields(8) = Constants.SearchConstants.PARAMACCOUNT
        repoNeighbourFields(9) = Constants.SearchConstants.PARAMINTRADAY
        repoNeighbourFields(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        repoNeighbourFields(11) = Constants.SearchConstants.PARAMGROUP
        repoNeighbourFields(12) = Constants.TradeBean.f_BookType
        repoNeighbourFields(13) = Constants.SearchConstants.PARAMAGGREGATE

        repoNeighbourFields(15) = Constants.SearchConstants.PARAMEXPIRYDATE
        repoNeighbourFields(16) = Constants.SearchConstants.PARAMORDERNUMBER
        repoNeighbourFields(18) = Constants.SearchConstants.PARAMSTRIKEPRICE

    End Sub

#End Region

    ''' <summary>
    ''' Calls with 21 arguments reach the userFields overload. The two calls under chkManualOrder
    ''' pass 20, and VB then prefers the overload that omits no optional parameter, the
    ''' FrontOfficeFields one. ExchangeOrderNo and ManualOrder must not be Nothing, and both combos
    ''' need a selection, since SelectedIndex -1 is out of range for mStrBookType.
    ''' </summary>
    Private Sub ListOrderFilter(Optional ExchangeOrderNo As String = "", Optional Account As String = "", Optional Exchange As String = "", Optional Token As String = "", Optional ManualOrder As String = "")
        ' For the repo market the segment is passed empty. Repo symbol, security type, repo type,
        ' maturity date, tenure and settlement type fill the symbol, series, instrument, display
        ' expiry, strike and option slots.
        If frmSearchCntrl.SelectedMarketId = Constants.General.MKT_REPO_VALUE Then
            ' A non-empty exchange order number switches to the caller's account, exchange and
            ' token and uses that number as the order filter. Otherwise the search control's
            ' account and exchange, no token, and the typed order number are used.
            If ExchangeOrderNo.Length > 0 Then
                Populate(Account, Exchange, frmSearchCntrl.SelectedMarketId, "", Token, frmSearchCntrl.SelectedRepoSymbol, frmSearchCntrl.SelectedSecurityType, frmSearchCntrl.SelectedRepoType, frmSearchCntrl.SelectedMaturityDate, frmSearchCntrl.SelectedRepoTenure, frmSearchCntrl.SelectedSettlementType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedRepoLongExpiryDate), ExchangeOrderNo, "", "")

            Else
                Populate(frmSearchCntrl.SelectedAccount, frmSearchCntrl.SelectedExchangeId, frmSearchCntrl.SelectedMarketId, "", "", frmSearchCntrl.SelectedRepoSymbol, frmSearchCntrl.SelectedSecurityType, frmSearchCntrl.SelectedRepoType, frmSearchCntrl.SelectedMaturityDate, frmSearchCntrl.SelectedRepoTenure, frmSearchCntrl.SelectedSettlementType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedRepoLongExpiryDate), TxtOrdNo.Text, "", "")

            End If
        Else

            ' Same choice as in the repo branch, with the regular instrument selections and
            ' segment.
            If ExchangeOrderNo.Length > 0 Then
                Populate(Account, Exchange, frmSearchCntrl.SelectedMarketId, frmSearchCntrl.SelectedSegmentId, Token, frmSearchCntrl.SelectedSymbol, frmSearchCntrl.SelectedSeries, frmSearchCntrl.SelectedInstrumentName, frmSearchCntrl.SelectedDisplayExpiryDate, frmSearchCntrl.SelectedStrikePrice, frmSearchCntrl.SelectedOptionType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedLongExpiryDate), ExchangeOrderNo, "", "")
            Else
                Populate(frmSearchCntrl.SelectedAccount, frmSearchCntrl.SelectedExchangeId, frmSearchCntrl.SelectedMarketId, frmSearchCntrl.SelectedSegmentId, "", frmSearchCntrl.SelectedSymbol, frmSearchCntrl.SelectedSeries, frmSearchCntrl.SelectedInstrumentName, frmSearchCntrl.SelectedDisplayExpiryDate, frmSearchCntrl.SelectedStrikePrice, frmSearchCntrl.SelectedOptionType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedLongExpiryDate), TxtOrdNo.Text, "", "")
            End If
        End If
        ' With manual orders checked, FrontOfficeFields is filled as well; ManualOrder goes in the
        ' strategyId parameter, so it ends up in FrontOfficeFields(17).
        If chkManualOrder.Checked Then
            If ManualOrder.Length > 0 Then
                Populate(frmSearchCntrl.SelectedAccount, frmSearchCntrl.SelectedExchangeId, frmSearchCntrl.SelectedMarketId, frmSearchCntrl.SelectedSegmentId, "", frmSearchCntrl.SelectedSymbol, frmSearchCntrl.SelectedSeries, frmSearchCntrl.SelectedInstrumentName, frmSearchCntrl.SelectedDisplayExpiryDate, frmSearchCntrl.SelectedStrikePrice, frmSearchCntrl.SelectedOptionType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedLongExpiryDate), ExchangeOrderNo, ManualOrder)
            Else
                Populate(frmSearchCntrl.SelectedAccount, frmSearchCntrl.SelectedExchangeId, frmSearchCntrl.SelectedMarketId, frmSearchCntrl.SelectedSegmentId, "", frmSearchCntrl.SelectedSymbol, frmSearchCntrl.SelectedSeries, frmSearchCntrl.SelectedInstrumentName, frmSearchCntrl.SelectedDisplayExpiryDate, frmSearchCntrl.SelectedStrikePrice, frmSearchCntrl.SelectedOptionType, frmSearchCntrl.SelectedBuySell, frmSearchCntrl.SelectDay, frmSearchCntrl.SelectedGroup, mStrBookType(cmbbooktype.SelectedIndex, 0), frmSearchCntrl.SelectedAggregate, mStrStatus(CmbStatus.SelectedIndex, 0), CStr(frmSearchCntrl.SelectedLongExpiryDate), TxtOrdNo.Text, "")
            End If
        End If

        ' Slot 7 of both arrays ends as the current user id, whichever overloads ran.
        userFields(7) = GlobalMethods.UserId
        FrontOfficeFields(7) = GlobalMethods.UserId

    End Sub

    ''' <summary>
    ''' This method populate the order book
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Populate(ByVal account As String, ByVal exchange As String, ByVal market As String, ByVal segment As String, ByVal token As String, ByVal symbol As String, ByVal series As String, ByVal instrumentType As String, ByVal displayExpiryDate As String, ByVal strikePrice As String, ByVal optionType As String, ByVal buySell As String, ByVal intraday As String, ByVal group As String, ByVal bookType As String, ByVal aggregate As String, ByVal status As String, ByVal expiryDate As String, ByVal orderNo As String, Optional ByVal strategyId As String = "", Optional ByVal manualOrder As String = "")

        ' The search control's display values are copied first; in the repo branch slot 5 is set
        ' empty and slot 8 is not written.
        arrdefaultValues(0) = frmSearchCntrl.selectedExchange
        arrdefaultValues(1) = frmSearchCntrl.SelectedAccount
        If market = Constants.General.MKT_REPO_VALUE Then
            arrdefaultValues(2) = frmSearchCntrl.SelectedRepoSymbol
            arrdefaultValues(3) = frmSearchCntrl.SelectedMaturityDate
            arrdefaultValues(4) = frmSearchCntrl.SelectedRepoTenure
            arrdefaultValues(5) = ""
            arrdefaultValues(6) = frmSearchCntrl.selectedMarket
            arrdefaultValues(7) = frmSearchCntrl.SelectedSettlementType
        Else
            arrdefaultValues(2) = frmSearchCntrl.SelectedSymbol
            arrdefaultValues(3) = frmSearchCntrl.SelectedDisplayExpiryDate
            arrdefaultValues(4) = frmSearchCntrl.SelectedDisplayStrikePrice
            arrdefaultValues(5) = frmSearchCntrl.selectedSegment
            arrdefaultValues(6) = frmSearchCntrl.selectedMarket
            arrdefaultValues(7) = frmSearchCntrl.SelectedOptionType
            arrdefaultValues(8) = frmSearchCntrl.SelectedSeries
        End If

        ' Every slot is reset to an empty string, so no earlier value carries over and no slot is
        ' Nothing afterwards; because of this, the check below always writes the exchange.
        For i As Integer = 0 To userFields.Length - 1
            userFields(i) = ""
        Next

        ' A blank or Nothing group becomes StrFilterYes, and a blank aggregate becomes
        ' STR_Filter_No, before being stored.
        If group Is Nothing OrElse group.Trim.Length = 0 Then
            group = Constants.General.StrFilterYes
        End If
        If aggregate Is Nothing OrElse aggregate.Trim.Length = 0 Then
            aggregate = Constants.General.STR_Filter_No
        End If


        If userFields(0) Is Nothing OrElse (userFields(0).Length = 0) Then
            userFields(0) = exchange
        End If
        userFields(1) = segment
        userFields(2) = symbol
        userFields(15) = token
        userFields(3) = market
        userFields(4) = series
        userFields(5) = instrumentType

        ' An SLB future with no market gets the futures segment and the SLB market, overriding the
        ' segment passed in.
        If instrumentType = Constants.General.INSTRUMENT_TYPE_SLB_FUTURE AndAlso market = "" Then
            userFields(1) = Constants.General.SGT_FUTURES_VALUE
            userFields(3) = Constants.General.MKT_SLB_VALUE
        End If


        ' An empty or dash strike leaves slot 20 empty, so no strike filter is set.
        If strikePrice IsNot Nothing AndAlso (strikePrice <> "" AndAlso strikePrice <> Constants.General.str_dash) Then
            userFields(20) = strikePrice
        End If
        ' For dealers and supervisors a blank account leaves slot 8 empty. Otherwise slot 8 holds
        ' the dealer's own user id, or, when sub-users exist, the id looked up for the account.
        If g_IsDealer OrElse g_IsSupervisor Then
            If (account IsNot Nothing) AndAlso account.Trim.Length > 0 Then
                If Not GlobalMethods.HasSubUsers Then
                    userFields(8) = GlobalMethods.UserId
                Else
                    userFields(8) = ZALRORO.User.GetUserId(account)
                End If


            End If

        Else
            If Not userFields(8) Is Nothing Then
                If userFields(8).Length = 0 Then
                    userFields(8) = account
                End If
            Else


                If Not (account Is Nothing) AndAlso account.Trim.Length > 0 AndAlso account = Constants.General.FILTER_ANY_VALUE Then
                    userFields(8) = GlobalMethods.UserLoginId
                Else
                    userFields(8) = account
                End If

            End If
        End If
        userFields(9) = intraday
        userFields(10) = buySell
        userFields(11) = group
        ' A blank book type or status falls back to column 0 of the selected combo row.
        If bookType Is Nothing OrElse bookType = "" Then
            bookType = mStrBookType(cmbbooktype.SelectedIndex, 0)
        End If

        userFields(12) = bookType
        userFields(13) = aggregate
        If status Is Nothing OrElse status = "" Then
            status = mStrStatus(CmbStatus.SelectedIndex, 0)
        End If
        userFields(14) = status
        ' expiryDate must be numeric text: CDbl throws on empty or non-numeric input, and a value
        ' of 0, such as "0", leaves slot 16 empty.
        If CDbl(expiryDate) <> 0 Then
            userFields(16) = expiryDate
        End If
        userFields(17) = orderNo
        userFields(6) = optionType
        userFields(7) = GlobalMethods.UserId

        ' strategyId and manualOrder are trimmed, so Nothing would throw; the empty defaults leave
        ' slots 18 and 19 empty.
        If strategyId.Trim.Length > 0 Then
            userFields(18) = strategyId
        End If
        If manualOrder.Trim.Length > 0 Then
            userFields(19) = manualOrder
        End If
        ' Slot 23 is always set, to Yes or No, unlike the optional slots around it.
        If chkValidityTime.Checked Then
            userFields(23) = Constants.General.StrFilterYes
        Else
            userFields(23) = Constants.General.STR_Filter_No
        End If
        ' Created and modified times are sent as long time strings only when their pickers are
        ' checked; an unchecked picker gives an empty slot.
        userFields(21) = CStr(IIf(dtpCreatedTime.Checked, dtpCreatedTime.Value.ToLongTimeString, ""))
        userFields(22) = CStr(IIf(dtpModifiedTime.Checked, dtpModifiedTime.Value.ToLongTimeString, ""))
        ' Own filtering adds Yes in slot 25, records PrevFilter as 2 instead of 1, and changes the
        ' window title suffix.
        If IsOwnFiltered Then
            userFields(25) = Constants.General.StrFilterYes
        End If

        If IsOwnFiltered Then
            PrevFilter = 2
        Else
            PrevFilter = 1
        End If

        If IsOwnFiltered Then
            MyText = Constants.General.OrderBook & " - " & Constants.General.OwnFilter_Selected
        Else
            MyText = Constants.General.OrderBook & " - " & Constants.General.OwnFilter_All

        End If

    End Sub


    ''' <summary>
    ''' Fills FrontOfficeFields in the repoNeighbourFields layout, with token at 14, expiry at 15,
    ''' order number at 16, strategy at 17 and strike at 18. It resets every slot first and applies
    ''' the same group, aggregate, dealer-account and expiry rules as the other overload. Unlike
    ''' that overload, it keeps bookType as given and reads no combos.
    ''' </summary>
    Private Sub Populate(ByVal account As String, ByVal exchange As String, ByVal market As String, ByVal segment As String, ByVal token As String, ByVal symbol As String, ByVal series As String, ByVal instrumentType As String, ByVal displayExpiryDate As String, ByVal strikePrice As String, ByVal optionType As String, ByVal buySell As String, ByVal intraday As String, ByVal group As String, ByVal bookType As String, ByVal aggregate As String, ByVal status As String, ByVal expiryDate As String, ByVal orderNo As String, Optional ByVal strategyId As String = "")

        For i As Integer = 0 To FrontOfficeFields.Length - 1
            FrontOfficeFields(i) = ""
        Next

        If group Is Nothing OrElse group.Trim.Length = 0 Then
            group = Constants.General.StrFilterYes
        End If
        If aggregate Is Nothing OrElse aggregate.Trim.Length = 0 Then
            aggregate = Constants.General.STR_Filter_No
        End If

        FrontOfficeFields(0) = exchange
        FrontOfficeFields(1) = segment
        FrontOfficeFields(14) = token

        FrontOfficeFields(2) = symbol
        FrontOfficeFields(4) = series
        FrontOfficeFields(3) = market

        FrontOfficeFields(5) = instrumentType
        FrontOfficeFields(6) = optionType
        FrontOfficeFields(9) = intraday
        FrontOfficeFields(10) = buySell
        FrontOfficeFields(11) = group
        FrontOfficeFields(12) = bookType
        FrontOfficeFields(13) = aggregate
        FrontOfficeFields(7) = GlobalMethods.UserId

        If g_IsDealer OrElse g_IsSupervisor Then
            If (account IsNot Nothing) AndAlso account.Trim.Length > 0 Then
                If Not GlobalMethods.HasSubUsers Then
                    FrontOfficeFields(8) = GlobalMethods.UserId
                Else
                    FrontOfficeFields(8) = ZALRORO.User.GetUserId(account)
                End If


            End If
        Else
            ' Outside dealer or supervisor roles the account is stored exactly as passed, even
            ' when empty.
            FrontOfficeFields(8) = account
        End If

        ' Same CDbl rule as the other overload: "0" leaves slot 15 empty and non-numeric text
        ' throws.
        If CDbl(expiryDate) <> 0 Then
            FrontOfficeFields(15) = expiryDate
        End If
        FrontOfficeFields(16) = orderNo
        ' Written even when empty, unlike the strike below.
        FrontOfficeFields(17) = strategyId

        If strikePrice IsNot Nothing AndAlso strikePrice <> "" AndAlso strikePrice <> Constants.General.str_dash Then
            FrontOfficeFields(18) = strikePrice
        End If

    End Sub

    ''' <summary>
    ''' Queues none2 on the form's UI thread with BeginInvoke and returns without waiting. A failure
    ''' to queue, such as when the window handle does not exist yet, is logged instead of thrown.
    ''' </summary>
    Private Sub none()

        Try
            Dim d As New InvokeDelegate(AddressOf none2)
            Me.BeginInvoke(d)

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmListOrder in rePopulateAll - " & ex.Message)

        End Try

    End Sub

    Private Sub none2()
        ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
    End Sub

End Class
