' Adds key-map lookups, bulk release of held orders, focus handling, number formatting and search
' to the order list form. GetValue maps a requested name to a column, reads the selected row from
' whichever of VirtualObjectListView1 or SnapshotModeControl has focus, and converts exchange,
' market and segment text through MarketInterface; the KEY and Symbol cases call GetValue again
' for their parts. The two bulk release handlers confirm with the user, fill header and value
' arrays with the OE id and the release mode, then either send at once or queue the request.
' AdjustAvgPrcDecimal rewrites numeric cells in place using the column indexes in the mint*Col
' fields, where -999 means the column is skipped. The focus helpers select the first row when
' nothing is selected and can go on to cancel or edit an order.
Imports System.IO.IsolatedStorage
Imports Constants.General
Imports Constants.OrderConstants
Imports frmPlaceOrder
Imports frmPlaceSpreadOrder
Imports Infrastructure
Imports InheritedList
Imports KeyMaps
Imports Search
Imports Utilities
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Localize Form"

    ''' <summary>
    ''' Column indexes into VirtualObjectListView1. AdjustAvgPrcDecimal skips any that equal -999,
    ''' while the total cases in GetValue need the index to be zero or more.
    ''' </summary>
    Private mintQtyCol As Int16
    Private mintPendingQtyCol As Int16
    Private mintPriceCol As Int16
    Private mintSideCol As Int16
    Private mintDisclosedQtyCol As Int16
    Private mintModifyTimeCol As Int16
    ''' <summary>
    ''' These two indexes are only read by GetValue, to choose between returning a shared total and
    ''' returning an empty string.
    ''' </summary>
    Private mintTotalQtyCol As Int16
    Private mintTotalPendingQtyCol As Int16
