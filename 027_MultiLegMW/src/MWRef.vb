' Holds one market-watch row's cells as an array of MWData and keeps them in step with live
' broadcast strings. The constructor types each incoming column as number, date or text.
' setAttributes then merges each later broadcast into those cells: it marks each updated cell
' HIGH, LOW, UNCHANGED or UNKNOWN against its previous value, computes implied volatility into
' cells 62 to 64 and colours cell 37. GetBlank61Message, getPrice and getQuantity read back from
' the same array. StartAlert and its timer callback share a lock and a token to raise the
' PromptAlert flag on the cells and clear it after a delay.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports Infrastructure
Imports Constants
Public Class MWRef

    ''' <summary>
    ''' One slot per column of the row, indexed by broadcast field position. The constructor sizes
    ''' it 0 to 77; slots the first record did not fill stay Nothing, and setAttributes skips them.
    ''' </summary>
    Private marrMWData() As MWData
    Private marrRows As ArrayList
    Private marrLegIDs As ArrayList
    ''' <summary>
    ''' Shared by every instance. When False, setAttributes leaves the state of cell 37 alone.
    ''' </summary>
    Private Shared _ShowSymbolColor As Boolean = True

    Enum ATTRIBUTES
        High = 1
        Low = 2
        NoChange = 0
    End Enum

    ''' <summary>
    ''' Positions of fields in the open-interest message. setAttributes uses only OpenInterestLow,
    ''' as the last field it reads.
    ''' </summary>
    Enum ValuePositionIn70
        Time = 1
        ExchangeId = 2
        MarketId = 3
        Token = 4
        OpenInterest = 5
        OpenInterestHigh = 6
        OpenInterestLow = 7
        OpenInterestChangeInValue = 8
        OpenInterestLifeTimeHigh = 9
        OpenInterestLifeTimeLow = 10
    End Enum

    ''' <summary>
    ''' Cells that hold computed implied volatility. The constructor and setAttributes use the same
    ''' numbers as literals, and GetBlank61Message uses these names.
    ''' </summary>
    Enum ImpVolatility
        ImpVolLTP = 62
        ImpVolBID = 63
        ImpVolASK = 64
    End Enum
    ''' <summary>
    ''' Delay in seconds before StartAlert's timer clears the alert flags.
    ''' </summary>
    Shared Property AlertSelectionDuration As Integer = 60
    Public Property MWDataArray() As MWData()
        Get
            ' Return the array.
            Return marrMWData
        End Get
        Set(ByVal Value As MWData())
            marrMWData = Value

        End Set
    End Property

    Public Property Rows() As ArrayList
        Get
            ' Return the rows for the current stock.
            Return marrRows
        End Get
        Set(ByVal Value As ArrayList)
            marrRows = Value
        End Set
    End Property

    Public Property LegIDs() As ArrayList
        Get
            ' Return the LegIDs to be shown on the screen.
            Return marrLegIDs
        End Get
        Set(ByVal Value As ArrayList)
            marrLegIDs = Value
        End Set
    End Property

    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return _ShowSymbolColor
        End Get
        Set(ByVal Value As Boolean)
            _ShowSymbolColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the cell array from the first split record. Columns not present leave their slots
    ''' Nothing, and each kept column gets a data type from its content. For example, "1250.5" at
    ''' index 7 becomes NUM, while the same text at index 9 becomes STRING.
    ''' </summary>
    Public Sub New(ByVal lstrCol() As String)
        Dim lintIndex As Integer
        ' The ten ASCII digit characters, used so that a long string must contain at least one
        ' digit before it is tested as a date.
        Dim NumChars() As Char = {Chr(48), Chr(49), Chr(50), Chr(51), Chr(52), Chr(53), Chr(54), Chr(55), Chr(56), Chr(57)}
        ' Create a new structure.
        marrRows = New ArrayList()
        marrLegIDs = New ArrayList()
        ReDim marrMWData(77)
        ' Save the state for all cells.

        For lintIndex = 0 To lstrCol.Length - 1
            ' An index past the array does nothing, so a record longer than 78 fields is cut at
            ' index 77.
            If lintIndex >= marrMWData.Length Then
            ElseIf IsNumeric(lstrCol(lintIndex)) Then
                ' Implied-volatility cells start as the CALC_EMPTY_CELLS placeholder whatever the
                ' input, because they are computed later rather than received.
                If lintIndex = 62 OrElse lintIndex = 63 OrElse lintIndex = 64 Then
                    marrMWData(lintIndex) = New MWData(General.CALC_EMPTY_CELLS, Constant.GridConstants.DataType.STRING)
                Else
                    If (lintIndex = 9) Then
                        marrMWData(lintIndex) = New MWData(lstrCol(lintIndex), Constant.GridConstants.DataType.STRING)
                    Else
                        marrMWData(lintIndex) = New MWData(lstrCol(lintIndex), Constant.GridConstants.DataType.NUM)
                    End If
                End If

            ElseIf lstrCol(lintIndex).Trim.Length > 10 Then
                Try
                    ' Only strings longer than 10 characters after trimming reach here. Such a
                    ' string is typed DATE when it contains a digit and IsDate accepts it,
                    ' otherwise STRING, and an exception leaves the slot Nothing.
                    If lstrCol(lintIndex).IndexOfAny(NumChars) >= 0 AndAlso IsDate(lstrCol(lintIndex)) Then
                        marrMWData(lintIndex) = New MWData(lstrCol(lintIndex), Constant.GridConstants.DataType.DATE)
                    Else
                        marrMWData(lintIndex) = New MWData(lstrCol(lintIndex), Constant.GridConstants.DataType.STRING)
                    End If
                Catch ex As Exception

                End Try
            ElseIf lintIndex = 62 OrElse lintIndex = 63 OrElse lintIndex = 64 Then
                marrMWData(lintIndex) = New MWData(General.CALC_EMPTY_CELLS, Constant.GridConstants.DataType.STRING)
            Else
                marrMWData(lintIndex) = New MWData(lstrCol(lintIndex), Constant.GridConstants.DataType.STRING)
            End If


        Next
    End Sub

    ''' <summary>
    ''' Merges a later split broadcast into the cells. Field 0 chooses the message type:
    ''' market-watch messages update every shared index, open-interest messages update cells 34, 55
    ''' and 56, and any other id changes nothing. Any exception is logged, together with
    ''' pstrOringinalMessage when that is not blank.
    ''' </summary>
    Public Function setAttributes(ByVal lstrNewBroadCast() As String, Optional ByVal pstrOringinalMessage As String = "") As Boolean
        'Purpose            : Sets all the attributes for the row. It sets the state of the cell
        '               : depending on the change in the contents.
        'Parameters         : string array
        'Return             : Boolean
        Dim lintIndex As Short
        Dim ldblNewValue As Double
        Dim ldlbOldValue As Double
        Dim lstrNewValue As String
        Dim lintCntr As Integer
        Dim lstrTempVal As String
        Dim lobjOptionCalculator As OptionCalculator
        Dim lintStartTokenIndex As Integer
        Try
            If marrMWData Is Nothing Then
                marrMWData(lstrNewBroadCast.Length) = New MWData(General.CALC_EMPTY_CELLS, Constant.GridConstants.DataType.NUM)
                Return True
            End If
            Dim lintMinLengyh As Short

            ' The loop bound is the shorter of the two arrays. Extra broadcast fields are ignored,
            ' and cells beyond the broadcast's length are left untouched.
            If lstrNewBroadCast.Length > marrMWData.Length Then
                lintMinLengyh = marrMWData.Length
            Else
                lintMinLengyh = lstrNewBroadCast.Length
            End If

            ' Field 2 is kept as the exchange so MCX values can be patched after each cell update.
            Dim lstrExch As String = General.CALC_EMPTY_CELLS
            If lstrNewBroadCast.Length > 2 Then lstrExch = lstrNewBroadCast(2)

            Select Case lstrNewBroadCast(0)
                Case Global.Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT

                    For lintIndex = 0 To CType(lintMinLengyh - 1, Int16)

                        If Not marrMWData(lintIndex) Is Nothing Then
                            ' When the last field of the broadcast is numeric, it is taken as the
                            ' spot price for implied volatility and is not stored itself. This
                            ' branch is reached only when the broadcast is no longer than the cell
                            ' array.
                            If lintIndex = lstrNewBroadCast.Length - 1 AndAlso IsNumeric(lstrNewBroadCast(lintIndex)) Then
                                'for Calculating the Implied Vol

                                Try

                                    ' Cell 39 picks the branch: BFO_EXCH computes volatility,
                                    ' CDS_EXCH copies field 38 into cell 58, and anything else
                                    ' blanks cells 62 to 64.
                                    If marrMWData(39).Value.Contains(General.BFO_EXCH) Then
                                        'if data it ZALVITRO BFO or NSE FNO then calculate
                                        lobjOptionCalculator = New OptionCalculator()
                                        lobjOptionCalculator.SpotPrice = CDbl(lstrNewBroadCast(lintIndex))
                                        lobjOptionCalculator.StrikePrice = CDbl(marrMWData(41).Value)
                                        lobjOptionCalculator.DividentYield = MarketWatchHelper.mintDividentRate
                                        lobjOptionCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
                                        lobjOptionCalculator.TimeToExpiry = CalculatorUtils.CalculateDay(CDate(marrMWData(53).Value))

                                        ' If cell 42 contains either call marker, CallVolatility
                                        ' is used; otherwise PutVolatility is used. For cells 62,
                                        ' 63 and 64, the option price is field 8, 16 or 19 of this
                                        ' broadcast when numeric, otherwise the stored cell of the
                                        ' same index. Because the loop runs in ascending order,
                                        ' those stored cells may already hold this broadcast's
                                        ' values.
                                        If marrMWData(42).Value.Contains(frmFormulaBuilder.Column.CALLPUT_DATA_CONST) _
                                            OrElse marrMWData(42).Value.Contains(frmFormulaBuilder.Column.CALLPUT_ENGLISH_CONST) Then
                                            If Not marrMWData(62) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(8)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(8))
                                                    marrMWData(62).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(8).Value)
                                                    marrMWData(62).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                            If Not marrMWData(63) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(16)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(16))
                                                    marrMWData(63).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(16).Value)
                                                    marrMWData(63).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                            If Not marrMWData(64) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(19)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(19))
                                                    marrMWData(64).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(19).Value)
                                                    marrMWData(64).Value = CStr(CalculatorUtils.CallVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                        Else
                                            If Not marrMWData(62) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(8)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(8))
                                                    marrMWData(62).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(8).Value)
                                                    marrMWData(62).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                            If Not marrMWData(63) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(16)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(16))
                                                    marrMWData(63).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(16).Value)
                                                    marrMWData(63).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                            If Not marrMWData(64) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(19)) Then
                                                    lobjOptionCalculator.ActualValue = CDbl(lstrNewBroadCast(19))
                                                    marrMWData(64).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                Else
                                                    lobjOptionCalculator.ActualValue = CDbl(marrMWData(19).Value)
                                                    marrMWData(64).Value = CStr(CalculatorUtils.PutVolatility(lobjOptionCalculator))
                                                End If
                                            End If
                                        End If
                                    ElseIf marrMWData(39).Value.Contains(General.CDS_EXCH) Then
                                        'if NSE CDX

                                        Try

                                            If Not marrMWData(58) Is Nothing Then
                                                If IsNumeric(lstrNewBroadCast(38)) Then
                                                    marrMWData(58).Value = CStr(CType(lstrNewBroadCast(38), Double))
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    Else
                                        If Not marrMWData(62) Is Nothing Then marrMWData(62).Value = General.CALC_EMPTY_CELLS
                                        If Not marrMWData(63) Is Nothing Then marrMWData(63).Value = General.CALC_EMPTY_CELLS
                                        If Not marrMWData(64) Is Nothing Then marrMWData(64).Value = General.CALC_EMPTY_CELLS
                                    End If
                                Catch ex As Exception
                                    ' A failed volatility step is logged, and the loop carries on
                                    ' with the next field.
                                    Logger.WriteLog(General.LOG_IV_CALCULATION_ERROR & ex.Message)
                                End Try
                            ElseIf IsNumeric(lstrNewBroadCast(lintIndex)) AndAlso IsNumeric(marrMWData(lintIndex).Value) Then
                                ' A numeric update for cell 41 is ignored, which keeps the strike
                                ' used for volatility.
                                If lintIndex <> 41 Then
                                    ldblNewValue = CDbl(lstrNewBroadCast(lintIndex))
                                    ldlbOldValue = CDbl(marrMWData(lintIndex).Value)

                                    ' For cell 46, a zero or negative value counts as no change,
                                    ' so the cell keeps its old value and shows UNCHANGED.
                                    If lintIndex = 46 AndAlso ldblNewValue <= 0 Then
                                        ldblNewValue = ldlbOldValue
                                    End If
                                    ' Example: old 101.5 and new 102 gives HIGH and stores "102".
                                    ' Equal values only reset the state and keep the stored text.
                                    If ldblNewValue > ldlbOldValue Then
                                        marrMWData(lintIndex).State = Constant.GridConstants.CellState.HIGH
                                        marrMWData(lintIndex).Value = CStr(ldblNewValue)
                                    ElseIf ldblNewValue < ldlbOldValue Then
                                        marrMWData(lintIndex).State = Constant.GridConstants.CellState.LOW
                                        marrMWData(lintIndex).Value = CStr(ldblNewValue)

                                    Else
                                        marrMWData(lintIndex).State = Constant.GridConstants.CellState.UNCHANGED
                                    End If
                                End If
                            ElseIf lintIndex = 9 Then
                                ' Cell 9 is reached here only when the new or the stored value is
                                ' not numeric. Blank or placeholder input is stored as the
                                ' placeholder.
                                marrMWData(lintIndex).State = Constant.GridConstants.CellState.UNCHANGED
                                If (lstrNewBroadCast(lintIndex).Trim.Length <> 0) AndAlso (lstrNewBroadCast(lintIndex).Trim <> General.CALC_EMPTY_CELLS) Then
                                    marrMWData(lintIndex).Value = lstrNewBroadCast(lintIndex).Trim
                                Else
                                    marrMWData(lintIndex).Value = General.CALC_EMPTY_CELLS
                                End If
                            ElseIf lintIndex = 13 Then

                                ' Cell 13 is compared as trimmed text. A difference marks UNKNOWN
                                ' rather than HIGH or LOW, and a blank new value keeps the old
                                ' text.
                                lstrNewValue = lstrNewBroadCast(lintIndex)
                                lstrTempVal = marrMWData(lintIndex).Value
                                If String.Compare(lstrNewValue.Trim, lstrTempVal.Trim) <> 0 Then
                                    marrMWData(lintIndex).State = Constant.GridConstants.CellState.UNKNOWN
                                    If (lstrNewBroadCast(lintIndex).Trim.Length <> 0) Then
                                        marrMWData(lintIndex).Value = lstrNewBroadCast(lintIndex).Trim
                                    End If
                                Else
                                    marrMWData(lintIndex).State = Constant.GridConstants.CellState.UNCHANGED
                                End If
                            ElseIf lintIndex = 37 Then
                                'ignore this as change% would be handled below
                            Else
                                ' Any other field is copied as trimmed text, blank input keeps the
                                ' old value, and the state becomes UNCHANGED.
                                marrMWData(lintIndex).State = Constant.GridConstants.CellState.UNCHANGED
                                If (lstrNewBroadCast(lintIndex).Trim.Length <> 0) Then
                                    marrMWData(lintIndex).Value = lstrNewBroadCast(lintIndex).Trim
                                End If
                            End If

                            ' For MCX rows, a value of -0.2 times 10^8, which is -20,000,000, in
                            ' fields 8, 11, 14 or 21 to 26 is stored as "0". This runs after the
                            ' update above, so it overrides the value just written but not the
                            ' state set there.
                            If lstrExch <> General.CALC_EMPTY_CELLS AndAlso lstrExch = Global.Constants.General.EX_MCX_VALUE Then
                                Select Case lintIndex
                                    Case 8, 11, 22, 21, 23, 24, 26, 25, 14
                                        If (lstrNewBroadCast(lintIndex).Trim.Length <> 0) Then
                                            If IsNumeric(lstrNewBroadCast(lintIndex)) Then
                                                If CDbl(lstrNewBroadCast(lintIndex)) = -0.2 * (10 ^ 8) Then
                                                    marrMWData(lintIndex).Value = CStr(0)
                                                End If
                                            End If
                                        End If
                                End Select
                            End If
                            ' Cell 37 takes its colour from fields 8 and 10. The loop runs in
                            ' ascending order, so when both are numeric, field 10 sets the final
                            ' state. A non-numeric field 10 leaves the state of cell 37 as it
                            ' was.
                            If _ShowSymbolColor Then
                                If lintIndex = 10 Then
                                    If IsNumeric(lstrNewBroadCast(lintIndex)) Then
                                        If CDbl(lstrNewBroadCast(lintIndex)) > 0 Then
                                            marrMWData(37).State = Constant.GridConstants.CellState.HIGH
                                        ElseIf CDbl(lstrNewBroadCast(lintIndex)) < 0 Then
                                            marrMWData(37).State = Constant.GridConstants.CellState.LOW
                                        ElseIf CDbl(lstrNewBroadCast(lintIndex)) = 0 Then
                                            marrMWData(37).State = Constant.GridConstants.CellState.UNCHANGED
                                        End If
                                    End If

                                ElseIf lintIndex = 8 Then
                                    ' Field 8 is compared with cell 21 as stored before this pass,
                                    ' because index 21 is updated later in the loop. For example,
                                    ' field 8 = 105 against cell 21 = 100 gives HIGH.
                                    If lstrNewBroadCast(lintIndex).Trim.Length <> 0 Then
                                        'comparing m(8) with ol(21) to set the color
                                        If (marrMWData.Length >= 21 AndAlso Not marrMWData(21) Is Nothing AndAlso marrMWData(21).Value.Trim.Length > 0 AndAlso IsNumeric(marrMWData(21).Value) AndAlso IsNumeric(lstrNewBroadCast(lintIndex))) Then
                                            If CDbl(lstrNewBroadCast(lintIndex)) > CDbl(marrMWData(21).Value) Then
                                                marrMWData(37).State = Constant.GridConstants.CellState.HIGH
                                            ElseIf CDbl(lstrNewBroadCast(lintIndex)) < CDbl(marrMWData(21).Value) Then
                                                marrMWData(37).State = Constant.GridConstants.CellState.LOW
                                            ElseIf CDbl(lstrNewBroadCast(lintIndex)) = CDbl(marrMWData(21).Value) Then
                                                marrMWData(37).State = Constant.GridConstants.CellState.UNCHANGED
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Case Global.Constants.MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT
                    ' Fields 5, 6 and 7 go to cells 34, 55 and 56. Later fields are not mapped to
                    ' a cell.
                    For lintCntr = 5 To Math.Min(CInt(ValuePositionIn70.OpenInterestLow), lstrNewBroadCast.Length - 1)
                        Select Case lintCntr
                            Case 5
                                lintStartTokenIndex = 34
                            Case 6
                                lintStartTokenIndex = 55
                            Case 7
                                lintStartTokenIndex = 56
                        End Select
                        ' An empty stored value is first set to "0", so the first reading compares
                        ' against zero. For example, a blank cell 34 and field 5 = "1500" gives
                        ' HIGH with "1500".
                        If marrMWData(lintStartTokenIndex).Value Is Nothing OrElse marrMWData(lintStartTokenIndex).Value.Trim.Length = 0 Then marrMWData(lintStartTokenIndex).Value = CStr(0)
                        If IsNumeric(lstrNewBroadCast(lintCntr)) AndAlso IsNumeric(marrMWData(lintStartTokenIndex).Value) Then
                            ldblNewValue = CDbl(lstrNewBroadCast(lintCntr))
                            ldlbOldValue = CDbl(marrMWData(lintStartTokenIndex).Value)
                            If ldblNewValue > ldlbOldValue Then
                                marrMWData(lintStartTokenIndex).State = Constant.GridConstants.CellState.HIGH
                                marrMWData(lintStartTokenIndex).Value = CStr(ldblNewValue)
                            ElseIf ldblNewValue < ldlbOldValue Then
                                marrMWData(lintStartTokenIndex).State = Constant.GridConstants.CellState.LOW
                                marrMWData(lintStartTokenIndex).Value = CStr(ldblNewValue)
                            Else
                                marrMWData(lintStartTokenIndex).State = Constant.GridConstants.CellState.UNCHANGED
                            End If
                        End If
                    Next
            End Select
            ' The scan returns True when any non-null cell is HIGH, LOW or UNCHANGED. It returns
            ' False only when none is, for example when every cell is UNKNOWN.
            For lintCntr = 0 To marrMWData.Length - 1
                If Not marrMWData(lintCntr) Is Nothing Then
                    If marrMWData(lintCntr).State = Constant.GridConstants.CellState.LOW OrElse marrMWData(lintCntr).State = Constant.GridConstants.CellState.HIGH OrElse marrMWData(lintCntr).State = Constant.GridConstants.CellState.UNCHANGED Then
                        Return True
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            ' Errors still return True, so a caller treats a failed merge the same as a change.
            If Not pstrOringinalMessage Is Nothing AndAlso pstrOringinalMessage.Trim.Length > 0 Then
                Logger.WriteLog(General.LOG_SOCKET_EXCEPTION_MSG & pstrOringinalMessage)
            End If
            Logger.WriteLog(General.LOG_ERROR_MW & ex.Message)
            Logger.WriteLog(General.LOG_ERROR_MW & ex.StackTrace)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Builds one string with a field per cell, each followed by FIELD_DELIMITER, including the
    ''' last. Cells 0, 2, 3 and 4 are copied as they are. Other numeric or null cells are blanked:
    ''' cells 62 to 64 become CALC_EMPTY_CELLS and the rest become EMPTY_STRING. Non-numeric text is
    ''' kept.
    ''' </summary>
    Public Function GetBlank61Message() As String
        Dim lstrbler As New Text.StringBuilder
        For i As Integer = 0 To marrMWData.Length - 1
            Select Case i
                Case 0, 2, 3, 4
                    lstrbler.Append(marrMWData(i).Value.ToString)
                Case Else
                    If marrMWData(i) Is Nothing OrElse IsNumeric(marrMWData(i).Value) Then
                        Select Case i
                            Case MWRef.ImpVolatility.ImpVolLTP, MWRef.ImpVolatility.ImpVolBID, MWRef.ImpVolatility.ImpVolASK
                                lstrbler.Append(General.CALC_EMPTY_CELLS)
                            Case Else
                                lstrbler.Append(General.EMPTY_STRING)
                        End Select
                    Else
                        ' A Value of Nothing is written as CALC_EMPTY_CELLS.
                        lstrbler.Append(IIf(marrMWData(i).Value Is Nothing, General.CALC_EMPTY_CELLS, marrMWData(i).Value))
                    End If
            End Select
            lstrbler.Append(General.FIELD_DELIMITER)
        Next
        Return lstrbler.ToString
    End Function

    ''' <summary>
    ''' Reads cell 16 for a buy and cell 19 for a sell. Text that CDbl cannot convert, or a null
    ''' cell, gives 0.
    ''' </summary>
    Public Function getPrice(ByVal pblnIsBuy As Boolean) As Double
        Try
            If pblnIsBuy Then Return CDbl(marrMWData(16).Value) Else Return CDbl(marrMWData(19).Value)
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Reads cell 15 for a buy and cell 18 for a sell. CInt rounds fractional text, so "12.5" gives
    ''' 12, and anything it cannot convert gives 0.
    ''' </summary>
    Public Function getQuantity(ByVal pblnIsBuy As Boolean) As Integer
        Try
            If pblnIsBuy Then Return CInt(marrMWData(15).Value) Else Return CInt(marrMWData(18).Value)
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' One-shot timer that ends the current alert window. Each StartAlert call replaces it.
    ''' </summary>
    Private mCountdown As Threading.Timer
    ''' <summary>
    ''' Guards the timer, the token and the flag writes shared between StartAlert and the timer
    ''' thread.
    ''' </summary>
    Private ReadOnly mAlertLock As New Object
    ''' <summary>
    ''' Identifies the live timer. A callback whose state is not this object belongs to a replaced
    ''' timer and is ignored.
    ''' </summary>
    Private mAlertToken As Object
    ''' <summary>
    ''' Sets PromptAlert on every non-null cell and arms a single timer for AlertSelectionDuration
    ''' seconds; 60 gives 60,000 ms, and the period is Infinite, so it fires once. Calling it again
    ''' disposes the old timer and restarts the full delay.
    ''' </summary>
    Public Sub StartAlert()
        If Not marrMWData Is Nothing AndAlso marrMWData.Length > 0 Then
            SyncLock mAlertLock
                If mCountdown IsNot Nothing Then mCountdown.Dispose()
                mAlertToken = New Object
                mCountdown = New Threading.Timer(AddressOf Target, mAlertToken, AlertSelectionDuration * 1000, Timeout.Infinite)
                For Each mw As MWData In MWDataArray
                    If Not mw Is Nothing Then mw.PromptAlert = True
                Next
            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' Timer callback on a thread-pool thread. It checks the token first, because a disposed
    ''' timer's callback may already be queued and would otherwise end a newer window early. When
    ''' the token is current, it disposes the timer and clears every PromptAlert flag.
    ''' </summary>
    Private Sub Target(ByVal state As Object)
        Try
            SyncLock mAlertLock
                If state IsNot mAlertToken Then Return
                If mCountdown IsNot Nothing Then mCountdown.Dispose() : mCountdown = Nothing
                mAlertToken = Nothing
                For Each mw As MWData In MWDataArray
                    If Not mw Is Nothing Then mw.PromptAlert = False
                Next
            End SyncLock
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

End Class
