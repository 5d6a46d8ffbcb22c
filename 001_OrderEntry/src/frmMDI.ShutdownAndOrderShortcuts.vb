' Tears down the form's background work and reopens or reuses the consolidated MBP, order and
' basket windows from keyboard shortcuts. CloseThreads does the shutdown in order: it stops
' timers, drops the queues through ClearQueues and sets the stop flag on each broadcast reader. It
' then waits one second, aborts or releases the worker threads and caches, and finally disconnects
' the socket. The order-entry handlers pass a side, a market constant and two flags to PlaceOrder.
' The consolidated MBP window is built once, stored in
' CommonFrontEnd.ViewModel.Utils.ConsMBPWindow, and then hidden rather than closed. Open and close
' subscriptions for it go to the server through SendMessagesForConsolidatedMBP.
#Region " +-------------- frmMDi class - Imports Section --------------+"

Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports Infrastructure

#End Region

Partial Public Class frmMDI
    Inherits Form

#Region "New Implementation of close threads using timer"

#Region " +--------------BEGIN - frmMDi class - Decalations and function definitions for shutting down the application--------------+"

    '---Multithreading changes--
    'Puts all the partial conncurrent queues for data.
    Private objProcessRecordsThread As Thread
    ''' <summary>
    ''' Worker thread references. CloseThreads aborts each one that is set and then sets it to
    ''' Nothing, so a second call skips it.
    ''' </summary>
    Private objOnMessageThread As Thread
    Private objProcessforwardDeliverMessages As Thread
    Private objForgetProductsThread As Thread
    Private objMktById As Thread
    Private objMktByPriceThread As Thread
    Private objTopTenThread As Thread
    Private objNewsThread As Thread
    ''' <summary>
    ''' These queues are Friend, so other code in the assembly can reach them. ClearQueues sets
    ''' every one to Nothing at shutdown, so any reader of these fields must cope with Nothing after
    ''' CloseThreads has run.
    ''' </summary>
    Friend objZALVITROByPriceQueue As ConcurrentQueue(Of RecordSplitter.RecordHelper)
    Friend objTopTenQueue As ConcurrentQueue(Of String)
    Friend objTopTenZALVITROQueue As ConcurrentQueue(Of String)
    Friend objTopTenNSEQueue As ConcurrentQueue(Of String)
    Friend objNSEByPriceQueue As ConcurrentQueue(Of String)
    Friend objForgetProductsQueue As ConcurrentQueue(Of String)
    Friend objProcessRecordsQueue As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    Friend objProcessForwardDeliverQueue As ConcurrentQueue(Of String)
    Friend objNewsQueue As ConcurrentQueue(Of String)
    Friend objHLQueue As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    Friend pbsDataQueue As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    Friend bsDataWithST2Queue As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    Friend unProcessedMessageQueue As ConcurrentQueue(Of String)
    Friend ZALVITROMktById As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    ''' <summary>
    ''' Aborted and cleared by CloseThreads along with the other worker threads.
    ''' </summary>
    Private objTopValueThread As Thread

    ''' <summary>
    ''' Returns True only when the whole outer Try completes. Any exception there shows a message
    ''' box with the error text and returns False, and every teardown step after the failing one is
    ''' left undone. Callers should check the result before assuming the socket and threads are
    ''' gone.
    ''' </summary>
    Public Function CloseThreads() As Boolean
        Try
            pnlLoading.Hide()
            tmrMarketStatus.Stop()
            tmrClock.Stop()
            StopRequestTimers()
            ClearQueues()
            ' The readers are signalled through their stop flag, not aborted. The one-second Sleep
            ' below gives them time to see the flag before the ZALVITRO and NSE reader references
            ' are cleared further down. The indices and ticker reader references are not cleared
            ' in this method.
            If Not gobjZALVITROBroadcastReader Is Nothing Then gobjZALVITROBroadcastReader.stop = True
            If Not gobjNSEBroadcastReader Is Nothing Then gobjNSEBroadcastReader.stop = True
            If Not gobjIndicesReader Is Nothing Then gobjIndicesReader.stop = True
            If Not gobjTickerReader Is Nothing Then gobjTickerReader.stop = True
            Thread.Sleep(1000)
            ' The broadcast thread is not aborted. If it is still running, its priority is raised
            ' to Highest before the reference is dropped. Dropping a Thread reference does not end
            ' the thread.
            If Not gthdBroadcast Is Nothing Then
                If Not gthdBroadcast.ThreadState = System.Threading.ThreadState.Stopped Then gthdBroadcast.Priority = ThreadPriority.Highest
                gthdBroadcast = Nothing
            End If
            ' Entries are set to Nothing without aborting the threads they held, and the array
            ' keeps its length.
            If Not garrReaderThreads Is Nothing AndAlso garrReaderThreads.Length > 0 Then
                For intIndex As Integer = 0 To garrReaderThreads.Length - 1
                    garrReaderThreads(intIndex) = Nothing
                Next
            End If
            If Not gthdDownload Is Nothing Then gthdDownload.Abort()
            ' Each cache is released only by clearing its global reference. Anything else still
            ' holding a cache object keeps it alive.
            If Not gobjBroadcastCache Is Nothing Then gobjBroadcastCache = Nothing
            If Not objOnMessageThread Is Nothing Then objOnMessageThread.Abort()
            If Not gobjQuoteCache Is Nothing Then gobjQuoteCache = Nothing
            If Not gobjIndexCache Is Nothing Then gobjIndexCache = Nothing
            If Not gobjTickerCache Is Nothing Then gobjTickerCache = Nothing
            If Not gobjNewsCache Is Nothing Then gobjNewsCache = Nothing
            If Not gobjAlertCache Is Nothing Then gobjAlertCache = Nothing
            If Not gobjPortfolioCache Is Nothing Then gobjPortfolioCache = Nothing
            If Not gthdDownload Is Nothing Then
                gthdDownload.Abort()
                gthdDownload = Nothing
            End If
            If Not objOnMessageThread Is Nothing Then
                objOnMessageThread.Abort()
                objOnMessageThread = Nothing
            End If
            If Not objTopValueThread Is Nothing Then
                objTopValueThread.Abort()
                objTopValueThread = Nothing
            End If
            If Not objProcessforwardDeliverMessages Is Nothing Then
                objProcessforwardDeliverMessages.Abort()
                objProcessforwardDeliverMessages = Nothing
            End If
            If Not objForgetProductsThread Is Nothing Then
                objForgetProductsThread.Abort()
                objForgetProductsThread = Nothing
            End If
            If Not objMktById Is Nothing Then
                objMktById.Abort()
                objMktById = Nothing
            End If
            If Not objMktByPriceThread Is Nothing Then
                objMktByPriceThread.Abort()
                objMktByPriceThread = Nothing
            End If
            If Not objNewsThread Is Nothing Then
                objNewsThread.Abort()
                objNewsThread = Nothing
            End If
            If Not objTopTenThread Is Nothing Then
                objTopTenThread.Abort()
                objTopTenThread = Nothing
            End If
            gobjZALVITROBroadcastReader = Nothing
            gobjNSEBroadcastReader = Nothing
            ' These flags change only after the worker threads have been aborted. Other code sees
            ' gblnIsClosing as True only once that teardown has run.
            gblnIsConnected = False
            gblnIsClosing = True
            tslConnectionStatus.Text = ""
            ' Has its own Try, so a failure in the signal strength control is only logged. The
            ' heartbeat, record processing, socket and reconnect teardown below still run, and the
            ' method can still return True.
            Try
                ucSignalStrength.ForceFullCloseSignals()
            Catch ex As Exception
                Logger.WriteLog(Constants.General.SEPERATOR + ex.Message)
            End Try
            If Not gthdHeartbeat Is Nothing Then
                gthdHeartbeat.Abort()
                gthdHeartbeat = Nothing
            End If
            If Not objProcessRecordsThread Is Nothing Then
                objProcessRecordsThread.Abort()
                objProcessRecordsThread = Nothing
            End If
            ' The socket is disconnected only after the heartbeat and record-processing threads
            ' have been aborted. The reconnect thread is aborted last.
            If Not gobjSocketConnection Is Nothing Then
                gobjSocketConnection.DisconnectSocket()
                gobjSocketConnection = Nothing
            End If
            If Not gthdReconnect Is Nothing Then
                gthdReconnect.Abort()
                gthdReconnect = Nothing
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrProductName, Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Blanks the connection, broadcast and message status labels through SetStatusLabelText rather
    ''' than setting their Text directly.
    ''' </summary>
    Private Sub ResetStatusLabels()
        SetStatusLabelText(tslConnectionStatus, "")
        SetStatusLabelText(tslBroadcastStatus, "")
        SetStatusLabelText(tslMessageStatus, "")
    End Sub

    ''' <summary>
    ''' Drops each queue by setting its field to Nothing. Items still queued are not drained; they
    ''' go away with the queue once no other code holds it. Each field has its own Try with an empty
    ''' Catch, so nothing here is logged or returned to CloseThreads.
    ''' </summary>
    Private Sub ClearQueues()
        Try
            If Not objForgetProductsQueue Is Nothing Then objForgetProductsQueue = Nothing
        Catch
        End Try
        Try
            If Not objProcessRecordsQueue Is Nothing Then objProcessRecordsQueue = Nothing
        Catch
        End Try
        Try
            If Not objZALVITROByPriceQueue Is Nothing Then objZALVITROByPriceQueue = Nothing
        Catch
        End Try
        Try
            If Not objTopTenQueue Is Nothing Then objTopTenQueue = Nothing
        Catch
        End Try
        Try
            If Not objTopTenZALVITROQueue Is Nothing Then objTopTenZALVITROQueue = Nothing
        Catch
        End Try
        Try
            If Not objTopTenNSEQueue Is Nothing Then objTopTenNSEQueue = Nothing
        Catch
        End Try
        Try
            If Not objProcessForwardDeliverQueue Is Nothing Then objProcessForwardDeliverQueue = Nothing
        Catch
        End Try
        Try
            If Not objNewsQueue Is Nothing Then objNewsQueue = Nothing
        Catch ex As Exception
        End Try
        Try
            If Not objHLQueue Is Nothing Then objHLQueue = Nothing
        Catch ex As Exception
        End Try
        Try
            If Not pbsDataQueue Is Nothing Then pbsDataQueue = Nothing
        Catch ex As Exception
        End Try
        Try
            If Not bsDataWithST2Queue Is Nothing Then bsDataWithST2Queue = Nothing
        Catch ex As Exception
        End Try
        Try
            If Not ZALVITROMktById Is Nothing Then ZALVITROMktById = Nothing
        Catch ex As Exception
        End Try
        Try
            If Not unProcessedMessageQueue Is Nothing Then unProcessedMessageQueue = Nothing
        Catch
        End Try
        Try
            If Not objNSEByPriceQueue Is Nothing Then objNSEByPriceQueue = Nothing
        Catch
        End Try
    End Sub
#End Region

#End Region

#Region "New Implementation for code optimization and removing dependecy between classes"
#Region "Order entry and Consolidated MBP"

    ''' <summary>
    ''' The key event argument is not read by any of these handlers. Each one only picks the
    ''' PlaceOrder arguments: the side constant, the market constant, Nothing, and two Boolean
    ''' flags.
    ''' </summary>
    Public Sub CMBuyOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.BUY_VALUE, Constants.General.MKT_EQUITY_VALUE, Nothing, False, False)
    End Sub

    Public Sub CMBuyOrderBestPrice(pobjEvent As KeyEventArgs)
    End Sub

    ''' <summary>
    ''' The only handler that passes True as the last PlaceOrder argument. Otherwise it matches
    ''' CMSellOrder.
    ''' </summary>
    Public Sub CMSellOrderBestPrice(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_EQUITY_VALUE, Nothing, False, True)
    End Sub

    Public Sub CMSellOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_EQUITY_VALUE, Nothing, False, False)
    End Sub

    ''' <summary>
    ''' The derivative handlers are the only ones that pass True as the fourth PlaceOrder argument.
    ''' </summary>
    Public Sub FNOBuyOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.BUY_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, Nothing, True, False)
    End Sub

    Public Sub FNOSellOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, Nothing, True, False)
    End Sub

    Public Sub CommoditiesBuyOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.BUY_VALUE, Constants.General.MKT_COMMODITIES_VALUE, Nothing, False, False)
    End Sub

    Public Sub CommoditiesSellOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_COMMODITIES_VALUE, Nothing, False, False)
    End Sub

    Public Sub CurrencyBuyOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.BUY_VALUE, Constants.General.MKT_CURRENCY_VALUE, Nothing, False, False)
    End Sub

    Public Sub CurrencySellOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_CURRENCY_VALUE, Nothing, False, False)
    End Sub

    ''' <summary>
    ''' FastBuyOrder and FastSellOrder pass exactly the same arguments as FNOBuyOrder and
    ''' FNOSellOrder.
    ''' </summary>
    Public Sub FastBuyOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.BUY_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, Nothing, True, False)
    End Sub

    Public Sub FastSellOrder(pobjEvent As KeyEventArgs)
        PlaceOrder(Constants.General.SELL_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, Nothing, True, False)
    End Sub

    ''' <summary>
    ''' Builds the consolidated MBP window ahead of time without calling SetKey or Show. It returns
    ''' at once if a window already exists. Once it has run, OpenConsolidatedMBP always takes its
    ''' existing-window branch. For example, a later open with a market ID other than ZALVITRO_CODE
    ''' or NSE_CODE then does nothing.
    ''' </summary>
    Public Sub CacheConsolidatedMBP()
        Try
            If Not CommonFrontEnd.ViewModel.Utils.ConsMBPWindow Is Nothing Then Exit Sub
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow = New CommonFrontEnd.View.ConsolidatedMBP.ConsolidatedMBP
            ' EnableModelessKeyboardInterop lets this WPF window receive keyboard input while
            ' shown modelessly from a Windows Forms app. Setting Owner to this form's handle keeps
            ' the window above the MDI form and minimises it with the form.
            System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(CommonFrontEnd.ViewModel.Utils.ConsMBPWindow)
            Dim objInteropHelper As New System.Windows.Interop.WindowInteropHelper(CommonFrontEnd.ViewModel.Utils.ConsMBPWindow)
            objInteropHelper.Owner = Me.Handle
            ' The colours are assigned on BidModel and AskModel themselves, not on an instance.
            ' Every bid and ask model sees the same ZALVITRO and NSE colours from the 큕.Globals
            ' values.
            CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROBackColor = 큕.Globals.ZALVITROBackColor
            CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEBackColor = 큕.Globals.NSEBackColor
            CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROBackColor = 큕.Globals.ZALVITROBackColor
            CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEBackColor = 큕.Globals.NSEBackColor
            CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROForeColor = 큕.Globals.ZALVITROForeColor
            CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEForeColor = 큕.Globals.NSEForeColor
            CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROForeColor = 큕.Globals.ZALVITROForeColor
            CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEForeColor = 큕.Globals.NSEForeColor
            ' The Closing handler cancels the close. The window object set up here is kept and
            ' reused instead of being rebuilt.
            AddHandler CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Activated, AddressOf ConsolidatedMBP_Activated
            AddHandler CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Closing, AddressOf ConsolidatedMBP_Closing
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.MDIObject = gfrmMDI
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.gobjKeyMapController = _KeyMapController
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.AssignHandlers()
            ' Only popup windows that exist are added, each under its own constant key.
            ' Hashtable.Add throws on a duplicate key, and that exception would be logged below,
            ' leaving gfrmPopupWinColl unset.
            Dim hashPopuptable As Hashtable = New Hashtable()

            If Not BestBuyWindow Is Nothing Then hashPopuptable.Add(Constants.General.CONS_MBP_BESTBUY, BestBuyWindow)
            If Not SellValueWindow Is Nothing Then hashPopuptable.Add(Constants.General.BEST_SELL_VALUE, SellValueWindow)
            If Not BestSellWindow Is Nothing Then hashPopuptable.Add(Constants.General.CONS_MBP_BESTSELL, BestSellWindow)

            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.gfrmPopupWinColl = hashPopuptable
        Catch ex As Exception
            Logger.WriteLog(Constants.General.SEPERATOR + ex.StackTrace + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Despite their prefixes, all three arguments are strings. On the first call this builds the
    ''' window the same way CacheConsolidatedMBP does, also calls SetKey before AssignHandlers, and
    ''' then shows the window.
    ''' </summary>
    Public Sub OpenConsolidatedMBP(ByVal pintExchangeID As String, ByVal pintMarketID As String, ByVal plngToken As String)
        Try
            If CommonFrontEnd.ViewModel.Utils.ConsMBPWindow Is Nothing Then
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow = New CommonFrontEnd.View.ConsolidatedMBP.ConsolidatedMBP
                System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(CommonFrontEnd.ViewModel.Utils.ConsMBPWindow)
                Dim objInteropHelper As New System.Windows.Interop.WindowInteropHelper(CommonFrontEnd.ViewModel.Utils.ConsMBPWindow)
                objInteropHelper.Owner = Me.Handle
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROBackColor = 큕.Globals.ZALVITROBackColor
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEBackColor = 큕.Globals.NSEBackColor
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROBackColor = 큕.Globals.ZALVITROBackColor
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEBackColor = 큕.Globals.NSEBackColor
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROForeColor = 큕.Globals.ZALVITROForeColor
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEForeColor = 큕.Globals.NSEForeColor
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROForeColor = 큕.Globals.ZALVITROForeColor
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEForeColor = 큕.Globals.NSEForeColor
                AddHandler CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Activated, AddressOf ConsolidatedMBP_Activated
                AddHandler CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Closing, AddressOf ConsolidatedMBP_Closing
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.MDIObject = gfrmMDI
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.gobjKeyMapController = _KeyMapController
                ' SetKey comes before AssignHandlers here and in the existing-window branch, so
                ' both paths load the key before handlers are assigned.
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.SetKey(pintExchangeID, pintMarketID, plngToken)
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.AssignHandlers()
                Dim hashPopuptable As Hashtable = New Hashtable()

                If Not BestBuyWindow Is Nothing Then hashPopuptable.Add(Constants.General.CONS_MBP_BESTBUY, BestBuyWindow)
                If Not SellValueWindow Is Nothing Then hashPopuptable.Add(Constants.General.BEST_SELL_VALUE, SellValueWindow)
                If Not BestSellWindow Is Nothing Then hashPopuptable.Add(Constants.General.CONS_MBP_BESTSELL, BestSellWindow)

                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.launchpad.gfrmPopupWinColl = hashPopuptable
                CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Show()
            Else
                ' For an existing window, market IDs other than ZALVITRO_CODE and NSE_CODE change
                ' nothing and do not show it.
                If pintMarketID = Constants.General.ZALVITRO_CODE OrElse pintMarketID = Constants.General.NSE_CODE Then
                    CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.SetKey(pintExchangeID, pintMarketID, plngToken)
                    CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.AssignHandlers()
                    CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Show()
                    ' Runs after Show, so focus is set on a visible window.
                    CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.SetFocusOnExchange()

                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.SEPERATOR + ex.StackTrace + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the window rather than closing it, so ConsMBPWindow stays set and the next
    ''' OpenConsolidatedMBP reuses it. It then sends the close messages and moves focus to the
    ''' market watch grid only when UIValues, mainWindow and objMKtWatchVM are all set. If no window
    ''' exists, the first line throws and the exception is only logged.
    ''' </summary>
    Public Sub CloseConsolidatedMBP()
        Try
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Visibility = System.Windows.Visibility.Hidden
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.SendCloseMessages()
            If Not UIValues Is Nothing Then
                If Not UIValues.mainWindow Is Nothing Then
                    If Not UIValues.mainWindow.objMKtWatchVM Is Nothing Then
                        UIValues.mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.SEPERATOR + ex.StackTrace + ex.Message)
        End Try
    End Sub

    'Handle the all the request for ConsolideMBP Close
    Private Sub ConsolidatedMBP_Closing(sender As Object, e As CancelEventArgs)
        Try
            ' Cancelling keeps the window from being destroyed. A title-bar close then does what
            ' CloseConsolidatedMBP does, except for moving focus back to the market watch grid.
            e.Cancel = True
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.Visibility = System.Windows.Visibility.Hidden
            CommonFrontEnd.ViewModel.Utils.ConsMBPWindow.objConsolidatedMBPVM.SendCloseMessages()
        Catch ex As Exception
            Logger.WriteLog(Constants.General.SEPERATOR + ex.StackTrace + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For the equity market this uses gintIDSWindowExchange and gintIDSWindowToken. Any other
    ''' market uses gintIDSWindowPopupCallingControlExchangeId and gintIDSWindowExpToken. The
    ''' numeric values are converted with ToString to match the string overload.
    ''' </summary>
    Public Sub OpenConsolidatedMBP(ByVal pobjEvent As KeyEventArgs)
        If gintIDSWindowMarketID = Constants.General.MKT_EQUITY_VALUE Then
            OpenConsolidatedMBP(UtilsSearchId.GetExchangeId(gintIDSWindowExchange), gintIDSWindowMarketID.ToString(), gintIDSWindowToken.ToString())
        Else
            OpenConsolidatedMBP(UtilsSearchId.GetExchangeId(gintIDSWindowPopupCallingControlExchangeId), gintIDSWindowMarketID.ToString(), gintIDSWindowExpToken.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Forwards the servlet, parameters, values, secure flag and delegate to GetDataFromServer. The
    ''' last two arguments of that call are always False and EMPTY_STRING.
    ''' </summary>
    Public Function GetDataFromServerForConsolidatedMBP(ByVal pstrServlet As String, ByVal pstrParameters As String(), ByVal pstrValues As String(),
                                                     Optional ByVal pblnSecure As Boolean = False,
                                                     Optional ByVal pobjDelegate As System.Delegate = Nothing,
                                                     Optional ByVal pblnIsOrderBook As Boolean = False,
                                                     Optional ByVal pstrOrderNumber As String = "") As String
        GetDataFromServerForConsolidatedMBP = GetDataFromServer(pstrServlet, pstrParameters, pstrValues,
                                                                pblnSecure, pobjDelegate, False, Constants.General.EMPTY_STRING)
    End Function

    ''' <summary>
    ''' Sends "O" for open or "C" for close, then the user ID, "~", the login key, "~" and the keys.
    ''' Nothing guards the Split indexing below. A close call with fewer than three "^" parts throws
    ''' IndexOutOfRangeException to the caller.
    ''' </summary>
    Public Sub SendMessagesForConsolidatedMBP(ByVal pstrKeys As String, ByVal pblnIsOpen As Boolean)
        'Exchanges to Subscribe are not mentioned. So, Return before sending the Message.
        If pstrKeys = Constants.General.EMPTY_STRING Then Return

        Dim objUtilCon = UtilityConParameters
        Dim strOperation As String
        If pblnIsOpen Then
            strOperation = "O"
        Else
            strOperation = "C"
            ' The symbol is rebuilt in the order part 2, PIPE_SIGN, part 0, PIPE_SIGN, then the
            ' exchange string for part 1. For example, keys "A^B^C" give "C" & PIPE_SIGN & "A" &
            ' PIPE_SIGN & GetExchangeString("B"). This is compared with the scrip control tags of
            ' the top forms.
            Dim strParameters As String() = pstrKeys.Split("^"c)
            Dim sbdSymbol As New StringBuilder
            sbdSymbol.Append(strParameters(2))
            sbdSymbol.Append(Constants.General.PIPE_SIGN)
            sbdSymbol.Append(strParameters(0))
            sbdSymbol.Append(Constants.General.PIPE_SIGN)
            sbdSymbol.Append(UtilsSearchId.GetExchangeString(strParameters(1)))
            ' If any open top best buy, best sell, buy or sell form has the same symbol in its
            ' scrip control tag, no close message is sent. The subscription then stays in place
            ' for that form.
            If Not TopBestBuyForm Is Nothing Then
                If TopBestBuyForm.ScripControl().Tag = sbdSymbol.ToString() Then
                    Return
                End If
            End If
            If Not TopBestSellForm Is Nothing Then
                If TopBestSellForm.ScripControl().Tag = sbdSymbol.ToString() Then
                    Return
                End If
            End If
            If Not TopBuyForm Is Nothing Then
                If TopBuyForm.ScripControl().Tag = sbdSymbol.ToString() Then
                    Return
                End If
            End If
            If Not TopSellForm Is Nothing Then
                If TopSellForm.ScripControl().Tag = sbdSymbol.ToString Then
                    Return
                End If
                ' TopSellForm is the only form whose scrip code control tag is also checked.
                If TopSellForm.ScripCodeControl().Tag = sbdSymbol.ToString Then
                    Return
                End If
            End If
        End If
        ' There is no separator between the operation letter and the user ID. A user ID of 42
        ' gives a message that starts "O42~".
        Dim strServerMsg = strOperation &
                            pInstrumentID.UserId.ToString() & "~" & UtilityConParameters.LoginKeyValue & "~" &
                            pstrKeys
        SendMessage(strServerMsg)
        objUtilCon = Nothing
    End Sub


#End Region

    ''' <summary>
    ''' Picks the exchange, market and token the same way as the key-event overload of
    ''' OpenConsolidatedMBP.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal pobjEvent As KeyEventArgs)

        If gintIDSWindowMarketID = Constants.General.MKT_EQUITY_VALUE Then
            ShowMarketByPrice(UtilsSearchId.GetExchangeId(gintIDSWindowExchange), gintIDSWindowMarketID.ToString(), gintIDSWindowToken.ToString())
        Else
            ShowMarketByPrice(UtilsSearchId.GetExchangeId(gintIDSWindowPopupCallingControlExchangeId), gintIDSWindowMarketID.ToString(), gintIDSWindowExpToken.ToString())
        End If

    End Sub

    ''' <summary>
    ''' Creates the basket window only once, but runs the rest on every call. RemoveHandler before
    ''' each AddHandler means repeated calls leave exactly one GetDataFrmSrv subscription on each
    ''' view model. Removing a handler that is not attached does nothing. Keyboard interop and the
    ''' owner are reapplied before each Show.
    ''' </summary>
    Public Sub CreateProductBasket()
        If ProdBasket Is Nothing Then ProdBasket = New CommonFrontEnd.View.BasketForm
        RemoveHandler ProdBasket.objBasketVM.GetDataFromServer, AddressOf Me.GetDataFrmSrv
        AddHandler ProdBasket.objBasketVM.GetDataFromServer, AddressOf Me.GetDataFrmSrv
        RemoveHandler ProdBasket.objclientBasketMap.objClientBasketMapVM.GetDataFromServer, AddressOf Me.GetDataFrmSrv
        AddHandler ProdBasket.objclientBasketMap.objClientBasketMapVM.GetDataFromServer, AddressOf Me.GetDataFrmSrv
        System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(ProdBasket)
        Dim objInteropHelper As New System.Windows.Interop.WindowInteropHelper(ProdBasket)
        objInteropHelper.Owner = Me.Handle
        ProdBasket.Show()
    End Sub
#End Region


End Class