#End Region
    ''' <summary>
    ''' Shared, so every instance of this form reads the same running totals; GetValue hands them
    ''' out for the total key-map names.
    ''' </summary>
    Private Shared mintTotalNumOrders As Long
    Private Shared mintTotalQtyExecuted As Long
    Private Shared mdblTotalValueExecuted As Decimal
    ''' <summary>
    ''' Set only by PerformSearch. It holds the TemporaryMW and the search arguments built from
    ''' mlstSearchCollection.
    ''' </summary>
    Private mtmpMW As TemporaryMW
    Private mResponseSearch As Search.SearchEventArgs
    ''' <summary>
    ''' PerformSearch builds a search only when this collection is not Nothing and holds at least
    ''' one entry.
    ''' </summary>
    Private mlstSearchCollection As Utilities.ScriptCollection

    ''' <summary>
    ''' Returns Nothing for a null or blank name, when objKeyMap is Nothing, or when the mapped
    ''' column name is blank. Any exception is logged and swallowed, so the caller gets whatever
    ''' value was assigned before the failure.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        GetValue = Nothing
        Dim objCol As KeyMaps.FormColumnMap
        Dim strColumn As String = String.Empty
        Dim blnColumnFound As Boolean = False
        Try
            If Not pstrName Is Nothing Then
                If pstrName.Trim.Length > 0 Then

                    If objKeyMap IsNot Nothing Then
                        ' Looks the name up in the base form's key map. A map with a blank
                        ' ActualColumnName stops the lookup, but a name with no map at all goes on
                        ' as shown below.
                        objCol = MyBase.GetValue(pstrName, String.Empty)
                        If (objCol Is Nothing) = False Then
                            strColumn = objCol.ActualColumnName
                            If (strColumn.Trim.Length > 0) Then
                                blnColumnFound = True
                            End If
                        Else
                            ' A name with no mapping is used as the column name itself, so literal
                            ' column names still resolve.
                            strColumn = pstrName
                            blnColumnFound = True
                        End If
                    End If
                    If (blnColumnFound) Then

                        ' The KeyMapConstants cases that call ToUpper match regardless of case.
                        ' The Symbol, KEY and total cases compare the upper-cased name against the
                        ' constants as they are written, so they match only when those constants
                        ' are already upper case.
                        Select Case pstrName.Trim.ToUpper()
                            Case KeyMapConstants.EXCHANGE.ToUpper()
                                Dim strExchangeId As String
                                ' Only the focused control is read. If neither control has focus,
                                ' strExchangeId stays Nothing and is still passed to
                                ' GetExchangeId.
                                If VirtualObjectListView1.Focused Then
                                    strExchangeId = VirtualObjectListView1.GetSelectedValue(strColumn)
                                ElseIf SnapshotModeControl.Focused Then
                                    strExchangeId = SnapshotModeControl.GetSelectedValue(strColumn)
                                End If
                                GetValue = MarketInterface.GetExchangeId(strExchangeId)
                            Case KeyMapConstants.MARKET.ToUpper()
                                Dim strMarketId As String
                                If VirtualObjectListView1.Focused Then
                                    ' Unlike the other cases, the market cell is read by the
                                    ' requested name and not by the mapped column.
                                    strMarketId = VirtualObjectListView1.GetSelectedValue(pstrName)
                                ElseIf SnapshotModeControl.Focused Then
                                    strMarketId = SnapshotModeControl.GetSelectedValue(pstrName)
                                End If
                                ' When there is no market text, the market is derived from the
                                ' segment id together with the selected instrument name. If the
                                ' segment id is blank as well, the result stays Nothing.
                                If Not String.IsNullOrEmpty(strMarketId) Then
                                    GetValue = MarketInterface.GetMarketId(strMarketId)
                                Else
                                    Dim strSegmentId As String
                                    If VirtualObjectListView1.Focused Then
                                        strSegmentId = VirtualObjectListView1.GetSelectedValue(strColumn)
                                    ElseIf SnapshotModeControl.Focused Then
                                        strSegmentId = SnapshotModeControl.GetSelectedValue(strColumn)
                                    End If

                                    strSegmentId = MarketInterface.GetSegmentId(strSegmentId)
                                    If Not String.IsNullOrWhiteSpace(strSegmentId) Then
                                        Dim strInstrumentName As String
                                        If VirtualObjectListView1.Focused Then
                                            strInstrumentName = VirtualObjectListView1.GetSelectedValue(KeyMaps.DictionaryColumns.InstrumentName)
                                        ElseIf SnapshotModeControl.Focused Then
                                            strInstrumentName = SnapshotModeControl.GetSelectedValue(KeyMaps.DictionaryColumns.InstrumentName)
                                        End If
                                        GetValue = CStr(MarketInterface.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentId, strInstrumentName))
                                    End If
                                End If
                            Case KeyMapConstants.SEGMENT.ToUpper()
                                Dim strMarketSegmentId As String
                                If VirtualObjectListView1.Focused Then
                                    strMarketSegmentId = VirtualObjectListView1.GetSelectedValue(strColumn)
                                ElseIf SnapshotModeControl.Focused Then
                                    strMarketSegmentId = SnapshotModeControl.GetSelectedValue(strColumn)
                                End If
                                GetValue = MarketInterface.GetSegmentId(strMarketSegmentId)
                            Case KeyMapConstants.TOKEN.ToUpper()
                                Dim strToken As String
                                If VirtualObjectListView1.Focused Then
                                    strToken = VirtualObjectListView1.GetSelectedValue(strColumn)
                                ElseIf SnapshotModeControl.Focused Then
                                    ' The snapshot view reads the token from _TokenColumnName,
                                    ' while the list view uses the mapped column.
                                    strToken = SnapshotModeControl.GetSelectedValue(_TokenColumnName)
                                End If
                                GetValue = strToken
                            Case DictionaryColumns.Symbol
                                Try 'Sprint-64 04Nov2015 Added to fix 0 amount displayed on SPAN orders window for forex orders.
                                    ' This call goes back through the MARKET case. Markets that
                                    ' compare above MKT_EQUITY_VALUE, other than MKT_EGR_VALUE,
                                    ' take their symbol from the scrip found by exchange, token
                                    ' and market; all other markets read the focused cell.
                                    Dim lstrMarket As String = GetValue(KeyMapConstants.MARKET)

                                    If lstrMarket > Constants.General.MKT_EQUITY_VALUE AndAlso lstrMarket <> Constants.General.MKT_EGR_VALUE Then

                                        Dim lobjscrip As Utilities.IScript
                                        lobjscrip = Scripts.GetScript(GetValue(KeyMapConstants.EXCHANGE), GetValue(KeyMapConstants.TOKEN), GetValue(KeyMapConstants.MARKET))
                                        ' When Scripts.GetScript returns Nothing, the result stays
                                        ' Nothing. The cell is not used as a fallback here.
                                        If (lobjscrip Is Nothing) = False Then GetValue = lobjscrip.Symbol

                                    Else
                                        If VirtualObjectListView1.Focused Then
                                            GetValue = VirtualObjectListView1.GetSelectedValue(strColumn)
                                        ElseIf SnapshotModeControl.Focused Then
                                            GetValue = SnapshotModeControl.GetSelectedValue(strColumn)
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' Any failure falls back to the list view cell, even when the
                                    ' snapshot control has focus.
                                    GetValue = VirtualObjectListView1.GetSelectedValue(strColumn)
                                End Try
                            Case KeyMapConstants.KEY
                                ' Builds the key from three recursive lookups. For example, token
                                ' "101", exchange "2" and market "3" give "101", PERIOD, "2",
                                ' PERIOD, "3" joined together. If any part is Nothing or blank,
                                ' the result is Nothing.
                                Dim token As String = GetValue(KeyMapConstants.TOKEN)
                                Dim exchange As String = GetValue(KeyMapConstants.EXCHANGE)
                                Dim market As String = GetValue(KeyMapConstants.MARKET)
                                If token IsNot Nothing AndAlso token.Trim.Length > 0 AndAlso exchange IsNot Nothing AndAlso exchange.Trim.Length > 0 AndAlso market IsNot Nothing AndAlso market.Trim.Length > 0 Then
                                    GetValue = token & Constants.Symbols.PERIOD & exchange & Constants.Symbols.PERIOD & market
                                End If
                            Case KeyMapConstants.TOTALQTY
                                ' Each total case returns 0 for an empty list and an empty string
                                ' when its column index is negative. Otherwise it returns the
                                ' shared total kept in the field named in that case.
                                GetValue = 0
                                If VirtualObjectListView1.GetItemCount > 0 Then
                                    If (mintTotalQtyCol >= 0) Then
                                        GetValue = mintTotalQtyExecuted
                                    Else
                                        GetValue = String.Empty
                                    End If
                                End If

                            Case KeyMapConstants.TOTALPENDINGQTY
                                GetValue = 0
                                If VirtualObjectListView1.GetItemCount > 0 Then
                                    If (mintTotalPendingQtyCol >= 0) Then
                                        GetValue = mintTotalNumOrders
                                    Else
                                        GetValue = String.Empty
                                    End If
                                End If
                            Case KeyMapConstants.TOTALVALUE
                                GetValue = 0
                                If VirtualObjectListView1.GetItemCount > 0 Then
                                    If (mintPriceCol >= 0) Then
                                        GetValue = mdblTotalValueExecuted
                                    Else
                                        GetValue = String.Empty
                                    End If
                                End If
                            Case Else
                                If VirtualObjectListView1.Focused Then
                                    GetValue = VirtualObjectListView1.GetSelectedValue(strColumn)
                                ElseIf SnapshotModeControl.Focused Then
                                    GetValue = SnapshotModeControl.GetSelectedValue(strColumn)
                                End If
                        End Select

                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListOrders.GetValue : " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Releases held bulk orders picked by checkbox when checkboxes are shown, otherwise by
    ''' selection. The count, the first row, the side check below and the ids sent all follow that
    ''' choice.
    ''' </summary>
    Private Sub VirtualBulkReleaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only slots 0 and 1 of each six-element array are filled before sending.
        Dim arrHeader(5) As String
        Dim arrValue(5) As String

        Dim icItems1 As System.Collections.IList
        Dim lstrOrderIds As String
        Dim sResponse As String() ''Update status of messages for release operation.
        Dim lintSelectedCount As Integer

        Dim lstrItem As ListViewItem = Nothing

        ' The count, the first row and the item list must all come from the same collection,
        ' because the blank-id check and the side check below rely on them agreeing.
        If VirtualObjectListView1.CheckBoxes Then
            lintSelectedCount = VirtualObjectListView1.CheckedItems.Count
            If VirtualObjectListView1.CheckedItems.Count > 0 Then
                lstrItem = CType(VirtualObjectListView1.CheckedItems(0), ListViewItem)
            End If

            icItems1 = VirtualObjectListView1.CheckedItems
        Else
            lintSelectedCount = VirtualObjectListView1.SelectedItems.Count
            If VirtualObjectListView1.SelectedItems.Count > 0 Then
                lstrItem = CType(VirtualObjectListView1.SelectedItems(0), ListViewItem)
            End If

            icItems1 = VirtualObjectListView1.SelectedItems
        End If

        If VirtualObjectListView1.CheckBoxes Then
            lintSelectedCount = VirtualObjectListView1.CheckedItems.Count
            If VirtualObjectListView1.CheckedItems.Count > 0 Then
                lstrItem = CType(VirtualObjectListView1.CheckedItems(0), ListViewItem)
            End If

            icItems1 = VirtualObjectListView1.CheckedItems
        Else
            lintSelectedCount = VirtualObjectListView1.SelectedItems.Count
            If VirtualObjectListView1.SelectedItems.Count > 0 Then
                lstrItem = CType(VirtualObjectListView1.SelectedItems(0), ListViewItem)
            End If

            icItems1 = VirtualObjectListView1.SelectedItems
        End If



        'Validations - Release Order For Not Selected , For Disabled Records
        Me.Cursor = Cursors.WaitCursor

        ' This check has to stay before the use of lstrItem, because lstrItem is still Nothing
        ' when no row is picked.
        If lintSelectedCount = 0 Then
            OpenMessageBox(Me, LocalizedMessage.Message37, objMDI, Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' A blank first cell in the first picked row stops the release with Message42, whatever
        ' the other rows contain.
        If lstrItem.SubItems(0).Text.Trim() = String.Empty Then
            OpenMessageBox(Me, LocalizedMessage.Message42, objMDI, Text, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim strConfirmMsg As String = LocalizedMessage.Message24
        Dim strSelectSide As String = String.Empty

        ' GetColumnIndex returning -999 skips the side check completely and keeps the default
        ' confirmation, Message24.
        Dim intSideCol As Short = -999
        intSideCol = VirtualObjectListView1.GetColumnIndex(DictionaryColumns.Side)

        If intSideCol <> -999 Then
            Dim cntBuy As Integer = 0
            Dim cntSell As Integer = 0
            ' The loop reuses lstrItem, so afterwards it points at the last picked row. The
            ' single-row removal further down uses its Index, which is only correct because
            ' exactly one row is picked on that path.
            For Each lstrItem In icItems1
                strSelectSide = lstrItem.SubItems(intSideCol).Text.Trim
                If strSelectSide <> SIDE_SELL Then
                    cntSell += 1
                Else
                    cntBuy += 1
                End If
            Next
            ' If the loop left cntBuy at zero, the release stops with Message41. If both counters
            ' are nonzero, the confirmation changes to Message40.
            If cntBuy > 0 Then
                If cntSell > 0 Then
                    strConfirmMsg = LocalizedMessage.Message40
                End If
            Else
                OpenMessageBox(Me, LocalizedMessage.Message41, objMDI, Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        '*************************************************************************************************
        If OpenMessageBox(Me, strConfirmMsg, objMDI, Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            ' Only a Yes answer sends the request; No and Cancel just restore the cursor. The OE
            ' id comes from GetSelectedOEID(True), and the mode header marks the request as a
            ' release.
            arrHeader(0) = Constants.Orders.OE_ID
            arrValue(0) = GetSelectedOEID(True)
            arrHeader(1) = PARAMBULKORDERMODE
            arrValue(1) = PARAMBULKORDERMODERELEASE

            Try
                ' The field is switched off before sending and back on at the later call outside
                ' the Try block, so it is restored even if the send throws.
                QuantityNCurrencyMarketField(False)
                ' One row is sent synchronously and removed from the list when it succeeds.
                ' Several rows are queued as a MODIFICATION, and the list is not changed here.
                If lintSelectedCount = 1 Then
                    lstrOrderIds = SendRequestForImmediateUpdate(URL_UPLOAD_BULK_ORDERS, arrHeader, arrValue, False, Nothing, False, String.Empty)

                    ' The reply is split on "|": element 0 is compared with SUCCESS_FLAG and
                    ' element 1 is shown as the error text. A failed reply with no "|" throws at
                    ' sResponse(1), and that is caught and logged.
                    sResponse = lstrOrderIds.Split("|"c)
                    If sResponse(0) <> Constants.General.SUCCESS_FLAG Then
                        OpenMessageBox(Me, sResponse(1).ToString, objMDI, Text, MessageBoxIcon.Exclamation)
                    Else
                        ' The record count is decremented before the row is removed, so the two
                        ' stay in step.
                        VirtualObjectListView1.DecrementRecordCount()
                        VirtualObjectListView1.RemoveObjectAt(lstrItem.Index)
                    End If
                Else
                    Me.AddToIncomingQueue(URL_UPLOAD_BULK_ORDERS, arrHeader, arrValue, False, KeyMapConstants.MODIFICATION, String.Empty)
                End If
            Catch ex As Exception
                Logger.WriteLog(CommonMessages.ERROR_WHILE_SENDING_LOAD_REQUEST & ex.Message)
            End Try
            QuantityNCurrencyMarketField(True)
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.Default
        End If
        '*************************************************************************************************

    End Sub

    ''' <summary>
    ''' Releases every held order in one queued request. It checks only that the list is not empty,
    ''' with no per-row blank-id or side checks.
    ''' </summary>
    Private Sub VirtualBulkReleaseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim arrHeader(5) As String
        Dim arrValue(5) As String
        If VirtualObjectListView1.GetItemCount = 0 Then
            OpenMessageBox(Me, LocalizedMessage.Message44, objMDI, Text, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        '*************************************************************************************************
        If OpenMessageBox(Me, LocalizedMessage.Message31, objMDI, Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then


            arrHeader(0) = Constants.Orders.OE_ID
            ' Uses the same OE id lookup and release mode as the single release, but always goes
            ' through the incoming queue and never removes rows locally.
            arrValue(0) = GetSelectedOEID(True)
            arrHeader(1) = PARAMBULKORDERMODE
            arrValue(1) = PARAMBULKORDERMODERELEASE

            Try
                QuantityNCurrencyMarketField(False)
                Me.AddToIncomingQueue(URL_UPLOAD_BULK_ORDERS, arrHeader, arrValue, False, KeyMapConstants.MODIFICATION, String.Empty)
            Catch ex As Exception
                Logger.WriteLog(CommonMessages.ERROR_WHILE_SENDING_LOAD_REQUEST & ex.Message)
            End Try
            QuantityNCurrencyMarketField(True)
            Me.Cursor = Cursors.Default

        Else
            Me.Cursor = Cursors.Default
        End If
        '*************************************************************************************************

    End Sub

    ''' <summary>
    ''' Counts the rows whose first cell is not blank and returns "OEID=" followed by that count.
    ''' For example, four rows with one blank id give "OEID=3". It returns an empty string when
    ''' there are no such rows.
    ''' </summary>
    Private Function GetAllOEIDs() As String

        Dim lstrOEID As String = String.Empty
        Dim lintOrderCount As Integer = 0

        For Each ltxtItem As ListViewItem In VirtualObjectListView1.Items
            If ltxtItem.SubItems(0).Text.Trim.Length > 0 Then
                lintOrderCount += 1
            End If
        Next

        If lintOrderCount > 0 Then
            lstrOEID = "OEID=" & lintOrderCount
        End If

        Return lstrOEID


    End Function

    Private Sub glbDockContent_GotFocusEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Records this list as the window that sorting applies to, then clears the navigator's
        ' selected account only in market view mode.
        strSortedWindow = ListViewControlNames.ListOrderWindowName
        If IsMarketViewMode = True Then
            GlobalListViewNavigator.SelectedAccount = String.Empty
        End If
        VirtualObjectListView1.Focus()
        ' When rows exist but none is selected, row 0 is focused and selected so that keyboard
        ' actions have a target.
        If VirtualObjectListView1.GetItemCount > 0 Then
            If (VirtualObjectListView1.SelectedItems.Count = 0) Then
                VirtualObjectListView1.SetFocusNSelection(0, True)
            End If
        End If
        If bAllowEditLockedOrder = False Then txtEditOrderLock.Visible = False Else txtEditOrderLock.Visible = True


        Try
            If (Not dockmanger Is Nothing) Then
                ' blnflag triggers a one-time restore, from auto-hide when the view is docked or
                ' by bringing it into view when in auto-hide mode. After that, each focus either
                ' docks the first content or brings it into view. Docking errors are ignored.
                If blnflag = True AndAlso IsAutoHideView = False Then
                    Dim rha As New RestoreAutoHideState(State.DockLeft, dockmanger.Contents(0))
                    rha.PerformRestore(dockmanger)
                    blnflag = False
                ElseIf blnflag = True AndAlso IsAutoHideView Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                    blnflag = False
                End If
                If IsAutoHideView = False Then
                    dockmanger.Contents(0).Docked = True

                Else
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                End If

            End If
        Catch ex As Exception

        End Try
        ' Set on every focus, after the docking step, even if that step threw.
        blnIsLastFocussedContent = True
    End Sub

