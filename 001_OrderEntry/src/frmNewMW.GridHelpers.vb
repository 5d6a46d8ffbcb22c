' Manages the market watch window's contract detail popups, its grid columns and its scrip
' records, and routes keys typed in the grid. The three Show…Contracts methods share the global
' gfrmDetailsSecurityContract, so only one detail window exists at a time. Column and scrip work
' reads mobjRecordHelper, whose record 2 field 2 gives the column-row count N. Rows 3..N+2
' describe columns, and row N+3 field 2 gives a scrip count M. Rows N+4..N+M+3 hold the scrip
' rows, one more record follows, and the remaining records hold a second list of scrips. Blank
' rows carry negative tokens taken from mlngBlankRowImageIndex, which SetMaxBlankRowImageIndex
' keeps below every saved one.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Windows.Input
Imports System.Windows
Imports CommonFrontEnd.View.Touchline
Imports Constants
Imports GUI
Imports ContractSelector
Imports Utilities
Imports MultiLegMW
Imports Search
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmNewMW
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Scrip last chosen in security search. GetValueArray reads it for every non-blank row, so it
    ''' must be set before a real row is added.
    ''' </summary>
    Public mobjSearchedScript As IScript

    ''' <summary>
    ''' Reuses the shared detail window only when it is still alive and its Name is
    ''' "frmContractZALVITRORepo". Otherwise any other open detail window is closed and a new repo
    ''' window replaces it.
    ''' </summary>
    Public Sub ShowBSEREPOContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITRORepo" Then
                CType(gfrmDetailsSecurityContract, frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmContractZALVITRORepo
        ' The window is parented to this form's MDI parent only when forms are MDI children and no
        ' multi-form owner is set; otherwise it goes under the main MDI window.
        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        ' Any error from Show is swallowed. The contracts are loaded only after the window is
        ' shown.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch e As Exception

        End Try
        CType(gfrmDetailsSecurityContract, frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)


    End Sub
    ''' <summary>
    ''' Same reuse-or-replace flow as ShowBSEREPOContracts, keyed on the Name
    ''' "frmContractNseCurrency".
    ''' </summary>
    Public Sub ShowNseCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractNseCurrency" Then
                CType(gfrmDetailsSecurityContract, frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmContractNseCurrency
        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent

        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch e As Exception

        End Try
        CType(gfrmDetailsSecurityContract, frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub
    ''' <summary>
    ''' Same reuse-or-replace flow, keyed on the Name "frmContractZALVITROCurrency". The extra
    ''' trailing 0 is passed to ShowContracts on both paths.
    ''' </summary>
    Public Sub ShowZALVITROCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROCurrency" Then
                CType(gfrmDetailsSecurityContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)
                CType(gfrmDetailsSecurityContract, frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmContractZALVITROCurrency

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            ' Exchange is assigned before the first Show, and again on reuse, so the window always
            ' has an exchange before contracts load.
            CType(gfrmDetailsSecurityContract, frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
            gfrmDetailsSecurityContract.Show()
        Catch e As Exception

        End Try
        CType(gfrmDetailsSecurityContract, frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)

    End Sub

    ''' <summary>
    ''' Width changes and column reorders raise the same flag, so either one marks the layout as
    ''' changed.
    ''' </summary>
    Private Sub ColumnWidthPropertyChanged(ByVal sender As Object, ByVal e As EventArgs)
        mblnHasColumnReOrdered = True
    End Sub
    ''' <summary>
    ''' Builds one MWColumn from each column-definition row 3..N+2. A column is added to the list
    ''' only if Contains does not already find it, and to the hash only if its name is new, so
    ''' repeated calls add no duplicates.
    ''' </summary>
    Private Sub FillColumnCollection()
        Dim lintCounter As Integer
        Dim lintLastIndex As Integer
        Dim lobjMWUdfCol As MultiLegMW.MWColumn
        lintLastIndex = Convert.ToInt32(mobjRecordHelper.records(2)(2)) + 2 'We added 2 to skip MWTPriceRounding and HasSecurityAlert
        For lintCounter = 3 To lintLastIndex ' 2 entries are always filled which are marketid and rounding
            lobjMWUdfCol = New MWColumn(mobjRecordHelper.records(lintCounter), mNameList)
            If Not mobjMWCols.Contains(lobjMWUdfCol) Then
                mobjMWCols.Add(lobjMWUdfCol)
            End If
            If Not mHashMWCols.ContainsKey(lobjMWUdfCol.Name) Then
                mHashMWCols.Add(lobjMWUdfCol.Name, lobjMWUdfCol)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Searches only the first scrip section, rows N+4..N+M+3. A row matches when field 4 equals
    ''' the code, or field 6 equals it and the code is not "-1". For example, with N=5 and M=3 it
    ''' scans rows 9..11. When nothing matches it returns 0, so callers receive the first record.
    ''' </summary>
    Private Function GetIndexRecordHelper(ByVal lobjRec As RecordSplitter.RecordHelper, ByVal ScripCode As String) As Integer
        Dim lintMWIdx, lintAddMWIdx As Integer
        lintMWIdx = Convert.ToInt32(lobjRec.getField(2, 2)) + 4
        lintAddMWIdx = Convert.ToInt32(lobjRec.getField(2, 2)) + 3 + Convert.ToInt32(lobjRec.getField(Convert.ToInt32(lobjRec.getField(2, 2)) + 3, 2))
        For i As Integer = lintMWIdx To lintAddMWIdx
            If lobjRec.records(i)(4) = ScripCode Or (lobjRec.records(i)(6) = ScripCode AndAlso ScripCode <> "-1") Then
                Return i
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Rebuilds the record string so the first scrip section follows the order of the second
    ''' section. For each second-section row, the first-section row found by its field 3 is copied
    ''' in. With N=5 and M=3, rows 0..8 are kept, then one copied row per record from 13 on, then
    ''' record 12, then records 13 onward unchanged. Records are joined with "~". Any error is
    ''' logged and "" is returned.
    ''' </summary>
    Private Function ModifyRecordHelper(ByVal lobjRecordHelper As RecordSplitter.RecordHelper) As String
        Try
            Dim lintMWIdx As Integer = Convert.ToInt32(lobjRecordHelper.getField(2, 2)) + 4
            Dim lintAddedMWIdx As Integer = Convert.ToInt32(lobjRecordHelper.getField(Convert.ToInt32(lobjRecordHelper.getField(2, 2)) + 3, 2)) + lintMWIdx + 1
            ' The array holds exactly one slot per record from lintAddedMWIdx to the end. When
            ' there are no such records, it is empty.
            Dim lstrValidRecords(lobjRecordHelper.records.Length - lintAddedMWIdx - 1) As String
            Dim lintCounter As Integer = 0
            For i As Integer = lintAddedMWIdx To lobjRecordHelper.records.Length - 1
                Dim tempStr As String = lobjRecordHelper.records(i)(3)
                Dim lintSwapIndex As Integer = GetIndexRecordHelper(lobjRecordHelper, lobjRecordHelper.records(i)(3))
                lstrValidRecords(lintCounter) = CType(lobjRecordHelper.lRecords(lintSwapIndex), String)
                lintCounter += 1
            Next
            Dim lstrNew As New System.Text.StringBuilder
            For i As Integer = 0 To lintMWIdx - 1
                lstrNew.Append(lobjRecordHelper.lRecords(i))
                lstrNew.Append("~")
            Next

            For Each lstrScrip As String In lstrValidRecords
                lstrNew.Append(lstrScrip)
                lstrNew.Append("~")
            Next
            lstrNew.Append(lobjRecordHelper.lRecords(lintAddedMWIdx - 1))
            lstrNew.Append("~")
            For i As Integer = lintAddedMWIdx To lobjRecordHelper.records.Length - 1
                lstrNew.Append(lobjRecordHelper.lRecords(i))
                lstrNew.Append("~")
            Next
            'Last recordseparator needs to be removed.
            lstrNew.Remove(lstrNew.Length - 1, 1)
            Return lstrNew.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in ModifyRecordHelper." + ex.Message)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Sends one leg (leg 0) with "rowcount" = 1 to the add-tokens service. The name list and value
    ''' list must line up position by position. On a success flag, ObjectIniaitlized runs on the WPF
    ''' dispatcher; any failure is rethrown wrapped.
    ''' </summary>
    Private Function AddBlankRow(Optional ByVal pblnAddBlankRow As Boolean = False) As Boolean
        Try
            Dim lblnRet As Boolean = False
            Dim lintCntr As Integer = 0
            Dim lobjNames As New ArrayList
            Dim lobjValue As New ArrayList
            Dim responseData As String = ""
            lobjNames.Add("rowcount")
            lobjValue.Add("1")
            ' CType(1, Short) - 1 is 0, so the loop adds exactly one set of leg-0 names and
            ' values.
            For lintCntr = 0 To CType(1, Short) - 1
                lobjNames.AddRange(GetNamesArray(lintCntr))
                lobjValue.AddRange(GetValueArray(lintCntr, pblnAddBlankRow))
            Next
            ' Two empty name/value pairs are sent after the leg fields.
            lobjNames.Add("")
            lobjValue.Add("")
            lobjNames.Add("")
            lobjValue.Add("")

            responseData = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjNames.ToArray(GetType(String)), lobjValue.ToArray(GetType(String)), False, Nothing, False, "")
            Dim objFlagRec As New RecordSplitter.RecordHelper(responseData)
            If responseData IsNot Nothing Then
                If objFlagRec.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' Without a WPF Application object, the market watch's own mainApplication
                    ' dispatcher is used, so the callback still runs on the UI thread.
                    If System.Windows.Application.Current Is Nothing Then
                        CommonFrontEnd.View.Touchline.MarketWatch.mainApplication.Dispatcher.Invoke(New System.Action(AddressOf ObjectIniaitlized))
                    Else
                        System.Windows.Application.Current.Dispatcher.Invoke(New System.Action(AddressOf ObjectIniaitlized))
                    End If
                End If
            Else
                Return False
            End If
            lobjNames = Nothing
            lobjValue = Nothing
            objFlagRec = Nothing
            Return lblnRet
        Catch ex As Exception
            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        End Try
    End Function
    ''' <summary>
    ''' Blocks search for temporary market watches, and when the grid already holds the maximum
    ''' number of scrips. A maximum of 0 means no limit. Otherwise it opens search on the default
    ''' exchange with the equity market.
    ''' </summary>
    Public Sub OpenSecuritySearch()
        If mblnIsTemporaryMarketWatch = True Then
            ' Searching is His Role, Servers Job to prevent us
            CommonDialog.MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            Exit Sub
        End If
        If Not (MAX_MARKET_WATCH_TOKENS_PER_MW = 0) Then
            If mainWindow.objMKtWatchVM.dataGrid.Items.Count >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                CommonDialog.MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
        ScriptSearch(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), Constants.General.MKT_EQUITY_VALUE)
    End Sub

    ''' <summary>
    ''' Field names for one leg, each suffixed with the leg id, e.g. "MWTToken0". Their positions
    ''' 0..11 must match the value positions built by GetValueArray.
    ''' </summary>
    Private Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lobjNames As New ArrayList
        lobjNames.Insert(0, "MWTMWID" & CType(pintLegId, String))
        lobjNames.Insert(1, "MWTSegmentId" & CType(pintLegId, String))
        lobjNames.Insert(2, "MWTEXID" & CType(pintLegId, String))
        lobjNames.Insert(3, "MWTToken" & CType(pintLegId, String))
        lobjNames.Insert(4, "SCSymbol" & CType(pintLegId, String))
        lobjNames.Insert(5, "SCSeries" & CType(pintLegId, String))
        lobjNames.Insert(6, "NCNInstrumentName" & CType(pintLegId, String))
        lobjNames.Insert(7, "NCNExpiryDate" & CType(pintLegId, String))
        lobjNames.Insert(8, "NCNStrikePrice" & CType(pintLegId, String))
        lobjNames.Insert(9, "NCNOptionType" & CType(pintLegId, String))
        lobjNames.Insert(10, "MWTRowNo" & CType(pintLegId, String))
        lobjNames.Insert(11, "MWTLegId" & CType(pintLegId, String))
        Return lobjNames
    End Function
    ''' <summary>
    ''' Builds the 12 values in the same order as GetNamesArray. A blank row sends the market watch
    ''' id, "-1" for segment and exchange, the leg id, and a fresh negative token.
    ''' </summary>
    Private Function GetValueArray(ByVal pintLegId As Integer, Optional ByVal pblnAddBlankRow As Boolean = False, Optional ByVal pstrRowNo As String = Nothing) As ArrayList
        Dim lobjNames As New ArrayList

        If pblnAddBlankRow = True Then
            For lintCntr As Integer = 0 To 11
                lobjNames.Insert(lintCntr, "")
            Next
            lobjNames(0) = mlngMarketWatchId.ToString
            lobjNames(1) = "-1".ToString
            lobjNames(2) = "-1".ToString
            lobjNames(11) = pintLegId.ToString
            ' Decrementing before use gives each blank row a token one lower than the last. For
            ' example, -3 becomes -4, so blank rows never share a token.
            mlngBlankRowImageIndex -= 1
            lobjNames(3) = mlngBlankRowImageIndex.ToString
        Else
            lobjNames.Insert(0, mlngMarketWatchId.ToString)
            lobjNames.Insert(1, mobjSearchedScript.MarketId.ToString)
            lobjNames.Insert(2, mobjSearchedScript.ExchangeId.ToString)
            lobjNames.Insert(3, mobjSearchedScript.Id.ToString)
            lobjNames.Insert(4, mobjSearchedScript.Symbol.ToString)
            ' Equity and EGR scrips fill only series. Other markets fill instrument, expiry,
            ' strike and option type. With Option Strict Off, the assignments below cast at run
            ' time.
            If mobjSearchedScript.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse mobjSearchedScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                Dim lobjSecurity As SecurityBase = mobjSearchedScript
                If Not lobjSecurity.Series Is Nothing Then
                    lobjNames.Insert(5, lobjSecurity.Series.ToString)
                Else
                    lobjNames.Insert(5, "")
                End If
                lobjNames.Insert(6, "")
                lobjNames.Insert(7, "")
                lobjNames.Insert(8, "")
                lobjNames.Insert(9, "")
            Else
                Dim lobjContract As ContractBase = mobjSearchedScript
                lobjNames.Insert(5, "")
                lobjNames.Insert(6, lobjContract.InstrumentName.ToString)
                lobjNames.Insert(7, lobjContract.ExpiryDate.ToString)
                lobjNames.Insert(8, UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjContract.StrikePrice.ToString, lobjContract.MarketId))
                lobjNames.Insert(9, lobjContract.OptionType.ToString)
            End If
            ' Without an explicit row number, the current grid item count is used, which places
            ' the new row after the existing rows as a 0-based index.
            If pstrRowNo Is Nothing Then
                lobjNames.Insert(10, mainWindow.objMKtWatchVM.dataGrid.Items.Count.ToString)
            Else
                lobjNames.Insert(10, pstrRowNo)
            End If
            lobjNames.Insert(11, pintLegId.ToString)
        End If
        Return lobjNames
    End Function

    ''' <summary>
    ''' Leg keys have the form token^exchange^market; for "1234^1^2" this returns "1". A key with
    ''' fewer than two "^" separators makes the index throw.
    ''' </summary>
    Public Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim arrstr() As String = pstrKey.Split("^"c)
        Dim lstrExchangeId As String = ""
        If arrstr(1) <> "" Then
            lstrExchangeId = arrstr(1)
        End If
        Return lstrExchangeId
    End Function
    ''' <summary>
    ''' Returns the third "^" field, the market id; it needs at least two separators.
    ''' </summary>
    Public Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim arrstr() As String = pstrKey.Split("^"c)
        Dim lstrMarketId As String = ""
        If arrstr(2) <> "" Then
            lstrMarketId = arrstr(2)
        End If
        Return lstrMarketId
    End Function
    ''' <summary>
    ''' Returns the first "^" field, the token.
    ''' </summary>
    Public Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim arrstr() As String = pstrKey.Split("^"c)
        Dim lstrToken As String = ""
        If arrstr(0) <> "" Then
            lstrToken = arrstr(0)
        End If
        Return lstrToken
    End Function
    ''' <summary>
    ''' Lowers mlngBlankRowImageIndex to the smallest negative token saved in the second scrip
    ''' section, so GetValueArray's next blank row goes below it. For example, saved tokens -1 and
    ''' -3 with a current index of 0 leave it at -3, and the next blank row gets -4. Positive tokens
    ''' are skipped. A non-numeric token throws, which is logged and ends the scan.
    ''' </summary>
    Private Sub SetMaxBlankRowImageIndex()
        Try
            Dim llngTemp As Long
            Dim lintMWIdx As Integer = Convert.ToInt32(mobjRecordHelper.getField(2, 2)) + 4
            Dim lintAddedMWIdx As Integer = Convert.ToInt32(mobjRecordHelper.getField(Convert.ToInt32(mobjRecordHelper.getField(2, 2)) + 3, 2)) + lintMWIdx + 1

            For i As Integer = lintAddedMWIdx To mobjRecordHelper.records.Length - 1
                llngTemp = CLng(mobjRecordHelper.records(i)(3))
                If llngTemp > 0 Then Continue For
                If llngTemp < 0 Then
                    If llngTemp < mlngBlankRowImageIndex Then
                        mlngBlankRowImageIndex = llngTemp
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in SetMaxBlackRowImageIndex : " & ex.Message)
        End Try
    End Sub
    Private Sub DataGrid_ColumnReordered(sender As Object, e As System.Windows.Controls.DataGridColumnEventArgs)
        mblnHasColumnReOrdered = True
    End Sub
    ''' <summary>
    ''' WM_KEYDOWN messages go only to the global key mapping and are not passed to the base form.
    ''' Every other message is handled by the base form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim Result As Integer
        Result = m.Msg
        Select Case Result

            Case &H100 'WM_KEYDOWN

                frmMDI.CallKeyMappedFunction(Nothing)

            Case Else

                MyBase.WndProc(m)
        End Select
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Chr of key code 38, which is Keys.Up, is "&amp;", so that code is rejected first. Otherwise
    ''' only A–Z and the digit keys whose character is numeric count.
    ''' </summary>
    Private Shared Function IsAlphNumeric(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If Chr(e.KeyCode) = "&" Then Return False
        If e.KeyCode >= CInt(Keys.A) And e.KeyCode <= CInt(Keys.Z) OrElse IsNumeric(Chr(e.KeyCode)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the key in the search column starting from the active market watch's selection,
    ''' then selects and scrolls to the match there. It returns True even when nothing is found, so
    ''' every plain letter or digit is marked handled.
    ''' </summary>
    Private Function Locatekeyword(ByVal pstrKey As String) As Boolean
        Dim lIndexSelected As Integer
        Dim lIndexFound As Integer
        lIndexSelected = gfrmActiveMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex
        lIndexFound = mainWindow.objMKtWatchVM.GetIndexForColumn(CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SearchColumn, pstrKey, lIndexSelected)
        If lIndexFound >= 0 Then
            gfrmActiveMW.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex = lIndexFound
            gfrmActiveMW.mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(gfrmActiveMW.mainWindow.objMKtWatchVM.dataGrid.SelectedItem)
        End If
        Return True
    End Function

