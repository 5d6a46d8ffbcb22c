' Filters incoming order and trade records against the user's criteria, keeps shared tables that
' map field names to field positions in order and trade records, and merges streamed messages into
' the bulk order modification list. Both filter functions read the same filterFieldArray slots 0
' to 6, but each reads them against its own record layout. When any criterion fails, both defer
' the final decision to the router's token check. The name-to-position tables are Shared and built
' lazily, so they are filled once per process and reused by every form instance.
' checkAndAddRecords runs under a lock on FillHere. It either appends one streamed record or
' replaces the whole list, and it keeps the Shared running total shown in the Amount label.
Imports System.Runtime.InteropServices

Imports LocalDb
Imports KeyMaps
Imports CommonFront.TWSConstants
Imports CommonFront.MagicLibrary
Imports RecordSplitter

Imports OrderModificationFastradeField = CommonFront.TWSConstants.OrderModificationFastradeFields
Imports CommonFront.Utilities
Imports Infrastructure


Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private extFilterTable As ScreenSQL



    ''' <summary>
    ''' Win32 SendMessageW import, with wParam and lParam declared as 32-bit Integer rather than
    ''' pointer-sized values.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As UInt32, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Shared across all instances and filled once by PopulateOrderNameLocationMapColl; it maps
    ''' upper-cased order column names to order record field positions.
    ''' </summary>
    Private Shared orderNameLocationMapColl As Hashtable

    ''' <summary>
    ''' Shared trade-record counterpart of orderNameLocationMapColl, filled once by
    ''' PopulateTradeNameLocationMapColl.
    ''' </summary>
    Private Shared tradeNameLocationMapColl As Hashtable

    ''' <summary>
    ''' Running amount shown in the Rupees label. Because it is Shared, every open instance of this
    ''' form adds into the same total.
    ''' </summary>
    Private Shared totalBuyValue As Decimal

    ''' <summary>
    ''' Slots 0 to 6 are read by both filter functions, so the array needs at least seven elements.
    ''' A shorter array, or Nothing, throws inside their Try and makes the record fail the filter.
    ''' </summary>
    Private filterFieldArray() As String


    ''' <summary>
    ''' Returns True when the order record passes every non-empty criterion in filterFieldArray. A
    ''' Nothing or blank slot skips that criterion. If any criterion fails, the router's token check
    ''' decides the result instead.
    ''' </summary>
    Private Function filterPopulate(ByVal record As RecordHelper) As Boolean

        ' Despite its name, True means the record is still accepted. Each failed criterion sets it
        ' to False, and no later step sets it back to True except the token check.
        Dim isNotFilterMatched As Boolean = True

        ' These stay INVALID_TOKEN unless reassigned below. iMarketId is only reassigned in the
        ' branch where field 56 is not "ALL", so the token check receives the initial value
        ' otherwise.
        Dim iExchangeID As String = Token.INVALID_TOKEN
        Dim sExchangeName As String = Token.INVALID_TOKEN
        Dim iMarketId As String = Token.INVALID_TOKEN
        Dim iInstrumentId As String = Token.INVALID_TOKEN

        Try

            sExchangeName = record.getField(0, 3).Trim().ToUpper()
            ' The exchange ID is looked up from the trimmed, upper-cased exchange name in field 3.
            ' It is used only by the token check at the end.
            iExchangeID = Router.[Object].GetExchangeId(sExchangeName)
            iInstrumentId = record.getField(0, 5).Trim()


            ' Exchange criterion: "ALL" in any letter case accepts every exchange. Otherwise the
            ' names must match after trimming and upper-casing.
            If (filterFieldArray(0) IsNot Nothing) Then
                If (filterFieldArray(0).Trim().Length > 0) Then
                    If (UCase(filterFieldArray(0)) <> ("ALL")) AndAlso (sExchangeName <> filterFieldArray(0).Trim().ToUpper()) Then
                        isNotFilterMatched = False
                    End If
                End If
            End If

            ' Criterion 1 is compared with field 53. A record whose field 53 is "ANY" passes
            ' regardless of the criterion.
            If filterFieldArray(1) IsNot Nothing Then
                If (filterFieldArray(1).Trim().Length > 0) Then
                    If (record.getField(0, 53).Trim().ToUpper() <> filterFieldArray(1).Trim().ToUpper()) AndAlso record.getField(0, 53).Trim().ToUpper() <> ("ANY") Then
                        isNotFilterMatched = False
                    End If
                End If
            End If

            If Not filterFieldArray(2) Is Nothing Then
                If (filterFieldArray(2).Trim().Length > 0) Then
                    ' Substring match that ignores case: a criterion "opt" accepts a field 55
                    ' value of "FUTOPT", because IndexOf finds it at position 3.
                    If record.getField(0, 55).Trim().ToUpper().IndexOf(filterFieldArray(2).Trim().ToUpper()) = -1 Then

                        isNotFilterMatched = False

                    End If
                End If
            End If

            If Not filterFieldArray(3) Is Nothing Then
                If (filterFieldArray(3).Trim().Length > 0) Then
                    ' Exact match on field 57 after trimming and upper-casing both sides, with no
                    ' "ALL" wildcard.
                    If (record.getField(0, 57).Trim().ToUpper() <> filterFieldArray(3).Trim().ToUpper()) Then
                        isNotFilterMatched = False

                    End If
                End If
            End If

            ' Field 56 is compared with "ALL" without trimming or case folding, so " all" takes
            ' the Else branch.
            If record.getField(0, 56) = ("ALL") Then


                If Not filterFieldArray(6) Is Nothing Then
                    If (filterFieldArray(6).Trim().Length > 0) Then
                        ' For records whose field 56 is "ALL", the market criterion passes if it
                        ' is "ALL" or equals either the LME or the LME_RING market string.
                        If (UCase(filterFieldArray(6)) <> ("ALL")) AndAlso (MagicLibrary.GetMarketString(Constants.MarketSnapQuoteCode.LME).Trim().ToUpper() <> filterFieldArray(6).Trim().ToUpper()) AndAlso (MagicLibrary.GetMarketString(Constants.MarketSnapQuoteCode.LME_RING).Trim().ToUpper() <> filterFieldArray(6).Trim().ToUpper()) Then
                            isNotFilterMatched = False
                        End If
                    End If
                End If
            Else

                ' The market ID is read from field 4 of a fresh RecordHelper built on
                ' record.GetActualData(), not from record itself.
                Dim record1 As RecordHelper = New RecordHelper(record.GetActualData())
                iMarketId = record1.getField(0, 4)
                If Not filterFieldArray(6) Is Nothing Then
                    If (filterFieldArray(6).Trim().Length > 0) Then
                        If (UCase(filterFieldArray(6)) <> ("ALL")) AndAlso (Router.[Object].GetMarketString(iMarketId).Trim().ToUpper() <> filterFieldArray(6).Trim().ToUpper()) Then
                            isNotFilterMatched = False
                        End If
                    End If
                End If
            End If

            ' Criterion 5 compares against field 4 of the record, with "ALL" as a wildcard.
            If Not filterFieldArray(5) Is Nothing Then
                If (filterFieldArray(5).Trim().Length > 0) Then
                    If (UCase(filterFieldArray(5)) <> ("ALL")) AndAlso (record.getField(0, 4).Trim.ToUpper() <> filterFieldArray(5).Trim().ToUpper()) Then

                        isNotFilterMatched = False

                    End If
                End If
            End If

            If Not filterFieldArray(4) Is Nothing Then
                If filterFieldArray(4).Trim.Length > 0 Then
                    ' Numeric criterion, applied only when both the criterion and field 58 are
                    ' numeric and field 58 is above zero. Values compare as Decimal, so "10" and
                    ' "10.00" match. A field 58 of "0" or blank is never rejected by this check.
                    If (IsNumeric(filterFieldArray(4))) Then

                        If record.getField(0, 58).Trim.Length > 0 AndAlso IsNumeric(record.getField(0, 58).Trim) Then
                            If CDbl(record.getField(0, 58)) > 0 Then
                                If CDec(record.getField(0, 58).Trim().ToUpper()) <> CDec(filterFieldArray(4).Trim().ToUpper()) Then
                                    isNotFilterMatched = False
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' A failed record gets a second chance from the router's token check. CInt on a
            ' non-numeric ID throws, and the Catch then returns False.
            If (Not isNotFilterMatched) Then
                isNotFilterMatched = Router.TokenApplicableForFilter(CInt(iExchangeID), CInt(iMarketId), CInt(iInstrumentId))
            End If

            Return isNotFilterMatched

        Catch ex As Exception
            ' Any exception, such as a missing field or a failed conversion, is logged and the
            ' record is treated as not matching.
            Logger.WriteLog("Error in filterPopulate : " + ex.Message)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Trade-record version of filterPopulate, reading trade field positions. Like
    ''' filterPopulate, an exception returns False.
    ''' </summary>
    Private Function matchRecordSeries(ByVal record As RecordHelper) As Boolean

        Dim isNotFilterMatched As Boolean = True
        Dim iExchangeID As String = Token.INVALID_TOKEN
        Dim sExchangeName As String = Token.INVALID_TOKEN
        Dim iMarketId As String = Token.INVALID_TOKEN
        Dim iInstrumentId As String = Token.INVALID_TOKEN

        Try
            sExchangeName = record.getField(0, 3).Trim().ToUpper()
            iExchangeID = Router.[Object].GetExchangeId(sExchangeName)

            iInstrumentId = record.getField(0, 5).Trim()

            If (filterFieldArray(0) IsNot Nothing) Then
                If (filterFieldArray(0).Trim().Length > 0) Then
                    If (UCase(filterFieldArray(0)) <> ("ALL")) AndAlso (sExchangeName <> filterFieldArray(0).Trim().ToUpper()) Then
                        isNotFilterMatched = False
                    End If
                End If
            End If

            ' When the record's UID in field 32 is "ANY", "UID_WILDCARD" or "UID_DEFAULT",
            ' criterion 1 is checked against field 17 instead of the UID itself.
            If record.getField(0, 32).Trim().ToUpper() = ("ANY") OrElse record.getField(0, 32).Trim().ToUpper() = ("UID_WILDCARD") OrElse record.getField(0, 32).Trim().ToUpper() = ("UID_DEFAULT") Then
                If filterFieldArray(1) IsNot Nothing Then
                    If (filterFieldArray(1).Trim().Length > 0) Then
                        If (record.getField(0, 17).Trim().ToUpper() <> filterFieldArray(1).Trim().ToUpper()) Then
                            isNotFilterMatched = False
                        End If
                    End If
                End If
            Else
                If filterFieldArray(1) IsNot Nothing Then
                    If (filterFieldArray(1).Trim().Length > 0) Then
                        If (record.getField(0, 32).Trim().ToUpper() <> filterFieldArray(1).Trim().ToUpper()) Then
                            isNotFilterMatched = False
                        End If
                    End If
                End If
            End If

            If Not filterFieldArray(2) Is Nothing Then
                If (filterFieldArray(2).Trim().Length > 0) Then
                    ' Case-insensitive substring match on field 36, as in filterPopulate's field
                    ' 55 check.
                    If record.getField(0, 36).Trim().ToUpper().IndexOf(filterFieldArray(2).Trim().ToUpper()) = -1 Then
                        isNotFilterMatched = False
                    End If
                End If
            End If

            If Not filterFieldArray(3) Is Nothing Then
                If (filterFieldArray(3).Trim().Length > 0) Then
                    If (record.getField(0, 38).Trim().ToUpper() <> filterFieldArray(3).Trim().ToUpper()) Then
                        isNotFilterMatched = False
                    End If
                End If
            End If

            ' The market ID is derived in two lookups. A segment ID comes from field 4, then the
            ' market ID comes from that segment plus the instrument name in field 35. The result
            ' is used both for the market criterion and for the token check.
            Dim segmentId As String = Router.[Object].GetSegmentId(record.getField(0, 4).Trim())
            iMarketId = CType(Router.[Object].GetMarketIDBasedOnSegmentNInstrumentName(segmentId, record.getField(0, 35).Trim()), String)

            If Not filterFieldArray(6) Is Nothing Then

                If (filterFieldArray(6).Trim().Length > 0) Then

                    If (UCase(filterFieldArray(6)) <> ("ALL")) AndAlso (Router.[Object].GetMarketString(iMarketId).Trim().ToUpper() <> filterFieldArray(6).Trim().ToUpper()) Then
                        isNotFilterMatched = False
                    End If

                End If

            End If


            If Not filterFieldArray(5) Is Nothing Then

                If (filterFieldArray(5).Trim().Length > 0) Then

                    If (UCase(filterFieldArray(5)) <> ("ALL")) AndAlso (record.getField(0, 4).Trim().ToUpper() <> filterFieldArray(5).Trim().ToUpper()) Then

                        isNotFilterMatched = False

                    End If

                End If

            End If

            If Not filterFieldArray(4) Is Nothing Then

                If filterFieldArray(4).Trim.Length > 0 Then


                    ' Unlike filterPopulate, the criterion is compared as trimmed text and need
                    ' not be numeric. So a criterion "10" rejects a field 39 value of "10.00",
                    ' while a field value of 0 or below skips the check.
                    If record.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(record.getField(0, 39)) Then

                        If CDbl(record.getField(0, 39)) > 0 Then
                            If (record.getField(0, 39).Trim.ToUpper() <> filterFieldArray(4).Trim.ToUpper()) Then
                                isNotFilterMatched = False
                            End If
                        End If
                    End If
                End If
            End If
            If Not isNotFilterMatched Then
                ' A record that failed any filter is decided here by the router's token check
                ' alone. If CInt throws, the Catch returns False.
                isNotFilterMatched = Router.TokenApplicableForFilter(CInt(iExchangeID), CInt(iMarketId), CInt(iInstrumentId))
            End If
            Return isNotFilterMatched

        Catch ex As Exception
            Logger.WriteLog("Error in matchRecordSeries : " + ex.Message)
            Return False
        End Try

        Return isNotFilterMatched
    End Function

    ''' <summary>
    ''' Builds the order column map only on the first call; later calls leave it unchanged.
    ''' Hashtable.Add throws ArgumentException if two of the constants resolve to the same
    ''' upper-cased key.
    ''' </summary>
    Public Shared Sub PopulateOrderNameLocationMapColl()

        If orderNameLocationMapColl Is Nothing Then
            orderNameLocationMapColl = New Hashtable()
            ' This key is added as the constant stands, without ToUpper, so only an exact-case
            ' lookup finds it.
            orderNameLocationMapColl.Add(Utilities.Token.SENDER_SUB_ID, 2)
            orderNameLocationMapColl.Add((CONTRACT_DESCRIPTION).ToUpper(), 3)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.SymbolName).ToUpper(), 4)
            ' Some names map to -1 rather than a field position.
            orderNameLocationMapColl.Add(("ORDER_COLUMN_04").ToUpper(), -1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_05").ToUpper(), -1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_06").ToUpper(), 5)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.ExchangeName).ToUpper(), 54)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.SecurityType).ToUpper(), 55)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_09").ToUpper(), 56)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.Product).ToUpper(), 57)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.MarketType).ToUpper(), 58)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_12").ToUpper(), 59)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.OrdType).ToUpper(), 67)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_14").ToUpper(), 1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_15").ToUpper(), 7)
            ' Both of these columns read the same field position, 53.
            orderNameLocationMapColl.Add(("ORDER_COLUMN_16").ToUpper(), 53)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_17").ToUpper(), 53)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_18").ToUpper(), -1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_19").ToUpper(), 8)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_20").ToUpper(), 9)
            orderNameLocationMapColl.Add((BuySell).ToUpper(), 60)
            orderNameLocationMapColl.Add((REQ_ACTION).ToUpper(), 10)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_23").ToUpper(), 11)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_24").ToUpper(), 12)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_25").ToUpper(), 13)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_26").ToUpper(), -1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_27").ToUpper(), 14)
            orderNameLocationMapColl.Add((PRICE).ToUpper(), 15)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_29").ToUpper(), 16)
            orderNameLocationMapColl.Add((MARKET_TYPE).ToUpper(), 18)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.PriceMarketType).ToUpper(), 19)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_32").ToUpper(), 20)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.BidPrice).ToUpper(), 61)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_34").ToUpper(), 68)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_35").ToUpper(), 69)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_36").ToUpper(), 26)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_37").ToUpper(), 62)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_38").ToUpper(), 27)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_39").ToUpper(), 63)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_40").ToUpper(), 28)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_41").ToUpper(), 30)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_42").ToUpper(), 31)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_43").ToUpper(), 32)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.ClientType).ToUpper(), 70)
            orderNameLocationMapColl.Add((OrderModificationFastradeField.Manager).ToUpper(), -1)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_46").ToUpper(), 65)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_47").ToUpper(), 66)
            orderNameLocationMapColl.Add((ACCOUNT_ID).ToUpper(), 64)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_49").ToUpper(), 71)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_50").ToUpper(), 72)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_51").ToUpper(), 35)
            orderNameLocationMapColl.Add(("ORDER_COLUMN_52").ToUpper(), 73)
        End If
    End Sub

    ''' <summary>
    ''' Builds the trade column map only on the first call. The same duplicate-key ArgumentException
    ''' applies as for the order map.
    ''' </summary>
    Public Shared Sub PopulateTradeNameLocationMapColl()

        If tradeNameLocationMapColl Is Nothing Then
            tradeNameLocationMapColl = New Hashtable()
            tradeNameLocationMapColl.Add((Utilities.Token.SENDER_LOCATION_ID).ToUpper(), 2)
            tradeNameLocationMapColl.Add((Utilities.Token.SENDER_USER_ID).ToUpper(), -1)
            tradeNameLocationMapColl.Add((Utilities.Token.SENDER_COMP_ID).ToUpper(), -1)
            tradeNameLocationMapColl.Add((SYMBOL_DISPLAY).ToUpper(), 5)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.ExchangeName).ToUpper(), 35)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.SecurityType).ToUpper(), 36)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.InstrumentName).ToUpper(), 37)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.MarketType).ToUpper(), 39)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.Category).ToUpper(), 40)
            tradeNameLocationMapColl.Add((CONTRACT_DESCRIPTION).ToUpper(), 3)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.SymbolName).ToUpper(), 4)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.RequesterType).ToUpper(), 45)
            tradeNameLocationMapColl.Add((SERIES).ToUpper(), 8)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.Uid).ToUpper(), 32)
            tradeNameLocationMapColl.Add((BuySell).ToUpper(), 41)
            tradeNameLocationMapColl.Add((REQ_ACTION).ToUpper(), 9)
            tradeNameLocationMapColl.Add((PRICE).ToUpper(), 10)
            ' VOLUME is added without ToUpper, so it is found only by its exact case.
            tradeNameLocationMapColl.Add(VOLUME, 11)
            tradeNameLocationMapColl.Add((MARKET_TYPE).ToUpper(), -1)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.PriceMarketType).ToUpper(), -1)
            tradeNameLocationMapColl.Add((DISCLOSED_VOLUME).ToUpper(), -1)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.OrdType).ToUpper(), 46)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.ClientType).ToUpper(), 42)
            tradeNameLocationMapColl.Add((ACCOUNT_ID).ToUpper(), 43)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.OrderFlags).ToUpper(), 17)
            ' This shares position 2 with SENDER_LOCATION_ID above.
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.BidPrice).ToUpper(), 2)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.BuySell).ToUpper(), 24)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.Product).ToUpper(), 38)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.Manager).ToUpper(), -1)
            tradeNameLocationMapColl.Add((OrderModificationFastradeField.Remarks).ToUpper(), 44)
        End If
    End Sub

    ''' <summary>
    ''' Merges one streamed message into FillHere. With more than one row already shown, it inserts
    ''' record 5 and adds that row's total to totalBuyValue. Otherwise it loads the whole message as
    ''' the list content. Errors are logged, not rethrown.
    ''' </summary>
    Private Sub checkAndAddRecords(ByVal newMessage As String)
        Try

            ' Locking on FillHere serializes updates, so the list contents and the Shared total
            ' change together.
            SyncLock FillHere
                Dim incomingMessage As New RecordHelper(newMessage)
                ' A message whose first field is 1 is ignored. The comparison converts the field
                ' text under VB's loose typing, and a non-numeric text throws into the outer
                ' Catch.
                If incomingMessage.getField(0, 0) = 1 Then
                    Return
                End If

                ' Both branches below read record 5 or later, so messages with fewer than five
                ' records are skipped.
                If incomingMessage.numberOfRecords < 5 Then
                    Return
                End If

                Dim datarecord As String
                ' Appending applies only once the list holds more than one row. An empty or
                ' one-row list takes the full-load branch instead.
                If CType(FillHere, FasTradeListview.VirtualObjectListView).GetItemCount > 1 Then
                    datarecord = incomingMessage.getField(5, 0)
                    If datarecord.Length > 0 Then
                        Try
                            CType(Me.FillHere, System.Windows.Forms.Control).SuspendLayout()
                            CType(Me.FillHere, System.Windows.Forms.ListView).BeginUpdate()

                            ' itemNumber is never changed from 0, so the total is read from the
                            ' first row of the list.
                            Dim itemNumber As Short = 0
                            ' The insert is retried once after a failure; a second failure is only
                            ' logged.
                            Try
                                Me.FillHere.insertItem(incomingMessage, 5, Nothing)
                            Catch ex As Exception
                                Logger.WriteLog("Error in talkSeries : " + ex.Message)
                                Try
                                    Me.FillHere.insertItem(incomingMessage, 5, Nothing)
                                Catch
                                    Logger.WriteLog("Cant be resolved")
                                End Try
                            End Try

                            ' The TOTALVALUE key map entry gives the display column name, which is
                            ' then resolved to its current column index.
                            Dim totalColIndex As Integer = Me.FillHere.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALVALUE, Token.INVALID_TOKEN), FormColumnMap).ActualColumnName)
                            Dim tval As Double
                            tval = CDbl(Me.FillHere.GetItemAt(itemNumber, totalColIndex))
                            ' For example, a running total of 1500 plus a row value of 250.5 gives
                            ' 1750.5, which is then shown in the Amount label.
                            totalBuyValue = CDec(totalBuyValue + tval)
                            Recordcount.Text = "Records : " + CStr(CType(Me.FillHere, FasTradeListview.VirtualObjectListView).GetItemCount())
                            Rupees.Text = "Amount (Rs.) : " + CStr(totalBuyValue)
                        Catch ex As Exception
                            Logger.WriteLog("Error in checkAndAddRecords total update : " + ex.Message)
                        End Try
                        ' EndUpdate and ResumeLayout sit outside the inner Try, so the list is
                        ' redrawn even when the insert or the total update fails.
                        CType(Me.FillHere, System.Windows.Forms.ListView).EndUpdate()
                        CType(Me.FillHere, System.Windows.Forms.Control).ResumeLayout(True)

                    End If
                Else
                    ' In the full-load path, field 4 of record 0 is overwritten with "-1" before
                    ' the message is handed to the list.
                    incomingMessage.setField(0, 4, CStr(-1))
                    If incomingMessage.records.Length > 5 Then
                        ' The text from the last "MESSAGE_PREFIX" to the end is wrapped with the
                        ' prefix and suffix literals. For "abcMESSAGE_PREFIXxyz", the last index
                        ' is 3, giving "MESSAGE_PREFIXMESSAGE_PREFIXxyzMESSAGE_SUFFIX". If the
                        ' marker is absent, Substring(-1, …) throws and SetMessage is skipped.
                        Dim snapshotMessage As String = "MESSAGE_PREFIX" + newMessage.Substring(newMessage.LastIndexOf("MESSAGE_PREFIX"), newMessage.Length - newMessage.LastIndexOf("MESSAGE_PREFIX")) + "MESSAGE_SUFFIX"
                        Dim snapshotRecord As New RecordHelper(snapshotMessage)
                        snapshotRecord.records(1) = incomingMessage.getRecord(1)
                        ' Record 2 of the snapshot is copied into slot 5, so the name lookup below
                        ' reads it.
                        snapshotRecord.records(5) = snapshotRecord.records(2)
                        ' The running total is reset from the snapshot rather than added to. The
                        ' value comes from the field named ACCOUNT_ID in record 5, and CDec throws
                        ' if that text is not numeric.
                        totalBuyValue = CDec(snapshotRecord.getFieldByName(5, ACCOUNT_ID, 1))
                    End If
                    ' SetMessage replaces the list content with the whole incoming message.
                    ' UpdateRecordSummary is then called with Nothing.
                    FillHere.SetMessage(incomingMessage)
                    UpdateRecordSummary(Nothing)
                End If
            End SyncLock
        Catch ex As Exception
            ' Errors in either branch end the update after logging. An error from the snapshot
            ' parsing also skips SetMessage.
            Logger.WriteLog("Error in checkAndAddRecords : " + ex.Message)
        End Try
    End Sub

End Class
