' Drives a multi-leg market watch grid: selecting a cell, acting on a clicked column, deleting
' rows and building the text messages that fill the grid from the local store.
' SelectMarketWatchCell splits the selected leg key on "^" and copies the scrip's exchange, token,
' symbol and contract details into shared global variables. ExecuteColumnAction and the order
' windows then read those globals, so a cell must be selected before its column action runs. The
' delete routines keep the local store, the grid and the helper in step. GetDataFromLocalDB and
' GenerateMarketWatch build sectioned strings in which each section starts with MSG_HEADER_INFO
' and its counts, followed by comma-separated items.
Imports ZALRORO.LocalMarketWatch
Imports System.Text
Imports Utilities
Imports Constants
Imports Constants.Collections
Imports Constants.General
Imports ZALRORO.LocalDb
Imports ZALRORO
Imports Infrastructure
Imports Constants.StockConstants
Imports GUI.Constants.FilterConstants
Imports Utilities.ScreensConstants.GeneralConstants

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Row and column of the last selected cell. The menu handlers look up row info by the stored
    ''' row id.
    ''' </summary>
    Private mintMWColumnId, mintMWROWId As Integer
    ''' <summary>
    ''' Wraps the grid control and gives the leg names, the leg count and the key of the selected
    ''' leg.
    ''' </summary>
    Private mobjMarketWatchHelper As MultiLegMW.MarketWatchHelper
    ''' <summary>
    ''' mblnFormOpen stops the quote panel from being shown, and mblnFormIsInEdit blocks every
    ''' delete with a message.
    ''' </summary>
    Private mblnFormOpen, mblnFormIsInEdit As Boolean
    ''' <summary>
    ''' Supplies the local-store market watch, its tokens per row and its screen fields for deletes
    ''' and message building.
    ''' </summary>
    Private mobjMultiLegMarketWatchController As MarketWatchController

    ''' <summary>
    ''' Stores the cell and marks this form as the active multi-leg market watch in the globals
    ''' before any scrip details are read.
    ''' </summary>
    Private Sub SelectMarketWatchCell(ByVal intRow As Integer, ByVal intCol As Integer)
        mintMWColumnId = intCol
        mintMWROWId = intRow
        gblnIsNormalMW = False
        gstrActiveMWName = BLANK_STRING
        gobjActiveMWForm = Me
        ' When the first leg has a name, the search column is set to the part of the current
        ' column name before FIX_DELIMITER with FULL_MP_VALUE appended. A name without the
        ' delimiter gives FULL_MP_VALUE alone.
        If Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim <> BLANK_STRING Then
            Dim pstrColumnName As String = mobjCurrentlySelected.CurColName
            If pstrColumnName.IndexOf(FIX_DELIMITER) >= 0 Then
                Dim pstrColumnNameStartsWith As String = pstrColumnName.Substring(0, pstrColumnName.IndexOf(FIX_DELIMITER)).Trim
                mobjCurrentlySelected.SearchColumn = pstrColumnNameStartsWith & FIX_DELIMITER & FULL_MP_VALUE
            Else
                mobjCurrentlySelected.SearchColumn = FULL_MP_VALUE
            End If
        End If


        If Not mobjMarketWatchHelper.getCurrentlySelectedLegsKey Is Nothing AndAlso mobjMarketWatchHelper.getCurrentlySelectedLegsKey <> BLANK_STRING Then

            Dim pstrKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey
            If Not pstrKey Is Nothing AndAlso pstrKey.Trim.Length > 0 Then
                ' The key parts are read by position: part 0 is the token, part 1 the exchange id
                ' and part 2 the market segment.
                Dim pstrExchangeId As String = GetExchangeIdFromSelectedLegKey(pstrKey)
                Dim pstrMarketid As String = GetMarketIdFromSelectedLegKey(pstrKey)
                Dim pstrToken As String = GetTokenFromSelectedLegKey(pstrKey)

                ' CInt needs a numeric segment part, and a blank one throws here because nothing
                ' catches it.
                gintMarketSegmentId = CInt(pstrMarketid)
                If gintMarketSegmentId = MKT_EQUITY_VALUE OrElse gintMarketSegmentId = MKT_EGR_VALUE Then

                    ' Equity and EGR keys fill the CM globals. The quote panel stays hidden on
                    ' this path.
                    gstrCurKey = ConvertKeyFormat(pstrKey)

                    glngCMToken = CLng(pstrToken)
                    gstrCMExchange = mExchangeReader.GetExchangeString(pstrExchangeId)


                    ' If no script is found for the exchange, token and segment, the symbol and
                    ' series are blanked so no values from an earlier selection remain.
                    Dim pobjScript As SecurityBase = mobjContFact.GetScript(Int32.Parse(pstrExchangeId), glngCMToken, gintMarketSegmentId)
                    If Not pobjScript Is Nothing Then
                        gstrCMSymbol = pobjScript.Symbol
                        gstrCMSeries = pobjScript.Series
                    Else
                        gstrCMSymbol = BLANK_STRING
                        gstrCMSeries = BLANK_STRING
                    End If


                    mPnlShowQuoteDetails.Visible = False
                Else
                    glngFOToken = CLng(pstrToken)
                    gstrFOExchange = mExchangeReader.GetExchangeString(pstrExchangeId)
                    Dim pobjContract As Utilities.ContractBase

                    ' The token range picks the segment used for the lookup. For example, 60000000
                    ' looks up MKT_DERIVATIVE_VALUE, 80000000 looks up MKT_STOCK_FUTURE_VALUE, and
                    ' 50000000 or less uses the key's own segment.
                    If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then

                        pobjContract = mobjContFact.GetScript(Int32.Parse(pstrExchangeId), glngFOToken, _
                                                            MKT_DERIVATIVE_VALUE)
                    ElseIf CDbl(pstrToken) > 70000000 Then
                        pobjContract = mobjContFact.GetScript(Int32.Parse(pstrExchangeId), glngFOToken, _
                                                            MKT_STOCK_FUTURE_VALUE)
                    Else
                        pobjContract = mobjContFact.GetScript(Int32.Parse(pstrExchangeId), glngFOToken, _
                         gintMarketSegmentId)
                    End If

                    If Not pobjContract Is Nothing Then

                        gstrFOInstrumentName = pobjContract.InstrumentName
                        gstrFOSymbol = pobjContract.Symbol
                        gstrFOExpiry = pobjContract.DisplayExpiryDate
                        gstrFOStrikePrice = pobjContract.StrikePrice
                        ' Stock futures have no strike or option type, so both are blanked even
                        ' when the contract carries values.
                        If gstrFOInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK Then
                            gstrFOStrikePrice = BLANK_STRING
                            gstrFOOptionType = BLANK_STRING
                        Else
                            gstrFOOptionType = pobjContract.OptionType
                        End If

                    Else
                        gstrFOInstrumentName = BLANK_STRING
                        gstrFOSymbol = BLANK_STRING
                        gstrFOExpiry = BLANK_STRING
                        gstrFOStrikePrice = BLANK_STRING

                        gstrFOStrikePrice = BLANK_STRING
                        gstrFOOptionType = BLANK_STRING

                    End If
                    If gintMarketSegmentId = MKT_EQUITY_VALUE OrElse gintMarketSegmentId = MKT_EGR_VALUE Then

                        ShowQuoteDetails(gstrCMSymbol, gstrCMExchange)
                    Else
                        ShowQuoteDetails(gstrFOSymbol, gstrFOExchange)
                    End If
                    ' The quote panel is shown only for a single-leg watch whose form flag is not
                    ' set.
                    If mobjMarketWatchHelper.NoOfLegs = 1 AndAlso Not mblnFormOpen Then
                        mPnlShowQuoteDetails.Visible = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The column's caption picks the action, and the action works on the globals that
    ''' SelectMarketWatchCell set for the selected scrip.
    ''' </summary>
    Private Sub ExecuteColumnAction(ByVal intRow As Integer, ByVal intCol As Integer)
        Dim strFbdlLimitsColName As String
        Dim pobjMultilegColumn() As MultiLegMW.MWColumn
        Dim objFrmMDI As frmMDI
        Try
            pobjMultilegColumn = mobjMarketWatchHelper.getMarketWatchControl.MW_Columns_Array()
            strFbdlLimitsColName = pobjMultilegColumn(intCol).Name.Trim.ToUpper
            ' Removes everything up to and including the first FIX_DELIMITER. With no delimiter,
            ' IndexOf gives -1, so Remove(0, 0) leaves the name unchanged.
            strFbdlLimitsColName = strFbdlLimitsColName.Remove(0, strFbdlLimitsColName.IndexOf(FIX_DELIMITER) + 1)

            ' Order windows open on the MDI parent, or on objSourceMDI when SetMultiFrmOnwer is
            ' set.
            If SetMultiFrmOnwer Is Nothing Then
                objFrmMDI = MdiParent
            Else
                objFrmMDI = objSourceMDI
            End If
        Catch ex As Exception
            ' Any failure while reading the column or the owner quietly ends the action.
            Exit Sub
        End Try
        ' InStr returns a position, and any non-zero position counts as a match. Checks run in
        ' this order and the first caption found wins, with case ignored.
        If InStr(strFbdlLimitsColName, FBDL_LIMITS_COL_CAPTION, CompareMethod.Text) Then
            If gintMarketSegmentId = MKT_EQUITY_VALUE OrElse gintMarketSegmentId = MKT_EGR_VALUE Then
                ShowSecurityDetails(gstrCMSymbol, gstrCMSeries, gstrCMExchange)

            ElseIf gintMarketSegmentId = MKT_DERIVATIVE_VALUE Then
                ShowContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)
            ElseIf gintMarketSegmentId = MKT_COMMODITIES_VALUE Then
                ' Commodity contract windows are chosen by the exchange id looked up from the
                ' stored FO exchange string. An exchange not listed does nothing.
                If mExchangeReader.GetExchangeId(gstrFOExchange) = EX_NMCE_VALUE Then

                    ShowNMCEContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)

                ElseIf mExchangeReader.GetExchangeId(gstrFOExchange) = EX_MCX_VALUE Then
                    ShowMCXContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)

                ElseIf mExchangeReader.GetExchangeId(gstrFOExchange) = EX_NCDEX_VALUE Then

                    ShowNCDEXContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)
                ElseIf mExchangeReader.GetExchangeId(gstrFOExchange) = EX_DGCX_VALUE Then
                    ShowDGCXContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)

                ElseIf mExchangeReader.GetExchangeId(gstrFOExchange) = EX_ZALVITRO_VALUE Then
                    ShowBSECOMMContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)
                End If

            ElseIf gintMarketSegmentId = MKT_CURRENCY_VALUE Then
                ' Currency windows split between EX_NSE_VALUE and the id that EX_USE maps to.
                If mExchangeReader.GetExchangeId(gstrFOExchange) = EX_NSE_VALUE Then

                    ShowNseCurrencyContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)

                ElseIf mExchangeReader.GetExchangeId(gstrFOExchange) = mExchangeReader.GetExchangeId(EX_USE) Then

                    ShowZALVITROCurrencyContracts(gstrFOSymbol, gstrFOInstrumentName, gstrFOExpiry, gstrFOOptionType, glngFOToken)
                End If


            End If
        ElseIf InStr(strFbdlLimitsColName, FULL_MP_VALUE, CompareMethod.Text) Then
            ' The Escape key argument is passed to every MDI window call in this method.
            objFrmMDI.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))
        ElseIf InStr(strFbdlLimitsColName, MARKET_MOVEMENT_VALUE_2, CompareMethod.Text) Then
            objFrmMDI.ShowMarketMovement(Nothing)
        ElseIf InStr(strFbdlLimitsColName, QUICK_ORDER_COL_CAPTION, CompareMethod.Text) OrElse InStr(strFbdlLimitsColName, QUICK_LIMIT_COL_CAPTION, CompareMethod.Text) Then

            ' Buy and sell both route on the segment from the last selection. Segments not listed
            ' open nothing.
            If gintMarketSegmentId = MKT_EQUITY_VALUE OrElse gintMarketSegmentId = MKT_EGR_VALUE Then
                objFrmMDI.CMBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_DERIVATIVE_VALUE Then
                objFrmMDI.FNOBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_COMMODITIES_VALUE Then
                objFrmMDI.CommoditiesBuyOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_CURRENCY_VALUE Then
                objFrmMDI.CurrencyBuyOrder(New KeyEventArgs(Keys.Escape))
            End If

        ElseIf InStr(strFbdlLimitsColName, SELL_QUICK_ORDER_COL_CAPTION, CompareMethod.Text) OrElse InStr(strFbdlLimitsColName, SELL_QUICK_LIMIT_COL_CAPTION, CompareMethod.Text) Then

            If gintMarketSegmentId = MKT_EQUITY_VALUE OrElse gintMarketSegmentId = MKT_EGR_VALUE Then
                objFrmMDI.CMSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_DERIVATIVE_VALUE Then
                objFrmMDI.FNOSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_COMMODITIES_VALUE Then
                objFrmMDI.CommoditiesSellOrder(New KeyEventArgs(Keys.Escape))
            ElseIf gintMarketSegmentId = MKT_CURRENCY_VALUE Then
                objFrmMDI.CurrencySellOrder(New KeyEventArgs(Keys.Escape))
            End If

        End If

    End Sub
    ''' <summary>
    ''' Reads parts 0, 1 and 2 as token, symbol and series and rebuilds them as series, token and
    ''' symbol, each preceded by CMMarketSegment. For example, "T^S^E" becomes CMMarketSegment &amp;
    ''' "E" &amp; CMMarketSegment &amp; "T" &amp; CMMarketSegment &amp; "S".
    ''' </summary>
    Public Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim pstrKeyCollection() As String
        Dim pstrSymbol, pstrSeries, pstrToken, pstrConvertedKey As String
        pstrSymbol = BLANK_STRING
        pstrSeries = BLANK_STRING
        pstrToken = BLANK_STRING
        pstrConvertedKey = BLANK_STRING
        pstrKeyCollection = pstrKey.Split("^"c)
        ' Split always returns at least one element, so this check passes for any non-null key. A
        ' key with fewer than three parts throws at the index reads below.
        If Not pstrKeyCollection Is Nothing AndAlso pstrKeyCollection.Length > 0 Then
            pstrToken = pstrKeyCollection(0)
            pstrSymbol = pstrKeyCollection(1)
            pstrSeries = pstrKeyCollection(2)
            pstrConvertedKey = CMMarketSegment & pstrSeries & CMMarketSegment & pstrToken & CMMarketSegment & pstrSymbol
        End If

        Return pstrConvertedKey
    End Function
    ''' <summary>
    ''' Returns part 1 of a "^" key. A key without that part throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim pstrArrKey As String() = pstrKey.Split("^"c)
        Dim pstrExchangeId As String = BLANK_STRING
        If pstrArrKey(1) <> BLANK_STRING Then
            pstrExchangeId = pstrArrKey(1)
        End If

        Return pstrExchangeId
    End Function
    ''' <summary>
    ''' Returns part 2 of a "^" key, which callers treat as the market segment id.
    ''' </summary>
    Public Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim pstrArrKey As String() = pstrKey.Split("^"c)
        Dim pstrMarketId As String = BLANK_STRING
        If pstrArrKey(2) <> BLANK_STRING Then
            pstrMarketId = pstrArrKey(2)
        End If
        Return pstrMarketId
    End Function

    ''' <summary>
    ''' Returns part 0 of a "^" key, which is the token.
    ''' </summary>
    Public Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim pstrArrKey As String() = pstrKey.Split("^"c)
        Dim pstrToken As String = BLANK_STRING
        If pstrArrKey(0) <> BLANK_STRING Then
            pstrToken = pstrArrKey(0)
        End If
        Return pstrToken
    End Function

    ''' <summary>
    ''' Trims each entry and keeps the first of each value in its original order, with
    ''' case-sensitive matching. For example, {" 3", "3", "5"} gives {"3", "5"}, and an empty input
    ''' gives an empty array.
    ''' </summary>
    Public Function RemoveDuplicates(ByVal items() As String) As String()
        Dim objNonDuplicateList As New ArrayList()
        Dim intIndex As Integer
        Dim arrNoDuplicates() As String
        For intIndex = 0 To items.Length - 1
            If Not objNonDuplicateList.Contains(items(intIndex).Trim) Then
                objNonDuplicateList.Add(items(intIndex).Trim)
            End If
        Next
        ' ReDim to Count - 1 sizes the array to exactly Count elements, and a Count of 0 gives an
        ' empty array.
        ReDim arrNoDuplicates(objNonDuplicateList.Count - 1)
        objNonDuplicateList.CopyTo(arrNoDuplicates)

        Return arrNoDuplicates
    End Function


    ''' <summary>
    ''' Deletes the current row, provided the row index is within the grid and the form is not in
    ''' edit mode.
    ''' </summary>
    Public Sub DeleteSingleScrip()
        Dim objMWRow As MultiLegMW.MWRow
        Dim intRow As Integer = mobjCurrentlySelected.CurRow
        If mobjCurrentlySelected.MW_Rows_Array.Length > intRow Then
            ' The row object is taken before the delete so the helper receives the row that was
            ' removed.
            objMWRow = mobjCurrentlySelected.MW_Rows_Array(intRow)
            If Not mblnFormIsInEdit Then
                ' With the local store, the stored row is removed first, then the grid row and the
                ' helper row, then the view is refreshed. No confirmation is asked on this path.
                If mblnUseLocalDB Then
                    If mobjCurrentlySelected.MW_Rows_Array.Length = 0 Then Return
                    mobjMultiLegMarketWatchController.DeleteMarketWatchRow(mobjMultiLegMarketWatchController.MarketWatch.Id, mobjCurrentlySelected.CurRow)
                    mobjCurrentlySelected.DeleteRow(mobjCurrentlySelected.CurRow)
                    mobjMarketWatchHelper.DeleteRow(mobjCurrentlySelected.CurRow, objMWRow, False)
                    Call RefreshMarketWatch(False)
                Else
                    ' Without the local store, the user must confirm first, and Yes is the default
                    ' button.
                    If MessageBox.Show(Me, MSG_DEL_ROW, SHORT_APPLICATION_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        mobjCurrentlySelected.DeleteRow(intRow)
                        mobjMarketWatchHelper.DeleteRow(intRow, objMWRow, False)

                    End If
                End If
                ' Re-selecting the current cell reloads the globals from the row that now sits at
                ' that position.
                Call SelectMarketWatchCell(mobjCurrentlySelected.CurRow, mobjCurrentlySelected.CurCol)
            Else
                MessageBox.Show(MSG_COMPLETE_ORD_RATIO, MSG_MULTI_LEG, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' mstrDeleteRows holds comma-separated row indexes. After the split, duplicates are removed
    ''' before the rows are deleted one by one.
    ''' </summary>
    Public Sub DeleteMultipleScrips()
        Dim i As Short
        Dim intRowSelected As Integer
        Dim arrDeleteRows() As String
        Dim objMultilegRow As MultiLegMW.MWRow
        arrDeleteRows = Nothing
        Try
            If mobjCurrentlySelected.mstrDeleteRows.Contains(COMMA) Then
                arrDeleteRows = mobjCurrentlySelected.mstrDeleteRows.Split(","c)
                arrDeleteRows = RemoveDuplicates(arrDeleteRows)
                ' Highest rows first, as each delete moves the rows below it up one.
                Array.Sort(arrDeleteRows, Function(a, b) Val(b).CompareTo(Val(a)))
            End If


            ' A single confirmation covers all the rows, and No is the default button. If the user
            ' declines, mstrDeleteRows is kept.
            If MessageBox.Show(Me, MSG_DEL_ROWS, SHORT_APPLICATION_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                For i = 0 To arrDeleteRows.Length - 1
                    If arrDeleteRows(i) <> BLANK_STRING Then
                        ' Convert.ToInt16 limits row indexes to 32767, and a non-numeric entry
                        ' throws. The Catch below logs the exception.
                        intRowSelected = Convert.ToInt16(arrDeleteRows(i))
                        ' Each index is checked against the current row count, because earlier
                        ' deletes in this loop shrink the grid.
                        If mobjCurrentlySelected.MW_Rows_Array.Length > intRowSelected Then
                            objMultilegRow = mobjCurrentlySelected.MW_Rows_Array(intRowSelected)
                            If Not mblnFormIsInEdit Then
                                If mblnUseLocalDB Then
                                    If mobjCurrentlySelected.MW_Rows_Array.Length = 0 Then Return
                                    mobjMultiLegMarketWatchController.DeleteMarketWatchRow(mobjMultiLegMarketWatchController.MarketWatch.Id, Convert.ToInt16(arrDeleteRows(i)))
                                    mobjCurrentlySelected.DeleteRow(Convert.ToInt16(arrDeleteRows(i)))
                                    mobjMarketWatchHelper.DeleteRow(Convert.ToInt16(arrDeleteRows(i)), objMultilegRow, False)
                                    Call RefreshMarketWatch(False)
                                Else
                                    mobjCurrentlySelected.DeleteRow(Convert.ToInt16(arrDeleteRows(i)))
                                    mobjMarketWatchHelper.DeleteRow(Convert.ToInt16(arrDeleteRows(i)), objMultilegRow, False)

                                End If
                                ' Selects the deleted row's index, which now holds the row that
                                ' moved up into its place.
                                Call SelectMarketWatchCell(Convert.ToInt16(arrDeleteRows(i)), mobjCurrentlySelected.CurCol)
                            Else
                                MessageBox.Show(MSG_COMPLETE_ORD_RATIO, MSG_MULTI_LEG, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If
                Next i
                ' The pending list is cleared only after a confirmed run, which DeleteScrip uses
                ' to tell that rows were deleted.
                mobjCurrentlySelected.mstrDeleteRows = BLANK_STRING
                arrDeleteRows = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog(MSG_ERROR_OCCRRD & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Menu delete. When rows are pending in mstrDeleteRows it deletes those, and otherwise it
    ''' deletes the current row. Afterwards it re-selects a row.
    ''' </summary>
    Public Sub DeleteScrip() Handles MarketWatchMenuDelete.Click
        Dim intCurRow As Integer
        If Not mobjCurrentlySelected.mstrDeleteRows Is Nothing AndAlso mobjCurrentlySelected.mstrDeleteRows <> BLANK_STRING Then
            DeleteMultipleScrips()
            If Not mobjCurrentlySelected.mstrDeleteRows Is Nothing Then
                ' A blank list means DeleteMultipleScrips completed its confirmed run, so the
                ' selection is restored. A declined prompt leaves the list and skips this step.
                If mobjCurrentlySelected.mstrDeleteRows.Trim = BLANK_STRING Then
                    Dim intRowIndex As Integer
                    If Not mobjCurrentlySelected.mstrDeleteRows Is Nothing Then
                        intRowIndex = mobjCurrentlySelected.CurRow
                    Else
                        intRowIndex = mobjCurrentlySelected.CurRow - 1
                    End If
                    If intRowIndex >= 0 Then
                        mobjCurrentlySelected.DeselectRow(INT_ZERO)
                        ' If the current row equals MaxRow and is not 0, the selection moves up
                        ' one. For example, with MaxRow at 5 and the current row at 5, row 4 is
                        ' selected.
                        If mobjCurrentlySelected.MaxRow = intRowIndex AndAlso intRowIndex <> 0 Then
                            intRowIndex = mobjCurrentlySelected.MaxRow - 1
                        End If
                        mobjCurrentlySelected.SelectRow(intRowIndex)
                    End If


                End If
            End If
        Else
            Call DeleteSingleScrip()
            intCurRow = mobjCurrentlySelected.CurRow

            ' After a single delete, the selection is cleared from row 0 and reset with the same
            ' MaxRow rule.
            If intCurRow >= 0 Then
                mobjCurrentlySelected.DeselectRow(INT_ZERO)
                If mobjCurrentlySelected.MaxRow = intCurRow AndAlso intCurRow <> 0 Then
                    intCurRow = mobjCurrentlySelected.MaxRow - 1
                End If
                mobjCurrentlySelected.SelectRow(intCurRow)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows scrip details for the selected leg key, provided the stored row id still has row info.
    ''' </summary>
    Private Sub mPnlShowQuote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarketWatchMenuMarketInfo.Click
        If (mobjCurrentlySelected.GetRowInfo(mintMWROWId) Is Nothing) = False Then

            Dim stKey As String

            stKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
            If stKey IsNot Nothing Then
                Dim arr As String()

                arr = stKey.Split("^"c)
                Call ShowScripDetails(stKey)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a chart or scrip details for the selected leg, provided the stored row id still has
    ''' row info.
    ''' </summary>
    Private Sub mPnlShowGraphs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarketWatchMenuPrice.Click
        Dim pobjScript As Utilities.SecurityBase
        If (mobjCurrentlySelected.GetRowInfo(mintMWROWId) Is Nothing) = False Then

            Dim stKey As String

            stKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
            If stKey IsNot Nothing Then
                Dim arr As String()

                arr = stKey.Split("^"c)
                ' Only ZALVITRO equity keys open the ZALVITRO chart window, and its symbol and code come
                ' from the looked-up script. Every other key falls back to scrip details.
                If arr(1) = EX_ZALVITRO_VALUE AndAlso arr(2) = MKT_EQUITY_VALUE Then
                    ' The script is looked up from the key parts in the order exchange id, token
                    ' and segment.
                    pobjScript = mobjContFact.GetScript(CInt(arr(1)), CLng(arr(0)), CInt(arr(2)))
                    If Not pobjScript Is Nothing Then
                        Dim pobjZALVITROCharts As New frmZALVITROCharts
                        ' The chart window is shown before OpenReport, with its parent set to
                        ' objSourceMDI.
                        pobjZALVITROCharts.MdiParent = objSourceMDI
                        pobjZALVITROCharts.Symbol = pobjScript.Symbol
                        pobjZALVITROCharts.ScripCode = pobjScript.Token
                        pobjZALVITROCharts.Show()
                        pobjZALVITROCharts.OpenReport()
                    End If

                Else
                    ' Non-chart keys go to the same scrip details window as the market info menu.
                    Call ShowScripDetails(stKey)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the full grid message in four sections: market watch info, column definitions,
    ''' per-token data and token info. When a row-wise token array is passed, its length is the row
    ''' count instead of the count worked out from the controller.
    ''' </summary>
    Public Shared Function GetDataFromLocalDB(ByRef pobjMarketWatchController As MarketWatchController, Optional ByVal pobjMWTokensRowWise()() As MarketWatchToken = Nothing) As String
        Dim intNoOfMWTokens, intNoOfRows As Integer
        Dim pstrQuery As New StringBuilder

        Dim objMWTokensRowWise()() As MarketWatchToken = Nothing


        Dim intCurColPos As Integer
        Try
            If pobjMWTokensRowWise Is Nothing Then
                objMWTokensRowWise = pobjMarketWatchController.MWTokensRowWise
                ' The row count is the total number of tokens divided by the number of legs, for
                ' example 10 tokens over 2 legs gives 5 rows. A fractional result is rounded up so
                ' a partial row is kept.
                intNoOfMWTokens = CInt(Math.Ceiling(pobjMarketWatchController.MarketWatchTokens.Count / pobjMarketWatchController.MarketWatch.NoOfLegs))
            Else
                objMWTokensRowWise = pobjMWTokensRowWise
                intNoOfMWTokens = pobjMWTokensRowWise.Length
            End If

            ' Despite its name, intNoOfRows holds the leg count, so each outer loop below walks
            ' grid rows and each inner loop walks legs.
            intNoOfRows = pobjMarketWatchController.MarketWatch.NoOfLegs

            pstrQuery.Append(MSG_HEADER_INFO)
            ' The first section has a fixed item count and one market watch info item.
            pstrQuery.Append(19)
            pstrQuery.Append(COMMA)
            pstrQuery.Append(GetMarketWatchInfo(pobjMarketWatchController.MarketWatch))
            pstrQuery.Append(COMMA)
            pstrQuery.Append(MSG_HEADER_INFO)
            ' The column section header gives the number of selected fields and a fixed value,
            ' followed by one column entry per field.
            pstrQuery.Append(pobjMarketWatchController.MarketWatchSelectedFields.Count)
            pstrQuery.Append(SEMI_COLON)
            pstrQuery.Append(14)
            pstrQuery.Append(COMMA)

            intCurColPos = 0


            For Each objMarketWatchField As MarketWatchField In pobjMarketWatchController.MarketWatchSelectedFields

                If Not objMarketWatchField Is Nothing Then
                    ' Formula fields take their screen field from the formula hash entry keyed by
                    ' MKT_STOCK_FUTURE_VALUE. Other fields are keyed by their own FieldId.
                    If objMarketWatchField.FormulaID Then
                        pstrQuery.Append(GetColumnInfo(pobjMarketWatchController, objMarketWatchField, pobjMarketWatchController.FormulaScreenFieldsHash(CLng(MKT_STOCK_FUTURE_VALUE)) _
                                                       , intCurColPos))

                    Else
                        pstrQuery.Append(GetColumnInfo(pobjMarketWatchController, objMarketWatchField, pobjMarketWatchController.ScreenFieldsHash(CLng(objMarketWatchField.FieldId)), intCurColPos))

                    End If

                    pstrQuery.Append(COMMA)
                    ' Null fields are skipped without taking a position, so column positions stay
                    ' contiguous.
                    intCurColPos = intCurColPos + 1
                End If

            Next


            pstrQuery.Append(MSG_HEADER_INFO)
            ' The data section count is rows times legs. For example, 5 rows of 2 legs gives 10.
            pstrQuery.Append(intNoOfMWTokens * (intNoOfRows))
            pstrQuery.Append(SEMI_COLON)

            Dim intfieldIndex As Integer
            Dim intPosition As Integer
            ' The array is sized by the hash count but filled from the screen field array, so the
            ' array must not hold more entries than the hash. Any unfilled slots stay 0 and sort
            ' first.
            Dim intPositionsArr(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For intfieldIndex = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                intPositionsArr(intfieldIndex) = CType(pobjMarketWatchController.ScreenFieldsArray(intfieldIndex), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next

            ' The sort puts the largest screen field position last, so positions {3, 7, 5} send 7.
            ' With no screen fields the index becomes -1 and throws, which the Catch below
            ' logs.
            Array.Sort(intPositionsArr)
            intPosition = intPositionsArr(intPositionsArr.Length - 1)

            pstrQuery.Append(intPosition)
            pstrQuery.Append(COMMA)
            Dim intLegIndex, intRowIndex As Integer
            For intLegIndex = 0 To intNoOfMWTokens - 1

                For intRowIndex = 0 To intNoOfRows - 1
                    ' Missing legs are skipped, so fewer entries than the header count can follow.
                    If Not objMWTokensRowWise(intLegIndex)(intRowIndex) Is Nothing Then
                        pstrQuery.Append(Get61MessageFromLocal(pobjMarketWatchController, objMWTokensRowWise(intLegIndex)(intRowIndex), False))
                        pstrQuery.Append(COMMA)
                    End If

                Next
            Next


            pstrQuery.Append(MSG_HEADER_INFO)
            pstrQuery.Append(intNoOfMWTokens)
            pstrQuery.Append(SEMI_COLON)

            ' The token info section gives the row count and six items per leg.
            pstrQuery.Append(6 * intNoOfRows)
            pstrQuery.Append(COMMA)


            For intTokenIndex As Integer = 0 To intNoOfMWTokens - 1

                For intLegRowIndex As Integer = 0 To intNoOfRows - 1
                    If Not objMWTokensRowWise(intTokenIndex)(intLegRowIndex) Is Nothing Then
                        pstrQuery.Append(GetMarketWatchTokenInfo(objMWTokensRowWise(intTokenIndex)(intLegRowIndex)))
                        ' Each present token is followed by a semicolon, and each row closes with
                        ' a comma.
                        If intLegRowIndex <> intNoOfRows Then
                            pstrQuery.Append(SEMI_COLON)
                        End If
                    End If
                Next
                pstrQuery.Append(COMMA)
            Next

        Catch ex As Exception
            Logger.WriteLog("GetDataFromLocalDB() " & ex.StackTrace & ex.Message)
            pstrQuery.Length = 0
        End Try
        ' After an exception, an empty string is returned instead of a partial message.
        Return pstrQuery.ToString()
    End Function
    ''' <summary>
    ''' Builds the data and token info sections for the single grid row at index intNoOfMWTokens,
    ''' one entry per leg. isUpdatedScrip is passed through to Get61MessageFromLocal.
    ''' </summary>
    Private Function GenerateMarketWatch(ByVal intNoOfMWTokens As Integer, Optional ByVal isUpdatedScrip As Boolean = False) As String
        Dim intNoOfRows As Integer
        Dim pstrQuery As New StringBuilder
        Try
            ' As in GetDataFromLocalDB, this value is the leg count.
            intNoOfRows = mobjMultiLegMarketWatchController.MarketWatch.NoOfLegs
            pstrQuery.Append(MSG_HEADER_INFO)
            pstrQuery.Append(intNoOfRows)
            pstrQuery.Append(SEMI_COLON)

            ' The data header gives the leg count and the number of screen fields.
            pstrQuery.Append(mobjMultiLegMarketWatchController.ScreenFieldsHash.Count)
            pstrQuery.Append(COMMA)

            Dim intRowIndex As Integer
            For intRowIndex = 0 To intNoOfRows - 1
                If Not mobjMultiLegMarketWatchController.MWTokensRowWise(intNoOfMWTokens)(intRowIndex) Is Nothing Then
                    pstrQuery.Append(Get61MessageFromLocal(mobjMultiLegMarketWatchController, mobjMultiLegMarketWatchController.MWTokensRowWise(intNoOfMWTokens)(intRowIndex), isUpdatedScrip))
                    pstrQuery.Append(COMMA)
                End If

            Next intRowIndex


            pstrQuery.Append(MSG_HEADER_INFO)
            ' The token info section always describes one row, with INT_FIVE items per leg.
            pstrQuery.Append(INT_ONE)
            pstrQuery.Append(SEMI_COLON)
            pstrQuery.Append(INT_FIVE * intNoOfRows)
            pstrQuery.Append(COMMA)

            For intTokenRowIndex As Integer = 0 To intNoOfRows - 1
                If Not mobjMultiLegMarketWatchController.MWTokensRowWise(intNoOfMWTokens)(intTokenRowIndex) Is Nothing Then
                    pstrQuery.Append(GetMarketWatchTokenInfo(mobjMultiLegMarketWatchController.MWTokensRowWise(intNoOfMWTokens)(intTokenRowIndex)))
                    pstrQuery.Append(SEMI_COLON)
                End If

            Next intTokenRowIndex


        Catch
            ' Only a fixed message is logged, and the text built before the failure is still
            ' returned.
            Logger.WriteLog(MSG_ERROR_OCCRRD1)
        End Try
        Return pstrQuery.ToString()
    End Function
End Class
