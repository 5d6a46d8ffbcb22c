' Loads and maintains the order form's two list views from '~'- and '|'-delimited server replies,
' keeps their summary labels and running totals, and sends order cancellations. PopulateOrdersList
' and RefreshOrdersList move themselves onto the UI thread, lock the form and parse the reply with
' RecordHelper. A second Try then runs whether or not parsing failed, calling
' AddRecordsToListview(True) and updating the labels. Main-list totals live in Shared fields that
' are adjusted one row at a time and zeroed only once the list is empty. CancelOrder brackets its
' request between AddRecordsToListview(False) and AddRecordsToListview(True).
Imports System
Imports System.Windows.Forms
Imports MagicLibrary
Imports InheritedList
Imports RecordSplitter
Imports GUI
Imports System.Drawing
Imports ObjectListView
Imports Utilities.MiscellaneousUtilities
Imports System.Threading
Imports FasTradeListview
Imports System.Runtime.InteropServices
Imports KeyMaps
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Keys and values sent when cancelling from the Portfolio view. CancelOrder writes slots 0 and
    ''' 1 of the values array but allocates neither array, so both must be assigned before a
    ''' Portfolio cancel.
    ''' </summary>
    Private pstrKeys_FromPortFolio As String()
    Private pstrValues_FromPortFolio As String()
    ''' <summary>
    ''' Gate for PopulateOrdersList and RefreshOrdersList: while it is False, both return without
    ''' touching the lists.
    ''' </summary>
    Private mblnFirstTime As Boolean
    ''' <summary>
    ''' Supplies the fit-to-column and fit-to-header settings that SizeToFitAll reconciles with the
    ''' click flags.
    ''' </summary>
    Private UtilityObj As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' These are column indexes, not values: IncrementOrDecrementTotals(iIndex, ...) reads a row's
    ''' quantity, remaining-quantity and value cells at these positions.
    ''' </summary>
    Private intQty As Short
    Private intRemQty As Short
    Private intValue As Short



    ''' <summary>
    ''' Running totals are Shared, so every open instance of this form reads and updates the same
    ''' values. totalQty, totalPQty and totalvlu belong to the main list, and EmptyOrdersList zeroes
    ''' them only once that list is empty.
    ''' </summary>
    Private Shared totalQty As Long
    Private Shared totalPQty As Long
    Private Shared totalvlu As Decimal
    ''' <summary>
    ''' Outstanding amount of the second list, read from the trailing reply segment in
    ''' PopulateOrdersList and shown by IncrementOrDecrementTotals1.
    ''' </summary>
    Private Shared totalTrePrc As Decimal

    ''' <summary>
    ''' Picks one of two auto-size modes for the main list and applies it. When SizeToFitClicked is
    ''' False, the saved settings overwrite the click flags (header flag from
    ''' UtilityblnfitColumnAll, row flag from UtilityblnfitHeaderAll). The only exceptions are a
    ''' lone header flag with UtilityblnfitHeaderAll False, or a lone row flag with
    ''' UtilityblnfitColumnAll False. SizeToFitClicked is then reset, so the next call reconciles
    ''' again.
    ''' </summary>
    Public Sub SizeToFitAll()
        If (SizeToFitClicked = False) Then
            If flgIsHeaderClikced AndAlso flgisrowclick Then
                flgIsHeaderClikced = UtilityObj.UtilityblnfitColumnAll
                flgisrowclick = UtilityObj.UtilityblnfitHeaderAll
            End If
            If flgIsHeaderClikced = True AndAlso UtilityObj.UtilityblnfitHeaderAll Then
                flgIsHeaderClikced = UtilityObj.UtilityblnfitColumnAll
                flgisrowclick = UtilityObj.UtilityblnfitHeaderAll
            End If
            If flgisrowclick = True AndAlso UtilityObj.UtilityblnfitColumnAll Then
                flgIsHeaderClikced = UtilityObj.UtilityblnfitColumnAll
                flgisrowclick = UtilityObj.UtilityblnfitHeaderAll
            End If

            If flgIsHeaderClikced = False AndAlso flgisrowclick = False Then
                flgIsHeaderClikced = UtilityObj.UtilityblnfitColumnAll
                flgisrowclick = UtilityObj.UtilityblnfitHeaderAll
            End If
        End If
        SizeToFitClicked = False

        ' The header flag wins when both are set. With neither set, no resize happens, but
        ' SetScrollTrue still runs.
        If flgIsHeaderClikced Then
            'This will change the Size of the Column to one Based on DATA
            GetLwOrdersList().FitToColumnAll()
        ElseIf flgisrowclick Then
            'This will make the columns adjust based on maximum length of the Column data 
            GetLwOrdersList().FitToHeaderDataAll()
        End If
        SetScrollTrue()
    End Sub

