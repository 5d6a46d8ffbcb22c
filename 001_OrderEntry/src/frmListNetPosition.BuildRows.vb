' Builds, filters and subscribes rows for the net position list. ValidateSearchControl decides
' whether a RecordHelper record matches the search-control texts in searchText and the day
' selected in the current context. BuildNetPositionRow turns an accepted record into one delimited
' row, using the shared header-to-field map built by PopulateNetPosColMap. PlaceOrder and
' RequestQuote collect quote keys in mTokenColl and in tokens; tokens holds only the keys whose
' RS_CHECK_QUOTE check returned text. GetMessageString later rebuilds a full ORDER_QUOTE message
' from mTokenColl. TruncateNumber formats values for the window without rounding.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports CommonDialog
Imports Constants
Imports Constants.CommandTypes
Imports Constants.FTConstants
Imports FasTradeListview
Imports FasTradeResources
Imports FT
Imports Infrastructure
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports SocketConnection
Imports System.Web

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region "<< Custom User Defined Types >>"

    ''' <summary>
    ''' Compared with 0 and 3 in BuildNetPositionRow to choose how the EXDET1, TRENDET_VAL and
    ''' SHAREDET1 cells are built.
    ''' </summary>
    Private currentTabIndex As Integer
    ''' <summary>
    ''' Shared by every instance of the form. Built lazily by BuildNetPositionRow and rebuilt
    ''' whenever PopulateNetPosColMap runs.
    ''' </summary>
    Private Shared mColSearchCollection As Hashtable
    ''' <summary>
    ''' Refreshed from the list view on every BuildNetPositionRow call, so it always matches the
    ''' columns the current row is built for.
    ''' </summary>
    Private colHeaders As String()
    ''' <summary>
    ''' Read by position in ValidateSearchControl: 0 exchange, 1 underlying, 2 contract or commodity
    ''' text, 3 field 51, 4 option value, 5 instrument name, 6 market name. A shorter array makes
    ''' the validation throw part way through.
    ''' </summary>
    Private searchText As String()
    ''' <summary>
    ''' These par* values are passed as they stand to getSDBSQtyNAmnt for the start-of-day lookup.
    ''' </summary>
    Private parSegment As String
    Private parInstrument As String
    Private parClientCode As String
    ''' <summary>
    ''' Scratch values for ValidateSearchControl. They first hold fields 17 and 19, then fields 21
    ''' and 23 of the record being checked.
    ''' </summary>
    Private parSifNetBuyQtyColValue As Long
    Private parSifNetSellQtyColValue As Long
    Private parExchange As String
    Private parDealerCode As String
    ''' <summary>
    ''' Holds the start-of-day result from the last record that passed the search checks in
    ''' ValidateSearchControl.
    ''' </summary>
    Dim mSDPositionQtyAndAmnt As ZALRORO.StartOfDayPositions.SDvalues

#End Region


#Region "Truncate Values"
    'This function is specific to the list Net position window for getting the given number of decimal places without rounding the values
    Public Function TruncateNumber(ByVal Value As Double, ByVal decimalPosition As Integer) As String
        ' Works on the text of Value, not on arithmetic, so digits past decimalPosition are
        ' dropped rather than rounded.
        Try
            ' Zero gives PERIOD followed by decimalPosition Zero characters, with no integer
            ' digit. With decimalPosition 0 it gives PERIOD alone.
            If Value = 0 Then
                Dim val As String = FTConstants.PERIOD
                For i As Integer = 1 To decimalPosition
                    val += FTConstants.Zero
                Next
                Return val
            End If
            Dim splitWord As Integer = -1
            Dim StrAfterDec As String = FTConstants.ZERO
            ' The split needs Value.ToString to use PERIOD as its decimal separator. If PERIOD is
            ' absent, splitWord stays -1, the fraction starts as ZERO and the whole value is used
            ' as the integer part.
            splitWord = Value.ToString.IndexOf(FTConstants.PERIOD)
            If splitWord >= 0 Then StrAfterDec = Value.ToString.Substring(splitWord + 1, Value.ToString.Length - splitWord - 1)
            ' Example, assuming PERIOD is a dot: 12.3456 with decimalPosition 2 gives the fraction
            ' "3456", which is cut to "34". With decimalPosition 6 it is padded to "345600".
            If StrAfterDec.Length < decimalPosition Then
                Dim numToPad As Integer = decimalPosition - StrAfterDec.Length
                For i As Integer = 1 To numToPad
                    StrAfterDec += FTConstants.Zero
                Next
            Else
                StrAfterDec = StrAfterDec.Substring(0, decimalPosition)
            End If
            Dim dblIntegerPart As Double = 0
            If splitWord >= 0 Then
                ' The text before PERIOD is parsed back with CDbl. For -0.5 this text is "-0", so
                ' the integer part becomes zero and loses its sign.
                dblIntegerPart = CDbl(Value.ToString().Substring(0, splitWord))
            Else
                dblIntegerPart = Value
            End If
            splitWord = dblIntegerPart.ToString.IndexOf(FTConstants.PERIOD)
            Dim Result As String = FTConstants.EMPTY_STRING
            ' The sign lost for values between -1 and 0 is put back here, so -0.5 with
            ' decimalPosition 2 gives "-0.50" (dot as PERIOD). Result stays EMPTY_STRING if the
            ' integer part's text still contains PERIOD.
            If splitWord = -1 Then
                Result = If(Value < 0 AndAlso dblIntegerPart = 0, "-" & FTConstants.ZERO, dblIntegerPart.ToString()) & FTConstants.PERIOD & StrAfterDec
            End If
            Return Result
        Catch ex As Exception
            ' Any exception is logged twice, once with the message and once with the stack trace,
            ' and the function returns EMPTY_STRING.
            Logger.WriteLog(FTConstants.LISTNETPOSITION_TRUNCATEERROR & ex.Message)
            Logger.WriteLog(FTConstants.LISTNETPOSITION_TRUNCATEERROR & ex.StackTrace)
        End Try
        Return FTConstants.EMPTY_STRING
    End Function

