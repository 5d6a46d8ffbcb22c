' Loads the day's trades into lstOrders and totals them in the status bar panels. RequestTrades
' disables the controls and asks the server for the trade list, passing strFilterFlags and
' strSenderCompIDs, with RefreshForm as the reply callback. RefreshForm moves to the window's
' thread and parses the reply into a RecordHelper. It then either shows the server's error or
' loads the list and records the column indexes, and finally re-enables the controls and calls
' ShowTotals. ShowTotals drives SetTotalBuySellQty, which reads the column index fields written
' during loading, so those indexes must be set before any totals are drawn.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports RecordSplitter

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Global Variable Declaration"

    ''' <summary>
    ''' Passed unchanged to GetDataFromServer together with strSenderCompIDs.
    ''' </summary>
    Private strFilterFlags() As String
    ''' <summary>
    ''' Filter values by slot, as BuildFilter reads them: 0 source, 1 segment, 2 symbol or
    ''' identifier, 3 market, 4 series, 5 instrument type, 6 option type, 8, 10 buy/sell, 15 expiry,
    ''' 16 order number, 20 strike price; fewer than 21 slots makes BuildFilter throw and its catch
    ''' returns an empty result.
    ''' </summary>
    Private strSenderCompIDs() As String
    Private blnFormLoaded As Boolean
    ''' <summary>
    ''' When True, RefreshForm hands the raw reply to DisplayResult and skips the parsing, error
    ''' check and totals path.
    ''' </summary>
    Private blnDirectDisplay As Boolean
    ''' <summary>
    ''' Date prefix for the time-of-day filter; BuildFilter fills it from GetServerDate the first
    ''' time it is empty and reuses it afterwards, and it must not be Nothing because its Length is
    ''' read.
    ''' </summary>
    Private strTradeDate As String
    ''' <summary>
    ''' True only while RefreshForm parses and loads a reply inside its SyncLock.
    ''' </summary>
    Private blnIsProcessing As Boolean

    ''' <summary>
    ''' Net multiplied units (buy minus sell) from the last SetTotalBuySellQty run.
    ''' </summary>
    Private holdingPayoutRatio As Double

    ''' <summary>
    ''' Supplies the fit-column and fit-header defaults that SizeToFitAll falls back to.
    ''' </summary>
    Private m_UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

    ''' <summary>
    ''' Column positions in lstOrders, set by SetColumnIndexes after each load; SetTotalBuySellQty
    ''' skips all totals unless the buy/sell and quantity indexes are above -1, and reads no value
    ''' column when intValueCol is -1.
    ''' </summary>
    Private intExchangeCol As Short
    Private intMarketCol As Short
    Private intQtyCol As Short
    Private intValueCol As Short
    Private intBuySellCol As Short
    Private intMultiplierCol As Short
    Private intSegmentCol As Short
    Private intTradedQtyCol As Short
    ''' <summary>
    ''' Multiplied unit totals of the last SetTotalBuySellQty run, assigned only after its row loop
    ''' ends.
    ''' </summary>
    Private lngTotalBuyUnits As Long
    Private lngTotalSellUnits As Long