#Region "Function PopulateOrdersList(ByVal strOutput As String)"

    ''' <summary>
    ''' Loads the second list from a reply of '~'-separated segments. Only the text before the last
    ''' tilde goes to the main RecordHelper; the last segment carries the outstanding total. With no
    ''' tilde at all, Substring(0, -1) throws, the catch logs it, and only the second Try runs.
    ''' </summary>
    Private Sub PopulateOrdersList(ByVal strOutput As String)
        If (mblnFirstTime) Then
            ' Off the UI thread, the call re-queues itself with BeginInvoke and polls every 5 ms
            ' until it completes. EndInvoke then rethrows any exception from the UI-thread run,
            ' and the worker returns without parsing.
            If (Me.InvokeRequired) Then
                Dim objIar As System.IAsyncResult = BeginInvoke(New SetDelegatedString(AddressOf PopulateOrdersList), New Object() {strOutput})
                While (Not objIar.IsCompleted)
                    Thread.Sleep(5)
                End While
                EndInvoke(objIar)
                Return
            End If
            ' Only the UI-thread pass reaches this lock. It serializes the pass with
            ' RefreshOrdersList, which locks the same form.
            SyncLock Me
                Dim recordSplit As RecordHelper
                Dim tmpStr As String
                Dim objColumn As RecordHelper
                Try

                    recordSplit = New RecordHelper(strOutput.Substring(0, strOutput.LastIndexOf(ASCIIConstants.TILDE)))
                    ' A positive code in field 0 of record 0 is a server error. Field 1 holds its
                    ' text, and the second list is cleared instead of loaded.
                    If CInt(recordSplit.getField(0, 0)) > 0 Then
                        ShowMessage(Me, recordSplit.getField(0, 1), ApplicationName, Text, MessageBoxIcon.Information)

                        EmptyListView1(recordSplit)

                    Else
                        'capture MAXPAGE number
                        recordSplit.setField(0, 4, -1)
                        ' With six records or fewer, the trailing segment is not read, so
                        ' totalTrePrc keeps its previous value.
                        If recordSplit.records.Length > 5 Then

                            'Rearranging fields
                            tmpStr = ASCIIConstants.TILDE & strOutput.Substring(strOutput.LastIndexOf(ASCIIConstants.TILDE), strOutput.Length - strOutput.LastIndexOf(ASCIIConstants.TILDE)) & ASCIIConstants.LF

                            ' tmpStr starts at the last tilde itself, so it begins with two tildes
                            ' and ends with a line feed; RecordHelper reads that segment as
                            ' records of its own.
                            objColumn = New RecordHelper(tmpStr)

                            ' Record 1 of the main reply and record 2 of the trailing segment are
                            ' put where the lookup on the next line reads them (the segment made
                            ' long enough to hold record 5).
                            ReDim Preserve objColumn.records(5)
                            objColumn.records(1) = recordSplit.getRecord(1)
                            objColumn.records(5) = objColumn.records(2)
                            totalTrePrc = CDec(objColumn.getFieldByName(5, OrderListConstants.column_treprice, 1))
                        End If

                        ' SetMessage receives the whole record set, header record included, with
                        ' field 4 of record 0 already set to -1.
                        GetLwOrdersList1().SetMessage(recordSplit)

                        ' EmptyOrdersList1 blanks both labels but zeroes totalTrePrc only when the
                        ' list is empty, so the total read above survives once rows are loaded.
                        If (Me.GetLwOrdersList1().GetItemCount() >= 0) Then
                            EmptyOrdersList1()
                        End If
                    End If

                Catch e As System.Exception
                    Logger.WriteLog(" populateordersList" + e.Message)
                End Try
                ' This block runs even when parsing failed above. Any error in it is logged.
                Try
                    ' PopulateEmptyOrdersList1 therefore receives Nothing; it does not read that
                    ' argument.
                    recordSplit = Nothing
                    ' Runs even after an error code or a parse failure. CancelOrder passes False
                    ' to the same method before its request and True after it.
                    AddRecordsToListview(True)
                    AdjustQtyAndNavDecimal()

                    ' False means that whenever the list has rows, the count and outstanding
                    ' labels are filled and row 0 is selected.
                    PopulateEmptyOrdersList1(recordSplit, False)
                    AdjustAvgPrcDecimalForTrd()
                Catch ex As Exception
                    Logger.WriteLog(" populateordersList" + ex.Message)
                End Try
            End SyncLock

        End If

    End Sub

    ''' <summary>
    ''' Rewrites the trade-price cell of every row in the second list as text with fixed decimals:
    ''' four for market currency, two otherwise. The value is truncated first, so FormatNumber has
    ''' nothing left to round. For example, 1234.56789 in a two-decimal row becomes 1234.56, then
    ''' "1,234.56" when gblnSetDotDecimal turns on digit grouping, or "1234.56" when it does not.
    ''' </summary>
    Public Function AdjustAvgPrcDecimalForTrd() As Boolean
        Dim strCellVal As String
        Dim ObjVal As Object
        ' Declared outside the loop, so if the currency column is absent every row keeps this
        ' initial value and gets two decimals unless it equals MKT_CURRENCY.
        Dim strCurr As String = ConstantsStrValue
        Dim strCheckCellValue As String = ConstantsStrValue
        Dim strcurrency As String = ConstantsStrValue
        Dim intIndexofColumn As Short
        Dim intIndexofcuurency As Short
        Dim intDecimallength As Short = 2
        For x As Integer = 0 To GetLwOrdersList1().GetItemCount - 1
            With Me.GetLwOrdersList1
                ObjVal = .GetModelObject(x)
                intIndexofColumn = .GetColumnIndex(column_treprice)
                intIndexofcuurency = .GetColumnIndex(OrderListConstants.column_currency)


                ' -999 marks a column that is not in the list; absent columns are skipped.
                If intIndexofcuurency <> -999 Then
                    strCurr = .GetValueOfObjectAt(ObjVal, intIndexofcuurency).Trim
                End If
                If strCurr = Constants.General.MKT_CURRENCY Then
                    intDecimallength = 4
                Else
                    intDecimallength = 2
                End If

                If intIndexofColumn <> -999 Then
                    strCheckCellValue = (.GetValueOfObjectAt(ObjVal, intIndexofColumn).Trim())


                    ' Blank or non-numeric cells are left as they are.
                    If IsNumeric(strCheckCellValue) Then
                        strCellVal = MainForm.TruncateNumber(CDbl(strCheckCellValue), intDecimallength)
                        If gblnSetDotDecimal Then
                            strCellVal = FormatNumber(strCellVal, intDecimallength, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strCellVal = FormatNumber(strCellVal, intDecimallength, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        ' Writes the formatted text back into row x at the trade-price column.
                        GetLwOrdersList1.SetModifiedValueToRecord(strCellVal, x, intIndexofColumn, False, True)
                    End If
                End If

            End With
        Next
    End Function

#End Region

#Region "Function RefreshOrdersList(ByVal strOutput As String)"
    ''' <summary>
    ''' Reloads the main list after a change. Unlike PopulateOrdersList, it marshals with a blocking
    ''' Invoke and parses the whole reply. An error code shows the message and runs
    ''' PopulateEmptyOrdersList; otherwise ListOrder is called with three True flags and empty
    ''' filters.
    ''' </summary>
    Private Sub RefreshOrdersList(ByVal strOutput As String)
        If (mblnFirstTime) Then
            If (Me.InvokeRequired) Then
                Invoke(New SetDelegatedString(AddressOf RefreshOrdersList), New Object() {strOutput})
                Return
            End If
            SyncLock Me
                Dim tmpHelper As RecordHelper
                Dim dele As System.Delegate
                Try

                    tmpHelper = New RecordHelper(strOutput)
                    If CInt(tmpHelper.getField(0, 0)) > 0 Then
                        ShowMessage(Me, tmpHelper.getField(0, 1), ApplicationName, Text, MessageBoxIcon.Information)
                        ' The handler is bound by name through reflection. Renaming
                        ' PopulateEmptyOrdersList, or changing its signature so it no longer
                        ' matches SetDelegatedMessage, makes CreateDelegate throw
                        ' ArgumentException, which the catch logs.
                        dele = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "PopulateEmptyOrdersList")
                        If dele IsNot Nothing Then
                            Dim lDelegate As SetDelegatedMessage
                            lDelegate = dele
                            ' The Invoke at the top already put this code on the UI thread, so the
                            ' direct call is the branch that runs.
                            If Me.InvokeRequired Then
                                Dim objIAr As IAsyncResult = BeginInvoke(lDelegate, New Object() {tmpHelper})
                                While (Not objIAr.IsCompleted)
                                    Thread.Sleep(5)
                                End While
                                EndInvoke(objIAr)
                            Else
                                lDelegate(tmpHelper)
                            End If
                        End If
                    Else
                        ListOrder(True, True, True, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, Nothing)
                    End If
                    dele = Nothing

                Catch e As System.Exception
                    Logger.WriteLog("RefreshOrderList" + e.Message)
                End Try
                ' Runs whether or not the first block failed. It calls AddRecordsToListview(True),
                ' then GenerateDynamicSorting, bound by name the same way and passed Nothing.
                Try
                    tmpHelper = Nothing
                    AddRecordsToListview(True)
                    dele = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "GenerateDynamicSorting")
                    If dele IsNot Nothing Then
                        Dim lDelegate As SetDelegatedMessage
                        lDelegate = dele
                        If Me.InvokeRequired Then
                            Dim objIAr As IAsyncResult = BeginInvoke(lDelegate, New Object() {tmpHelper})
                            While (Not objIAr.IsCompleted)
                                Thread.Sleep(5)
                            End While
                            EndInvoke(objIAr)
                        Else
                            lDelegate(tmpHelper)
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog("GenerateDynamicSortinge" + ex.Message)
                End Try

            End SyncLock
        End If
    End Sub
#End Region

#Region "Private Sub EmptyOrdersList()"
    ''' <summary>
    ''' Blanks the four main-list labels. The Shared totals are zeroed only when the list holds no
    ''' items, so clearing labels on a filled list keeps the running totals.
    ''' </summary>
    Private Sub EmptyOrdersList()
        lblNAV.Text = ConstantsStrValue
        lblQty.Text = ConstantsStrValue
        sbarTotal.Text = ConstantsStrValue
        lblValue.Text = ConstantsStrValue
        If GetLwOrdersList.GetItemCount <= 0 Then
            totalQty = 0
            totalPQty = 0
            totalvlu = 0
        End If
    End Sub
#End Region

#Region "Private Sub EmptyOrdersList1()"
    ''' <summary>
    ''' Blanks both second-list labels and zeroes totalTrePrc only when that list is empty.
    ''' </summary>
    Private Sub EmptyOrdersList1()
        lblTrePrice.Text = ConstantsStrValue
        lblTrdPrice.Text = ConstantsStrValue
        If GetLwOrdersList1.GetItemCount <= 0 Then totalTrePrc = 0
    End Sub
