' Applies a snapshot stream of net position records to the watch list while holding a lock on that
' list. ProcessSnapQuote parses the stream with RecordHelper. When the list is nearly empty, the
' whole stream is loaded at once. Otherwise each record from index 5 is keyed by six fields and
' either updated in place or inserted through the local database and ScreenSQL header data.
' Updated rows then pass through SetValueForColumnForAddItem, which writes net quantities, looks
' up the LTP and hands scaled values to CalculateTotalLTQ. The Short position fields are read as
' field and column indices by both methods, and -999 in the ones it checks marks a column as
' absent.
Imports Constants
Imports RecordSplitter
Imports System.Text
Imports GUI
Imports functn = KeyMaps.LanguageDefination
Imports LocalDb
Imports FasTradeListview
Imports System.Runtime.InteropServices
Imports BrokerageApp
Imports InheritedList
Imports Infrastructure
Imports ZALRORO

Partial Public Class frmListNetPosition
    Inherits cmpForm

    Private _screen_id As Integer
    Private _screenSql As ScreenSQL
    ''' <summary>
    ''' Filled once from the list's column headers on the first whole-stream load and kept for later
    ''' calls.
    ''' </summary>
    Private _modifireColumns As String()
    ''' <summary>
    ''' These Short fields are used both as field numbers within a record and as list column
    ''' numbers, so a record's field order must match the list's columns.
    ''' </summary>
    Private PortifolioInstrument As Short
    Private PortifolioDate As Short
    Private pos_Exchange As Short
    Private PortifolioScripName As Short
    Private Token As Short
    Private pos_Net_Qty As Short
    Private TotalPixelOfPortifolio As Short
    Private TotalPixelOfConfirmationFields As Short
    Private AvgPriceSellPixelOfConfirmationFields As Short
    Private AvgPriceSellPixelOfPortifolio As Short
    Private TotalQtyBuyPixelOfConfirmationFields As Short
    Private TotalQtySellPixelOfConfirmationFields As Short
    Private NetQtyPixelOfConfirmationFields As Short
    Private AvgPriceBuyPixelOfConfirmationFields As Short
    Private AvgPriceBuyPixelOfPortifolio As Short
    Private PortifolioAveragePrice As Short
    Private BoltKey As Short
    Private pos_Net_Qty2 As Short
    Private NetQtyPixelOfPortifolio As Short
    Private iInstrType As String
    Private iExpD As String
    Private InstUnqStrBuilder As StringBuilder
    Private iBuySell As String
    Private back_month As String
    Private iStrkPrice As String
    Private colExists As Boolean
    Private intIndexOfRec As Short
    Private lastRecord As Short
    Private strInstrument As StringBuilder
    ''' <summary>
    ''' Replaced on every call to ProcessSnapQuote; SetValueForColumnForAddItem receives it as a
    ''' parameter rather than reading this field.
    ''' </summary>
    Private _snapQouteData As RecordHelper
    ''' <summary>
    ''' Hold the row index and net quantities from the last SetValueForColumnForAddItem run that got
    ''' a nonzero LTP.
    ''' </summary>
    Private Position_Exchange As Short
    Private Position_NetQty As Integer
    Private Position_NetQty_2 As Integer


    ''' <summary>
    ''' Returns True after a whole-stream load or after at least one existing row is updated.
    ''' Inserting a new row does not set it, and isModified is the number of trailing records to
    ''' leave unprocessed.
    ''' </summary>
    Private Function ProcessSnapQuote(pRecvData As String, pSendMessage As String, Exchange As String, instrumentIdentifier As String, OrderFromOtherScreen As String, Segment As String, Optional isModified As Short = 2) As Boolean

        ProcessSnapQuote = False

        ' Serialises list updates with other code locking the same object; Exit Function inside
        ' the block still releases the lock.
        SyncLock lstWatch()
            Try
                _snapQouteData = New RecordHelper(pRecvData)

                ' A control record flagged 1 leaves the list untouched and the result False.
                If _snapQouteData.getField(0, 0) = 1 Then
                    'stream is proccessed for login or init.
                    Exit Try
                End If

                If _snapQouteData.numberOfRecords() < 5 Then Exit Function 'at least 5 records are expected for snap.

                ' With at most one row, the whole stream goes to the list in one call and no
                ' per-record key matching happens.
                If CType(lstWatch, VirtualObjectListView).GetItemCount <= 1 Then
                    lstWatch.SetMessage(_snapQouteData)

                    If _modifireColumns Is Nothing Then _modifireColumns = lstWatch.GetColumnHeaders

                    lstWatch.RefreshRow(0)
                    ProcessSnapQuote = True

                Else
                    ' Paired with EndUpdate and ResumeLayout after the inner Try; its Catch
                    ' swallows loop errors, so the list is not left frozen.
                    lstWatch.SuspendLayout()
                    CType(lstWatch, ListView).BeginUpdate()
                    Try
                        init()

                        'Sometimes last few records in data set is Touchline or details which is not expected when in booster mode for snap
                        intIndexOfRec = 0
                        ' Trailing records are dropped from the loop, e.g. 10 records with the
                        ' default isModified of 2 scan records 5 to 7; if the count minus
                        ' isModified is below 6 the loop does not run.
                        lastRecord = _snapQouteData.numberOfRecords() - 1 - isModified


                        Dim whichRecord As Short
                        For whichRecord = 5 To lastRecord

                            strInstrument = New StringBuilder
                            InstUnqStrBuilder = New StringBuilder 'Contains Unique Fields of each record (instrumentIdentifier + expiryDate + exchange + exchangeSeg + InstrumentType)

                            ' The key parts are read in this order: PortifolioInstrument,
                            ' PortifolioDate, pos_Exchange, PortifolioScripName, Token,
                            ' PortifolioAveragePrice.
                            back_month = _snapQouteData.getField(whichRecord, Token)
                            iInstrType = _snapQouteData.getField(whichRecord, PortifolioDate)
                            iExpD = _snapQouteData.getField(whichRecord, pos_Exchange)
                            iBuySell = _snapQouteData.getField(whichRecord, PortifolioScripName)

                            ' The price part is blank when its column index is not positive or
                            ' when the trimmed, upper-cased value equals functn.AtMarket, so such
                            ' records share a key with blank-price rows.
                            If PortifolioAveragePrice > 0 Then
                                iStrkPrice = _snapQouteData.getField(whichRecord, PortifolioAveragePrice)
                                If iStrkPrice.Trim().ToUpper() = functn.AtMarket Then
                                    iStrkPrice = functn.strEMPTY
                                End If
                            Else
                                iStrkPrice = functn.strEMPTY
                            End If

                            ' Trimming each part keeps padding from breaking the match; the joined
                            ' text must equal an existing row's BoltKey column text exactly.
                            strInstrument.Append(_snapQouteData.getField(whichRecord, PortifolioInstrument).Trim).Append(functn.SeperatorBOLTBackEnd).Append(Trim(iInstrType)).Append(functn.SeperatorBOLTBackEnd).Append(Trim(iExpD)).Append(functn.SeperatorBOLTBackEnd).Append(Trim(iBuySell)).Append(functn.SeperatorBOLTBackEnd).Append(Trim(back_month)).Append(functn.SeperatorBOLTBackEnd).Append(Trim(iStrkPrice))

                            colExists = False

                            ' Searches the BoltKey column from row 0 without partial matching; a
                            ' negative result means no row has this key.
                            intIndexOfRec = lstWatch.FindTextMatchInRange(strInstrument.ToString, 0, BoltKey, False)

                            ' Any index of 0 or above counts as a match, so a key matching row 0
                            ' updates that row.
                            If intIndexOfRec >= 0 Then colExists = True

                            If colExists Then    'if record is found then check for LTQ and LTP
                                Try
                                    BkUpdatingRow()

                                    ' The True and False calls bracket the edit of this row, with
                                    ' the False call made after totals are recalculated.
                                    BkUpdatedRow(intIndexOfRec, True, False)

                                    Dim u As InheritedVirtualListfast = lstWatch
                                    ' Set for the duration of the column copy and reset in the
                                    ' Finally block even when an error occurs.
                                    u.stopFlicker = True

                                    Dim index As Short
                                    ' The column count comes from field 3 of record 0, and each
                                    ' index is used as both the record field and the list column.
                                    For index = 0 To CInt(_snapQouteData.getField(0, 3)) - 1 Step 1
                                        'QC1
                                        If index <> TotalQtyBuyPixelOfConfirmationFields AndAlso index <> TotalQtySellPixelOfConfirmationFields AndAlso index <> NetQtyPixelOfConfirmationFields AndAlso CType(lstWatch, VirtualObjectListView).IsFiltering = False Then
                                            If AvgPriceBuyPixelOfConfirmationFields <> index AndAlso AvgPriceSellPixelOfConfirmationFields <> index AndAlso TotalPixelOfPortifolio <> index Then
                                                ' In the 2-rate NSE mode, values are copied only on
                                                ' screen 3, which also skips the portfolio
                                                ' average-price, total and net-quantity columns; on
                                                ' any other screen this mode copies nothing.
                                                If g_is2rateInNSE Then
                                                    If _screen_id = 3 AndAlso AvgPriceBuyPixelOfPortifolio <> index AndAlso AvgPriceSellPixelOfPortifolio <> index AndAlso TotalPixelOfConfirmationFields <> index AndAlso index <> NetQtyPixelOfPortifolio Then
                                                        u.SetModifiedValueToRecord(_snapQouteData.getField(whichRecord, index), intIndexOfRec, index, False, False)
                                                    End If
                                                Else
                                                    u.SetModifiedValueToRecord(_snapQouteData.getField(whichRecord, index), intIndexOfRec, index, False, False)
                                                End If
                                            End If
                                        End If
                                    Next
                                    u = Nothing

                                    'Call this function to update totals also.
                                    SetValueForColumnForAddItem(instrumentIdentifier, Exchange, intIndexOfRec, _snapQouteData, whichRecord, False)

                                    ' Set only after the totals update returns; an exception
                                    ' before this point leaves the result as it was.
                                    ProcessSnapQuote = True
                                    BkUpdatedRow(intIndexOfRec, False, False)

                                    lstWatch.RefreshRow(intIndexOfRec)

                                Catch ex As Exception
                                    Logger.WriteLog(ConstantsDataView.strException + strInstrument.ToString + ex.Message.ToString)
                                End Try

                                ' A separate Try means the order message is still logged and
                                ' queued when the row update above failed.
                                Try
                                    'Log such data in Order book and make call in MDS for proper calculation for net qty and avg prices
                                    Logger.WriteLog(ConstantsDataView.strInsertIntoOrderBookMDS + OrderFromOtherScreen)

                                    _appLocalDBHandler.addDataIntoNetPosInsertQue(OrderFromOtherScreen)

                                Catch ex As Exception
                                    Logger.WriteLog(ConstantsDataView.any + ex.Message.ToString)
                                End Try

                            Else
                                'record is not in the list then take the code for the instrument
                                Try
                                    'Logging the incommming message into a file for research. if exists then update else insert
                                    Logger.WriteLog(strNewRecord + strInstrument.ToString)
                                    Logger.WriteLog(strInsertIntoOrderBookMDS + OrderFromOtherScreen)
                                    ' For a new instrument, the order is stored locally first,
                                    ' then the segment's header data is rebuilt and its full data
                                    ' is inserted as a row from record 5 onward.
                                    _appLocalDBHandler.insertDataIntoTables(OrderFromOtherScreen, _currentSymbol)

                                    _screenSql.ProcessHeaderData(Segment, Nothing)
                                    Dim recHelper As New RecordHelper(_screenSql.FullData)
                                    lstWatch.insertItem(recHelper, 5, Nothing)
                                    ' The row is found again using the same key; a negative index
                                    ' here means the inserted data did not produce a matching row.
                                    intIndexOfRec = lstWatch.FindTextMatchInRange(strInstrument.ToString, 0, BoltKey, False)

                                    BkUpdatingRow()
                                    BkUpdatedRow(intIndexOfRec, False, False)

                                    lstWatch.RefreshRow(intIndexOfRec)

                                    ' Keeps the totals row index on the last row, e.g. 8 rows give
                                    ' RowIndexOfTotals 7.
                                    If CType(lstWatch, VirtualObjectListView).GetItemCount > 0 Then
                                        lstWatch.CheckSetNRemoveFocusNSelection(intIndexOfRec, CType(lstWatch, ListView).SelectedIndices)
                                        lstWatch.RowIndexOfTotals = CType(lstWatch, VirtualObjectListView).GetItemCount() - 1
                                    End If

                                    ' The hash key joins the instrument identifier, exchange and
                                    ' the current record's pos_Exchange field, with both values
                                    ' empty.
                                    UpdateHashTable(instrumentIdentifier & functn.SeperatorBOLTBackEnd & Exchange & functn.SeperatorBOLTBackEnd & iExpD, functn.strEMPTY, functn.strEMPTY)
                                Catch ex As Exception
                                    Logger.WriteLog(ConstantsDataView.strException + strInstrument.ToString + ex.Message.ToString)
                                End Try
                            End If


                        Next whichRecord

                    Catch ex As Exception
                        ' A failure returns False, but rows already updated earlier in the loop
                        ' keep their new values.
                        Logger.WriteLog(ConstantsDataView.InitialPopulationExc + ex.Message.ToString)
                        ProcessSnapQuote = False
                    Finally
                        lstWatch.stopFlicker = False
                    End Try

                    CType(lstWatch, ListView).EndUpdate()
                    lstWatch.ResumeLayout()
                    strInstrument = Nothing
                    InstUnqStrBuilder = Nothing

                End If

            Catch ex As Exception
                ' Catches parsing and whole-stream load errors; these also return False.
                Logger.WriteLog(ConstantsDataView.InitialPopulationExc + ex.Message.ToString)
                ProcessSnapQuote = False
            End Try
        End SyncLock

    End Function


    ''' <summary>
    ''' Writes net-quantity columns for a list row from record instrRecIndex of msg, then
    ''' recalculates totals with the row's LTP. When the LTP resolves to zero, only the quantities
    ''' are written.
    ''' </summary>
    Private Sub SetValueForColumnForAddItem(scrip As String, market As String, index As Short, msg As RecordHelper, instrRecIndex As Short, Optional CheckBolt As Boolean = False)
        Try
            Dim modifireObject As Object
            Dim IsAddItem As Boolean = False

            ' CheckBolt selects the New model accessor and the New setters throughout;
            ' ProcessSnapQuote passes False.
            If CheckBolt Then
                modifireObject = CType(lstWatch, VirtualObjectListView).GetModelObjectNew(index)
                IsAddItem = True
            Else
                modifireObject = CType(lstWatch, VirtualObjectListView).GetModelObject(index)
            End If

            Dim subMarket As String = value_EXCHANGE_EMPTY

            ' The sub-market comes from the row's own pos_Exchange column; without that column it
            ' stays value_EXCHANGE_EMPTY, which affects both LTP lookup and scaling.
            If pos_Exchange <> -999 Then subMarket = lstWatch.GetValueOfObjectAt(modifireObject, pos_Exchange)

            Dim dNet_Price As Double = 0
            Dim dLTP As Double = 0

            Dim netQty As Long = 0
            Dim netQty_2 As Long = 0

            'QC1 instr
            If pos_Net_Qty <> -999 Then netQty = msg.getField(instrRecIndex, pos_Net_Qty)
            ' Quantities come from the message record, not the list row; non-numeric text throws
            ' and is logged by the Catch.
            If pos_Net_Qty2 <> -999 Then netQty_2 = msg.getField(instrRecIndex, pos_Net_Qty2)


            Dim objLTP As CurrentMarketByPrice.structLTPValues
            ' The lookup is keyed by user, market, sub-market and scrip; the currency flag is
            ' passed along.
            objLTP = CurrentMarketByPrice.GetLTP(g_hashTable, UserInfo.UserId, market, subMarket, scrip, g_isCurrency)
            dLTP = objLTP.LTP

            'BugId-103254: netposition tab in Booster screen for derivatives shows wrong LTP value
            If market = General.EX_MCX_VALUE AndAlso IsNumeric(dLTP) Then
                ' For MCX this exact value is turned into 0, so the zero check below ends the
                ' method before totals.
                If dLTP = -20000000 Then dLTP = 0
            End If
            'End bug

            If g_isNetPosition = False AndAlso g_isCurrency = False Then
                ' Scaling applies only when neither flag is set, e.g. an LTP of 12.5 becomes
                ' 125000, or 12500000 for the currency sub-market.
                If subMarket = General.MKT_CURRENCY_VALUE Then
                    dLTP = dLTP * 1000000
                Else
                    dLTP = dLTP * 10000
                End If
            End If

            'QC1 instr
            If pos_Net_Qty <> -999 Then
                ' Adding uses the New setter, matching the model accessor chosen above.
                If IsAddItem Then
                    ' Zero decimals with a leading zero; digits are grouped only in breakeven
                    ' mode, e.g. 12345 becomes "12,345" instead of "12345", with the separator set
                    ' by the current culture.
                    If g_isBreakevenonly Then
                        lstWatch.SetModifiedValueToRecordNew(FormatNumber(netQty, 0, TriState.True, TriState.UseDefault, TriState.True), index, pos_Net_Qty, False, True)
                    Else
                        lstWatch.SetModifiedValueToRecordNew(FormatNumber(netQty, 0, TriState.True, TriState.UseDefault, TriState.False), index, pos_Net_Qty, False, True)
                    End If
                Else
                    If g_isBreakevenonly Then
                        lstWatch.SetModifiedValueToRecord(FormatNumber(netQty, 0, TriState.True, TriState.UseDefault, TriState.True), index, pos_Net_Qty, False, True)
                    Else
                        lstWatch.SetModifiedValueToRecord(FormatNumber(netQty, 0, TriState.True, TriState.UseDefault, TriState.False), index, pos_Net_Qty, False, True)
                    End If
                End If

            End If

            ' Handled the same way as the first net quantity, but for the second quantity column.
            If pos_Net_Qty2 <> -999 Then
                If IsAddItem Then
                    If g_isBreakevenonly Then
                        lstWatch.SetModifiedValueToRecordNew(FormatNumber(netQty_2, 0, TriState.True, TriState.UseDefault, TriState.True), index, pos_Net_Qty2, False, True)
                    Else
                        lstWatch.SetModifiedValueToRecordNew(FormatNumber(netQty_2, 0, TriState.True, TriState.UseDefault, TriState.False), index, pos_Net_Qty2, False, True)
                    End If
                Else
                    If g_isBreakevenonly Then
                        lstWatch.SetModifiedValueToRecord(FormatNumber(netQty_2, 0, TriState.True, TriState.UseDefault, TriState.True), index, pos_Net_Qty2, False, True)
                    Else
                        lstWatch.SetModifiedValueToRecord(FormatNumber(netQty_2, 0, TriState.True, TriState.UseDefault, TriState.False), index, pos_Net_Qty2, False, True)
                    End If
                End If

            End If


            'QC1 instr
            If g_is2rateInNSE AndAlso market = General.EX_NSE_VALUE AndAlso _screen_id = 3 Then
                ' The price is read from the list row, from the portfolio buy-average column on
                ' NSE screen 3 in 2-rate mode and from the confirmation buy-average column
                ' otherwise.
                If AvgPriceBuyPixelOfPortifolio <> -999 Then dNet_Price = lstWatch.GetValueOfObjectAt(modifireObject, AvgPriceBuyPixelOfPortifolio)
            ElseIf AvgPriceBuyPixelOfConfirmationFields <> -999 Then
                dNet_Price = lstWatch.GetValueOfObjectAt(modifireObject, AvgPriceBuyPixelOfConfirmationFields)
            End If

            ' Exiting here leaves the net quantities written but skips totals and leaves the
            ' Position fields unchanged.
            If dLTP = 0 Then
                Exit Sub
            End If

            ' Unlike the LTP, the price is always scaled, with no flag check: 1000000 for the
            ' currency sub-market and 10000 otherwise.
            If subMarket = General.MKT_CURRENCY_VALUE Then
                dNet_Price = dNet_Price * 1000000
            Else
                dNet_Price = dNet_Price * 10000
            End If

            'QC1 instr
            If IsAddItem Then
                ' Receives the scaled LTP and both raw net quantities; the flag picks the New row
                ' access used when adding.
                CalculateTotalLTQ(market, subMarket, dLTP, index, netQty, netQty_2, True)
            Else
                CalculateTotalLTQ(market, subMarket, dLTP, index, netQty, netQty_2, False)
            End If
            ' Stores the row index, not an exchange value.
            Position_Exchange = index
            Position_NetQty = netQty
            Position_NetQty_2 = netQty_2

        Catch ex As Exception
            ' Errors are logged with message and stack trace but not rethrown, so the caller
            ' continues as if the update succeeded.
            Logger.WriteLog(Constants.any & ex.Message)
            Logger.WriteLog(Constants.any & ex.StackTrace)
        End Try
    End Sub

End Class
