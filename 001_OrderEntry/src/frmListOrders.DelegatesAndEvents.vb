' Holds the order and trade list form's delegate types, its column-position enums, and the
' handlers that act on the selected rows of lvwOrderList and lvwTradeList. The row-based actions
' are copying an order number, opening the activity log, building a lookup key and collecting
' scripts. Each reads the first selected item, or every selected item, and shows a message in the
' panel when no row or column is available. When a refresh completes, the search is cleared with a
' synthetic Escape and the running totals are recomputed. Those totals sit in Shared fields, so
' every open instance of the form uses the same ones. WndProc reshapes minimize, caption-click,
' close-button and system-menu behaviour.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Timers
Imports System.Windows.Forms
Imports FasTradeListview
Imports GUI
Imports Utilities
Imports Infrastructure
Imports InheritedList
Imports LocalDb
Imports EvleriaBP
Imports RecordSplitter
Imports Constants
Imports System.Windows
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#End Region

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

#Region " Private Variables "
    Dim scrSql As ScreenSQL
    ''' <summary>
    ''' Column position of the order number in lvwOrderList. Any value below zero means the column
    ''' has not been located, and CopyOrderNumerInClipBoard and OpenOrderHistory then only show a
    ''' message. Being Short, it caps the position at 32767.
    ''' </summary>
    Dim lngOrderId As Short
    ''' <summary>
    ''' Replaced with a new collection on every SetTradeSubscription call, so it only holds the
    ''' scripts of the latest selection.
    ''' </summary>
    Dim objScripCollOnDemand As ScriptCollection
    ''' <summary>
    ''' Set by CtrlButtonDown and cleared by CtrlButtonUp.
    ''' </summary>
    Dim blnIsCntrlBtnPressed As Boolean
    ''' <summary>
    ''' Set in WndProc when a caption click restores the form from minimized; nothing in this code
    ''' clears it.
    ''' </summary>
    Dim M_BLNISFROMWINDOWRESTORE As Boolean
    ''' <summary>
    ''' Raised when a minimize command arrives and cleared after the next non-client left click.
    ''' This lets the first caption click after minimizing restore the window.
    ''' </summary>
    Dim M_BLNSTARTDRAG As Boolean

    ''' <summary>
    ''' Shared rather than per instance, so every frmListOrders uses these running totals;
    ''' ResetVisibleOrderStats zeroes them before recounting.
    ''' </summary>
    Private Shared M_LNGTOTALORDERS As Long
    Private Shared M_LNGTOTALORDERQTY As Long
    Private Shared M_DECTOTALORDERAMT As Decimal

    ''' <summary>
    ''' Direct user32 SetFocus call taking a window handle and returning the handle that previously
    ''' had focus.
    ''' </summary>
    Private Declare Function SetFocusApi Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr


#End Region

#Region " Delegates "

    Private Delegate Sub del_GetCurrentKey(ByVal pPrevKey As String)

    Private Delegate Sub del_RefreshScreen()

    Private Delegate Sub del_EnableControls(ByVal pblnEnable As Boolean)

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, _
        ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, _
        ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, _
        ByVal pobjRecordHelper As RecordHelper)

    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

#End Region

#Region " Custom Evnts "
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)

#End Region

#Region " Form Constants "
    ''' <summary>
    ''' Positions of the order-list filter values. SIZE is one past the last entry (26), so it can
    ''' size an array that covers every index.
    ''' </summary>
    Public Enum OrderList As Integer
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Status = 14
        Token = 15
        ExpiryDate = 16
        OrderNumber = 17
        StartTime = 18
        EndTime = 19
        StrikePrice = 20
        OrderTime = 21
        ToOrderTime = 22
        NonStopLoss = 23
        NonFrozen = 24
        LoginWise = 25
        SIZE = 26
    End Enum

    ''' <summary>
    ''' Same idea for the trade list. It has no Status entry, so Token is 14 here rather than 15,
    ''' and SIZE is 19.
    ''' </summary>
    Public Enum TradeList As Integer
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Token = 14
        ExpiryDate = 15
        OrderNumber = 16
        TRNumber = 17
        StrikePrice = 18
        SIZE = 19
    End Enum

#End Region