#End Region

#Region "InselectedChange"
    ''' <summary>
    ''' Converts the WPF key event to a WinForms one and passes it to the global key mapping first.
    ''' F10 arrives as a system key, so it is rebuilt explicitly.
    ''' </summary>
    Private Sub DataGrid_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Dim lKeyEventArgs As System.Windows.Forms.KeyEventArgs = ConvertKeyEventArgs(e)
        If e.SystemKey = Key.F10 Then
            lKeyEventArgs = New System.Windows.Forms.KeyEventArgs(Keys.F10)
        End If
        frmMDI.CallKeyMappedFunction(lKeyEventArgs)
        ' Ctrl combinations other than cut, copy and paste switch windows, and no other key
        ' handling runs for them.
        If lKeyEventArgs.Control = True And Not (lKeyEventArgs.KeyCode = Keys.X Or lKeyEventArgs.KeyCode = Keys.V Or lKeyEventArgs.KeyCode = Keys.C) Then
            Shiftwindows(lKeyEventArgs)
        Else
            If IsAlphNumeric(lKeyEventArgs) Then
                ' Only unmodified letters and digits trigger the jump-to-row search.
                If lKeyEventArgs.Shift = False AndAlso lKeyEventArgs.Alt = False AndAlso lKeyEventArgs.Control = False Then
                    Dim lstr As String = Chr(lKeyEventArgs.KeyValue)
                    Dim blnfound As Boolean
                    blnfound = Locatekeyword(lstr)
                    If blnfound Then
                        e.Handled = True
                    End If
                End If
            End If
            If lKeyEventArgs.KeyCode = Keys.Escape Then ShiftBetweenPopupWindows(False)
            ' Tab moves focus to the next control and is left unhandled so it can propagate.
            If lKeyEventArgs.KeyCode = Keys.Tab Then
                Me.ProcessTabKey(True)
                e.Handled = False
            ElseIf lKeyEventArgs.KeyCode = Keys.F4 And Not lKeyEventArgs.Alt = True And Not lKeyEventArgs.Shift = True Then
                If Not checkForMaxScrips() Then
                    ShowScripAddControl(1, Nothing, Nothing, Nothing, mlngMarketWatchId, Me, Constants.General.MKT_EQUITY)
                End If
                e.Handled = True
            ElseIf lKeyEventArgs.KeyCode = Keys.Delete Then
                DeleteScrip()
            End If
            ' Insert asks the server to add a blank row; see AddBlankRow.
            If lKeyEventArgs.KeyCode = Keys.Insert Then
                AddBlankRow(True)
            End If
            ' Arrow keys move the selection manually and stop at the first and last rows. They are
            ' always marked handled so the grid does not move the selection a second time.
            If e.Key = Key.Down Then
                If (mainWindow.objMKtWatchVM.dataGrid.Items.Count - 1) > mainWindow.objMKtWatchVM.dataGrid.SelectedIndex Then
                    mainWindow.objMKtWatchVM.dataGrid.SelectedIndex += 1
                    mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(mainWindow.objMKtWatchVM.dataGrid.SelectedItem)
                    e.Handled = True
                Else
                    e.Handled = True
                End If
            ElseIf e.Key = Key.Up Then
                If mainWindow.objMKtWatchVM.dataGrid.SelectedIndex = 0 Then
                    e.Handled = True
                Else
                    If mainWindow.objMKtWatchVM.dataGrid.SelectedIndex > 0 Then
                        mainWindow.objMKtWatchVM.dataGrid.SelectedIndex -= 1
                        mainWindow.objMKtWatchVM.dataGrid.ScrollIntoView(mainWindow.objMKtWatchVM.dataGrid.SelectedItem)
                    End If
                    e.Handled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides every grid column first, then shows only those named in the column-definition rows
    ''' 3..N+2. Each matched column takes its width from field 6 and its display order from field 3.
    ''' Header matching ignores case, and only the first matching column per row is used. Any
    ''' conversion error is logged and leaves the remaining columns unchanged.
    ''' </summary>
    Private Sub ModifyColumnVisibility()
        Try
            For Each lDataGridColumn As System.Windows.Controls.DataGridColumn In mainWindow.dataGridViewInVM.Columns
                lDataGridColumn.Visibility = Windows.Visibility.Hidden
            Next
            Dim lLastIndex As Integer = CInt(mobjRecordHelper.getField(2, 2)) + 2 'We added 2 to skip MWTPriceRounding and HasSecurityAlert
            For lcntr As Integer = 3 To lLastIndex
                For Each lDataGridColumn As System.Windows.Controls.DataGridColumn In mainWindow.dataGridViewInVM.Columns
                    If lDataGridColumn.Header.ToString.ToUpper = mobjRecordHelper.getField(lcntr, 4).ToUpper Then
                        lDataGridColumn.Width = CType(mobjRecordHelper.getField(lcntr, 6), Double)
                        lDataGridColumn.DisplayIndex = CType(mobjRecordHelper.getField(lcntr, 3), Integer)

                        lDataGridColumn.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in ModifyColumnVisibility." + ex.Message)
        End Try
    End Sub
#End Region

End Class