#End Region

#Region "Private Sub PopulateEmptyOrdersList(ByVal strOutput As RecordHelper)"
    ''' <summary>
    ''' With rows present, shows the record count in black, refreshes the total labels from
    ''' key-mapped values and selects row 0. With an empty list, nothing changes. The argument is
    ''' not read.
    ''' </summary>
    Private Sub PopulateEmptyOrdersList(ByVal strOutput As RecordHelper)
        If (GetLwOrdersList.GetItemCount > 0) Then
            sbarTotal.Text = "Total Records : " & GetLwOrdersList.GetItemCount()
            sbarTotal.ForeColor = Color.Black
            IncrementOrDecrementTotals()
            GetLwOrdersList.Items(0).Selected = True
        End If

    End Sub
#End Region

#Region "Private Sub PopulateEmptyOrdersList1(ByVal strOutput As RecordHelper)"
    ''' <summary>
    ''' The else branch always leaves both labels blank: either the list is empty or blnForEmptyList
    ''' is True, and IncrementOrDecrementTotals1 clears lblTrePrice in both cases.
    ''' </summary>
    Private Sub PopulateEmptyOrdersList1(ByVal strOutput As RecordHelper, Optional blnForEmptyList As Boolean = False)
        If (GetLwOrdersList1.GetItemCount > 0 AndAlso blnForEmptyList = False) Then
            lblTrdPrice.Text = "Total Records : " & GetLwOrdersList1.GetItemCount()
            IncrementOrDecrementTotals1(False)
            GetLwOrdersList1.Items(0).Selected = True

        Else
            lblTrdPrice.Text = ConstantsStrValue
            IncrementOrDecrementTotals1(blnForEmptyList)
        End If
    End Sub
#End Region

#Region "Private Sub IncrementOrDecrementTotals()"
    ''' <summary>
    ''' Fills the three main-list labels from values fetched by key through GetValue, not from the
    ''' Shared running totals. Does nothing when the list is empty and logs any error.
    ''' </summary>
    Private Sub IncrementOrDecrementTotals()
        Try
            If GetLwOrdersList.GetItemCount <= 0 Then Exit Sub
            lblQty.Text = "Total Qty : " & GetValue(KeyMapConstants.TOTALQTY)
            lblNAV.Text = "Total Pending Qty : " & GetValue(KeyMapConstants.TOTALPENDINGQTY)
            lblValue.Text = "Total Value : " & GetValue(KeyMapConstants.TOTALVALUE)
        Catch ex As Exception
            Logger.WriteLog("increment or decrement totals" + ex.Message)
        End Try
    End Sub
#End Region

#Region "Private Sub IncrementOrDecrementTotals(ByVal iIndex As Integer, ByVal blnDecrementValues As Boolean)"
    ''' <summary>
    ''' Adjusts the Shared running totals by one row, adding its cells when blnDecrementValues is
    ''' False and subtracting them when True, then redraws the labels. Example: totalQty 500 and a
    ''' row quantity of 100 give 600 on add and 400 on subtract. Layout and drawing are suspended
    ''' around the update.
    ''' </summary>
    Private Sub IncrementOrDecrementTotals(ByVal iIndex As Integer, ByVal blnDecrementValues As Boolean)
        Dim tmpQty As Decimal = 0.0
        Dim tmpTotalQty As Decimal = 0.0
        Dim tmpTrdQty As Double = 0
        Dim tmpTrdPrice As Double = 0
        Dim totQty As Long = 0
        Dim totTrdQty As Long = 0
        Dim tmpDblVlu As Double = 0
        Dim totDblVlu As Double = 0
        Me.GetLwOrdersList.SuspendLayout()
        GetLwOrdersList.BeginUpdate()
        Try
            'Multiplication of TrdQty and TrdPrice is added to totDblVlu
            tmpQty = Decimal.Parse(GetLwOrdersList.GetItemAt(iIndex, intQty))
            ' Decimal.Parse throws on a blank or non-numeric cell. The catch logs it before any
            ' total is assigned, so the totals stay unchanged.
            tmpTotalQty = Decimal.Parse(GetLwOrdersList.GetItemAt(iIndex, intRemQty))
            tmpTrdQty = GetLwOrdersList.GetItemAt(iIndex, intValue)

            totQty = totalQty
            totTrdQty = totalPQty
            Try
                totDblVlu = Convert.ToDouble(totalvlu)
            Catch ex As Exception

            End Try


            If blnDecrementValues = False Then
                ' Long plus Decimal yields a Decimal, and Convert.ToInt64 rounds a fractional sum
                ' to the nearest whole number, with halves to even (10.5 becomes 10).
                totalQty = Convert.ToInt64((totQty + tmpQty))
                totalPQty = Convert.ToInt64((totTrdQty + tmpTotalQty))
                ' totalvlu is Decimal, so the Double sum is converted back on assignment.
                totalvlu = totDblVlu + tmpTrdQty
            Else
                If GetLwOrdersList.GetItemCount >= 0 Then
                    totalQty = Convert.ToInt64((totQty - tmpQty))
                    totalPQty = Convert.ToInt64((totTrdQty - tmpTotalQty))
                    totalvlu = totDblVlu - tmpTrdQty
                Else
                    EmptyListView(Nothing)
                    EmptyOrdersList()
                    Exit Sub
                End If
            End If
            If blnDecrementValues Then
                ' On decrement, the label shows one fewer than the current count, treating the row
                ' at iIndex as already removed.
                sbarTotal.Text = "Total Records : " & (GetLwOrdersList.GetItemCount - 1)
            Else
                sbarTotal.Text = "Total Records : " & GetLwOrdersList.GetItemCount
            End If
            lblQty.Text = "Total Qty : " & (totalQty)
            lblNAV.Text = "Total Pending Qty : " & (totalPQty)
            lblValue.Text = "Total Value : " & (totalvlu)
        Catch e As Exception
            Logger.WriteLog("increment or decrement totals1" + e.Message)
        End Try

        GetLwOrdersList.EndUpdate()
        Me.GetLwOrdersList.ResumeLayout(True)
    End Sub
#End Region

#Region "Private Sub IncrementOrDecrementTotals1(Optional ByVal blnDecrementValues As Boolean = False)"
    ''' <summary>
    ''' Shows totalTrePrc as the outstanding total only while the second list has rows and no
    ''' decrement is requested; otherwise the label is blanked.
    ''' </summary>
    Private Sub IncrementOrDecrementTotals1(Optional ByVal blnDecrementValues As Boolean = False)
        If GetLwOrdersList1.GetItemCount > 0 AndAlso blnDecrementValues = False Then
            If GetLwOrdersList1.GetItemCount > 0 Then lblTrePrice.Text = "Total  Outstanding: " & totalTrePrc
        Else
            lblTrePrice.Text = ConstantsStrValue
        End If
    End Sub
#End Region

#Region "Private Sub EmptyListView(ByVal strotput as REcordhlper)"
    ''' <summary>
    ''' The main list is emptied through ClearObjects, which drops its model objects, while
    ''' EmptyListView1 clears the second list's Items collection instead. The argument is not read.
    ''' </summary>
    Private Sub EmptyListView(ByVal strOutput As RecordHelper)
        GetLwOrdersList().ClearObjects()
    End Sub
#End Region

#Region "Private Sub EmptyListView1(ByVal strotput as REcordhlper)"
    Private Sub EmptyListView1(ByVal strOutput As RecordHelper)
        GetLwOrdersList1().Items.Clear()
    End Sub
#End Region

#Region "Sub CancelSelectedOrder(sender, EventArgs)"
    ''' <summary>
    ''' Forwards to CancelOrderNew with False, the in-form cancel.
    ''' </summary>
    Public Sub CancelSelectedOrder(ByVal sender As Object, ByVal e As System.EventArgs)

        CancelOrderNew(False)

    End Sub
