' Routes socket messages that reach the main MDI form, by message code, to whichever open windows
' show the matching scrip. BroadcastMessageReceived handles the broadcast feed. It drops empty and
' price-band-prefixed messages, then sends each remaining message by code to market-by-price
' views, market watches, the forced log-out path or market-wise views. Two background loops,
' DeQueuePositionData and DeQueueMarketByPriceData, drain the concurrent queues gobjMessageQueue
' and GblQueueData every 5 ms until gblnClosingSocket is set. UpdateNetPositionData is one of the
' producers for GblQueueData. Work that touches the UI is marshalled with BeginInvoke, and
' insertDataIntoTables writes interactive stream messages into gobjAlert under a lock.
Option Strict Off
Option Explicit On
Imports System.Collections.Concurrent
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Constants
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Reset to 0 for every market-watch and open-interest message handled in
    ''' BroadcastMessageReceived.
    ''' </summary>
    Private intCurrentMarketByPriceOurPosition As Short
    ''' <summary>
    ''' Set to the text of each interactive message that InteractiveMessageReceived accepts.
    ''' </summary>
    Public lstradminmsg As String
    ''' <summary>
    ''' When equal to 1, market-wise OHLC and market-specific broadcasts are also passed to
    ''' txtnewfun.
    ''' </summary>
    Public intexchnews As Short
    ''' <summary>
    ''' Producer-consumer queue. UpdateNetPositionData enqueues full-format message strings when
    ''' non-config or market-summary data is on, and DeQueueMarketByPriceData drains it on its own
    ''' loop. ConcurrentQueue lets both sides run without an explicit lock.
    ''' </summary>
    Friend GblQueueData As ConcurrentQueue(Of String)
    ''' <summary>
    ''' Drained by DeQueuePositionData, which hands each item to UpdateNetPositionData.
    ''' </summary>
    Friend gobjMessageQueue As ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    ''' <summary>
    ''' Text of the previous accepted interactive message, compared against the next one to skip
    ''' repeats.
    ''' </summary>
    Dim lstrnews As String
    ''' <summary>
    ''' Option chain view whose AssetValue IndexMessageReceived refreshes when an index tick matches
    ''' its underlying.
    ''' </summary>
    Private mobjOptionChain As CommonFrontEnd.View.Option_Chain.OptionChain





    ''' <summary>
    ''' Fans one market-by-price message out to up to five views, skipping each one that is Nothing
    ''' or not visible. The form views build a key from field 3, field 4 and the exchange string of
    ''' field 2, and compare it after Trim and ToUpper. The consolidated view uses field 4, field 2
    ''' and field 3 in that order, with no exchange lookup and an exact compare.
    ''' </summary>
    Public Sub MBPMessageReceived(pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        ' Check if MBP form is open or not before sending MBP Message to form 
        If gobjListMBPBuySell IsNot Nothing Then
            If gobjListMBPBuySell.Visible = True Then
                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                Dim lstrScripKey As String = lobjrecHelper.getField(0, 3) & ExWm_Seperator & lobjrecHelper.getField(0, 4) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 2))
                ' Unlike the blocks below, this list window is updated with every message while it
                ' is visible, with no scrip-key test.
                gobjListMBPBuySell.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)
            End If
        End If

        ' Check if MBP form is open or not before sending MBP Message to form 
        If gobjListMBPBuySell_APP_DEFINED IsNot Nothing Then
            If gobjListMBPBuySell_APP_DEFINED.Visible = True Then
                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                Dim lstrScripKey As String = lobjrecHelper.getField(0, 3) & ExWm_Seperator & lobjrecHelper.getField(0, 4) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 2))
                ' The scrip control's Tag holds the key of the shown scrip. Trimming and
                ' upper-casing both sides makes the match ignore case and padding, so only the
                ' matching scrip's depth reaches this window.
                If CType(gobjListMBPBuySell_APP_DEFINED.ScripControl.Tag, String).Trim.ToUpper = lstrScripKey.Trim.ToUpper Then
                    gobjListMBPBuySell_APP_DEFINED.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)
                End If
            End If
        End If

        ' For New Option chain
        If gobjOptionchain_New IsNot Nothing Then
            ' Check if Option chain is open or not before sending MBP Message to form 
            If gobjOptionchain_New.Visible = True Then
                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                Dim lstrScripKey As String = lobjrecHelper.getField(0, 3) & ExWm_Seperator & lobjrecHelper.getField(0, 4) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 2))
                If CType(gobjOptionchain_New.ScripControl.Tag, String).Trim.ToUpper = lstrScripKey.Trim.ToUpper Then
                    gobjOptionchain_New.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)
                End If
            End If
        End If

        ' For OLD Option chain
        If gobjOptionchain IsNot Nothing Then
            ' Check if Option chain is open or not before sending MBP Message to form 
            If gobjOptionchain.Visible = True Then
                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                Dim lstrScripKey As String = lobjrecHelper.getField(0, 3) & ExWm_Seperator & lobjrecHelper.getField(0, 4) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 2))
                If CType(gobjOptionchain.ScripControl.Tag, String).Trim.ToUpper = lstrScripKey.Trim.ToUpper Then
                    gobjOptionchain.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)
                End If
            End If
        End If

        ' For consolidated MBP
        If gobjConsolidatedMBP IsNot Nothing Then
            ' This view is a WPF element, so it is tested through Visibility instead of the
            ' WinForms Visible flag. Its view-model must also exist before UpdateData can be
            ' called.
            If gobjConsolidatedMBP.Visibility = System.Windows.Visibility.Visible AndAlso gobjConsolidatedMBP.objConsolidatedMBPVM IsNot Nothing Then
                Dim strScripKey As New System.Text.StringBuilder
                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                strScripKey.Append(lobjrecHelper.getField(0, 4))
                strScripKey.Append(ExWm_Seperator)
                strScripKey.Append(lobjrecHelper.getField(0, 2))
                strScripKey.Append(ExWm_Seperator)
                strScripKey.Append(lobjrecHelper.getField(0, 3))
                ' A message is accepted if its key equals either of the view-model's two keys, so
                ' one consolidated window takes updates for both of its scrips.
                If strScripKey.ToString = gobjConsolidatedMBP.objConsolidatedMBPVM.ZALVITROKey OrElse strScripKey.ToString = gobjConsolidatedMBP.objConsolidatedMBPVM.NSEKey Then
                    ' The whole event-args object is passed here, while the other views receive
                    ' only the message string.
                    gobjConsolidatedMBP.objConsolidatedMBPVM.UpdateData(pobjMessageArrivedEventArgs)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles one index tick. If the indices-alert window has an alert for the tick, it receives
    ''' the broadcast first. The tick is then processed further only when neither its value (field
    ''' 2) nor its change (field 3) equals IndexValue_SendNewMessage_Always_Value, or when its
    ''' indicative flag (field 5) equals IndicativeFlagValue_SendNewMessage_Always_Value.
    ''' </summary>
    Public Sub IndexMessageReceived(pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        If gobjMWIndicesAlerts IsNot Nothing Then
            If gobjMWIndicesAlerts.IS_AlertAddedForScrip(pobjMessageArrivedEventArgs.MessageString) Then
                gobjMWIndicesAlerts.AddBroadcast(pobjMessageArrivedEventArgs.MessageString)
            End If
        End If

        Dim lobjIndices As Utilities.UtilitiesHelper.Indices = Nothing
        Dim lobjRecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
        If (lobjRecHelper.getField(0, 2).Trim <> clsMWItem.IndexValue_SendNewMessage_Always_Value AndAlso lobjRecHelper.getField(0, 3).Trim <> clsMWItem.IndexValue_SendNewMessage_Always_Value) OrElse lobjRecHelper.getField(0, 5).Trim = clsMWItem.IndicativeFlagValue_SendNewMessage_Always_Value Then
            ' The raw message is forwarded to gobjEnqueueMessage only while the index feed is
            ' online and the queue object exists.
            If IsIndexFeedOnline() Then
                If gobjEnqueueMessage IsNot Nothing Then
                    gobjEnqueueMessage.Enqueue(pobjMessageArrivedEventArgs)
                End If
            End If
            If gobjIndicesById.gobjIndicesById IsNot Nothing Then
                ' The index record is looked up by the id in field 1, trimmed.
                lobjIndices = gobjIndicesById.gobjIndicesById.Item(lobjRecHelper.getField(0, 1).Trim.ToString)

                If lobjIndices IsNot Nothing Then

                    ' Value and change are written into the shared record in place, so other
                    ' holders of the same record see the new figures.
                    lobjIndices.Value = lobjRecHelper.getField(0, 2).Trim
                    lobjIndices.ChangeValue = lobjRecHelper.getField(0, 3).Trim
                    ' Any error while reading or assigning the indicative fields 5 and 6 is
                    ' ignored, so the value and change already set above still take effect.
                    Try
                        lobjIndices.IndicativeFlag = lobjRecHelper.getField(0, 5).Trim()
                        lobjIndices.IndicativeValue = lobjRecHelper.getField(0, 6).Trim()
                    Catch

                    End Try

                    ' BeginInvoke queues UpdateIndexControl on the form's UI thread and returns at
                    ' once; this method does not wait for the control to repaint.
                    Dim uiUpdateIndexControlDeletgate As UpdateIndexControlDeletgate = AddressOf Me.UpdateIndexControl
                    Dim lstrresult As IAsyncResult = Me.BeginInvoke(uiUpdateIndexControlDeletgate, New Object() {lobjIndices})
                    lstrresult = Nothing
                    uiUpdateIndexControlDeletgate = Nothing

                    If mobjOptionChain IsNot Nothing AndAlso mobjOptionChain.Visibility = System.Windows.Visibility.Visible AndAlso lobjIndices IsNot Nothing Then
                        If mobjOptionChain.objOptionChainVM IsNot Nothing AndAlso mobjOptionChain.objOptionChainVM.UnderlyingAssetInternalToken IsNot Nothing AndAlso mobjOptionChain.objOptionChainVM.UnderlyingMarketId IsNot Nothing Then
                            ' Only a tick whose id equals the option chain's underlying token, on
                            ' the Foreign_Market_Index market, updates the chain's AssetValue.
                            If lobjIndices.Id = mobjOptionChain.objOptionChainVM.UnderlyingAssetInternalToken AndAlso mobjOptionChain.objOptionChainVM.UnderlyingMarketId = Foreign_Market_Index Then
                                mobjOptionChain.objOptionChainVM.AssetValue = lobjIndices.Value

                            End If
                        End If
                    End If

                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Event handler for the broadcast socket. It counts every call, including messages dropped
    ''' below. Any exception is caught and logged with its stack trace, and also with the raw
    ''' message unless that equals IndexValue_SendNewMessage_Always_Value. Exceptions are not
    ''' rethrown, so the feed keeps delivering.
    ''' </summary>
    Public Sub BroadcastMessageReceived(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        큕.Globals.BroadcastMessageCount += 1

        Try

            ' Zero-length messages, and messages starting with
            ' FO_Market_wise_Price_Band_Identifier, return before any parsing.
            If pobjMessageArrivedEventArgs.MessageLength > 0 Then
                If pobjMessageArrivedEventArgs.MessageString.StartsWith(FO_Market_wise_Price_Band_Identifier) = True Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' A message with no code is parsed nowhere and matches no case.
            If pobjMessageArrivedEventArgs.MessageCode.Length > 0 Then
                lobjRecordHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)

                Select Case pobjMessageArrivedEventArgs.MessageCode

                    Case MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT
                        ' Open views are updated first, then the same message is handed to
                        ' QueuePositionData.
                        MBPMessageReceived(pobjMessageArrivedEventArgs)
                        QueuePositionData(pobjMessageArrivedEventArgs)

                    Case MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT, MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT

                        Dim lstr61Msg As String
                        Dim lstrBroadcastMsg As String = pobjMessageArrivedEventArgs.MessageString

                        ' In low-bandwidth mode, market-watch messages are expanded to the full
                        ' format by ConstructFull61Message. Open-interest messages, and every
                        ' message in CDSE mode, are used as received. Outside low-bandwidth mode
                        ' the text is never converted.
                        If gblnLowBandwidth = True Then
                            If pobjMessageArrivedEventArgs.MessageCode = MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT OrElse gblnCDSEMode = True Then
                                lstr61Msg = lstrBroadcastMsg
                            Else
                                lstr61Msg = MessageConverter.ConstructFull61Message(lstrBroadcastMsg)
                            End If

                        Else
                            lstr61Msg = lstrBroadcastMsg
                        End If

                        intCurrentMarketByPriceOurPosition = 0
                        Dim llstrClosePrice As New ArrayList

                        Dim strScripKey As New System.Text.StringBuilder
                        strScripKey.Append(lobjRecordHelper.getField(0, 4)).Append(ExWm_Seperator)
                        strScripKey.Append(lobjRecordHelper.getField(0, 2)).Append(ExWm_Seperator)
                        strScripKey.Append(lobjRecordHelper.getField(0, 3))
                        ' Only market-watch messages reach UpdateMarketWatches. Open-interest
                        ' messages go only to the app-defined MBP window below.
                        If pobjMessageArrivedEventArgs.MessageCode = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then UpdateMarketWatches(lstr61Msg)


                        If pobjMessageArrivedEventArgs.MessageCode = MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT Then
                            ' Check if MBP form is open or not before sending MBP Message to form  
                            If gobjListMBPBuySell_APP_DEFINED IsNot Nothing AndAlso gobjListMBPBuySell_APP_DEFINED.Visible Then

                                gobjListMBPBuySell_APP_DEFINED.UpdateOpenInterest(pobjMessageArrivedEventArgs.MessageString)

                            End If
                        End If
                        lstr61Msg = Nothing
                        lstrBroadcastMsg = Nothing
                    Case MessageIdentifiers.MESSAGE_LOGOUT_TEXT
                        lobjRecordHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)

                        ' LoginDone is cleared only when the user id in field 1 matches the
                        ' current user.

                        Dim lngUserIdFromBroadCastMsg As Long
                        ' CLng throws on a non-numeric user id. The outer Catch then logs the
                        ' error, and LoginDone stays unchanged.
                        lngUserIdFromBroadCastMsg = CLng(lobjRecordHelper.getField(0, 1))
                        If lngUserIdFromBroadCastMsg = gobjUserConfiguration.UserId Then
                            gobjUserConfiguration.LoginDone = False

                            Dim uiLogOffDelegate As LogOffDelegate = AddressOf Me.LogOut
                            ' LogOut is queued on the UI thread with the arguments 4, field 3
                            ' joined with ExWm_ForceLogOutMessageString, and True. The loop polls
                            ' every 5 ms, so this handler does not return until the log-out has
                            ' run, and EndInvoke rethrows any exception from LogOut into the Catch
                            ' below.
                            Dim lstrresult As IAsyncResult = Me.BeginInvoke(uiLogOffDelegate, New Object() {4, lobjRecordHelper.getField(0, 3) & ExWm_ForceLogOutMessageString, True})
                            While lstrresult.IsCompleted = False
                                System.Threading.Thread.Sleep(5)
                            End While
                            Me.EndInvoke(lstrresult)
                            lstrresult = Nothing
                            uiLogOffDelegate = Nothing
                        End If
                    Case MESSAGE_ALTERNATE_SECURITIES_TEXT

                        ' The part after the first 6 characters becomes the current message
                        ' structure. The length comes from the trimmed text: a 20-character
                        ' message with no surrounding spaces gives Substring(6, 14). Fewer than 6
                        ' trimmed characters raise an exception that the outer Catch logs.
                        MessageConverter.SetNew61MsgStructureAsCurrent(pobjMessageArrivedEventArgs.MessageString.Substring(6, pobjMessageArrivedEventArgs.MessageString.Trim.Length - 6))

                    Case MessageIdentifiers.MARKET_WISE_PRICE_BAND_MESSAGE

                        If gobjMBP_APP_DEFINED IsNot Nothing Then

                            If gobjMBP_APP_DEFINED.Visible Then


                                ' Price-band messages hold symbol, series and exchange one field
                                ' earlier than market-by-price messages, so the key uses fields 2
                                ' and 3 and the exchange string of field 1.
                                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString), lstrScripKey As String = lobjrecHelper.getField(0, 2) & ExWm_Seperator & lobjrecHelper.getField(0, 3) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 1))

                                If CType(gobjMBP_APP_DEFINED.CurrentScrip.Tag, String).Trim.ToUpper = lstrScripKey.Trim.ToUpper Then
                                    gobjMBP_APP_DEFINED.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)
                                End If
                            End If
                        End If

                        If gobjDepth20View IsNot Nothing Then

                            If gobjDepth20View.Visible Then

                                Dim lobjrecHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString), lstrScripKey As String = lobjrecHelper.getField(0, 2) & ExWm_Seperator & lobjrecHelper.getField(0, 3) & ExWm_Seperator & gobjUtilitiesHelper.GetExchangeString(lobjrecHelper.getField(0, 1))

                                ' The 20-depth view receives the message only when its current
                                ' scrip's Tag matches the key, compared after Trim and ToUpper.
                                If CType(gobjDepth20View.CurrentScrip.Tag, String).Trim.ToUpper = lstrScripKey.Trim.ToUpper Then

                                    gobjDepth20View.UpdateMBP(pobjMessageArrivedEventArgs.MessageString)

                                End If

                            End If
                        End If

                    Case MessageIdentifiers.FO_MARKET_WISE_OPEN_HIGH_LOW_CLOSE_MESSAGE
                        If Not gobjMarketWisOhlcv Is Nothing Then
                            If Not gobjMarketWisOhlcv.IsDisposed Then
                                Dim onMessageArrivedDeligate As MessageArrivedDelegate
                                onMessageArrivedDeligate = AddressOf gobjMarketWisOhlcv.MessageArrived
                                ' MessageArrived runs on the OHLC form's UI thread. The empty
                                ' While loop then holds this feed thread until that call
                                ' completes, and EndInvoke surfaces any exception it raised.
                                Dim AR As IAsyncResult = gobjMarketWisOhlcv.BeginInvoke(onMessageArrivedDeligate, New String() {pobjMessageArrivedEventArgs.MessageString})
                                While AR.IsCompleted = False
                                End While
                                gobjMarketWisOhlcv.EndInvoke(AR)

                                AR = Nothing
                                onMessageArrivedDeligate = Nothing
                            End If
                        End If

                        ' Besides the view update, the same text goes to txtnewfun only while
                        ' intexchnews equals 1.
                        If intexchnews = 1 Then

                            txtnewfun(pobjMessageArrivedEventArgs.MessageString)

                        End If

                    Case MessageIdentifiers.MARKET_SPECIFIC_MESSAGE

                        If Not gobjMarketWisOhlcv Is Nothing Then
                            If Not gobjMarketWisOhlcv.IsDisposed Then
                                Dim onMessageArrivedDeligate As MessageArrivedDelegate
                                onMessageArrivedDeligate = AddressOf gobjMarketWisOhlcv.MessageArrived
                                ' Same hand-off as for OHLC messages: this thread waits until the
                                ' OHLC form's MessageArrived has finished.
                                Dim AR As IAsyncResult = gobjMarketWisOhlcv.BeginInvoke(onMessageArrivedDeligate, New String() {pobjMessageArrivedEventArgs.MessageString})
                                While AR.IsCompleted = False
                                End While
                                gobjMarketWisOhlcv.EndInvoke(AR)

                                AR = Nothing
                                onMessageArrivedDeligate = Nothing
                            End If
                        End If

                        If intexchnews = 1 Then

                            txtnewfun(pobjMessageArrivedEventArgs.MessageString)

                        End If

                    ' Admin and index codes are matched here but do nothing in this handler.
                    Case MessageIdentifiers.MESSAGE_CODE_ADMIN

                    Case MessageIdentifiers.MESSAGE_INDEX_TEXT
                End Select
            End If

            lobjRecordHelper = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error in Connecting MarketWatchReceived(frmMDI.vb)")
            Logger.WriteLog(ex.StackTrace)
            Logger.WriteLog(ex.Message)
            If pobjMessageArrivedEventArgs IsNot Nothing Then
                If pobjMessageArrivedEventArgs.MessageString <> clsMWItem.IndexValue_SendNewMessage_Always_Value Then
                    Logger.WriteLog("Message:-" & pobjMessageArrivedEventArgs.MessageString)
                End If

            End If

            Logger.WriteLog("Exception->" & ex.Message & ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Stores a new value for a leg key and appends a line to that pair's leg file under
    ''' StartupPath, named from the user id, gdictLegFileName and gstrLegFileDate. For a first-leg
    ''' key, the partner's stored second-leg value is appended after the new value. For a second-leg
    ''' key, the partner's first-leg value is placed before it. Both branches take the file name
    ''' from the first leg's key, so both legs of a pair append to the same file. Errors close the
    ''' writer and are logged.
    ''' </summary>
    Private Sub SaveLegData(ByVal pstrKey As String, ByVal pstrValue As String)
        Try
            If gdictFirstLegData IsNot Nothing Then
                If gdictFirstLegData.ContainsKey(pstrKey) Then
                    gdictFirstLegData(pstrKey) = pstrValue
                    If gdictFirstToSecondLeg.ContainsKey(pstrKey) Then
                        pstrValue = pstrValue & "" & gdictSecondLegData(gdictFirstToSecondLeg(pstrKey))
                    End If
                    gobjLegDataWriter = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "" & CStr(gobjUserConfiguration.UserId) & "" & gdictLegFileName(pstrKey) & "" & gstrLegFileDate & "", True)
                    gobjLegDataWriter.WriteLine(pstrValue)
                End If
            End If

            If gdictSecondLegData IsNot Nothing Then
                If gdictSecondLegData.ContainsKey(pstrKey) Then
                    gdictSecondLegData(pstrKey) = pstrValue
                    If gdictSecondToFirstLeg.ContainsKey(pstrKey) Then
                        ' This lookup needs the key to be present in gdictSecondToFirstLeg; if it
                        ' is absent, the exception goes to the Catch.
                        pstrValue = gdictFirstLegData(gdictSecondToFirstLeg(pstrKey)) & "" & pstrValue
                    End If
                    ' The file-name lookup also goes through gdictSecondToFirstLeg, so a
                    ' second-leg key with no mapped first leg fails here and is logged.
                    gobjLegDataWriter = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "" & CStr(gobjUserConfiguration.UserId) & "" & gdictLegFileName(gdictSecondToFirstLeg(pstrKey)) & "" & gstrLegFileDate & "", True)
                    gobjLegDataWriter.WriteLine(pstrValue)
                End If
            End If

            ' Closing the writer flushes the appended line to disk.
            If gobjLegDataWriter IsNot Nothing Then
                gobjLegDataWriter.Close()
            End If
        Catch ex As Exception
            If gobjLegDataWriter IsNot Nothing Then
                gobjLegDataWriter.Close()
            End If
            Logger.WriteLog("" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handler for the interactive socket. It counts every call and accepts a non-empty message
    ''' according to the repeat test against lstrnews. An accepted message is stored in lstrnews and
    ''' lstradminmsg. A message whose code is in the listed news codes goes to txtnewfun, and
    ''' gblnFilterExchangeNews narrows which of those codes are shown. Errors are logged and not
    ''' rethrown.
    ''' </summary>
    Public Sub InteractiveMessageReceived(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        큕.Globals.InteractiveMessageCount += 1
        Try
            If pobjMessageArrivedEventArgs.MessageLength > 0 AndAlso (Not (lstrnews = pobjMessageArrivedEventArgs.MessageString AndAlso pobjMessageArrivedEventArgs.MessageCode <> "") OrElse pobjMessageArrivedEventArgs.MessageCode = "") Then
                lstrnews = pobjMessageArrivedEventArgs.MessageString
                lstradminmsg = pobjMessageArrivedEventArgs.MessageString
                Dim lstrMsgCode As String = pobjMessageArrivedEventArgs.MessageCode.Trim
                If lstrMsgCode.Trim.Length > 0 Then
                    If lstrMsgCode = "" OrElse lstrMsgCode = "" OrElse lstrMsgCode = "" OrElse lstrMsgCode = "" OrElse lstrMsgCode = "" OrElse lstrMsgCode = "" Then
                        If gblnFilterExchangeNews Then
                            If lstrMsgCode = "" OrElse lstrMsgCode = "" Then
                                txtnewfun(pobjMessageArrivedEventArgs.MessageString)
                            End If
                        Else
                            txtnewfun(pobjMessageArrivedEventArgs.MessageString)
                        End If
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Routes an interactive stream message, by trimmed id, to the ZALRORO handler that records it
    ''' in gobjAlert, and returns at once when gobjAlert is Nothing. Locking gobjAlert serialises
    ''' concurrent callers, so one handler at a time writes to it. Order, trade, margin and deposit
    ''' messages are stored only when gblnLoadOrdersTrades is set; admin messages are always stored.
    ''' Unknown ids fall through and do nothing.
    ''' </summary>
    Public Sub insertDataIntoTables(pstrMsg As String, pstrMsgId As String)

        Try
            If gobjAlert Is Nothing Then
                Return
            End If

            SyncLock gobjAlert
                Dim lstrMsgId As String = pstrMsgId.Trim()

                If lstrMsgId = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
                    Dim lobjOrder As New ZALRORO.Order

                    ' mstrAppPath is a class-level field set through the type name, so it is
                    ' assigned again before each order is handled.
                    ZALRORO.Order.mstrAppPath = System.Windows.Forms.Application.StartupPath
                    ' Each new Order gets its own handler, so its OrderMessage events reach
                    ' AddMessagesFromZalroro.
                    AddHandler lobjOrder.OrderMessage, AddressOf AddMessagesFromZalroro

                    lobjOrder.GetDataForStocks = gblnGetDataForStocks
                    If gblnLoadOrdersTrades Then
                        lobjOrder.SetOrder(gobjAlert, gobjUserConfiguration.UserId, pstrMsg)
                    End If

                ElseIf lstrMsgId = MessageIdentifiers.MESSAGE_TRADE_STREAM Then
                    Dim lobjTrade As New ZALRORO.Trade

                    ZALRORO.Trade.mstrAppPath = System.Windows.Forms.Application.StartupPath
                    lobjTrade.GetDataForStocks = gblnGetDataForStocks

                    If gblnLoadOrdersTrades Then
                        lobjTrade.SetTrade(gobjAlert, gobjUserConfiguration.UserId, pstrMsg)
                    End If

                ElseIf lstrMsgId = MessageIdentifiers.MESSAGE_MARGIN_POSITION Then
                    Dim lobjMargin As New ZALRORO.MarginPosition

                    ZALRORO.MarginPosition.mstrAppPath = System.Windows.Forms.Application.StartupPath

                    If gblnLoadOrdersTrades Then
                        lobjMargin.SetMarginPosition(gobjAlert, gobjUserConfiguration.UserId, pstrMsg)
                    End If

                ElseIf lstrMsgId = MessageIdentifiers.USER_DEPOSIT_CHANGED OrElse
                    lstrMsgId = MessageIdentifiers.USER_DEPOSIT_REMOVED Then
                    Dim lobjUserDeposit As New ZALRORO.UserDeposit
                    If gblnLoadOrdersTrades Then
                        ' The deposit handler takes the startup path as an argument instead of
                        ' through a class-level field.
                        lobjUserDeposit.SetUserDeposit(gobjAlert, gobjUserConfiguration.UserId, pstrMsg, System.Windows.Forms.Application.StartupPath)
                    End If

                ElseIf lstrMsgId = MessageIdentifiers.MESSAGE_ADMIN_STREAM Then

                    Dim lobjBroadCastMsg As New ZALRORO.BroadcastMessage

                    lobjBroadCastMsg.SetBroadcastMessage(gobjAlert, gobjUserConfiguration.UserId, pstrMsg)

                End If
            End SyncLock

        Catch ex As Exception
            Logger.WriteLog("Error in Connectionn in  insertDataIntoTables msg id = " & pstrMsgId & ex.Message.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Background loop that drains GblQueueData into UpdateLtpInHashTable until gblnClosingSocket
    ''' becomes True, sleeping 5 ms after each pass. An exception in a pass is logged together with
    ''' the last dequeued text, and draining resumes on the next pass.
    ''' </summary>
    Private Sub DeQueueMarketByPriceData()
        Try
            Dim lstrData As String = Nothing
            Do Until gblnClosingSocket = True

                Try
                    Do While GblQueueData.Count > 0
                        ' A failed TryDequeue sets lstrData to Nothing, which the blank check
                        ' below then skips.
                        GblQueueData.TryDequeue(lstrData)
                        If String.IsNullOrWhiteSpace(lstrData) = False Then
                            UpdateLtpInHashTable(lstrData)
                        End If
                    Loop
                Catch ex As Exception
                    Logger.WriteLog("Error in  DeQueueMarketByPriceData: " + lstrData + " : " + ex.Message.ToString() + " : " + ex.StackTrace.ToString())
                End Try

                Thread.Sleep(5)
            Loop
        Catch ex As Exception
            Logger.WriteLog("Error in  DeQueueMarketByPriceData: " + ex.Message.ToString() + " : " + ex.StackTrace.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Saves the last traded price from one pipe-delimited message, but only when non-config or
    ''' market-summary data is enabled. The save runs under a lock on gobjCurrentMarketByPrice, so
    ''' it is serialised with any other code that locks that object. Errors raised inside
    ''' SaveLTP_FromBroadCast are swallowed without logging.
    ''' </summary>
    Private Sub UpdateLtpInHashTable(ByVal strValue As String)
        Try
            If gblnNonConfigData = True OrElse gblnMarketSummaryData = True Then
                If gobjCurrentMarketByPrice Is Nothing Then
                    Return
                End If

                SyncLock gobjCurrentMarketByPrice
                    Dim LArrstrValue() As String = strValue.Split("|"c)
                    ' Split always yields at least one element, so the real gate is the next
                    ' check. For example, "a|b" gives 2 elements and is skipped, because at least
                    ' 9 are needed and element 8 must not be blank.
                    If LArrstrValue.Length > 0 Then
                        Dim lobjValue As ZALRORO.CurrentMarketByPrice = New ZALRORO.CurrentMarketByPrice

                        Try
                            If gobjCurrentMarketByPrice IsNot Nothing Then
                                If LArrstrValue.Length > 8 AndAlso LArrstrValue(8).Trim.Length > 0 Then
                                    lobjValue.SaveLTP_FromBroadCast(gobjCurrentMarketByPrice, gobjUserConfiguration.UserId, LArrstrValue)
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End SyncLock
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in  UpdateLtpInHashTable: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Background loop that drains gobjMessageQueue into UpdateNetPositionData until
    ''' gblnClosingSocket becomes True, sleeping 5 ms between passes. When a message fails, its text
    ''' is logged and the remaining items wait for the next pass.
    ''' </summary>
    Private Sub DeQueuePositionData()

        Try
            Dim lobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs = Nothing

            Do Until gblnClosingSocket = True

                Try
                    Do While gobjMessageQueue.Count > 0
                        ' Only an item actually dequeued is processed, so a race for the last item
                        ' with another consumer is harmless.
                        If gobjMessageQueue.TryDequeue(lobjMessageArrivedEventArgs) Then
                            UpdateNetPositionData(lobjMessageArrivedEventArgs)
                        End If
                    Loop
                Catch ex As Exception
                    Logger.WriteLog("Error in Loading data: " & lobjMessageArrivedEventArgs.MessageString)
                End Try

                Thread.Sleep(5)

            Loop
        Catch ex As Exception
            'do nothing
        End Try
    End Sub


    ''' <summary>
    ''' Processes one feed message for positions. It first checks indices alerts, then starts
    ''' NotifyClosePrice on a thread-pool task. Next it either queues a full-format copy for
    ''' UpdateLtpInHashTable or writes the LTP directly into mobjLTPDataHash. When the LTP is
    ''' non-zero, it refreshes visible net-position and MTM windows. Finally it forwards the message
    ''' when net-position or index data is online.
    ''' </summary>
    Private Sub UpdateNetPositionData(ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)

        Dim objUpdateNetPositionData As New StructureForTask
        objUpdateNetPositionData.Owner = Me

        'To update the indices if they are being received from the data provider
        If gobjMWIndicesAlerts IsNot Nothing Then
            If gobjMWIndicesAlerts.IS_AlertAddedForScrip(FeedRecord(pobjMessageArrivedEventArgs)) Then
                gobjMWIndicesAlerts.AddBroadcast(FeedRecord(pobjMessageArrivedEventArgs))
            End If
        End If

        objUpdateNetPositionData.objNewRecordHelper = New RecordSplitter.RecordHelper(pobjMessageArrivedEventArgs.MessageString)
        Dim lstrLastTradedPricee As String = objUpdateNetPositionData.objNewRecordHelper.getField(0, 8)

        ' The task reads objUpdateNetPositionData, so its Owner and record helper are assigned
        ' before StartNew. The task runs in parallel with the rest of this method.
        Task.Factory.StartNew(AddressOf objUpdateNetPositionData.NotifyClosePrice)

        If gblnNonConfigData = True OrElse gblnMarketSummaryData = True Then
            ' In non-config or market-summary mode the LTP store is left to
            ' DeQueueMarketByPriceData, and the low-bandwidth form is converted to the full
            ' message first.
            GblQueueData.Enqueue(ConvertLowBandwidthToFullMessage(pobjMessageArrivedEventArgs.MessageString))

        Else
            Dim strSavingLtp As New System.Text.StringBuilder
            strSavingLtp.Append(objUpdateNetPositionData.objNewRecordHelper.getField(0, 4))
            strSavingLtp.Append(ExWm_Seperator)
            strSavingLtp.Append(objUpdateNetPositionData.objNewRecordHelper.getField(0, 2))
            strSavingLtp.Append(ExWm_Seperator)
            strSavingLtp.Append(objUpdateNetPositionData.objNewRecordHelper.getField(0, 3))
            ' The key is field 4, field 2 and field 3 joined with ExWm_Seperator, the same order
            ' the consolidated MBP view compares against.
            Dim lstrScripExchToken As String = strSavingLtp.ToString
            Dim objStructLTP As ZALRORO.CurrentMarketByPrice.structLTPValues

            ' A blank or zero LTP leaves the hash untouched; for example, "0.00" converts to 0 and
            ' is skipped. Non-numeric text makes CDbl throw, and DeQueuePositionData logs that
            ' message.
            If Not String.IsNullOrWhiteSpace(lstrLastTradedPricee) AndAlso CDbl(lstrLastTradedPricee) <> 0 Then

                objStructLTP.LTP = CDec(lstrLastTradedPricee)
                ' ClosePrice is set only when field 47 is not blank.
                If Not String.IsNullOrWhiteSpace(objUpdateNetPositionData.objNewRecordHelper.getField(0, 47)) Then
                    objStructLTP.ClosePrice = CDec(objUpdateNetPositionData.objNewRecordHelper.getField(0, 47))
                End If
                ' An existing key is overwritten, so the hash always holds the latest tick for
                ' each scrip.
                If Not ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(lstrScripExchToken) Then
                    ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.Add(lstrScripExchToken, objStructLTP)
                Else
                    ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(lstrScripExchToken) = objStructLTP
                End If

            End If
        End If

        If Not String.IsNullOrWhiteSpace(lstrLastTradedPricee) AndAlso CDbl(lstrLastTradedPricee) <> 0 Then
            If gcolDynamicForms IsNot Nothing AndAlso gcolDynamicForms.ContainsKey(NetPositionKey) Then
                Dim frm As frmListNetPosition
                frm = gcolDynamicForms(NetPositionKey)
                If frm IsNot Nothing AndAlso frm.Visible Then
                    ' Net-position windows take feed updates only during the initial feed phase,
                    ' or while non-config or market-summary data is enabled.
                    If gblnListNetPositionFeedInitialPhase OrElse gblnNonConfigData OrElse gblnMarketSummaryData Then
                        UpdateOldNetPositionData(pobjMessageArrivedEventArgs.MessageString)
                    End If
                End If
            End If

            If gcolDynamicForms IsNot Nothing AndAlso gcolDynamicForms.ContainsKey(NetPosition_TradeWiseKey) Then
                Dim frm As frmListNetPosition_TradeWise
                frm = gcolDynamicForms(NetPosition_TradeWiseKey)
                If frm IsNot Nothing AndAlso frm.Visible Then
                    If gblnListNetPositionFeedInitialPhase OrElse gblnNonConfigData OrElse gblnMarketSummaryData Then
                        UpdateTradeWiseOldNetPositionData(pobjMessageArrivedEventArgs.MessageString)
                    End If
                End If
            End If

            'MTM
            If gblnNetPositionDataOnline AndAlso gobjEquityMTMRecords IsNot Nothing AndAlso gobjEquityMTMRecords.Visible Then
                gobjEquityMTMRecords.UpdateOnlineMTM(pobjMessageArrivedEventArgs.MessageString)
            End If
        End If
        ' The message is passed on whenever either net-position or index data is online, whether
        ' or not the LTP was zero.
        If IsNetPositionOnline() OrElse IsIndexFeedOnline() Then
            gobjEnqueueMessage.Enqueue(pobjMessageArrivedEventArgs)
        End If

    End Sub

End Class