#End Region



    ''' <summary>
    ''' Each filled slot adds one condition, in a fixed slot order, and a separator goes in only
    ''' when the builder already has text, so the first condition never starts with one. Slots 4, 5,
    ''' 6, 8 and 20 are uppercased. Slots 15 and 16 are trimmed before both the test and the append.
    ''' The key parameters count only when pstrNumber is non-empty.
    ''' </summary>
    Private Function BuildFilter(Optional ByVal pstrNumber As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrSource As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrOrderNumber As String = "") As String
        Dim strResult As String
        Dim strFilter As New StringBuilder()
        Try
            If Not strSenderCompIDs(0) Is Nothing AndAlso strSenderCompIDs(0) <> "" AndAlso strSenderCompIDs(0) <> "" AndAlso strSenderCompIDs(0) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Source)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(0))
            End If
            If Not strSenderCompIDs(1) Is Nothing AndAlso strSenderCompIDs(1) <> "" And strSenderCompIDs(1) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Segment)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(1))
            End If
            If Not strSenderCompIDs(2) Is Nothing AndAlso strSenderCompIDs(2) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                ' One slot-2 value is written against both the symbol field and the identifier
                ' field.
                strFilter.Append("" & Constants.TradeBean.f_Symbol)
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(2))
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Identifier)
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(2))
                strFilter.Append("")
                strFilter.Append("")
            End If
            If Not strSenderCompIDs(3) Is Nothing AndAlso strSenderCompIDs(3) <> "" AndAlso strSenderCompIDs(3) <> "" AndAlso strSenderCompIDs(3) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Market)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(3))
            End If
            If Not strSenderCompIDs(4) Is Nothing AndAlso strSenderCompIDs(4) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Series)
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(4).ToUpper())
                strFilter.Append("")
            End If
            If Not strSenderCompIDs(5) Is Nothing AndAlso strSenderCompIDs(5) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_InstrumentType)
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(5).ToUpper())
                strFilter.Append("")
            End If
            If Not strSenderCompIDs(20) Is Nothing AndAlso strSenderCompIDs(20) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_StrikePrice)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(20).ToUpper())
            End If
            If Not strSenderCompIDs(6) Is Nothing AndAlso strSenderCompIDs(6) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                ' When the uppercased slot equals the fixed value tested here, a longer condition
                ' naming f_OptionType three times is written; any other value gives a single
                ' comparison.
                If strSenderCompIDs(6).ToUpper() = "" Then
                    strFilter.Append("")
                    strFilter.Append(Constants.TradeBean.f_OptionType)
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append(strSenderCompIDs(6).ToUpper())
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append(Constants.TradeBean.f_OptionType)
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append(Constants.TradeBean.f_OptionType)
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append("")
                Else
                    strFilter.Append(Constants.TradeBean.f_OptionType)
                    strFilter.Append("")
                    strFilter.Append("")
                    strFilter.Append(strSenderCompIDs(6).ToUpper())
                    strFilter.Append("")
                End If
            End If
            ' Slot 8 has no TradeBean field constant; its condition is built from fixed text plus
            ' the uppercased value.
            If Not strSenderCompIDs(8) Is Nothing AndAlso strSenderCompIDs(8) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append("")
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(8).ToUpper())
            End If
            ' Trimming before the test means a whitespace-only expiry or order number adds no
            ' condition.
            If Not strSenderCompIDs(15) Is Nothing AndAlso strSenderCompIDs(15).Trim() <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_ExpiryDate)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(15).Trim())
            End If
            If Not strSenderCompIDs(16) Is Nothing AndAlso strSenderCompIDs(16).Trim() <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_OrderNumber)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(16).Trim())
            End If
            If Not strSenderCompIDs(10) Is Nothing AndAlso strSenderCompIDs(10) <> "" And strSenderCompIDs(10) <> "" Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_BuySellindicator)
                strFilter.Append("")
                strFilter.Append(strSenderCompIDs(10))
            End If
            Dim blnTimeFilter As Boolean = True
            If blnTimeFilter Then
                ' Example: with From checked at 09:15:00, the lower bound is strTradeDate joined
                ' to the picker's time in the current culture's long time pattern; the To picker
                ' gives the upper bound the same way, and an unchecked picker adds no bound.
                If strTradeDate.Length = 0 Then strTradeDate = GetServerDate()
                If strTradeDate.Length > 0 Then
                    Dim strDateTime As String
                    If dtpFromDateTime.Checked Then
                        strDateTime = strTradeDate & "" & dtpFromDateTime.Value.ToLongTimeString()
                        If strFilter.Length > 0 Then strFilter.Append("")
                        strFilter.Append("").Append(Constants.TradeBean.f_TradeTime).Append("").Append(strDateTime).Append("")
                    End If
                    If dtpToDateTime.Checked Then
                        strDateTime = strTradeDate & "" & dtpToDateTime.Value.ToLongTimeString()
                        If strFilter.Length > 0 Then strFilter.Append("")
                        strFilter.Append("").Append(Constants.TradeBean.f_TradeTime).Append("").Append(strDateTime).Append("")
                    End If
                End If
            End If
            ' All five key fields are appended together once pstrNumber is given, even when the
            ' others are empty; the order number alone is not trimmed.
            If pstrNumber.Length > 0 Then
                If strFilter.Length > 0 Then strFilter.Append("")
                strFilter.Append(Constants.TradeBean.f_Number).Append("").Append(pstrNumber)
                strFilter.Append("" & Constants.TradeBean.f_OrderNumber).Append("").Append(pstrOrderNumber)
                strFilter.Append("" & Constants.TradeBean.f_UsId).Append("").Append(pstrUsId.Trim())
                strFilter.Append("" & Constants.TradeBean.f_Source).Append("").Append(pstrSource.Trim())
                strFilter.Append("" & Constants.TradeBean.f_Token).Append("").Append(pstrToken.Trim())
            End If
            strResult = strFilter.ToString()
        Catch ex As Exception
            ' Any failure, such as a short slot array, yields an empty filter rather than an
            ' exception.
            strResult = ""
        End Try
        Return strResult
    End Function

    ''' <summary>
    ''' Reuses the shared objTradeConnection while it is open; otherwise it drops the reference and
    ''' opens a new one through ZALRORO.Trade.OpenTable for the logged-in user. The caller receives
    ''' that same object through the ByRef argument.
    ''' </summary>
    Private Sub OpenTradeConnection(ByRef pobjConnection As SqlConnection, ByVal pintIndex As Integer)
        If objTradeConnection Is Nothing OrElse Not (objTradeConnection.State = ConnectionState.Open) Then
            If objTradeConnection IsNot Nothing Then objTradeConnection = Nothing
            ZALRORO.Trade.OpenTable(objTradeConnection, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjConnection = objTradeConnection
    End Sub

    ''' <summary>
    ''' Returns True as soon as the request is started, not when data arrives. RefreshForm is the
    ''' one that re-enables the controls disabled here.
    ''' </summary>
    Private Function RequestTrades() As Boolean
        Try
            EnableControls(False)
            Dim objResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, strFilterFlags, strSenderCompIDs, False, objResponse, False, "")
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message)
            Return False
        End Try
    End Function

    Public Sub RefreshForm(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the window's own, as under
        ' Mono a part of the list first made on another thread is never drawn and takes no key.
        If InvokeRequired Then
            ' Re-enters this method on the window's thread with the same reply, and returns at
            ' once so the request thread is not held waiting for the list to fill.
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), New Object() {pstrResult})
            Return
        End If
        ' The property is shared, so this turns off the cross-thread check for every control in
        ' the process, not only this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ' When the screen is not shown, the reply is dropped without any of the work below.
        If ScreenShown Then
            Infrastructure.Logger.WriteLog("" & DateTime.Now.ToString(""))
            If blnDirectDisplay Then
                DisplayResult(pstrResult, Nothing)
                EnableControls(True)
            Else
                ' Locks on the form, so parsing is serialised with any other code that also locks
                ' on this instance.
                SyncLock Me
                    blnIsProcessing = True
                    Dim objMessage As RecordHelper
                    Try
                        ' The reply is cut at the last occurrence of a fixed marker when that
                        ' marker is found past the first character; otherwise the whole text is
                        ' parsed.
                        If pstrResult.LastIndexOf("") > 0 Then
                            objMessage = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("")))
                        Else
                            objMessage = New RecordHelper(pstrResult)
                        End If
                        objMessage.setField(0, 4, CStr(-1))
                        SetEmptyControlText()
                        ' A positive integer in header field 0 marks a server error: header field
                        ' 1 is shown and the list is cleared. A non-numeric field 0 throws here,
                        ' is logged, and leaves the list as it was.
                        If CInt(objMessage.getField(0, 0)) > 0 Then
                            MessageBox.Show(objMessage.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            ClearRecords(objMessage)
                        Else
                            lstOrders.SetMessage(objMessage)
                            ' SetColumnIndexes must run after the new data is loaded and before
                            ' ShowTotals below, since the totals read the indexes it sets.
                            AdjustAvgPrcDecimal()
                            ApplyColumnFormats()
                            SetColumnIndexes()
                        End If
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("" & ex.Message)
                    End Try
                    Try
                        ' This block runs even after a parse failure, so the controls are always
                        ' re-enabled. ShowTotals does not read its argument, so passing Nothing
                        ' does not change the totals.
                        blnIsProcessing = False
                        objMessage = Nothing
                        EnableControls(True)
                        ShowTotals(objMessage)
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("" & ex.Message)
                    End Try
                End SyncLock
            End If
            Infrastructure.Logger.WriteLog("" & DateTime.Now.ToString(""))
        End If
    End Sub

    ''' <summary>
    ''' A set fl_SizeToFit skips adopting the global defaults for this one call and is then cleared.
    ''' Otherwise both flags are replaced by the globals when both are set, when one is set and the
    ''' global for the other is set, or when neither is set. Example: column False, header True,
    ''' global column False, global header True leaves the flags unchanged, so a header fit is done.
    ''' A column fit takes priority over a header fit, and SizeColumnHeader always runs.
    ''' </summary>
    Public Overloads Sub SizeToFitAll()
        If Not fl_SizeToFit Then
            If fitToColumn AndAlso fitToHeader Then
                fitToColumn = m_UtilityEMS.UtilityblnfitColumnAll
                fitToHeader = m_UtilityEMS.UtilityblnfitHeaderAll
            End If
            If fitToColumn AndAlso m_UtilityEMS.UtilityblnfitHeaderAll Then
                fitToColumn = m_UtilityEMS.UtilityblnfitColumnAll
                fitToHeader = m_UtilityEMS.UtilityblnfitHeaderAll
            End If

            If fitToHeader AndAlso m_UtilityEMS.UtilityblnfitColumnAll Then
                fitToColumn = m_UtilityEMS.UtilityblnfitColumnAll
                fitToHeader = m_UtilityEMS.UtilityblnfitHeaderAll
            End If

            If Not fitToColumn AndAlso Not fitToHeader Then
                fitToColumn = m_UtilityEMS.UtilityblnfitColumnAll
                fitToHeader = m_UtilityEMS.UtilityblnfitHeaderAll
            End If
        End If

        fl_SizeToFit = False
        If fitToColumn Then
            lstOrders.FitToColumnAll()
        ElseIf fitToHeader Then
            lstOrders.FitToHeaderDataAll()
        End If

        SizeColumnHeader()
    End Sub

    ''' <summary>
    ''' Only the count and the buy and sell quantity panels are cleared; the value and average price
    ''' panels keep their last text.
    ''' </summary>
    Private Sub SetEmptyControlText()
        sbarTotal.Text = ""
        sbarTotalBuy.Text = ""
        sbarTotalSell.Text = ""

    End Sub

    ''' <summary>
    ''' With rows present, the count is shown, the totals are recomputed and row 0 is selected and
    ''' scrolled into view. Selection errors are swallowed. With no rows, SetEmptyControlText also
    ''' clears sbarTotal, so the panel ends blank.
    ''' </summary>
    Private Sub ShowTotals(ByVal pobjMessage As RecordHelper)
        If lstOrders.GetItemCount() > 0 Then
            sbarTotal.Text = "" & CStr(lstOrders.GetItemCount())
            UpdateSummary()
            SetTotalBuySellQty()
            Try
                If lstOrders.Items.Count > 0 Then
                    lstOrders.Items(0).Selected = True
                    lstOrders.Items(0).EnsureVisible()
                End If
            Catch ex As Exception
            End Try
        Else
            sbarTotal.Text = "" & CStr(lstOrders.GetItemCount())
            SetEmptyControlText()
        End If
    End Sub

    Private Sub UpdateSummary()
        Try
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Off the window's thread, the method queues itself on the list and polls every 5 ms until
    ''' that call finishes, blocking the caller. EndInvoke then rethrows anything the queued call
    ''' threw. On the window's thread, each row goes to the buy or sell side by comparing its
    ''' trimmed, uppercased buy/sell cell with two fixed values, and any other text is ignored.
    ''' </summary>
    Private Sub SetTotalBuySellQty()
        Dim objResult As IAsyncResult
        Dim lngBuyQty As Long, lngBuyUnits As Long
        Dim dblBuyValue As Double
        Dim lngSellQty As Long, lngSellUnits As Long
        Dim dblSellValue As Double
        Dim strQty, strValue, strMultiplier, strSegment, strExchange, strMarket As String
        Dim dblSellTotal, dblBuyTotal As Double
        If InvokeRequired Then
            objResult = lstOrders.BeginInvoke(New del_SetTotalBuySellQty(AddressOf SetTotalBuySellQty), New Object() {})
            While Not objResult.IsCompleted
                Thread.Sleep(5)
            End While
            lstOrders.EndInvoke(objResult)
        Else
            strValue = Nothing
            strMultiplier = ""
            Try
                ' Only row 0's segment is read, and it picks the decimal places for every row's
                ' average; ShowTotals calls this only when rows exist, so row 0 is present.
                strSegment = lstOrders.GetItemAt(0, intSegmentCol)
                If intBuySellCol > -1 AndAlso intQtyCol > -1 Then
                    Dim dblTotal As Double
                    For intRow As Integer = 0 To lstOrders.GetItemCount() - 1
                        strQty = lstOrders.GetItemAt(intRow, intQtyCol)
                        strMultiplier = lstOrders.GetItemAt(intRow, intMultiplierCol)
                        If String.IsNullOrEmpty(strMultiplier) OrElse strMultiplier = "" Then strMultiplier = ""
                        lngTotalBuyUnits = 0
                        lngTotalBuyUnits = 0
                        strExchange = lstOrders.GetItemAt(intRow, intExchangeCol)
                        strMarket = lstOrders.GetItemAt(intRow, intMarketCol)
                        ' Per-row units use GetMultiplier. Example: a buy of qty 5 with multiplier
                        ' 50 adds 250 units and 5 to the buy quantity. CLng rounds the running
                        ' product to a whole number of units.
                        strMultiplier = CStr(GetMultiplier(strExchange, strMarket, strMultiplier))
                        If intValueCol > -1 Then strValue = lstOrders.GetItemAt(intRow, intValueCol)
                        If Not String.IsNullOrWhiteSpace(lstOrders.GetItemAt(intRow, intBuySellCol)) Then
                            If Not lstOrders.GetItemAt(intRow, intBuySellCol).Trim().ToUpper() Is Nothing AndAlso lstOrders.GetItemAt(intRow, intBuySellCol).Trim().ToUpper() = "" Then
                                If Not strQty Is Nothing AndAlso strQty.Trim().Length > 0 AndAlso IsNumeric(strQty) Then
                                    lngBuyQty += CLng(strQty)
                                    lngBuyUnits = CLng(lngBuyUnits + CLng(strQty) * CDbl(strMultiplier))
                                End If
                                ' Values are summed as shown in the cells, with no multiplier; a
                                ' non-numeric or empty value is skipped rather than failing the
                                ' row.
                                If Not strValue Is Nothing AndAlso strValue.Trim().Length > 0 AndAlso IsNumeric(strValue) Then dblBuyValue += CDbl(strValue)
                            ElseIf lstOrders.GetItemAt(intRow, intBuySellCol).Trim().ToUpper() = "" Then
                                If Not strQty Is Nothing AndAlso strQty.Trim().Length > 0 AndAlso IsNumeric(strQty) Then
                                    lngSellQty += CLng(strQty)
                                    lngSellUnits = CLng(lngSellUnits + CLng(strQty) * CDbl(strMultiplier))
                                End If
                                If Not strValue Is Nothing AndAlso strValue.Trim().Length > 0 AndAlso IsNumeric(strValue) Then dblSellValue += CDbl(strValue)
                            End If
                        End If
                    Next
                    sbarTotalBuy.Text = ""
                    sbarTotalSell.Text = ""
                    sbarTotalBuy.Text &= CStr(lngBuyQty)
                    sbarTotalSell.Text &= CStr(lngSellQty)
                    sbarTotalBuyValue.Text = ""
                    sbarTotalSellValue.Text = ""
                    sbarTotalBuyValue.Text &= CStr(dblBuyValue)
                    sbarTotalSellValue.Text &= CStr(dblSellValue)
                    ' Net units is buy units minus sell units, and the same number is kept in
                    ' holdingPayoutRatio.
                    sbpValue.Text = "" & CStr(lngBuyUnits - lngSellUnits)
                    holdingPayoutRatio = lngBuyUnits - lngSellUnits
                    sbpBuyAvgPrc.Text = ""
                    sbpSellAvgPrc.Text = ""
                    ' strMultiplier now holds the last row's converted multiplier. Average price
                    ' is total value divided by multiplied units. Example: value 25000 over 250
                    ' units shows 100.00. Four decimals are used when row 0's segment matches the
                    ' first test here.
                    If Not strMultiplier Is Nothing AndAlso strMultiplier.Trim().Length > 0 AndAlso Not String.IsNullOrEmpty(strSegment) Then
                        If lngBuyQty > 0 Then
                            If strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                sbpBuyAvgPrc.Text &= FormatNumber(dblBuyValue / lngBuyUnits, 4)
                            ElseIf strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                sbpBuyAvgPrc.Text &= FormatNumber(dblBuyValue / lngBuyUnits, 2)
                            Else
                                sbpBuyAvgPrc.Text &= FormatNumber(dblBuyValue / lngBuyUnits, 2)
                            End If
                        Else
                            sbpBuyAvgPrc.Text &= CStr(0)
                        End If
                        If lngSellQty > 0 Then
                            If strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                sbpSellAvgPrc.Text &= FormatNumber(dblSellValue / lngSellUnits, 4)
                            ElseIf strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                sbpSellAvgPrc.Text &= FormatNumber(dblSellValue / lngSellUnits, 2)
                            Else
                                sbpSellAvgPrc.Text &= FormatNumber(dblSellValue / lngSellUnits, 2)
                            End If
                        Else
                            sbpSellAvgPrc.Text &= CStr(0)
                        End If
                    Else
                        If lngBuyQty > 0 Then
                            If strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                ' This branch also divides by 1000. Example: 50000 over 250 units
                                ' shows 0.2000.
                                sbpBuyAvgPrc.Text &= FormatNumber(dblBuyValue / lngBuyUnits / 1000, 4)
                            Else
                                sbpBuyAvgPrc.Text &= FormatNumber(dblBuyValue / lngBuyUnits, 2)
                            End If
                        Else
                            sbpBuyAvgPrc.Text &= CStr(0)
                        End If
                        If lngSellQty > 0 Then
                            If strSegment.Trim().Length > 0 AndAlso strSegment.ToUpper().IndexOf("") > 0 Then
                                sbpSellAvgPrc.Text &= FormatNumber(dblSellValue / lngSellUnits / 1000, 4)
                            Else
                                sbpSellAvgPrc.Text &= FormatNumber(dblSellValue / lngSellUnits, 2)
                            End If
                        Else
                            sbpSellAvgPrc.Text &= CStr(0)
                        End If
                    End If
                    lngTotalBuyUnits = lngBuyUnits
                    lngTotalSellUnits = lngSellUnits
                    ' The combined figure is recomputed from the value panels' text: the part
                    ' after a fixed marker is converted with CDbl and summed. It overwrites the
                    ' buy quantity written earlier, so sbarTotalBuy ends holding the combined buy
                    ' and sell value.
                    sbarTotalBuy.Text = "" & CStr(dblSellValue + dblBuyValue)
                    If sbarTotalBuyValue.Text.Trim().Length > 0 Then dblBuyTotal = CDbl(sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("")))
                    If sbarTotalSellValue.Text.Trim().Length > 0 Then dblSellTotal = CDbl(sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("")))
                    dblTotal = dblBuyTotal + dblSellTotal
                    sbarTotalBuy.Text = "" & CStr(dblTotal)
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("" & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' CDbl converts using the current culture, so the multiplier text must follow the local number
    ''' format.
    ''' </summary>
    Private Function GetMultiplier(ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrMultiplier As String) As Double
        ' ZALVITRO and NSE derivatives and NCDEX commodities always count with multiplier 1, whatever
        ' the column holds. Any other row needs a numeric multiplier, or CDbl throws and the
        ' caller's catch leaves the totals unfinished.
        If (pstrExchange = Constants.General.EX_ZALVITRO AndAlso pstrMarket = Constants.General.MKT_DERIVATIVE) OrElse (pstrExchange = Constants.General.EX_NSE AndAlso pstrMarket = Constants.General.MKT_DERIVATIVE) OrElse (pstrExchange = Constants.General.EX_NCDEX AndAlso pstrMarket = Constants.General.MKT_COMMODITIES) Then
            Return 1
        Else
            Return CDbl(pstrMultiplier)
        End If
    End Function

    ''' <summary>
    ''' -999, not -1, is the multiplier index that disables this total, and at least two rows are
    ''' needed. The last row is never counted. Example: rows of qty 10 with multiplier 50 and qty 4
    ''' with a blank multiplier give 504. A non-numeric cell, or a row count past the Short loop
    ''' counter's range, makes the whole result 0.
    ''' </summary>
    Private Function GetTotalQuantity() As Long
        Try
            Dim objList As InheritedList.InheritedVirtualListfast = lstOrders
            Dim lngMultiplier As Long = 0
            Dim lngQty As Long = 0
            Dim dblTotal As Double = 0
            If intMultiplierCol <> -999 AndAlso objList.GetItemCount() > 1 Then
                For intRow As Short = 0 To CShort(objList.GetItemCount() - 2)
                    lngQty = CLng(objList.GetItemAt(intRow, intTradedQtyCol))
                    If objList.GetItemAt(intRow, intMultiplierCol) Is Nothing OrElse objList.GetItemAt(intRow, intMultiplierCol).Trim().Length = 0 Then
                        dblTotal += lngQty
                    Else
                        lngMultiplier = CLng(objList.GetItemAt(intRow, intMultiplierCol))
                        dblTotal += lngQty * lngMultiplier
                    End If
                Next
            End If
            Return CLng(dblTotal)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Only the list's objects are cleared; the message argument is not read.
    ''' </summary>
    Private Sub ClearRecords(ByVal p_objMessage As RecordHelper)
        lstOrders.ClearObjects()
    End Sub
End Class
