' Evaluates one user's alert against incoming market-by-price or concise-index messages and raises
' AlertHit when a condition is met. CheckValues parses each message into mobjRecord and decides
' which kind it is. For each alert detail that is still eligible, it picks a record field by price
' type and hands it to CheckWithDetailObject, which scales the field by intAlertValue, compares it
' with the detail's stored threshold and records the hit. Arbitrage details need two messages: one
' for the alert's own key fills ArbitragePrice1, and one for any other key fills ArbitragePrice2.
' Only when both legs are nonzero is their difference checked. State lives in the detail objects
' (hit counts, last hit time, arbitrage legs, circuit thresholds) and in mblnIsMBP, which carries
' over between calls.
Imports RecordSplitter
Imports Constants
Imports Utilities

Public Class UserAlertThread

    ''' <summary>
    ''' Holds the record parsed from the latest message. It is set by CheckValues and read by
    ''' CheckWithDetailObject, so the latter only makes sense during a CheckValues call.
    ''' </summary>
    Dim mobjRecord As RecordHelper
    Dim mobjUserAlert As UserAlert
    ''' <summary>
    ''' Set from the message identifier in field (0,0). When a message matches neither identifier,
    ''' it keeps the value from the previous call, which is False before any call.
    ''' </summary>
    Dim mblnIsMBP As Boolean
    ''' <summary>
    ''' Scale factor between prices and stored thresholds. A price of 123.45 is compared as 1234500,
    ''' and reported thresholds are divided back by it.
    ''' </summary>
    Dim intAlertValue As Integer = 10000
    ''' <summary>
    ''' Raised once per hit. pstrValue carries the threshold divided by intAlertValue, while
    ''' pstrValueHit carries the scaled value that was compared, so a 100.5 threshold hit by 101
    ''' arrives as 100.5 and 1010000.
    ''' </summary>
    Public Event AlertHit(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, ByVal pstrValueType As String, ByVal pstrValue As String, ByVal pstrValueHit As String, ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, ByVal pstrKey As String, ByVal pstrSymbol As String)
    ''' <summary>
    ''' Keeps the alert whose details every later CheckValues call evaluates and updates.
    ''' </summary>
    Public Sub New(ByRef pobjUserAlert As UserAlert)
        mobjUserAlert = pobjUserAlert
    End Sub
    ''' <summary>
    ''' pstrKey identifies the instrument the message belongs to. Only MBP messages whose key equals
    ''' mobjUserAlert.ToString drive the non-arbitrage checks; index messages are checked without
    ''' comparing keys.
    ''' </summary>
    Public Sub CheckValues(ByVal pstrKey As String, ByVal pstrMBPOrIndiceMessage As String)
        mobjRecord = New RecordHelper(pstrMBPOrIndiceMessage)
        If mobjRecord.getField(0, 0) = MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            mblnIsMBP = True
        ElseIf mobjRecord.getField(0, 0) = MessageIdentifiers.MESSAGE_Concise_Index Then
            mblnIsMBP = False
        End If
        Dim strDetailText As String

        For Each objUserAlertDetail As UserAlertDetails In mobjUserAlert.UserAlertDetails
            ' Each detail is checked in its own Try. A field that fails to convert, such as
            ' non-numeric text passed to CDec, is logged below, and the loop moves on to the next
            ' detail.
            Try
                ' A detail is eligible while its hit count is below the alert's Count and either
                ' it has never hit or more than Interval seconds have passed since its last hit.
                ' With Count 3 and Interval 60, a detail that hit 30 seconds ago is skipped, and
                ' after its third hit it is not checked again.
                If objUserAlertDetail.NoOfTimesHit < mobjUserAlert.Count AndAlso (objUserAlertDetail.LastHitAt.ToString = "" OrElse DateDiff(DateInterval.Second, objUserAlertDetail.LastHitAt, DateTime.Now) > mobjUserAlert.Interval) Then
                    If mblnIsMBP Then
                        ' Messages for other keys reach only the arbitrage branch further down,
                        ' where they supply the second leg.
                        If mobjUserAlert.ToString = pstrKey Then
                            If objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_LTP_VALUE Then
                                ' Each simple price type reads one field and skips the check when
                                ' that field is blank or zero, so a missing zero price cannot
                                ' trigger a less-or-equal alert.
                                strDetailText = mobjRecord.getField(0, 8)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(8, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE Then
                                strDetailText = mobjRecord.getField(0, 11)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(11, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE Then
                                strDetailText = mobjRecord.getField(0, 10)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(10, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE Then
                                strDetailText = mobjRecord.getField(0, 16)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(16, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE Then
                                strDetailText = mobjRecord.getField(0, 31)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(31, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE Then
                                strDetailText = mobjRecord.getField(0, 7)
                                If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                    CheckWithDetailObject(7, objUserAlertDetail)
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE Then
                                strDetailText = mobjRecord.getField(0, 53)
                                Dim strExchange = mobjRecord.getField(0, 2)
                                Dim strInstrumentType = mobjRecord.getField(0, 3)
                                ' For MCX and NCDEX, the trailing True makes CheckWithDetailObject
                                ' read field 53 as a whole number without multiplying by
                                ' intAlertValue. Other exchanges take the usual scaled path.
                                If strExchange = General.EX_MCX_VALUE OrElse strExchange = General.EX_NCDEX_VALUE Then
                                    If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                        CheckWithDetailObject(53, objUserAlertDetail, 0, True)
                                    End If
                                Else
                                    If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                        CheckWithDetailObject(53, objUserAlertDetail)
                                    End If
                                End If
                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE Then

                                ' Circuit alerts overwrite the detail's Type and Value from the
                                ' message, so the limit in field 55 becomes a greater-or-equal
                                ' threshold on the last traded price in field 8. A limit of 110.5
                                ' becomes 1105000, and an LTP of 111 (1110000) hits. If field 55
                                ' is blank, the Value from earlier stays in place.
                                objUserAlertDetail.Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                                strDetailText = mobjRecord.getField(0, 55)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then
                                    objUserAlertDetail.Value = CDbl(strDetailText) * intAlertValue
                                End If

                                ' The upper circuit is checked only for a positive threshold,
                                ' whereas the lower circuit below is checked for any nonzero one.
                                If CLng(objUserAlertDetail.Value) > 0 Then
                                    CheckWithDetailObject(8, objUserAlertDetail)
                                End If

                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE Then

                                ' Follows the same pattern for the lower limit in field 56,
                                ' checked as less-or-equal against field 8.
                                objUserAlertDetail.Type = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                                strDetailText = mobjRecord.getField(0, 56)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then
                                    objUserAlertDetail.Value = CDbl(strDetailText) * intAlertValue
                                End If

                                If CLng(objUserAlertDetail.Value) <> 0 Then
                                    CheckWithDetailObject(8, objUserAlertDetail)
                                End If

                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE Then

                                ' The own-key message supplies the first leg. That leg stays on
                                ' the detail until a message for another key supplies
                                ' ArbitragePrice2.
                                strDetailText = mobjRecord.getField(0, 8)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then

                                    ' CLng rounds the LTP text to a whole number before the legs
                                    ' are compared.
                                    objUserAlertDetail.ArbitragePrice1 = CLng(strDetailText)

                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice1) AndAlso CDec(objUserAlertDetail.ArbitragePrice1) <> 0 AndAlso _
                                        Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice2) AndAlso CDec(objUserAlertDetail.ArbitragePrice2) <> 0 Then
                                        ' The difference is scaled here and passed precomputed, so
                                        ' field 8 is not reread. Legs of 105 and 100 give 50000,
                                        ' which hits a greater-or-equal threshold stored as 50000.
                                        CheckWithDetailObject(8, objUserAlertDetail, CLng((objUserAlertDetail.ArbitragePrice1 - objUserAlertDetail.ArbitragePrice2) * intAlertValue))
                                    End If

                                End If

                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE Then

                                ' Updating the first leg re-evaluates it against whatever second
                                ' leg was stored earlier.
                                strDetailText = mobjRecord.getField(0, 8)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then

                                    objUserAlertDetail.ArbitragePrice1 = CLng(strDetailText)

                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice1) AndAlso CDec(objUserAlertDetail.ArbitragePrice1) <> 0 AndAlso _
                                        Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice2) AndAlso CDec(objUserAlertDetail.ArbitragePrice2) <> 0 Then
                                        ' The percentage is taken against ArbitragePrice1. For
                                        ' example, (105 - 100) / 105 * 100 = 4.76. The parameter
                                        ' is scaled before it is passed, so 4.76 becomes 47600.
                                        CheckWithDetailObject(8, objUserAlertDetail, CLng(Math.Round(((objUserAlertDetail.ArbitragePrice1 - objUserAlertDetail.ArbitragePrice2) / objUserAlertDetail.ArbitragePrice1) * 100 * intAlertValue)))
                                    End If

                                End If

                            End If
                        Else
                            ' A message for any key other than this alert's fills the second leg,
                            ' so whichever leg updates last triggers the comparison with the
                            ' stored other leg.
                            If objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE Then

                                strDetailText = mobjRecord.getField(0, 8)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then

                                    objUserAlertDetail.ArbitragePrice2 = CLng(strDetailText)

                                    ' If no own-key message has arrived yet, ArbitragePrice1 is
                                    ' still empty or zero and nothing is checked.
                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice1) AndAlso CDec(objUserAlertDetail.ArbitragePrice1) <> 0 AndAlso _
                                        Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice2) AndAlso CDec(objUserAlertDetail.ArbitragePrice2) <> 0 Then
                                        CheckWithDetailObject(8, objUserAlertDetail, CLng((objUserAlertDetail.ArbitragePrice1 - objUserAlertDetail.ArbitragePrice2) * intAlertValue))
                                    End If

                                End If

                            ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE Then

                                strDetailText = mobjRecord.getField(0, 8)

                                If Not String.IsNullOrWhiteSpace(strDetailText) Then

                                    objUserAlertDetail.ArbitragePrice2 = CLng(strDetailText)

                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice1) AndAlso CDec(objUserAlertDetail.ArbitragePrice1) <> 0 AndAlso _
                                        Not String.IsNullOrWhiteSpace(objUserAlertDetail.ArbitragePrice2) AndAlso CDec(objUserAlertDetail.ArbitragePrice2) <> 0 Then
                                        ' Uses the same percentage as the own-key branch, still
                                        ' taken against ArbitragePrice1.
                                        CheckWithDetailObject(8, objUserAlertDetail, CLng(Math.Round(((objUserAlertDetail.ArbitragePrice1 - objUserAlertDetail.ArbitragePrice2) / objUserAlertDetail.ArbitragePrice1) * 100 * intAlertValue)))
                                    End If

                                End If

                            End If

                        End If
                    Else
                        ' Concise index messages read the index value from field 2 and its change
                        ' from field 3.
                        If objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_INDEX_VALUE Then
                            strDetailText = mobjRecord.getField(0, 2)
                            If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                CheckWithDetailObject(2, objUserAlertDetail)
                            End If
                        ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE Then
                            strDetailText = mobjRecord.getField(0, 3)
                            If Not String.IsNullOrWhiteSpace(strDetailText) AndAlso CDec(strDetailText) <> 0 Then
                                CheckWithDetailObject(3, objUserAlertDetail)
                            End If
                        ElseIf objUserAlertDetail.PriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE Then
                            Dim strDenominator As String
                            ' The guard only checks that both fields are non-blank. A non-numeric
                            ' value fails in CDec and is logged by the Catch.
                            If Not String.IsNullOrWhiteSpace(mobjRecord.getField(0, 2)) AndAlso mobjRecord.getField(0, 2).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(mobjRecord.getField(0, 3)) AndAlso mobjRecord.getField(0, 3).Trim.Length > 0 Then
                                ' The percentage is field 3 divided by field 2 minus field 3.
                                ' For example, 100 / (1100 - 100) * 100 = 10. A zero difference
                                ' throws, and the error is logged by the Catch below.
                                strDenominator = CDec(mobjRecord.getField(0, 3) / (CDec(mobjRecord.getField(0, 2)) - CDec(mobjRecord.getField(0, 3)))) * 100

                                ' This value is already multiplied by intAlertValue. It goes in as
                                ' the precomputed argument and is used as given, so 10
                                ' reaches the comparison as 100000.
                                CheckWithDetailObject(3, objUserAlertDetail, CLng(UtilityValidateChar.GetExactPrecisionWithoutRounding(strDenominator, 2) * intAlertValue))

                            End If

                        End If
                    End If
                End If

            Catch ex As Exception
                ' The error message and stack trace are logged as two entries, each tagged with
                ' the symbol and price type of the failing detail.
                Infrastructure.Logger.WriteLog(" INSIDE CHECK VALUE OF ALERT " & mobjUserAlert.Symbol & " Price Type : " & objUserAlertDetail.PriceType & " ON Error " & ex.Message)
                Infrastructure.Logger.WriteLog(" INSIDE CHECK VALUE OF ALERT " & mobjUserAlert.Symbol & " Price Type : " & objUserAlertDetail.PriceType & " ON Error " & ex.StackTrace)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' A pintArbitragePrice of Long.MinValue means no precomputed value was given, and the field at
    ''' controlIndex is read instead. A precomputed value is already multiplied by intAlertValue.
    ''' </summary>
    Private Sub CheckWithDetailObject(ByVal controlIndex As Integer, ByVal pobjUserAlertDetail As UserAlertDetails, Optional ByVal pintArbitragePrice As Long = Long.MinValue, Optional ByVal pblnAllowExchangeInstruemtType As Boolean = False)
        ' Turns the chosen field or precomputed value into lngControlValue and compares it with
        ' the detail's Value according to Type. On a hit, it bumps NoOfTimesHit and LastHitAt
        ' before raising AlertHit, and these feed the eligibility test in CheckValues. A Type that
        ' matches none of the four branches never hits.
        Try
            Dim lngControlValue As Long
            ' Fields 2 and 3 are read on every call, but the exchange test only matters when the
            ' flag is True, which CheckValues passes only for MBP volume-value alerts.
            Dim strExchange = mobjRecord.getField(0, 2)
            Dim strInstrumentType = mobjRecord.getField(0, 3)

            If (strExchange = General.EX_MCX_VALUE OrElse strExchange = General.EX_NCDEX_VALUE) AndAlso pblnAllowExchangeInstruemtType Then
                ' This path keeps the field as a whole number with no scaling, so the comparison
                ' is against Value in those raw units.
                lngControlValue = CLng(mobjRecord.getField(0, controlIndex).Trim())
            Else
                If pintArbitragePrice = Long.MinValue Then
                    ' Rounding after scaling matters because 123.45 * 10000 may not come out as
                    ' exactly 1234500 in Double, which would break equality tests.
                    lngControlValue = Math.Round(CDbl(mobjRecord.getField(0, controlIndex)) * intAlertValue)
                Else
                    lngControlValue = pintArbitragePrice
                End If
            End If

            ' Equality hits only when the scaled values match exactly. A price of 100.0001
            ' (1000001) does not hit a threshold of 100 (1000000).
            If pobjUserAlertDetail.Type = UserAlertDetailBean.TYPE_EQUAL_VALUE Then
                If lngControlValue = pobjUserAlertDetail.Value Then
                    ' The count and time are updated before the event, so handlers see the new hit
                    ' count and hit time.
                    pobjUserAlertDetail.NoOfTimesHit += 1
                    pobjUserAlertDetail.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetail.AlertID, pobjUserAlertDetail.PriceType, pobjUserAlertDetail.Type, pobjUserAlertDetail.ValueType, pobjUserAlertDetail.Value / intAlertValue, lngControlValue, mobjUserAlert.Count, pobjUserAlertDetail.NoOfTimesHit, pobjUserAlertDetail.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                End If
            ElseIf pobjUserAlertDetail.Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE Then
                If lngControlValue >= pobjUserAlertDetail.Value Then
                    pobjUserAlertDetail.NoOfTimesHit += 1
                    pobjUserAlertDetail.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetail.AlertID, pobjUserAlertDetail.PriceType, pobjUserAlertDetail.Type, pobjUserAlertDetail.ValueType, pobjUserAlertDetail.Value / intAlertValue, lngControlValue, mobjUserAlert.Count, pobjUserAlertDetail.NoOfTimesHit, pobjUserAlertDetail.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                End If

            ElseIf pobjUserAlertDetail.Type = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE Then
                If lngControlValue <= pobjUserAlertDetail.Value Then
                    pobjUserAlertDetail.NoOfTimesHit += 1
                    pobjUserAlertDetail.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetail.AlertID, pobjUserAlertDetail.PriceType, pobjUserAlertDetail.Type, pobjUserAlertDetail.ValueType, pobjUserAlertDetail.Value / intAlertValue, lngControlValue, mobjUserAlert.Count, pobjUserAlertDetail.NoOfTimesHit, pobjUserAlertDetail.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                End If
            ElseIf pobjUserAlertDetail.Type = UserAlertDetailBean.TYPE_RANGE_VALUE Then
                ' Range treats Value as a magnitude on both sides. With Value 50000, a change of
                ' 6.2 (62000) or -6.2 (-62000) hits, while anything from -49999 to 49999 does not.
                If lngControlValue >= pobjUserAlertDetail.Value Then
                    pobjUserAlertDetail.NoOfTimesHit += 1
                    pobjUserAlertDetail.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetail.AlertID, pobjUserAlertDetail.PriceType, pobjUserAlertDetail.Type, pobjUserAlertDetail.ValueType, pobjUserAlertDetail.Value / intAlertValue, lngControlValue, mobjUserAlert.Count, pobjUserAlertDetail.NoOfTimesHit, pobjUserAlertDetail.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                ElseIf lngControlValue <= -pobjUserAlertDetail.Value Then
                    pobjUserAlertDetail.NoOfTimesHit += 1
                    pobjUserAlertDetail.LastHitAt = DateTime.Now
                    ' The lower side reports the negated threshold, so the example above reports
                    ' -5.
                    RaiseEvent AlertHit(pobjUserAlertDetail.AlertID, pobjUserAlertDetail.PriceType, pobjUserAlertDetail.Type, pobjUserAlertDetail.ValueType, (-pobjUserAlertDetail.Value) / intAlertValue, lngControlValue, mobjUserAlert.Count, pobjUserAlertDetail.NoOfTimesHit, pobjUserAlertDetail.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                End If
            End If

        Catch ex As Exception
            ' Only the message is logged here, without symbol or stack trace, and the failure does
            ' not reach the Catch in CheckValues.
            Infrastructure.Logger.WriteLog(" INSIDE CHECK VALUE OF ALERT " & " ON Error " & ex.Message)

        End Try

    End Sub

End Class