#End Region

#Region "Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)"
    ''' <summary>
    ''' Cancels the first checked order when the list shows check boxes, otherwise the first
    ''' selected one. When called from outside with nothing selected, it selects row 0 and asks for
    ''' confirmation first. The request goes through the order socket when that is enabled and
    ''' connected, otherwise to the delete-order servlet; the Portfolio view uses its own stored key
    ''' and value arrays.
    ''' </summary>
    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim pstrKeys() As String = New String(5) {}
        Dim pstrValues() As String = New String(5) {}
        Dim strOutput As String = Nothing
        Dim strDetailedOutput As String()
        Dim iSelectedOrdersCount As Integer
        Dim lviSelOrder As ListViewItem = Nothing
        Dim blnIsMktConntd As Boolean = False

        ' iSelectedOrdersCount counts every checked or selected item, but only the first,
        ' lviSelOrder, is validated below.
        If (GetLwOrdersList().CheckBoxes) Then
            iSelectedOrdersCount = GetLwOrdersList().CheckedItems.Count
            If (GetLwOrdersList.CheckedItems.Count > 0) Then
                lviSelOrder = Me.GetLwOrdersList.CheckedItems(0)
            End If
        Else
            iSelectedOrdersCount = GetLwOrdersList().SelectedItems.Count
            If (GetLwOrdersList.SelectedItems.Count > 0) Then
                lviSelOrder = Me.GetLwOrdersList().SelectedItems(0)
            End If
        End If


        If pblnIsCalledFromOutSide Then


            If iSelectedOrdersCount = 0 AndAlso GetLwOrdersList().GetItemCount > 0 Then

                GetLwOrdersList.SetFocusNSelection(0, True)
                lviSelOrder = GetLwOrdersList.Items(0)
                iSelectedOrdersCount = 1
                Dim ResultMSgBoxSelectfirstOrder As DialogResult
                ResultMSgBoxSelectfirstOrder = ShowMessage(Me, Resources.CancelMsg, ApplicationName, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If ResultMSgBoxSelectfirstOrder <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If
            End If

        End If

        If iSelectedOrdersCount <= 0 Then

            MessageBox.Show(MainForm, Resources.NoOrderSelected, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            MyBase.Focus()
            Me.Cursor = Cursors.Default
            Return

        ElseIf (lviSelOrder.SubItems.Item(0).Text.Trim = ConstantsStrValue) Then

            MessageBox.Show(MainForm, Resources.ModifyPrevOrderBeforeCncl, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            MyBase.Focus()
            Me.Cursor = Cursors.Default
            Return
        End If

        If Not (forTransalation) Then

            Dim ResultMsg As DialogResult

            ResultMsg = ShowMessage(Me, Resources.CancelMsg, ApplicationName, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If (ResultMsg <> Windows.Forms.DialogResult.Yes) Then
                Return
            End If
        End If


        frmViewOrder.Tag = "Cancel".ToUpper
        ' Pairs with AddRecordsToListview(True) at the end. No Return follows, so that closing
        ' call runs unless an exception escapes.
        Me.AddRecordsToListview(False) 'softlimit changes
        Me.Cursor = Cursors.WaitCursor
        '***********************************CANCEL ORDER CONDITION TO CHECK WHETHER COMING FROM PORTFOLIO OR WINODWS NORMAL CANCEL ORDER SCREEN

        If cbxOrdersType.Text.Trim.ToUpper <> "Portfolio".Trim.ToUpper Then

            ' The socket cancel is tried only when it is enabled, logged in and connected. A False
            ' result falls through to the servlet request below.
            If gblnCancelViaSocket AndAlso gblnSocketLoggedIn AndAlso gobjOrderSocket IsNot Nothing AndAlso gobjOrderSocket.ConnectedToServer Then
                blnIsMktConntd = CancelOrderViaSocket()
            End If

            If Not blnIsMktConntd Then
                ' Only three of the six slots are filled; the rest stay Nothing.
                pstrKeys(0) = Constants.Orders.OE_ID
                pstrValues(0) = GetView(False)
                pstrKeys(1) = Constants.Orders.OE_TRANSCODE
                pstrValues(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                pstrKeys(2) = OrderConstants.OE_APPOWNEDLOT
                pstrValues(2) = ConstantsStrValue

                If forBackoffice Then
                    strOutput = SendDataToBackOffice(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pstrKeys, pstrValues, False, Nothing, False, ConstantsStrValue)
                Else
                    strOutput = SendData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pstrKeys, pstrValues, False, Nothing, False, ConstantsStrValue)
                End If
            End If

        Else

            ' Slot 0 gets the order id from GetView and slot 1 is blanked. The servlet name passed
            ' is empty.
            pstrValues_FromPortFolio(0) = GetView(False)
            pstrValues_FromPortFolio(1) = ""
            strOutput = SendData("", pstrKeys_FromPortFolio, pstrValues_FromPortFolio, False, Nothing, False, ConstantsStrValue)

        End If

        ' A successful socket cancel skips all reply handling below; only the final
        ' AddRecordsToListview(True) and cursor reset run.
        If Not (blnIsMktConntd) Then
            Dim objHlpr As RecordHelper = New RecordHelper(strOutput)
            If (objHlpr.getField(0, 0) = SUCCESS_CODE) Then

                If checkBroadCastMsg Then
                    Dim strStatus As Object
                    strStatus = GetValue(OrderListConstants.column_status)
                    If strStatus IsNot Nothing Then
                        ' Status "B" sends the broadcast with MF_ORDER_RESPONSE. Any other status
                        ' uses OrderSentShowBroadCastMsgNew, and a missing status uses the plain
                        ' form with an empty type.
                        If CStr(strStatus).Trim.ToUpper = "B" Then
                            MainForm.OrderSentShowBroadCastMsg(OrderProperString & " Cancelled at " & DateTime.Now.ToString, MF_ORDER_RESPONSE)

                        Else
                            MainForm.OrderSentShowBroadCastMsgNew(OrderProperString & " Cancelled at " & DateTime.Now.ToString)

                        End If
                    Else
                        MainForm.OrderSentShowBroadCastMsg(OrderProperString & " Cancelled at " & DateTime.Now.ToString, ConstantsStrValue)

                    End If

                End If
                Try
                    Dim StrTopValue As Integer = cbxOrdersType.SelectedIndex
                    ' With nothing chosen in the order-type box (index -1), index 1 is used for
                    ' the status lookup.
                    If (StrTopValue = -1) Then
                        StrTopValue = 1
                    End If

                    ' A reply equal to FAILURE_FLAG_TWO after trimming is treated as success by
                    ' substituting SUCCESS_FLAG_DOT before the split.
                    If (strOutput IsNot Nothing) AndAlso (strOutput.Trim.Length > 0) AndAlso (strOutput.Trim = FAILURE_FLAG_TWO) Then
                        strOutput = SUCCESS_FLAG_DOT
                    End If

                    ' The reply is split on '|' separately from the RecordHelper parse above: part
                    ' 0 is the flag and part 1 the message. A failure reply without '|' throws
                    ' IndexOutOfRangeException on the message lookup, which the catch logs.
                    strDetailedOutput = strOutput.Split("|"c)
                    If strDetailedOutput(0) <> Constants.General.SUCCESS_FLAG Then
                        ShowMessage(Me, strDetailedOutput(1).ToString(), ApplicationName, Text, MessageBoxIcon.Information)
                    ElseIf mStrStatus(StrTopValue, 0) = 5 Then   ' For a Cancelled Order

                        ' The list is reloaded only when the status code for the chosen order type
                        ' is 5, the cancelled-order view.
                        MainForm.OrderSentShowBroadCastMsg("Order Cancelled at " & DateTime.Now.ToString, ConstantsStrValue)
                        ListOrder(True, True, True, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, ConstantsStrValue, Nothing)
                    End If
                Catch exp As Exception
                    Logger.WriteLog("Order Book Control : btCancelOrder.Click : " & exp.Message)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            Else
                ' A code other than SUCCESS_CODE shows field 1 of record 0 as the error text.
                ShowMessage(Me, objHlpr.getField(0, 1), ApplicationName, Text, MessageBoxIcon.Information)
            End If
        End If
        Me.AddRecordsToListview(True) 'softlimit changes
        Me.Cursor = Cursors.Default

    End Sub
#End Region
End Class