#Region "DecimalNumberFormatting"
    ''' <summary>
    ''' Rewrites cell text for each row in place and touches only numeric cells. The price cell is
    ''' truncated and shown with 2 decimals, and the quantity and pending quantity cells with 0
    ''' decimals. The disclosed quantity and modify-time cells get 4 decimals when the side-column
    ''' text equals MKT_CURRENCY and 2 otherwise. Grouping follows blnNumberGrouping; for example, a
    ''' truncated 1234.5 shows as 1,234.50 with grouping and 1234.50 without in an en-US culture. It
    ''' always returns True.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean

        Dim dblPrice As String = KeyMapConstants.EMPTY_STRING

        Dim lstrMarket As String = String.Empty
        Dim lstrSide As String = KeyMapConstants.EMPTY_STRING

        For ltxtCount As Integer = 0 To VirtualObjectListView1.GetItemCount - 1
            Dim lsitList As Object = VirtualObjectListView1.GetModelObject(ltxtCount)

            ' lstrMarket is filled from the side column and decides the 4-or-2 decimal branch
            ' below. When mintSideCol is -999 it stays empty, so every row takes the 2-decimal
            ' branch.
            If Not mintSideCol = -999 Then
                lstrMarket = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintSideCol).Trim()

            End If

            If Not mintPriceCol = -999 Then
                ' lstrSide is reused as scratch text, here for the price cell and later for the
                ' modify-time cell. The price always gets 2 decimals, whatever the market.
                lstrSide = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintPriceCol).Trim()
                If IsNumeric(lstrSide) Then
                    Dim dblTempTrunc As String = GenericTransfer.TruncateNumber(lstrSide, 2)
                    If blnNumberGrouping Then
                        dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.True)
                    Else
                        dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.False)
                    End If
                    ' The cell is written back by row index and column, using the same ltxtCount
                    ' that supplied the model object.
                    VirtualObjectListView1.SetModifiedValueToRecord(dblTempTrunc, ltxtCount, mintPriceCol, False, True)
                End If
            End If

            If Not mintQtyCol = -999 Then
                Dim lstrQty As String = EMPTY_STRING
                lstrQty = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintQtyCol).Trim()
                If IsNumeric(lstrQty) Then
                    If blnNumberGrouping Then
                        lstrQty = FormatNumber(lstrQty, 0, TriState.True, TriState.UseDefault, TriState.True)
                    Else
                        lstrQty = FormatNumber(lstrQty, 0, TriState.True, TriState.UseDefault, TriState.False)
                    End If
                    VirtualObjectListView1.SetModifiedValueToRecord(lstrQty, ltxtCount, mintQtyCol, False, True)
                End If
            End If

            If Not mintPendingQtyCol = -999 Then
                Dim lstrPenQty As String = EMPTY_STRING
                lstrPenQty = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintPendingQtyCol).Trim()
                If IsNumeric(lstrPenQty) Then
                    If blnNumberGrouping Then
                        lstrPenQty = FormatNumber(lstrPenQty, 0, TriState.True, TriState.UseDefault, TriState.True)
                    Else
                        lstrPenQty = FormatNumber(lstrPenQty, 0, TriState.True, TriState.UseDefault, TriState.False)
                    End If
                    VirtualObjectListView1.SetModifiedValueToRecord(lstrPenQty, ltxtCount, mintPendingQtyCol, False, True)
                End If
            End If

            If lstrMarket = MKT_CURRENCY Then
                If Not mintDisclosedQtyCol = -999 Then
                    dblPrice = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintDisclosedQtyCol).Trim()
                    If IsNumeric(dblPrice) Then
                        Dim dblTempTrunc As String = GenericTransfer.TruncateNumber(dblPrice, 4)
                        If blnNumberGrouping Then
                            dblTempTrunc = FormatNumber(dblTempTrunc, 4, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            dblTempTrunc = FormatNumber(dblTempTrunc, 4, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        VirtualObjectListView1.SetModifiedValueToRecord(dblTempTrunc, ltxtCount, mintDisclosedQtyCol, False, True)

                    End If

                End If
                If Not mintModifyTimeCol = -999 Then
                    lstrSide = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintModifyTimeCol).Trim()
                    If IsNumeric(lstrSide) Then
                        Dim dblTempTrunc As String = GenericTransfer.TruncateNumber(lstrSide, 4)
                        If blnNumberGrouping Then
                            dblTempTrunc = FormatNumber(dblTempTrunc, 4, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            dblTempTrunc = FormatNumber(dblTempTrunc, 4, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        VirtualObjectListView1.SetModifiedValueToRecord(dblTempTrunc, ltxtCount, mintModifyTimeCol, False, True)
                    End If
                End If
            Else
                If Not mintDisclosedQtyCol = -999 Then
                    dblPrice = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintDisclosedQtyCol).Trim()
                    If IsNumeric(dblPrice) Then
                        Dim dblTempTrunc As String = GenericTransfer.TruncateNumber(dblPrice, 2)
                        dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.False)
                        If blnNumberGrouping Then
                            dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        VirtualObjectListView1.SetModifiedValueToRecord(dblTempTrunc, ltxtCount, mintDisclosedQtyCol, False, True)

                    End If
                End If
                If Not mintModifyTimeCol = -999 Then
                    lstrSide = VirtualObjectListView1.GetValueOfObjectAt(lsitList, mintModifyTimeCol).Trim()
                    If IsNumeric(lstrSide) Then
                        Dim dblTempTrunc As String = GenericTransfer.TruncateNumber(lstrSide, 2)
                        If blnNumberGrouping Then
                            dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            dblTempTrunc = FormatNumber(dblTempTrunc, 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        VirtualObjectListView1.SetModifiedValueToRecord(dblTempTrunc, ltxtCount, mintModifyTimeCol, False, True)
                    End If

                End If
            End If
        Next
        ' After every record has been changed, the cache is cleared inside BeginUpdate and
        ' EndUpdate, so the view redraws from the rewritten values in a single pass.
        VirtualObjectListView1.BeginUpdate()
        VirtualObjectListView1.ClearCache()
        VirtualObjectListView1.EndUpdate()
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Without pblnCancelOrder, this only focuses the list and selects row 0 when nothing is
    ''' selected. With it, an existing selection in a list of more than one row leads to
    ''' CancelOrder(False), and the list is focused again afterwards.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)


        VirtualObjectListView1.Focus()
        If Not pblnCancelOrder Then
            If VirtualObjectListView1.GetItemCount > 0 Then
                If (VirtualObjectListView1.SelectedItems.Count = 0) Then
                    VirtualObjectListView1.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If VirtualObjectListView1.GetItemCount > 0 Then
                If (VirtualObjectListView1.SelectedItems.Count = 0) Then
                    VirtualObjectListView1.SetFocusNSelection(0, True)
                Else

                    If VirtualObjectListView1.GetItemCount > 1 Then
                        CancelOrder(False)
                    End If

                    VirtualObjectListView1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SetFocus, but with pblnModifyOrder set it calls EditOrder(False) when a selection
    ''' exists and the list has more than one row. It does not refocus the list afterwards.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)

        VirtualObjectListView1.Focus()

        If Not pblnModifyOrder Then
            If VirtualObjectListView1.GetItemCount > 0 Then
                If (VirtualObjectListView1.SelectedItems.Count = 0) Then
                    VirtualObjectListView1.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If VirtualObjectListView1.GetItemCount > 0 Then
                If (VirtualObjectListView1.SelectedItems.Count = 0) Then
                    VirtualObjectListView1.SetFocusNSelection(0, True)
                Else

                    If VirtualObjectListView1.GetItemCount > 1 Then
                        EditOrder(False)
                    End If

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Does nothing on an empty list. Otherwise it calls [Redim]() first, then wraps
    ''' mlstSearchCollection in SearchEventArgs and builds a TemporaryMW for the search menu and the
    ''' list-order form, keeping both in fields.
    ''' </summary>
    Private Sub PerformSearch()
        If VirtualObjectListView1.GetItemCount > 0 Then
            [Redim]()
            If Not mlstSearchCollection Is Nothing Then
                If mlstSearchCollection.Count > 0 Then
                    mResponseSearch = New Search.SearchEventArgs(mlstSearchCollection, Nothing, String.Empty)
                    mtmpMW = New TemporaryMW(Constants.Menu.MENU_SEARCH, mResponseSearch, DictionaryForm.LISTORDER, False, False, True)
                End If
            End If
        End If
    End Sub

End Class