#End Region

#Region "Private Methods"
    ' Populates the column mapping of the net position record
    Public Shared Sub PopulateNetPosColMap()
        ' Keys are upper-case column header names and values are record field indices. -1 shows
        ' ZERO, -99 marks a composite cell built in BuildNetPositionRow, and any other number is
        ' read with getField.
        Try
            ' Hashtable.Add throws on a duplicate key. The empty Catch would then leave the map
            ' holding only the entries added before that key.
            mColSearchCollection = New Hashtable
            mColSearchCollection.Add(FTConstants.UNDERLYING, 5)
            mColSearchCollection.Add(FTConstants.INST_TYPE, 9)
            mColSearchCollection.Add(FTConstants.SYMBOL, 47)
            mColSearchCollection.Add(FTConstants.EXPIRY_DATE, 48)
            mColSearchCollection.Add(FTConstants.CONTRACT_DESCRIPTION, 49)
            mColSearchCollection.Add(FTConstants.OPTION_TYPE, 50)
            mColSearchCollection.Add(FTConstants.STRIKE_PRICE, 51)
            mColSearchCollection.Add(FTConstants.OPEN_INTEREST, 52)
            mColSearchCollection.Add(FTConstants.FUTURE_VALUE, 53)
            mColSearchCollection.Add(FTConstants.ISIN, 21)
            mColSearchCollection.Add(FTConstants.NUM_OPTION_VALUE, 42)
            mColSearchCollection.Add(FTConstants.BUYQTY, 23)
            mColSearchCollection.Add(FTConstants.BUYVALUE, 24)
            mColSearchCollection.Add(FTConstants.SELLQTY, 10)
            mColSearchCollection.Add(FTConstants.SELLVALUE, 11)
            mColSearchCollection.Add(FTConstants.NETBUYQTY, 7)
            mColSearchCollection.Add(FTConstants.NETBUYVALUE, 3)
            mColSearchCollection.Add(FTConstants.NETSELLVALUE, 4)
            mColSearchCollection.Add(FTConstants.NETTRDVALUE, 8)
            ' Columns mapped to -1 have no record field, so BuildNetPositionRow fills them with
            ' ZERO.
            mColSearchCollection.Add(FTConstants.So50, -1)
            mColSearchCollection.Add(FTConstants.CM_BUY_SELL_IND, -1)
            mColSearchCollection.Add(FTConstants.NOOFBUYORDERS, -1)
            mColSearchCollection.Add(FTConstants.NOOFSELLORDERS, -1)
            mColSearchCollection.Add(FTConstants.NOOFBUYTRADES, -1)
            mColSearchCollection.Add(FTConstants.NOOFSELLTRADES, -1)
            mColSearchCollection.Add(FTConstants.LAST_UPD_IN_TIME, 25)
            mColSearchCollection.Add(FTConstants.CA_LEVEL, 29)
            mColSearchCollection.Add(FTConstants.ASSET_INSTANCE, 30)
            mColSearchCollection.Add(FTConstants.CORP_ACT_SEQ_NO, 31)
            mColSearchCollection.Add(FTConstants.ASSET_CLASS, -1)
            mColSearchCollection.Add(FTConstants.USR_DEFINED_STRATEGY_ID, -1)
            mColSearchCollection.Add(FTConstants.NET_PRICE, -1)
            mColSearchCollection.Add(FTConstants.YOO_REF_NO, -1)
            mColSearchCollection.Add(FTConstants.SEQ_NO, 22)
            mColSearchCollection.Add(FTConstants.AVG_BUY_PRICE, 43)
            mColSearchCollection.Add(FTConstants.DISCLOSED_QTY, 33)
            mColSearchCollection.Add(FTConstants.ISIN_DESC, 20)
            mColSearchCollection.Add(FTConstants.TOKEN_NO, 6)
            mColSearchCollection.Add(FTConstants.EXDET, 47)
            mColSearchCollection.Add(FTConstants.SHAREDET, 57)
            mColSearchCollection.Add(FTConstants.INDEXDET, 59)
            ' The -99 headers are joined from several fields in BuildNetPositionRow. SLBNO is also
            ' -99, but no branch there builds it, so its cell stays empty.
            mColSearchCollection.Add(FTConstants.TRENDET, -99)
            mColSearchCollection.Add(FTConstants.EXDET1, -99)
            mColSearchCollection.Add(FTConstants.SHAREDET1, -99)
            mColSearchCollection.Add(FTConstants.ORIGINAL_QTY, 54)
            mColSearchCollection.Add(FTConstants.ORIGINAL_VALUE, 60)
            mColSearchCollection.Add(FTConstants.GV_BUY_QTY, 61)
            mColSearchCollection.Add(FTConstants.GV_BUY_VALUE, 62)
            mColSearchCollection.Add(FTConstants.GV_SELL_QTY, 63)
            mColSearchCollection.Add(FTConstants.GV_SELL_VALUE, 64)
            mColSearchCollection.Add(FTConstants.GV_NET_QTY, 65)
            mColSearchCollection.Add(FTConstants.SLBNO, -99)
            mColSearchCollection.Add(FTConstants.OPTION, 66)
            mColSearchCollection.Add(FTConstants.OPTSTKNAME, -1)
            mColSearchCollection.Add(FTConstants.OPTSTKTYPE, -1)
            mColSearchCollection.Add(FTConstants.OPTIONBUYORSELL, -1)
            mColSearchCollection.Add(FTConstants.TRENDET_VAL, -99)
            ' MTF_SELL_QTY and MTF_BUY_QTY map to fields 68 and 69. These are the fields the
            ' EXDET1 and TRENDET_VAL cells carry, and PlaceOrder reads both columns to build its
            ' EX_ALL keys.
            mColSearchCollection.Add(FTConstants.MTF_SELL_QTY, 68)
            mColSearchCollection.Add(FTConstants.MTF_BUY_QTY, 69)
            mColSearchCollection.Add(FTConstants.ORIGINAL_BUY_QTY, -1)
            mColSearchCollection.Add(FTConstants.BOS_NET_PRICE, 70)
            mColSearchCollection.Add(FTConstants.BOS_QTY, 71)
            mColSearchCollection.Add(FTConstants.USER_ID, 72)
            mColSearchCollection.Add(FTConstants.ROW_STATUS, 73)
            mColSearchCollection.Add(FTConstants.BOS_DATE_TIME, 74)
            mColSearchCollection.Add(FTConstants.GSM, 75)
        Catch ex As Exception
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' tokens holds keys whose RS_CHECK_QUOTE check returned text. mTokenColl holds every key seen,
    ''' whether or not its check passed.
    ''' </summary>
    Private tokens As ArrayList
    Private mTokenColl As ArrayList
    ''' <summary>
    ''' Returns the list object itself, so callers see later additions and share the same instance.
    ''' </summary>
    ReadOnly Property TokenColl() As ArrayList
        Get
            Return mTokenColl
        End Get
    End Property

    ''' <summary>
    ''' Despite its name, sends no order. It turns the selected list rows into quote keys and sends
    ''' one ORDER_QUOTE message holding the keys that passed their check.
    ''' </summary>
    Private Sub PlaceOrder()
        Try

            Dim strOrder As String
            Dim strQuoteExchToken As String
            Dim colHeaderExchToken As String
            Dim intExchangeId As Integer
            Dim intExchangeToken As Integer

            Dim arrExchange() As String = New String(DirectCast(GetListView(), FasTradeListview.ObjectListView).Items.Count - 1) {}
            Dim arrExchangeToken() As String = New String(DirectCast(GetListView(), FasTradeListview.ObjectListView).Items.Count - 1) {}
            Dim arrInstType() As String = New String(DirectCast(GetListView(), FasTradeListview.ObjectListView).Items.Count - 1) {}
            ' The selected-value arrays are indexed together by i. They must be parallel and at
            ' least as long as arrExchange.
            arrExchange = GetListView().GetAllTheSelectedValues("Exchange")
            arrExchangeToken = GetListView().GetAllTheSelectedValues("Token#")
            arrInstType = GetListView().GetAllTheSelectedValues("SEGMENT")

            Dim arrEXDet() As String = GetListView().GetAllTheSelectedValues(FTConstants.MTF_SELL_QTY)
            Dim arrNSETrdExc() As String = GetListView().GetAllTheSelectedValues(FTConstants.MTF_BUY_QTY)

            ' Nothing happens unless exchange, token and segment values all came back, with at
            ' least one selected row.
            If Not (arrExchange Is Nothing OrElse arrExchange.Length = 0) AndAlso Not (arrExchangeToken Is Nothing OrElse arrExchangeToken.Length = 0) AndAlso Not (arrInstType Is Nothing) Then
                If (arrInstType.Length = 0) Then Exit Sub

                ' Both key lists are replaced here, so keys from earlier selections and from
                ' RequestQuote are dropped.
                tokens = New ArrayList
                mTokenColl = New ArrayList
                Dim TriggerOrderNseInside As String
                Dim sbuilder As New System.Text.StringBuilder

                For i As Integer = 0 To arrExchange.Length - 1

                    If (Not String.IsNullOrWhiteSpace(arrExchange(i)) AndAlso Not String.IsNullOrWhiteSpace(arrExchangeToken(i)) AndAlso Not String.IsNullOrWhiteSpace(arrInstType(i))) Then
                        ' A token that is not an integer throws here. The outer Catch logs it and
                        ' no message is sent for any selected row.
                        intExchangeId = CInt(utilitiesModule.GetUtilities.GetExchangeId(arrExchange(i)))
                        intExchangeToken = CInt(arrExchangeToken(i))
                        Dim strExchange As String = arrExchange(i)
                        If strExchange.Trim <> Nothing OrElse strExchange <> FTConstants.EMPTY_STRING Then
                            Select Case strExchange.ToUpper
                                Case Constants.General.EX_ALL

                                    Dim strToken As String = FTConstants.EMPTY_STRING
                                    Dim strQuery As String = FTConstants.EMPTY_STRING

                                    If arrEXDet(i) <> FTConstants.EMPTY_STRING Then

                                    ' For EX_ALL the row yields a ZALVITRO key from the MTF_SELL_QTY
                                    ' column value and an NSE key from the MTF_BUY_QTY value, each
                                    ' as value, exchange and token joined by DOL. The check query
                                    ' is token, value and exchange joined by PIPE.
                                    strToken = arrEXDet(i) & FTConstants.DOL & Constants.General.EX_ZALVITRO_VALUE & FTConstants.DOL & CStr(intExchangeToken)
                                    strQuery = arrExchangeToken(i) & FTConstants.PIPE & arrEXDet(i) & FTConstants.PIPE & Constants.General.EX_ZALVITRO

                                    ' Stored trimmed in mTokenColl before the check, so
                                    ' GetMessageString includes this key even if the check below
                                    ' returns nothing.
                                    If Not mTokenColl.Contains(strToken.Trim()) Then
                                        mTokenColl.Add(strToken.Trim())
                                    End If

                                    ' Contains is tested on the untrimmed key while mTokenColl
                                    ' stores it trimmed. A key that passes is appended once to the
                                    ' batch, followed by TILD.
                                    If (tokens.Contains(strToken) = False) Then
                                        TriggerOrderNseInside = utilitiesModule.GetMessageConnection(utilitiesModule.RequestType.RS_CHECK_QUOTE, True, strQuery)
                                        If Not String.IsNullOrWhiteSpace(TriggerOrderNseInside) Then
                                            tokens.Add(strToken)
                                            sbuilder.Append(strToken)
                                            sbuilder.Append(FTConstants.TILD)
                                        End If
                                    End If

                                    End If

                                    strToken = FTConstants.EMPTY_STRING
                                    strQuery = FTConstants.EMPTY_STRING

                                    ' The NSE key is checked whether or not the ZALVITRO value above
                                    ' was present.
                                    If arrNSETrdExc(i) = FTConstants.EMPTY_STRING Then
                                        Continue For
                                    End If

                                    ' Built like the ZALVITRO key above, but from the MTF_BUY_QTY
                                    ' value with EX_NSE_VALUE as the exchange part.
                                    strToken = arrNSETrdExc(i) & FTConstants.DOL & Constants.General.EX_NSE_VALUE & FTConstants.DOL & CStr(intExchangeToken)
                                    strQuery = arrExchangeToken(i) & FTConstants.PIPE & arrNSETrdExc(i) & FTConstants.PIPE & Constants.General.EX_NSE

                                    If Not mTokenColl.Contains(strToken.Trim()) Then
                                        mTokenColl.Add(strToken.Trim())
                                    End If

                                    If (tokens.Contains(strToken) = False) Then
                                        TriggerOrderNseInside = utilitiesModule.GetMessageConnection(utilitiesModule.RequestType.RS_CHECK_QUOTE, True, strQuery)
                                        If Not String.IsNullOrWhiteSpace(TriggerOrderNseInside) Then
                                            tokens.Add(strToken)
                                            sbuilder.Append(strToken)
                                            sbuilder.Append(FTConstants.TILD)
                                        End If
                                    End If

                                Case Else

                                    If arrInstType(i) Is Nothing OrElse arrInstType(i) = String.Empty Then Continue For
                                    ' For other exchanges the key is segment, numeric exchange id
                                    ' and token joined by DOL. The check query is token, segment
                                    ' and exchange name joined by PIPE.
                                    strQuoteExchToken = arrInstType(i) & FTConstants.DOL & CStr(intExchangeId) & FTConstants.DOL & CStr(intExchangeToken)
                                    colHeaderExchToken = arrExchangeToken(i) & FTConstants.PIPE & arrInstType(i) & FTConstants.PIPE & arrExchange(i)

                                    If Not mTokenColl.Contains(strQuoteExchToken.Trim()) Then
                                        mTokenColl.Add(strQuoteExchToken.Trim())
                                    End If

                                    If (tokens.Contains(strQuoteExchToken) = False) Then
                                        TriggerOrderNseInside = utilitiesModule.GetMessageConnection(utilitiesModule.RequestType.RS_CHECK_QUOTE, True, colHeaderExchToken)
                                        If Not String.IsNullOrWhiteSpace(TriggerOrderNseInside) Then
                                            tokens.Add(strQuoteExchToken)
                                            sbuilder.Append(strQuoteExchToken)
                                            sbuilder.Append(FTConstants.TILD)
                                        End If
                                    End If

                            End Select
                        End If
                    End If
                Next

                ' The message is sent only when at least one key passed its check. It is
                ' ORDER_QUOTE, user id, CMDSEPARATOR, login key, CMDSEPARATOR, then the keys, each
                ' followed by TILD.
                If Not String.IsNullOrWhiteSpace(sbuilder.ToString()) Then
                    strOrder = ORDER_QUOTE & CStr(utilitiesModule.SocketData.UserId) & FTConstants.CMDSEPARATOR & utilitiesModule.LoginValues.LoginKeyValue & FTConstants.CMDSEPARATOR & sbuilder.ToString()
                    utilitiesModule.SendOrder(strOrder)
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog(FTConstants.LISTNETPOS_TRIGGERPLACE_ERROR & ex.Message.ToString)
            Logger.WriteLog(FTConstants.LISTNETPOS_TRIGGERPLACE_ERROR & ex.StackTrace)
        End Try
    End Sub
    'Movement of text validation logic to separate Function so that it can be called whenever required
    Private Function ValidateSearchControl(ByRef rh As RecordHelper) As Boolean
        ' Returns True when the record should be shown. Each check can only clear Filter, and
        ' every check runs even after one has failed.
        Dim result As Boolean
        Dim Filter As Boolean = True
        Dim strMarket As String = FTConstants.EMPTY_STRING
        Dim strCMBuySellInd As String = FTConstants.EMPTY_STRING

        Try
            ' Field 3 is the exchange code, turned into text by GetExchangeString. Field 6 decides
            ' the market branch and field 7 is read but not used.
            Dim strUndLying As String = rh.getField(0, 3).Trim()
            strMarket = rh.getField(0, 6).Trim
            strCMBuySellInd = rh.getField(0, 7).Trim

            ' Validating the Exchange value from the Search Control and the corresponding value from the message.
            If (searchText(0) IsNot Nothing) AndAlso searchText(0).Trim.Length > 0 AndAlso (Not (UCase(searchText(0)) = FTConstants.ALL)) AndAlso (Not utilitiesModule.GetUtilities.GetExchangeString(strUndLying).Trim.ToUpper = searchText(0).Trim.ToUpper) Then
                'FUND-17 : Starts
                If utilitiesModule.ShowBoth AndAlso strUndLying = Constants.General.EX_ALL_VALUE Then
                    'Ignore filter for both exchange option selection
                Else
                    ' With ShowBoth on, rows whose field 3 equals EX_ALL_VALUE pass any exchange
                    ' filter.
                    Filter = False
                End If
                'FUND-17 : End
            End If

            ' Validating the Underlying value from the Search Control and the corresponding value from the message.
            If (searchText(1) IsNot Nothing) AndAlso searchText(1).Trim.Length > 0 AndAlso rh.getField(0, 5).Trim.ToUpper <> searchText(1).Trim.ToUpper AndAlso rh.getField(0, 5).Trim.ToUpper <> FTConstants.NSE_EQ Then
                ' Rows whose field 5 equals NSE_EQ pass whatever underlying is typed.
                Filter = False
            End If

            ' Validating the Market value from the Search Control and the corresponding value from the message.
            ' The Accessing of the value from the message is only done for proper markets.
            If (searchText(2) IsNot Nothing) AndAlso searchText(2).Trim.Length > 0 Then
                ' Commodities need an exact match on field 56. Other markets pass if field 49
                ' contains the typed text anywhere.
                If strMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                    If Not (rh.getField(0, 56).Trim.ToUpper = searchText(2).Trim.ToUpper) Then
                        Filter = False
                    End If
                Else
                    If rh.getField(0, 49).Trim.ToUpper.IndexOf(searchText(2).Trim.ToUpper) = -1 Then
                        Filter = False
                    End If
                End If
            End If

            ' Validating the ISIN value from the Search Control and the corresponding value from the message.
            If (searchText(3) IsNot Nothing) AndAlso searchText(3).Trim.Length > 0 AndAlso rh.getField(0, 51).Trim.ToUpper <> searchText(3).Trim.ToUpper Then
                ' Field 51 must equal the typed text exactly, apart from case and surrounding
                ' spaces.
                Filter = False
            End If

            'Validation of the Search Control for the Option Value.
            If (searchText(4) IsNot Nothing) AndAlso searchText(4).Trim.Length > 0 AndAlso IsNumeric(searchText(4)) Then
                ' Applies only when both the typed text and field 52 are numeric and field 52 is
                ' above zero. Otherwise the row passes this check.
                If rh.getField(0, 52).Trim.Length > 0 AndAlso IsNumeric(rh.getField(0, 52)) AndAlso CDbl(rh.getField(0, 52)) > 0 Then
                    'Compare Option Value in Upper Case as Option Value can have option type as CA,PA,CE,PE
                    If Decimal.Compare(CDec(rh.getField(0, 52).Trim.ToUpper()), CDec(searchText(4).Trim.ToUpper())) <> 0 Then
                        Filter = False
                    End If
                End If
            End If

            'Validation of the Search Control for the Instrument Name Value.
            If (searchText(5) IsNot Nothing) AndAlso searchText(5).Trim.Length > 0 AndAlso Not (UCase(searchText(5)) = FTConstants.ALL) AndAlso _
               Not utilitiesModule.GetUtilities().GetSegmentString(rh.getField(0, 8).Trim).ToUpper.StartsWith(searchText(5).Trim.ToUpper) Then
                ' Prefix match: typing "EQ" keeps every row whose segment text for field 8 starts
                ' with "EQ".
                Filter = False
            End If

            'Validation of the Search Control for the MarketName Value.
            If (searchText(6) IsNot Nothing) AndAlso searchText(6).Trim.Length > 0 AndAlso Not (UCase(searchText(6)) = FTConstants.ALL) Then
                ' Exact match of GetMarketString for field 6 against the typed market name, unless
                ' the text is ALL.
                If Not utilitiesModule.GetUtilities().GetMarketString(strMarket).ToUpper = searchText(6).Trim.ToUpper Then
                    Filter = False
                End If
            End If

            Try

                ' The day filter runs in its own Try. If field 8 is not numeric, the row keeps the
                ' result of the earlier checks.
                Dim intInstType As Integer = CInt(rh.getField(0, 8))

                If ((Constants.General.MKT_EQUITY_VALUE = strMarket) OrElse (Constants.General.MKT_EGR_VALUE = strMarket)) AndAlso (intInstType <> 15 AndAlso intInstType <> 16) Then
                    ' For equity or EGR markets, excluding types 15 and 16, a positive field 17 or
                    ' 19 tags the row as T_PLUS_1. A non-empty SelectDay that differs then hides
                    ' the row.
                    parSifNetBuyQtyColValue = CLng(rh.getField(0, 17))
                    parSifNetSellQtyColValue = CLng(rh.getField(0, 19))

                    Dim SearchControlType As String = FTConstants.EMPTY_STRING

                    If parSifNetBuyQtyColValue > 0 OrElse parSifNetSellQtyColValue > 0 Then
                        SearchControlType = FTConstants.T_PLUS_1
                    End If

                    If UCase(GetCurrentContext().SelectDay) <> FTConstants.EMPTY_STRING AndAlso SearchControlType <> FTConstants.EMPTY_STRING AndAlso UCase(GetCurrentContext().SelectDay) <> SearchControlType Then
                        Filter = False
                    End If

                    ' If the Filter value is true we only access all the references of the Start Of Day Collection Class.
                    If Filter Then

                        SearchControlType = FTConstants.EMPTY_STRING

                        ' Uses today's date formatted with DDMMYYYY, the same form that SelectDay
                        ' is compared with below.
                        mSDPositionQtyAndAmnt = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(parExchange, parSegment, parInstrument, parClientCode, parDealerCode, Convert.ToDateTime(Today).ToString(FTConstants.DDMMYYYY))

                        parSifNetBuyQtyColValue = CLng(rh.getField(0, 21))
                        parSifNetSellQtyColValue = CLng(rh.getField(0, 23))

                        ' The row is tagged with today's date when field 21, field 23 or either
                        ' start-of-day quantity is positive. Example: SelectDay T_PLUS_1 with
                        ' fields 17 and 21 both 100 passes the first test but fails here, so a row
                        ' with both kinds of quantity shows only when SelectDay is empty.
                        If Not (parSifNetBuyQtyColValue <= 0 AndAlso parSifNetSellQtyColValue <= 0 AndAlso mSDPositionQtyAndAmnt.SDBuyQuantity <= 0) OrElse mSDPositionQtyAndAmnt.SDSellQuantity > 0 Then
                            SearchControlType = Convert.ToDateTime(Today).ToString(FTConstants.DDMMYYYY)
                        End If

                        If UCase(GetCurrentContext().SelectDay) <> FTConstants.EMPTY_STRING AndAlso SearchControlType <> FTConstants.EMPTY_STRING AndAlso UCase(GetCurrentContext().SelectDay) <> SearchControlType Then
                            Filter = False
                        End If
                    End If

                Else
                    ' For other instrument types, 10 to 14 hide under T_PLUS_1 and 2 to 6 hide
                    ' under today's date. Types 15 and 16 show only for an empty SelectDay or
                    ' their own expiry value. All other types are not filtered by day.
                    Select Case intInstType
                        Case 10, 11, 12, 13, 14
                            If UCase(GetCurrentContext().SelectDay) = FTConstants.T_PLUS_1 Then
                                Filter = False
                            End If
                        Case 2, 3, 4, 5, 6
                            If UCase(GetCurrentContext().SelectDay) = Convert.ToDateTime(Today).ToString(FTConstants.DDMMYYYY) Then
                                Filter = False
                            End If

                        Case 15
                            If UCase(GetCurrentContext().SelectDay) <> FTConstants.EMPTY_STRING AndAlso UCase(GetCurrentContext().SelectDay) <> FTConstants.WEEKLY_EXPIRY Then
                                Filter = False
                            End If

                        Case 16
                            If UCase(GetCurrentContext().SelectDay) <> FTConstants.EMPTY_STRING AndAlso UCase(GetCurrentContext().SelectDay) <> FTConstants.DUE_EXPIRY Then
                                Filter = False
                            End If

                    End Select
                End If

            Catch exp As Exception
            End Try

            result = Filter
        Catch ex As Exception
            ' An exception returns the filter state reached so far. This is True if it happens
            ' before any check has cleared Filter.
            result = Filter
        End Try

        Return result
    End Function

    Private Function BuildNetPositionRow(ByVal rh As RecordHelper) As String
        Try
            ' Builds the shared column map on first use.
            If mColSearchCollection Is Nothing Then PopulateNetPosColMap()
            colHeaders = GetListView().GetColumnHeaders()
            If colHeaders Is Nothing Then
                Return FTConstants.EMPTY_STRING
            End If

            Dim sbRow As New System.Text.StringBuilder
            ' The row starts with ROW_HEADER_START, the column count and ROW_HEADER_END, followed
            ' by one cell per header, each ending with CMDSEPARATOR.
            sbRow.Append(FTConstants.ROW_HEADER_START)
            sbRow.Append(colHeaders.Length)
            sbRow.Append(FTConstants.ROW_HEADER_END)

            ' Field 0 is the instrument type here, and is compared with 92 and 82 together with
            ' ShowBoth and currentTabIndex.
            Dim intInstType As Integer = CInt(rh.getField(0, 0))
            Dim intColIndex As Integer
            Dim strExchange As String = FTConstants.EMPTY_STRING

            For intCol As Short = 0 To CShort(colHeaders.Length - 1)
                ' A header missing from the map gives Nothing, which CInt turns into 0, so the
                ' cell is left empty.
                intColIndex = CInt(mColSearchCollection(UCase(colHeaders(intCol)).Trim()))
                If intColIndex = -1 Then
                    sbRow.Append(FTConstants.ZERO)
                ElseIf intColIndex = -99 Then
                    If UCase(colHeaders(intCol)).Trim() = FTConstants.EXDET1 Then
                        ' The EXDET1 cell is field 68, an exchange and field 6, joined by DOL. In
                        ' this case the exchange is EX_ZALVITRO_VALUE when field 3 is EX_BOTH_VALUE. In
                        ' the three cases excluded below, the cell stays empty.
                        If utilitiesModule.ShowBoth AndAlso intInstType = 92 AndAlso currentTabIndex = 3 Then
                            strExchange = rh.getField(0, 3)
                            strExchange = strExchange.Trim()
                            If strExchange = FTConstants.EX_BOTH_VALUE Then
                                sbRow.Append(rh.getField(0, 68) & FTConstants.DOL & Constants.General.EX_ZALVITRO_VALUE & FTConstants.DOL & rh.getField(0, 6))
                            Else
                                sbRow.Append(rh.getField(0, 68) & FTConstants.DOL & rh.getField(0, 3) & FTConstants.DOL & rh.getField(0, 6))
                            End If
                        ElseIf Not ((utilitiesModule.ShowBoth AndAlso intInstType = 92 AndAlso currentTabIndex = 0) OrElse _
                                    (utilitiesModule.ShowBoth AndAlso intInstType = 82 AndAlso currentTabIndex = 3) OrElse _
                                    (Not utilitiesModule.ShowBoth AndAlso intInstType = 92)) Then
                            sbRow.Append(rh.getField(0, 7) & FTConstants.DOL & rh.getField(0, 3) & FTConstants.DOL & rh.getField(0, 6))
                        End If
                    ElseIf UCase(colHeaders(intCol)).Trim() = FTConstants.TRENDET_VAL Then
                        ' Only with ShowBoth, type 92 and tab 3. The cell is field 69,
                        ' EX_NSE_VALUE and field 6 joined by DOL; otherwise it is empty.
                        If utilitiesModule.ShowBoth AndAlso intInstType = 92 AndAlso currentTabIndex = 3 Then
                            sbRow.Append(rh.getField(0, 69) & FTConstants.DOL & Constants.General.EX_NSE_VALUE & FTConstants.DOL & rh.getField(0, 6))
                        End If
                    ElseIf UCase(colHeaders(intCol)).Trim() = FTConstants.SHAREDET1 Then
                        Dim strSegment As String = FTConstants.EMPTY_STRING
                        ' The segment part starts as the segment id for field 47. It is replaced
                        ' by SGT_EQUITY_PTST or SGT_EQUITY_MTF when field 8 equals either. Both
                        ' branches below build the same seven-part value.
                        strSegment = utilitiesModule.GetUtilities.GetSegmentId(rh.getField(0, 47))
                        If utilitiesModule.ShowBoth AndAlso intInstType = 92 AndAlso currentTabIndex = 3 Then
                            If rh.getField(0, 8) = Constants.General.SGT_EQUITY_PTST Then
                                strSegment = Constants.General.SGT_EQUITY_PTST
                            ElseIf rh.getField(0, 8) = Constants.General.SGT_EQUITY_MTF Then
                                strSegment = Constants.General.SGT_EQUITY_MTF
                            End If
                            sbRow.Append(rh.getField(0, 7) & FTConstants.DOL & rh.getField(0, 3) & FTConstants.DOL & rh.getField(0, 6) & FTConstants.DOL & strSegment & FTConstants.DOL & rh.getField(0, 4) & FTConstants.DOL & rh.getField(0, 25) & FTConstants.DOL & rh.getField(0, 58))
                        Else
                            If rh.getField(0, 8) = Constants.General.SGT_EQUITY_PTST Then
                                strSegment = Constants.General.SGT_EQUITY_PTST
                            ElseIf rh.getField(0, 8) = Constants.General.SGT_EQUITY_MTF Then
                                strSegment = Constants.General.SGT_EQUITY_MTF
                            End If
                            sbRow.Append(rh.getField(0, 7) & FTConstants.DOL & rh.getField(0, 3) & FTConstants.DOL & rh.getField(0, 6) & FTConstants.DOL & strSegment & FTConstants.DOL & rh.getField(0, 4) & FTConstants.DOL & rh.getField(0, 25) & FTConstants.DOL & rh.getField(0, 58))
                        End If
                    ElseIf UCase(colHeaders(intCol)).Trim() = FTConstants.TRENDET Then
                        ' TRENDET is field 58 alone, the same field that ends the SHAREDET1 value.
                        sbRow.Append(rh.getField(0, 58))
                    End If
                Else
                    ' An index of 0 leaves the cell empty, so record field 0 is never shown
                    ' through the map.
                    If intColIndex <> 0 Then sbRow.Append(rh.getField(0, intColIndex))
                End If
                sbRow.Append(FTConstants.CMDSEPARATOR)
            Next

            ' Removes the last character, which is the trailing CMDSEPARATOR when that separator
            ' is one character. Example: headers BUYQTY and So50 give field 23, CMDSEPARATOR,
            ' ZERO.
            If colHeaders.Length > 0 Then sbRow.Remove(sbRow.Length - 1, 1)
            Return sbRow.ToString()
        Catch ex As Exception
        End Try
        ' Any exception, such as a non-numeric field 0, returns EMPTY_STRING instead of a partial
        ' row.
        Return FTConstants.EMPTY_STRING
    End Function

    Private Sub RequestQuote(ByVal strKey As String, Optional ByVal strOptional1 As String = "", Optional ByVal strOptional2 As String = "")
        Try
            Dim strSegment, strExchange, strToken, strQuery As String
            ' strKey must have at least three parts split on '^': segment, exchange, token.
            ' Example "SEG^EX^123" gives the query "123|SEG|" followed by the exchange text. Fewer
            ' parts throw and the key is logged.
            Dim arrParts() As String = strKey.Split(New Char() {"^"c})
            strSegment = arrParts(0)
            strExchange = arrParts(1)
            strToken = arrParts(2)
            strQuery = strToken & FTConstants.PIPE & strSegment & FTConstants.PIPE & utilitiesModule.GetUtilities.GetExchangeString(strExchange)

            If tokens Is Nothing Then tokens = New ArrayList
            ' Either list may be unset if PlaceOrder has not run, so each is created here on
            ' demand.
            If mTokenColl Is Nothing Then mTokenColl = New ArrayList

            ' Unlike PlaceOrder, keys here are stored trimmed in both lists, and the message
            ' returned by the check is sent straight away.
            If Not mTokenColl.Contains(strKey.Trim()) Then mTokenColl.Add(strKey.Trim())

            If Not tokens.Contains(strKey.Trim()) Then
                Dim strMessage As String = utilitiesModule.GetMessageConnection(utilitiesModule.RequestType.RS_CHECK_QUOTE, True, strQuery)
                If Not String.IsNullOrWhiteSpace(strMessage) Then
                    utilitiesModule.SendOrder(strMessage)
                    tokens.Add(strKey.Trim())
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(FTConstants.LISTNETPOS_REQUESTQUOTE_TOKEN & strKey)
            Logger.WriteLog(FTConstants.LISTNETPOS_REQUESTQUOTE_ERROR & ex.Message)
        End Try
    End Sub

    Public Function GetMessageString() As String
        Try
            ' Rebuilds the full quote message from every key in mTokenColl, including keys whose
            ' check failed, in the same form that PlaceOrder sends. Returns EMPTY_STRING when
            ' there are no keys or on any exception.
            If mTokenColl IsNot Nothing AndAlso mTokenColl.Count > 0 Then
                Dim sbMessage As New System.Text.StringBuilder
                Dim strMessage As String = FTConstants.EMPTY_STRING
                For i As Integer = 0 To mTokenColl.Count - 1
                    sbMessage.Append(mTokenColl(i) & FTConstants.TILD)
                Next
                If Not String.IsNullOrWhiteSpace(sbMessage.ToString()) Then
                    strMessage = ORDER_QUOTE & CStr(utilitiesModule.SocketData.UserId) & FTConstants.CMDSEPARATOR & utilitiesModule.LoginValues.LoginKeyValue & FTConstants.CMDSEPARATOR & sbMessage.ToString()
                End If
                Return strMessage
            End If
            Return FTConstants.EMPTY_STRING
        Catch ex As Exception
            Return FTConstants.EMPTY_STRING
        End Try
    End Function
End Class