#Region " Private Methods "


    ''' <summary>
    ''' Collects one script per distinct token, exchange and market among the selected rows of
    ''' lvwOrderList into objScripCollOnDemand. The three value arrays are read in parallel by
    ''' index, so they must have matching lengths. The function returns Nothing on every path; the
    ''' collected scripts are left in the field.
    ''' </summary>
    Private Function SetTradeSubscription() As ScriptCollection
        Dim objScript As IScript
        Dim pstrExchId As String, pstrMktId As String, pstrToken As String, pstrSortKey As String
        Dim alSortKey As New ArrayList
        Dim lstrExchange, lstrMarket, lstrToken As String()
        lstrExchange = lvwOrderList.GetAllTheSelectedValues(DirectCast(GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrMarket = lvwOrderList.GetAllTheSelectedValues(DirectCast(GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrToken = lvwOrderList.GetAllTheSelectedValues(DirectCast(GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        objScripCollOnDemand = New ScriptCollection

        ' Only the first element of each array is checked. When any is Nothing, the user is
        ' prompted and objScripCollOnDemand stays a new empty collection.
        If lstrExchange(0) Is Nothing OrElse lstrMarket(0) Is Nothing OrElse lstrToken(0) Is Nothing Then
            ShowMessageInMessagePanel(Me, "Please select one record", SEVERITY.NORMAL, Text, MessageBoxIcon.Information)
            Return Nothing
        End If

        Dim ilngItemCount As Int32 = lstrExchange.Length - 1

        For ilngIndex As Int32 = 0 To ilngItemCount
            ' Rows with a blank exchange, market or token are skipped rather than reported.
            If lstrExchange(ilngIndex).Trim.Length > 0 AndAlso lstrMarket(ilngIndex).Trim.Length > 0 AndAlso lstrToken(ilngIndex).Trim.Length > 0 Then
                pstrExchId = ExchangeManager.GetExchangeId(lstrExchange(ilngIndex).Trim)
                pstrMktId = ExchangeManager.GetMarketId(lstrMarket(ilngIndex).Trim)
                pstrToken = lstrToken(ilngIndex).Trim
                ' The key joins token, exchange id and market id with C_CHARSTAR. For example, two
                ' selected orders on the same token, exchange and market give one key, so their
                ' script is added once.
                pstrSortKey = pstrToken & C_CHARSTAR & pstrExchId & C_CHARSTAR & pstrMktId

                If Not alSortKey.Contains(pstrSortKey) Then
                    alSortKey.Add(pstrSortKey)

                    ' The token value alone picks the market argument. A token of 60000000 gives
                    ' 200, 80000000 gives 400, and exactly 70000000 still gives 200. Anything at
                    ' or below 50000000 uses the row's own market id. A non-numeric token makes
                    ' CDbl throw.
                    If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                        objScript = ScriptMaster.GetScript(CInt(pstrExchId), CLng(pstrToken), 200)
                    ElseIf CDbl(pstrToken) > 70000000 Then
                        objScript = ScriptMaster.GetScript(CInt(pstrExchId), CLng(pstrToken), 400)
                    Else
                        objScript = ScriptMaster.GetScript(CInt(pstrExchId), CLng(pstrToken), CInt(pstrMktId))
                    End If

                    ' A Nothing result from ScriptMaster is dropped without a message.
                    If objScript IsNot Nothing Then
                        objScripCollOnDemand.Add(objScript)
                    End If
                End If

            End If
        Next ilngIndex

        Return Nothing
    End Function

    ''' <summary>
    ''' Tracks the Ctrl key together with CtrlButtonDown. Neither handler uses Handles, so they only
    ''' run once attached with AddHandler.
    ''' </summary>
    Private Sub CtrlButtonUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blnIsCntrlBtnPressed = False
    End Sub

    Private Sub CtrlButtonDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blnIsCntrlBtnPressed = True
    End Sub

#End Region

#Region " Public Methods "


    ''' <summary>
    ''' Copies the order number of the first selected row to the clipboard, or shows a message when
    ''' nothing is selected or the column is not located.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lstrOrdNum As String

        Dim lblnIsRecordSelected As Boolean = lvwOrderList.SelectedItems.Count > 0
        If lblnIsRecordSelected Then
            Dim lblnIsNumberofColumnInitialised As Boolean = lngOrderId > -1
            If lblnIsNumberofColumnInitialised Then
                ' The enum value converts to its numeric text, "17", which is passed as
                ' GetStringValue's second argument.
                lstrOrdNum = lvwOrderList.SelectedItems(0).GetStringValue(lngOrderId, CType(OrderList.OrderNumber, String))
                Dim lblnIsStringNumeric As Boolean = lstrOrdNum IsNot Nothing AndAlso lstrOrdNum.Trim.Length > 0
                If lblnIsStringNumeric Then
                    ' A blank or missing value is skipped without a message, so the clipboard
                    ' keeps its previous content.
                    System.Windows.Forms.Clipboard.SetDataObject(lstrOrdNum)
                End If
            Else
                ShowMessageInMessagePanel(Me, "Column not initialised", SEVERITY.NORMAL, M_STRFORMNAME, MessageBoxIcon.Information)
            End If
        Else
            ShowMessageInMessagePanel(Me, "Please Select a Record", SEVERITY.NORMAL, M_STRFORMNAME, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Builds a key from the first selected row of whichever list has focus. It returns an empty
    ''' string when neither list is focused, a needed column is unresolved, or nothing is selected.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Dim lintSelectedItemCount As Int32
        Dim llviSelectedTrade As System.Windows.Forms.ListViewItem = Nothing
        Dim cols As System.Collections.IList

        Dim lstrKey As String = ""
        ' -999 marks an unresolved column. The key is built only when all four lookups give
        ' something else, and the PARAMSYMBOL index is used only in that check.
        Dim lintExchangeIndex As Int16 = -999
        Dim lintSymbolIndex As Int16 = -999
        Dim lintMarketIndex As Int16 = -999
        Dim lintActiveTabIndex As Int16 = -999

        If lvwOrderList.Focused Then
            lintExchangeIndex = CShort(lvwOrderList.GetColumnIndex(SearchConstants.EXCHANGE))
            lintSymbolIndex = CShort(lvwOrderList.GetColumnIndex(SearchConstants.SYMBOL))
            lintMarketIndex = CShort(lvwOrderList.GetColumnIndex(SearchConstants.MARKET))
            lintActiveTabIndex = CShort(lvwOrderList.GetColumnIndex(SearchConstants.PARAMSYMBOL))
            If lintActiveTabIndex <> -999 AndAlso lintExchangeIndex <> -999 AndAlso lintSymbolIndex <> -999 AndAlso lintMarketIndex <> -999 Then
                lintSelectedItemCount = lvwOrderList.SelectedItems.Count
                If lvwOrderList.SelectedItems.Count > 0 Then
                    llviSelectedTrade = CType(lvwOrderList.SelectedItems(0), System.Windows.Forms.ListViewItem)
                End If

                cols = lvwOrderList.SelectedItems
                If cols.Count > 0 Then
                    ' The key is the market column's text, C_CHARSTAR, the exchange id of the
                    ' exchange column, C_CHARSTAR, then GetMarketId applied to the symbol column's
                    ' text.
                    lstrKey = llviSelectedTrade.SubItems(lintMarketIndex).Text.Trim
                    lstrKey = lstrKey & C_CHARSTAR
                    lstrKey = lstrKey & ExchangeManager.GetExchangeId(llviSelectedTrade.SubItems(lintExchangeIndex).Text.Trim)
                    lstrKey = lstrKey & C_CHARSTAR
                    lstrKey = lstrKey & ExchangeManager.GetMarketId(llviSelectedTrade.SubItems(lintSymbolIndex).Text.Trim)
                End If
            End If
        ElseIf lvwTradeList.Focused Then
            ' Same steps as the order branch, but with lvwTradeList's own column positions, since
            ' the two lists are looked up separately.
            lintExchangeIndex = CShort(lvwTradeList.GetColumnIndex(SearchConstants.EXCHANGE))
            lintSymbolIndex = CShort(lvwTradeList.GetColumnIndex(SearchConstants.SYMBOL))
            lintMarketIndex = CShort(lvwTradeList.GetColumnIndex(SearchConstants.MARKET))
            lintActiveTabIndex = CShort(lvwTradeList.GetColumnIndex(SearchConstants.PARAMSYMBOL))
            If lintActiveTabIndex <> -999 AndAlso lintExchangeIndex <> -999 AndAlso lintSymbolIndex <> -999 AndAlso lintMarketIndex <> -999 Then
                lintSelectedItemCount = lvwTradeList.SelectedItems.Count
                If lvwTradeList.SelectedItems.Count > 0 Then
                    llviSelectedTrade = CType(lvwTradeList.SelectedItems(0), System.Windows.Forms.ListViewItem)
                End If

                cols = lvwTradeList.SelectedItems
                If cols.Count > 0 Then
                    lstrKey = llviSelectedTrade.SubItems(lintMarketIndex).Text.Trim
                    lstrKey = lstrKey & C_CHARSTAR
                    lstrKey = lstrKey & ExchangeManager.GetExchangeId(llviSelectedTrade.SubItems(lintExchangeIndex).Text.Trim)
                    lstrKey = lstrKey & C_CHARSTAR
                    lstrKey = lstrKey & ExchangeManager.GetMarketId(llviSelectedTrade.SubItems(lintSymbolIndex).Text.Trim)
                End If
            End If
        End If
        Return lstrKey
    End Function

    ''' <summary>
    ''' Opens a new activity-log window every time, even when no row is selected or the column is
    ''' not located. The window's order number box is filled only when the first selected row gives
    ''' a non-blank value.
    ''' </summary>
    Public Sub OpenOrderHistory(ByVal pobjEvent As KeyEventArgs)
        Dim lstrKey As String = ""
        Dim lblnIsRecordSelected As Boolean = lvwOrderList.SelectedItems.Count > 0
        If lblnIsRecordSelected Then
            Dim lblnIsNumberOfColumnInitialized As Boolean = lngOrderId > -1
            If lblnIsNumberOfColumnInitialized Then
                lstrKey = lvwOrderList.SelectedItems(0).GetStringValue(lngOrderId, CType(OrderList.OrderNumber, String))
                Dim lblnIsStringNumeric As Boolean = lstrKey IsNot Nothing AndAlso lstrKey.Trim.Length > 0
                If lblnIsStringNumeric Then
                End If
            Else
                ShowMessageInMessagePanel(Me, "Column not initialised", SEVERITY.NORMAL, M_STRFORMNAME, MessageBoxIcon.Information)
            End If
        Else
            ShowMessageInMessagePanel(Me, "Please Select a Record", SEVERITY.NORMAL, M_STRFORMNAME, MessageBoxIcon.Information)
        End If

        Dim lclsOrderHistory As New frmListActivityLog

        ' Both message branches leave lstrKey as its initial empty string, so the new window's
        ' order number box is left untouched.
        If lstrKey.Trim <> "" Then
            lclsOrderHistory.txtOrderNo.Text = lstrKey
        End If

        lclsOrderHistory.Show()
        lclsOrderHistory.Activate()
    End Sub

#End Region

#Region " Event Procedures "

    ''' <summary>
    ''' Drops the per-column filters, then flips Filtered twice. The list re-evaluates its rows and
    ''' ends in the Filtered state it started in; for example, a filtered list goes False and then
    ''' True.
    ''' </summary>
    Private Sub ReApplyFilters(pobjSource As Object, pe As EventArgs)
        lvwOrderList.ResetColumnFiltering()
        If lvwOrderList.Filtered = True Then
            lvwOrderList.Filtered = False
            lvwOrderList.Filtered = True
        Else
            lvwOrderList.Filtered = True
            lvwOrderList.Filtered = False
        End If

        Logger.WriteLog(Constants.M_STRGRIDFILTERREAPPLIED)
    End Sub

    Private Sub handleEscapeKey(sender As System.Object, e As System.EventArgs)
        ' Clears the search by replaying an Escape key press through SearchControl_PreviewKeyDown
        ' with no sender.
        SearchControl_PreviewKeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub

    Private Sub FormListOrder_GotFocus(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Passes focus on to the order list. If it has rows but none is selected, the first row is
        ' selected so keyboard actions have a target.
        lvwOrderList.Focus()
        If lvwOrderList.GetItemCount > 0 AndAlso lvwOrderList.SelectedItems.Count = 0 Then
            lvwOrderList.SetFocusNSelection(0, True)
        End If
    End Sub

    ''' <summary>
    ''' Acts only for administrators. It clears the four total labels and the shared totals, then
    ''' calls SetOrderCount for each row index from 0 to GetItemCount - 1. An empty list leaves
    ''' everything at zero.
    ''' </summary>
    Private Sub ResetVisibleOrderStats()
        If M_OBJUSERBEAN.UserType = UserBean.USER_TYPE_ADMINISTRATOR Then
            Dim lintStartPosition As Integer = 0
            lblTotalOrdersOReject.Text = ""
            lblNoOreOP.Text = ""
            sbarTotal.Text = ""
            lblRejOP.Text = ""
            M_LNGTOTALORDERS = 0
            M_LNGTOTALORDERQTY = 0
            M_DECTOTALORDERAMT = 0D
            For lintStartPosition = 0 To lvwOrderList.GetItemCount - 1
                With lvwOrderList
                    SetOrderCount(lintStartPosition, False)

                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs after the list refreshes. The search is cleared first; then administrators get order
    ''' totals recomputed and other users get trade totals.
    ''' </summary>
    Private Sub FormListOrder_RefreshComplete(pobjSender As Object, eventInfo As FasTradeListview.ItemsChangedEventArgs)
        handleEscapeKey(pobjSender, eventInfo)
        If M_OBJUSERBEAN.UserType = UserBean.USER_TYPE_ADMINISTRATOR Then
            ResetVisibleOrderStats()
        Else
            ResetVisibleTradeStats()
        End If
    End Sub

    ''' <summary>
    ''' Base processing runs first, then the message is inspected. The numbers are standard Win32
    ''' message codes.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            ' 274 is WM_SYSCOMMAND and wParam 61472 is SC_MINIMIZE. On minimize the border
            ' switches to FixedToolWindow and M_BLNSTARTDRAG records it.
            Case 274
                If m.WParam.ToInt32() = 61472 Then
                    M_BLNSTARTDRAG = True
                    MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            ' 161 is WM_NCLBUTTONDOWN, whose wParam is the hit-test code: 2 is the caption, 20 the
            ' close button, and 10 to 17 the sizing borders and corners.
            Case 161
                If (Not M_BLNSTARTDRAG) AndAlso (m.WParam <> New System.IntPtr(2)) AndAlso (m.WParam <> New System.IntPtr(20)) Then
                    ' A press on a sizing border or corner returns at once, before M_BLNSTARTDRAG
                    ' is cleared.
                    If m.WParam.ToInt32() >= 10 AndAlso m.WParam.ToInt32() <= 17 Then
                        Exit Sub
                    End If
                Else
                    ' The close button removes the form from FormsColl and closes it. When
                    ' M_BLNMDIFORMREQ is set, setTaskbarItemClicked(True) is called instead.
                    If m.WParam = New System.IntPtr(20) Then
                        If Not M_BLNMDIFORMREQ Then
                            FormsColl.Remove(Me)
                            Close()
                        Else
                            setTaskbarItemClicked(True)
                        End If


                    ElseIf m.WParam = New System.IntPtr(2) Then
                        ' A caption click on a minimized form restores it to Normal with a sizable
                        ' border and sets M_BLNISFROMWINDOWRESTORE.
                        If Me.WindowState = FormWindowState.Minimized Then
                            M_BLNISFROMWINDOWRESTORE = True

                            Me.WindowState = FormWindowState.Normal
                            MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                            Me.Focus()
                        End If
                    End If
                End If
                M_BLNSTARTDRAG = False
            ' 279 is WM_INITMENUPOPUP, and a high word of 1 in lParam means the window menu. If
            ' the mouse is further right of the form's left edge than the menu-button width,
            ' WM_CANCELMODE (31) is sent to cancel it.
            Case 279
                If (m.LParam.ToInt32() >> 16) = 1 Then
                    If (MousePosition.X - Me.Bounds.X) > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, 31, 0, 0)
                    End If
                End If
                ' Result is set to zero after the base call, the value that marks WM_INITMENUPOPUP
                ' as processed.
                m.Result = IntPtr.Zero
        End Select
    End Sub

#End Region

#Region " Class Overridden Methods "

    ''' <summary>
    ''' To set the time when user refreshes his order or trade screen 
    ''' </summary>
    Public Overloads Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean
        ' Both optional arguments are ignored: M_OBJLASTREFTIME always receives empty strings, and
        ' the result is always True.
        M_OBJLASTREFTIME.SetLastTime("", "")
        Return True
    End Function


    ''' <summary>
    ''' This handler only ever sets IsMrktOpen to False, whatever raised it.
    ''' </summary>
    Private Sub frmListOrder_MarketStatusToggle(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IsMrktOpen = False
    End Sub

    ''' <summary>
    ''' When either group flag is set, ScreenSQL rebuilds its column settings before the list is
    ''' reloaded with False as the first argument. Otherwise the list is reloaded with True and
    ''' focus is restored through Setfocus.
    ''' </summary>
    Private Sub OnColumnSettingChanged()

        If M_BLNMAXDIFFPROFGROUPCHANGED OrElse M_BLNNOSLGROUPCHANGED Then
            scrSql.ColumnSettingChanged()
            ListOrder(False, True, True, "", "", "", "", "", "", Nothing)
        Else
            ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
            Setfocus()
        End If
    End Sub

#End Region

End Class
