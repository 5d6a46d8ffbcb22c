' Routes refresh requests and incoming records from the main MDI form to the book forms that are
' open, such as order, trade, net position, activity log, portfolio and margin views, and to the
' masters form. Each helper finds its target in g_FormList under a key from a.fn, or through
' g_gui.GetForm by type, and in most cases does nothing when that form is absent. When the caller
' is not on the form's thread, the call is sent through BeginInvoke using a shared delegate field.
' Most of those paths then poll IsCompleted every 5 ms and call EndInvoke, so the caller blocks
' until the UI update finishes; the trade book and trade-wise net position paths return at once
' instead. Failures are mostly caught and logged through Logger, sometimes without the exception
' text.
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Constants
Imports Infrastructure
Imports Infrastructure.Interface
Imports Ticker

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm
#Region "Declarations"
    ''' <summary>
    ''' Holds the delegate for a marshaled activity log update only while RefreshActivityLog waits
    ''' on it; the Finally block resets it to Nothing.
    ''' </summary>
    Private Shared ActivityLogSetDelegate As ActivityLogSetDelegatedMessage

    ''' <summary>
    ''' Shared by the three marshaled paths in RefreshOrderBook (order list, OFS bulk book and
    ''' execution summary); each path sets it, waits for completion, then clears it, so the views
    ''' update one after another.
    ''' </summary>
    Private Shared OrdersSetDelegate As OrdersSetDelegatedMessage

    ''' <summary>
    ''' Set for trade book and SLB trade book updates; the trade book path clears it right after
    ''' BeginInvoke returns, without waiting for the update.
    ''' </summary>
    Private Shared tradesSetDelegate As TradesSetDelegatedMessage

    ''' <summary>
    ''' Reset to Nothing in the Finally blocks of both net position paths; those paths build their
    ''' delegate in a local variable instead.
    ''' </summary>
    Private Shared NetPositionSetDelegate As NetPositionSetDelegatedMessage

    Private Shared cDelegate As cDelegatedMessage
    ''' <summary>
    ''' Its shape, one RecordHelper parameter, matches AutoRefresh on frmQuoteStrategies as
    ''' RefreshUserGroup binds it.
    ''' </summary>
    Private Delegate Sub cDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Private WithEvents ctlTicker As Ticker.Ticker

    ''' <summary>
    ''' Receives strFrmBatch from RefreshNetPosition while the net position book is in manual
    ''' refresh mode; ConcurrentQueue allows enqueueing from several threads without a lock. While
    ''' it is Nothing, Enqueue throws, and RefreshNetPosition's outer handler logs that.
    ''' </summary>
    Friend netPosInsQueue As ConcurrentQueue(Of String)

#End Region
#Region "Methods"

    ''' <summary>
    ''' P/Invoke into the Windows WinVerifyTrust API: a window handle, an action GUID by reference
    ''' and a cg structure by reference are passed. CharSet Unicode marshals strings as UTF-16,
    ''' SetLastError lets Marshal.GetLastWin32Error read the failure code, and a result of 0 means
    ''' verification succeeded.
    ''' </summary>
    <DllImport("wintrust.dll", EntryPoint:="WinVerifyTrust", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function WinVerifyTrust(ByVal hwnd As IntPtr, ByRef pgActionID As Guid, ByRef pWVTData As cg) As Integer
    End Function



    ''' <summary>
    ''' Forwards every argument unchanged to frmMasters.GetRefreshData, which does the real work.
    ''' The optional parameters default to empty strings and Nothing, so callers pass only what a
    ''' given Request needs; if g_gui.GetForm returns Nothing, the request is skipped silently.
    ''' </summary>
    Private Shared Sub GetRefreshData(ByVal Request As String, Optional ByVal _insCode As String = "", Optional ByVal _stkKey As String = "", Optional ByVal StockThenGreek As String = "", Optional ByVal ForOption As String = "", Optional ByVal producttype As String = "", Optional ByVal expirydate As String = "", Optional ByVal option_type As String = "", Optional RecHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal sendAcr As String = "")
        ' When refresh is disabled, the request is dropped. A failure inside the masters form is
        ' logged.
        If g_BlnAllowRefreshData Then
            Try
                Dim refreshData_Master As frmMasters = CType(g_gui.GetForm(GetType(frmMasters)), frmMasters)
                If refreshData_Master IsNot Nothing Then
                    refreshData_Master.GetRefreshData(Request, _insCode, _stkKey, StockThenGreek, ForOption, producttype, expirydate, option_type, RecHelper, sendAcr)
                    ' Clearing the local only drops this method's reference; the form itself stays
                    ' held by g_gui.
                    refreshData_Master = Nothing
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pushes one MTM string to two consumers in order: first the order-wise net position book
    ''' through UpdateMTM, then the masters form through RefreshMTMInNetPostion. Both run on the
    ''' calling thread without Invoke, and because one Try covers both, an exception in the first
    ''' update skips the masters update.
    ''' </summary>
    Private Shared Sub RefreshNetPositionMTM(ByVal sbRefreshMasterMTM As String)
        Try
            'Open Net Position
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LNP_FormName) Then
                Dim frmNetPosition As frmListNetPosition = CType(g_FormList.Item(a.fn.LNP_FormName), GUI.cmpForm)
                If frmNetPosition IsNot Nothing Then
                    frmNetPosition.UpdateMTM(sbRefreshMasterMTM)
                End If
            End If

            'To update Master Data Order Wise in Net Position (NP)
            Dim refreshData_Master As frmMasters = CType(g_gui.GetForm(GetType(frmMasters)), frmMasters)
            If refreshData_Master IsNot Nothing Then
                refreshData_Master.RefreshMTMInNetPostion(sbRefreshMasterMTM)
                refreshData_Master = Nothing
            End If
        Catch ex As Exception
            ' The log entry is a.fn.UpdMTMP_FormName alone; the exception text is not written.
            Logger.WriteLog(a.fn.UpdMTMP_FormName)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike RefreshNetPositionMTM, the trade-wise book is updated only while it is visible and
    ''' the masters form is not touched; UpdateMTM runs on the caller's thread.
    ''' </summary>
    Private Shared Sub UpdateTradeWiseMTM(ByVal sBsbRefreshMasterMTM As String)
        Try
            'Open Net Position
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.TradeWise_LNP_FormName) Then
                Dim frmNetPosition_TradeWise As frmListNetPosition_TradeWise = CType(g_FormList.Item(a.fn.TradeWise_LNP_FormName), GUI.cmpForm)
                If frmNetPosition_TradeWise IsNot Nothing Then
                    If frmNetPosition_TradeWise.Visible Then
                        frmNetPosition_TradeWise.UpdateMTM(sBsbRefreshMasterMTM)
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.UpadateTradeWiseMTM_FormName)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the open order-wise net position book to run its own RefreshOnPosConversion; with no
    ''' such form nothing happens, and errors are logged without their message.
    ''' </summary>
    Private Sub RefreshOnPosConversion()
        Try
            'Open Net Position
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LNP_FormName) Then
                Dim frmNetPosition As frmListNetPosition = CType(g_FormList.Item(a.fn.LNP_FormName), GUI.cmpForm)
                If frmNetPosition IsNot Nothing Then
                    frmNetPosition.RefreshOnPosConversion()
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.RefreshOnPosConv_FormName)
        End Try
    End Sub
    ''' <summary>
    ''' Delivers one net position record to the order-wise book or keeps its batch string. Book open
    ''' and auto refreshing: AutoRefreshNetBook runs now. Book open in manual refresh: strFrmBatch
    ''' goes to netPosInsQueue. Book missing or its entry Nothing while g_isFwdProcessInProgress or
    ''' SendTradeFlag is set: strFrmBatch goes to addDataIntoNetPosInsertQue. Any other case drops
    ''' the record.
    ''' </summary>
    Private Sub RefreshNetPosition(Optional ByVal hexCode As String = "", Optional ByVal strInfromationMsg As String = "", Optional ByVal Warrant_Product As String = "", Optional ByVal RecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal strFrmBatch As String = "")
        Try
            'Open Net Position
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LNP_FormName) Then
                Dim frmNetPosition As frmListNetPosition = CType(g_FormList.Item(a.fn.LNP_FormName), GUI.cmpForm)
                If frmNetPosition IsNot Nothing Then
                    If Not frmNetPosition.ManualRefresh Then

                        If Not frmNetPosition.InvokeRequired Then
                            ' Arguments follow AutoRefreshNetBook's own order, with
                            ' Warrant_Product second and the message third, the reverse of this
                            ' method's parameter order.
                            frmNetPosition.AutoRefreshNetBook(hexCode, Warrant_Product, strInfromationMsg, RecordHelper, strFrmBatch)
                        Else
                            Try
                                Dim ar As System.IAsyncResult
                                Dim netPosDelegate As New NetPositionSetDelegatedMessage(AddressOf frmNetPosition.AutoRefreshNetBook)
                                ' BeginInvoke queues the call on the form's UI thread, and the
                                ' loop below polls every 5 ms, so this thread blocks until the
                                ' book has applied the record before the next one can be
                                ' delivered.
                                ar = frmNetPosition.BeginInvoke(netPosDelegate, New Object() {hexCode, Warrant_Product, strInfromationMsg, RecordHelper, strFrmBatch})
                                While Not ar.IsCompleted = True
                                    Thread.Sleep(5)
                                End While
                                ' EndInvoke rethrows any exception raised inside
                                ' AutoRefreshNetBook, so it reaches the inner Catch and is logged
                                ' together with its message.
                                frmNetPosition.EndInvoke(ar)
                            Catch exp As Exception
                                Infrastructure.Logger.WriteLog(a.fn.LNP_Refresh_FormName & exp.Message)
                            Finally
                                NetPositionSetDelegate = Nothing
                            End Try
                        End If

                    Else
                        ' While the book is in manual refresh, the batch is only queued, and the
                        ' book is not refreshed from this path.
                        netPosInsQueue.Enqueue(strFrmBatch)
                    End If
                ElseIf g_isFwdProcessInProgress OrElse SendTradeFlag Then
                    ' When the entry under the key is Nothing, batches arriving during forwarding
                    ' or trade sending go to addDataIntoNetPosInsertQue, the same route as when
                    ' the key is missing.
                    addDataIntoNetPosInsertQue(strFrmBatch)
                Else
                End If
            ElseIf g_isFwdProcessInProgress OrElse SendTradeFlag Then
                addDataIntoNetPosInsertQue(strFrmBatch)
            Else
            End If

        Catch ex As Exception
            ' Logs a.fn.LNP_RefreshNetBook_FormName only, without the exception message.
            Logger.WriteLog(a.fn.LNP_RefreshNetBook_FormName)
        End Try
    End Sub

    ''' <summary>
    ''' Trade-wise counterpart of RefreshNetPosition with fewer branches: in manual refresh mode the
    ''' record is dropped rather than queued, and there is no fallback for forwarding or trade
    ''' sending when the form is absent.
    ''' </summary>
    Private Sub RefreshNetPositionTrdWise(Optional ByVal hexCode As String = "", Optional ByVal strInfromationMsg As String = "", Optional ByVal Warrant_Product As String = "", Optional ByVal RecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal strFrmBatch As String = "")
        Try
            'Open Net Position
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.TradeWise_LNP_FormName) Then
                Dim frmNetPosition_TradeWise As frmListNetPosition_TradeWise = CType(g_FormList.Item(a.fn.TradeWise_LNP_FormName), GUI.cmpForm)

                If Not frmNetPosition_TradeWise.ManualRefresh Then
                    If Not frmNetPosition_TradeWise.InvokeRequired Then
                        frmNetPosition_TradeWise.AutoRefreshNetBook(hexCode, Warrant_Product, strInfromationMsg, RecordHelper, strFrmBatch)
                    Else
                        Try
                            Dim ar As System.IAsyncResult
                            Dim netPosDelegate As New NetPositionSetDelegatedMessage(AddressOf frmNetPosition_TradeWise.AutoRefreshNetBook)
                            ' The call is posted and not awaited, so this method returns while the
                            ' book may still be updating. This Catch sees only failures of
                            ' BeginInvoke itself, not exceptions inside AutoRefreshNetBook.
                            ar = frmNetPosition_TradeWise.BeginInvoke(netPosDelegate, New Object() {hexCode, Warrant_Product, strInfromationMsg, RecordHelper, strFrmBatch})
                        Catch exp As Exception
                            Infrastructure.Logger.WriteLog(a.fn.LNP_Refresh_FormName & exp.Message)
                        Finally
                            NetPositionSetDelegate = Nothing
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.TradeWiseNetPos_FormName & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the form held in g_frmPortfolio only when it exists and is visible; the call runs
    ''' on the caller's thread and any exception propagates to the caller.
    ''' </summary>
    Private Shared Sub RefreshProtfolio(Optional ByVal strExchange As String = "", Optional ByVal hexCode As String = "", Optional ByVal strStatusMsg As String = "", Optional ByVal strFrmBatch As String = "")
        If g_frmPortfolio IsNot Nothing AndAlso g_frmPortfolio.Visible Then
            g_frmPortfolio.AutoRefresh(strExchange, hexCode, strStatusMsg, strFrmBatch)
        End If
    End Sub

    ''' <summary>
    ''' Passes one record to the open, visible activity log form. When that form shows rejected
    ''' orders only, errorcode must equal one of six rejection constants or the record is skipped;
    ''' for example, StockConstants.ORDER_ENTRY_REJECTION passes, while any code outside the six
    ''' returns early. Exceptions outside the marshaled call are not caught here.
    ''' </summary>
    Private Shared Sub RefreshActivityLog(ByVal RecordHelper As RecordSplitter.RecordHelper, ByVal errorcode As String)
        If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LAL_FormName) Then
            ' The entry is cast first to GUI.cmpForm and then to frmListActivityLog; the second
            ' CType throws if the entry is a different form class.
            Dim gd As GUI.cmpForm = DirectCast(g_FormList.Item(a.fn.LAL_FormName), GUI.cmpForm)
            If gd IsNot Nothing Then
                Dim frmactivitylog As frmListActivityLog = CType(gd, frmListActivityLog)
                If frmactivitylog IsNot Nothing AndAlso frmactivitylog.Visible Then
                    If frmactivitylog.RejectedOrdersOnly Then
                        If ((StockConstants.ORDER_ENTRY_REJECTION <> errorcode) AndAlso (StockConstants.ORDER_MODIFICATION_REJECTION <> errorcode) AndAlso (StockConstants.ORDER_CANCELLATION_REJECTION <> errorcode) AndAlso (StockConstants.SPREAD_ORDER_ENTRY_REJECTION <> errorcode) AndAlso (StockConstants.SPREAD_ORDER_MODIFICATION_REJECTION <> errorcode) AndAlso (StockConstants.TWO_LEGGED_ORDER_ENTRY_REJECTION <> errorcode)) Then
                            Exit Sub
                        End If
                    End If
                    If (Not frmactivitylog.InvokeRequired) Then
                        frmactivitylog.RunTimeUpdate(RecordHelper)
                    Else
                        Try
                            Dim ar As System.IAsyncResult
                            ActivityLogSetDelegate = New ActivityLogSetDelegatedMessage(AddressOf frmactivitylog.RunTimeUpdate)
                            ' Marshaled to the log form's thread and awaited by polling, so
                            ' RunTimeUpdate has finished before this method returns.
                            ar = frmactivitylog.BeginInvoke(ActivityLogSetDelegate, New Object() {RecordHelper})
                            While ar.IsCompleted <> True
                                Thread.Sleep(5)
                            End While
                            frmactivitylog.EndInvoke(ar)
                        Catch exp As Exception
                            Logger.WriteLog(a.fn.LAL_RunTimeUpdate_FormName & exp.Message)
                        Finally
                            ActivityLogSetDelegate = Nothing
                        End Try
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' To Refresh the Order Book Data
    ''' </summary>
    ''' <param name="hexCode"></param>
    ''' <param name="strInfromationMsg"></param>
    ''' <param name="strWarrantProductCode"></param>
    ''' <param name="strFOProductCode"></param>
    ''' <param name="strPL"></param>
    ''' <param name="strTrdPL"></param>
    ''' <param name="RecordHelper"></param>
    ''' <remarks></remarks>
    Private Shared Sub RefreshOrderBook(ByVal Index As String, Optional ByVal hexCode As String = "", Optional ByVal strInfromationMsg As String = "", Optional ByVal strWarrantProductCode As String = "", Optional ByVal strFOProductCode As String = "", Optional ByVal strPL As String = "", Optional ByVal strTrdPL As String = "", Optional ByVal RecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Updates up to three views from one record, in order: the order list, the OFS bulk order
        ' modification book when Index matches, and the order execution summary. Each marshaled
        ' call is awaited before the next view starts; a failure in one marshaled call is logged
        ' and the following views still run.
        Try
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LOR_FormName) Then
                Dim frmorderpad As frmListOrders = CType(g_FormList.Item(a.fn.LOR_FormName), GUI.cmpForm)
                If frmorderpad IsNot Nothing Then
                    If (Not frmorderpad.InvokeRequired) Then
                        ' The two leading True flags are passed identically to all three views.
                        frmorderpad.ListOrders(True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper)
                    Else
                        Try
                            Dim ar As System.IAsyncResult
                            OrdersSetDelegate = New OrdersSetDelegatedMessage(AddressOf frmorderpad.ListOrders)
                            ar = frmorderpad.BeginInvoke(OrdersSetDelegate, New Object() {True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper})

                            While ar.IsCompleted <> True
                                Thread.Sleep(5)
                            End While
                            frmorderpad.EndInvoke(ar)

                        Catch exp As Exception
                            Logger.WriteLog(a.fn.LOR_RefreshOrderBook_FormName & exp.Message)
                        Finally
                            OrdersSetDelegate = Nothing
                        End Try
                    End If
                End If
            End If

            ' For example, an Index equal to General.MKT_OFS_VALUE also refreshes the OFS book;
            ' any other value skips straight to the execution summary.
            If Index = General.MKT_OFS_VALUE Then

                If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.OFSBulkOrderModificationBook_FormName) Then
                    Dim frmOFSOrderbook As frmOFSBulkOrderModificationBook = CType(g_FormList.Item(a.fn.OFSBulkOrderModificationBook_FormName), GUI.cmpForm)
                    If frmOFSOrderbook IsNot Nothing Then
                        If (Not frmOFSOrderbook.InvokeRequired) Then
                            frmOFSOrderbook.ListOrders(True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper)
                        Else
                            Try
                                Dim ar As System.IAsyncResult
                                OrdersSetDelegate = New OrdersSetDelegatedMessage(AddressOf frmOFSOrderbook.ListOrders)
                                ar = frmOFSOrderbook.BeginInvoke(OrdersSetDelegate, New Object() {True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper})

                                While ar.IsCompleted <> True
                                    Thread.Sleep(5)
                                End While
                                frmOFSOrderbook.EndInvoke(ar)
                            Catch exp As Exception
                                Logger.WriteLog(a.fn.OFSBulkOrderModBook_Refresh_FormName & exp.Message)
                            Finally
                                OrdersSetDelegate = Nothing
                            End Try
                        End If
                    End If
                End If

            End If

            If (g_FormList IsNot Nothing) AndAlso (g_FormList.ContainsKey(a.fn.OrderExecutionSummary_FormName)) Then
                Dim frmorderSummary As frmOrderExecutionSummary = CType(g_FormList.Item(a.fn.OrderExecutionSummary_FormName), GUI.cmpForm)

                If frmorderSummary IsNot Nothing Then
                    If (Not frmorderSummary.InvokeRequired) Then
                        frmorderSummary.FindTrades(True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper)
                    Else
                        Try
                            Dim ar As System.IAsyncResult
                            ' The summary form's FindTrades fits OrdersSetDelegatedMessage, so the
                            ' same shared field serves all three views.
                            OrdersSetDelegate = New OrdersSetDelegatedMessage(AddressOf frmorderSummary.FindTrades)
                            ar = frmorderSummary.BeginInvoke(OrdersSetDelegate, New Object() {True, True, hexCode, strInfromationMsg, strWarrantProductCode, strFOProductCode, strPL, strTrdPL, RecordHelper})

                            While ar.IsCompleted <> True
                                Thread.Sleep(5)
                            End While
                            frmorderSummary.EndInvoke(ar)
                        Catch exp As Exception
                            Logger.WriteLog(a.fn.OrderExecutionSummary_Refresh_FormName & exp.Message)
                        Finally
                            OrdersSetDelegate = Nothing
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            ' The outer handler logs a.fn.LOR_RefreshForm_FormName alone, without the exception
            ' text.
            Logger.WriteLog(a.fn.LOR_RefreshForm_FormName)
        End Try
    End Sub

    ''' <param name="OrderId"></param>
    Private Shared Sub RefreshOrderBook(ByRef OrderId As String)
        ' Overload keyed on one order: it asks the open order list to refresh for OrderId, passing
        ' StringTable.fn.WNFP as the second argument, directly on the caller's thread.
        Try
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LOR_FormName) Then
                Dim OrderBook As frmListOrders = CType(g_FormList.Item(a.fn.LOR_FormName), GUI.cmpForm)
                If OrderBook IsNot Nothing Then
                    OrderBook.RefreshForm(OrderId, StringTable.fn.WNFP)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.LORR_FormName + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Trade book counterpart of the OrderId overload: it calls RefreshForm(OrderId) on the open
    ''' trade list on the caller's thread and logs errors with their message.
    ''' </summary>
    Private Shared Sub RefreshTradeBook(ByRef OrderId As String)
        Try
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LT_FormName) Then
                Dim frmTradeBook As frmListTrades = CType(g_FormList.Item(a.fn.LT_FormName), GUI.cmpForm)
                If frmTradeBook IsNot Nothing Then

                    frmTradeBook.RefreshForm(OrderId)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.LTR_FormName + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the order-wise net position book for OrderId with StringTable.fn.WNFP, bypassing
    ''' the manual-refresh and queueing branches of the instance RefreshNetPosition.
    ''' </summary>
    Private Shared Sub RefreshNetPosition(ByRef OrderId As String)
        Try
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LNP_FormName) Then
                Dim netPosition As frmListNetPosition = CType(g_FormList.Item(a.fn.LNP_FormName), GUI.cmpForm)
                If netPosition IsNot Nothing Then
                    netPosition.RefreshForm(OrderId, StringTable.fn.WNFP)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.LNPR_FormName + ex.Message)
        End Try
    End Sub

    ''' <param name="BuySell"></param>
    ''' <param name="InstrumentKey"></param>
    ''' <param name="StockKey"></param>
    ''' <param name="OptionType"></param>
    ''' <param name="StrikePrice"></param>
    ''' <param name="RecordHelper"></param>
    Private Shared Sub RefreshTradeBook(Optional ByVal BuySell As String = "", Optional ByVal InstrumentKey As String = "", Optional ByVal StockKey As String = "",
                                        Optional ByVal OptionType As String = "", Optional ByVal StrikePrice As String = "", Optional ByRef RecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Feeds one trade record to the trade book. Nothing happens when RecordHelper is Nothing
        ' or field 5 of row 0 is not numeric; that check comes first so the numeric comparisons
        ' below cannot fail on text.
        Try
            If g_FormList IsNot Nothing AndAlso g_FormList.ContainsKey(a.fn.LT_FormName) Then
                Dim tradeBook As frmListTrades = CType(g_FormList.Item(a.fn.LT_FormName), GUI.cmpForm)
                If RecordHelper IsNot Nothing Then

                    Dim ContractDate As String = StringTable.fn.WNFP

                    If IsNumeric(RecordHelper.getField(0, 5)) Then

                        ContractDate = RecordHelper.getField(0, 4).Trim()
                        ' Skips the record only when field 0 equals StringTable.fn.MS_Good_Trade,
                        ' field 1 equals StringTable.fn.BigTrades and field 5 exceeds 5000000. For
                        ' example, field 5 "6000000" with both matches is skipped, while "4000000"
                        ' or a different field 0 refreshes the book. And does not short-circuit,
                        ' so all three fields are read.
                        If Not (RecordHelper.getField(0, 0) = StringTable.fn.MS_Good_Trade And RecordHelper.getField(0, 1) = StringTable.fn.BigTrades And (RecordHelper.getField(0, 5) > 5000000 Or RecordHelper.getField(0, 5) > 7000000)) Then
                            If tradeBook IsNot Nothing Then
                                If (Not tradeBook.InvokeRequired) Then
                                    tradeBook.FindTrades(True, True, BuySell, InstrumentKey, StockKey,
                                                    OptionType, StrikePrice, RecordHelper)
                                Else
                                    Try
                                        tradesSetDelegate = New TradesSetDelegatedMessage(AddressOf tradeBook.FindTrades)
                                        ' Posted without waiting: FindTrades runs later on the UI
                                        ' thread, tradesSetDelegate is cleared at once, and errors
                                        ' inside FindTrades never reach this Catch.
                                        tradeBook.BeginInvoke(tradesSetDelegate, New Object() {True, True, BuySell, InstrumentKey, StockKey, OptionType, StrikePrice, RecordHelper})
                                    Catch exp As Exception
                                        Logger.WriteLog(a.fn.LT_FindTrades_FormName & exp.Message)
                                    Finally
                                        tradesSetDelegate = Nothing
                                    End Try
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.LTR_Refresh_FormName)
        End Try
    End Sub

    ''' <summary>
    ''' SLB counterpart of RefreshTradeBook with no record filtering. It updates only while the form
    ''' is visible, and a marshaled call is awaited by polling before the method returns.
    ''' </summary>
    Private Shared Sub RefreshSLBTradeBook(Optional ByVal BuySell As String = "", Optional ByVal InstrumentKey As String = "", Optional ByVal StockKey As String = "",
                                      Optional ByVal OptionType As String = "", Optional ByVal StrikePrice As String = "", Optional ByVal RecordHelper As RecordSplitter.RecordHelper = Nothing)
        Try
            If (g_FormList IsNot Nothing) AndAlso (g_FormList.ContainsKey(a.fn.SLBTradeBook_FormName)) Then
                Dim frmSLBTradeBook As frmListSLBTrades = CType(g_FormList.Item(a.fn.SLBTradeBook_FormName), GUI.cmpForm)
                If (frmSLBTradeBook IsNot Nothing) Then
                    If frmSLBTradeBook.Visible Then
                        If (Not frmSLBTradeBook.InvokeRequired) Then
                            frmSLBTradeBook.FindTrades(True, True, BuySell, InstrumentKey, StockKey, OptionType, StrikePrice, RecordHelper)
                        Else
                            Try
                                Dim ar As System.IAsyncResult
                                tradesSetDelegate = New TradesSetDelegatedMessage(AddressOf frmSLBTradeBook.FindTrades)
                                ar = frmSLBTradeBook.BeginInvoke(tradesSetDelegate, New Object() {True, True, BuySell, InstrumentKey, StockKey, OptionType, StrikePrice, RecordHelper})
                                While ar.IsCompleted <> True
                                    Thread.Sleep(5)
                                End While
                                frmSLBTradeBook.EndInvoke(ar)
                            Catch exp As Exception
                                Logger.WriteLog(a.fn.SLBTradeBook_Refresh_FormName & exp.Message)
                            Finally
                                tradesSetDelegate = Nothing
                            End Try
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.SLBRefreshSLBTrade_FormName)
        End Try
    End Sub


    ''' <summary>
    ''' Refreshes the admin margin summary only while it is visible; AutoRefresh runs on the
    ''' caller's thread without Invoke.
    ''' </summary>
    Private Shared Sub RefreshAdminMarginSummary(ByVal RecHelper As RecordSplitter.RecordHelper)
        Try
            If (g_FormList IsNot Nothing) AndAlso (g_FormList.ContainsKey(a.fn.AdminMarginSummaryForm_FormName)) Then
                Dim frmAMS As frmAdminMarginSummary = CType(g_FormList.Item(a.fn.AdminMarginSummaryForm_FormName), GUI.cmpForm)
                If frmAMS IsNot Nothing Then
                    If frmAMS.Visible Then
                        frmAMS.AutoRefresh(RecHelper)
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.RAMS_RefreshForm_FormName)
        End Try
    End Sub

    ''' <summary>
    ''' Runs GetExerciseList on the exercise list form, found by type through g_gui, only when that
    ''' form is visible; there is no handler here, so failures reach the caller.
    ''' </summary>
    Private Shared Sub WriteExcercistListToFile()
        Dim ListExcercise As frmListExercise = CType(g_gui.GetForm(GetType(frmListExercise)), frmListExercise)
        If ListExcercise IsNot Nothing Then
            If ListExcercise.Visible Then
                ListExcercise.GetExerciseList()
            End If
        End If
    End Sub
    Private Shared Sub RefreshUserGroup(ByVal RecHelper As RecordSplitter.RecordHelper)
        If (g_FormList IsNot Nothing) AndAlso (g_FormList.ContainsKey(a.fn.UserGroup_FormName)) Then
            ' CType straight to frmQuoteStrategies throws if the entry under
            ' a.fn.UserGroup_FormName is another form class, and nothing outside the inner Try
            ' catches it.
            Dim frmObj As frmQuoteStrategies = CType(g_FormList.Item(a.fn.UserGroup_FormName), frmQuoteStrategies)
            If frmObj IsNot Nothing Then
                If frmObj.Visible Then
                    If (Not frmObj.InvokeRequired) Then

                        frmObj.AutoRefresh(RecHelper)

                    Else
                        Try
                            Dim ar As System.IAsyncResult
                            ' The call is awaited by polling, and EndInvoke surfaces exceptions
                            ' from AutoRefresh into the Catch below.
                            cDelegate = New cDelegatedMessage(AddressOf frmObj.AutoRefresh)
                            ar = frmObj.BeginInvoke(cDelegate, New Object() {RecHelper})

                            While ar.IsCompleted <> True
                                Thread.Sleep(5)
                            End While
                            frmObj.EndInvoke(ar)
                        Catch exp As Exception
                            Logger.WriteLog(a.fn.QSTG_FormName + exp.Message)
                        Finally
                            cDelegate = Nothing
                        End Try
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies an RGB colour from arrdata to a message box. Elements 1, 2 and 3 are red, green and
    ''' blue, each converted with CByte, so each must be a number from 0 to 255; element 0 is not
    ''' read here. Example: {"x","0","128","255"} gives Color.FromArgb(0, 128, 255).
    ''' </summary>
    Private Overloads Sub SetText(ByVal txtbox As Object, ByVal arrdata As String(), Optional ByVal blnstream As Boolean = False)
        ' A failed cast or an out-of-range value throws and is swallowed by the empty Catch,
        ' leaving the colours unchanged and logging nothing.
        Try
            If arrdata IsNot Nothing Then
                If arrdata.Length >= 4 Then 'NOTE: Minimum 4 values expected to setColour
                    If blnstream = False Then
                        SyncLock txtbox
                            ' With blnstream False, this sets the rich text box's SelectionColor,
                            ' which colours the current selection or text inserted next; the lock
                            ' is taken on the passed box.
                            DirectCast(txtbox, GUI.MyRichTextBox).SelectionColor = System.Drawing.Color.FromArgb(CByte(arrdata(1)), CByte(arrdata(2)), CByte(arrdata(3)))
                        End SyncLock
                    Else
                        ' With blnstream True, txtbox is ignored; txtboxMsgboardUC gets the colour
                        ' as its background and white text.
                        SyncLock txtboxMsgboardUC
                            txtboxMsgboardUC.BackColor = System.Drawing.Color.FromArgb(CByte(arrdata(1)), CByte(arrdata(2)), CByte(arrdata(3)))
                            txtboxMsgboardUC.ForeColor = Color.White
                        End SyncLock
                    End If
                End If
            End If
        Catch exp As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads the message board font setting into g_isMsgBoardFontFromFile, reading only while that
    ''' global is Nothing, so once it holds a value later calls do nothing.
    ''' </summary>
    Public Shared Sub readMsgBoardFontFileString()
        Dim readFile As System.IO.StreamReader = Nothing
        Dim strString As String
        Dim tmp As New StackTrace
        Try
            If g_isMsgBoardFontFromFile Is Nothing Then
                Dim msgBoardFontFileName = a.fn.BFFN
                ' The path joins StartupPath, a.fn.FSLH, UserSettings.UserId, a.fn.FSLH and the
                ' file name in that order; if the file is missing, the global stays Nothing and
                ' the next call checks again.
                If System.IO.File.Exists(Application.StartupPath & a.fn.FSLH & UserSettings.UserId & a.fn.FSLH & msgBoardFontFileName) Then
                    readFile = New System.IO.StreamReader(Application.StartupPath & a.fn.FSLH & UserSettings.UserId & a.fn.FSLH & msgBoardFontFileName)
                    ' Only the first line is kept; for an empty file ReadLine returns Nothing, so
                    ' the global stays Nothing and the read is retried on the next call.
                    strString = readFile.ReadLine()
                    g_isMsgBoardFontFromFile = strString
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.MsgBoardFontRead_Error + ex.Message)
        Finally
            ' Closing in Finally releases the file handle on both the success path and the
            ' exception path.
            If readFile IsNot Nothing Then
                readFile.Close()
                readFile = Nothing
            End If
        End Try
    End Sub
#End Region
End Class
