' Builds and sends list requests for the bank transaction rows in lvwBankScrip, runs the approve,
' reject and cancel steps for negotiating orders, resends one chosen transaction, and turns the
' search control's choices into slots of marrstrSearchParamValues. Request strings are built in a
' fixed order: the string fields 퀡쿻 to 퀡퀺, the reference and order numbers read from the chosen
' rows, the user id, and then the login key. Whether rows count as chosen depends on
' lvwBankScrip.CheckBoxes: checked items in checkbox mode, selected items otherwise. The methods
' share state through lvwBankScrip, the search slot arrays and the global connection objects. The
' connection must be up before a send, or the send methods return False.
Imports System.Runtime.InteropServices
Imports GUI
Imports Infrastructure

Partial Public Class frmListBankTransactions
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' FillInSearchParams writes the user id into slot 7, so this array must hold at least eight
    ''' elements before that call, or the assignment throws.
    ''' </summary>
    Private 퀡퀁() As String
    ''' <summary>
    ''' Only element (0, 0) is read here; FillInSearchParams passes it as the transaction type
    ''' argument.
    ''' </summary>
    Public mStrBookType(,) As String
    ''' <summary>
    ''' 퀡쿻, 퀡큒, 퀡퀇, 퀡퀋 and 퀡큗 start each request built by sendListCallToSerRequestToCheck and
    ''' SendBulkSquareOff, in that order. The remaining four fields are placed between the reference
    ''' value, the user id, the order number and the password marker.
    ''' </summary>
    Private 퀡쿻 As String
    Private 퀡큒 As String
    Private 퀡퀇 As String
    Private 퀡퀋 As String
    Private 퀡큗 As String
    Private 퀡큅 As String
    Private 퀡퀞 As String
    Private 퀡쿿 As String
    Private 퀡퀺 As String

    ''' <summary>
    ''' Shows the shared total mdecTradesTotalValue after the TOTAL prefix, only when lvwScrips has rows. With no rows
    ''' the label keeps its previous text.
    ''' </summary>
    Private Sub setTotalHoldings()
        If lvwScrips.GetItemCount > 0 Then
            If lvwScrips.GetItemCount > 0 Then
                ' Joining the decimal with & turns it into text using the current culture's
                ' default format, with no fixed number of decimals.
                lblHoldingCount.Text = Constants.FunctionODNO.TOTAL & mdecTradesTotalValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties lvwBankScrip through its object-list ClearObjects call, while ClearScripRecords
    ''' clears the lvwScrips item collection directly.
    ''' </summary>
    Private Sub ClearBankRecords(ByVal objRecord As RecordSplitter.RecordHelper)
        lvwBankScrip.ClearObjects()
    End Sub

    Private Sub ClearScripRecords(ByVal objRecord As RecordSplitter.RecordHelper)
        lvwScrips.Items.Clear()
    End Sub

    ''' <summary>
    ''' True only for the ZALVITRO exchange with one of the five listed markets. An empty or missing
    ''' exchange or market always gives False.
    ''' </summary>
    Private Function ifExhExcludedForPriceConvRequest(ByVal strExchangeId As String, ByVal strMarketId As String) As Boolean
        If Not String.IsNullOrEmpty(strExchangeId) AndAlso Not String.IsNullOrEmpty(strMarketId) Then
            ' For example, EX_ZALVITRO with MKT_SME returns True here, while EX_ZALVITRO with any
            ' market outside the five falls through to the final False.
            If strExchangeId = Constants.General.EX_ZALVITRO AndAlso
               (strMarketId = Constants.General.MKT_EQUITY OrElse
                strMarketId = Constants.General.MKT_SME OrElse
                strMarketId = Constants.General.MKT_DEBT OrElse
                strMarketId = Constants.General.MKT_DERIVATIVE OrElse
                strMarketId = Constants.General.MKT_CURRENCY) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''This methods sends the list event call to the Backoffice.
    Private Function sendListCallToSerRequestToCheck() As Boolean

        ' An exception thrown while the request is built or sent also returns False, so a caller
        ' cannot tell a thrown error apart from a missing connection.
        Try
            Dim objStrBuilder As New System.Text.StringBuilder
            objStrBuilder.Append(퀡쿻)
            objStrBuilder.Append(퀡큒)
            objStrBuilder.Append(퀡퀇)
            objStrBuilder.Append(퀡퀋)
            objStrBuilder.Append(퀡큗)
            ' GetSelectedUniqIDString(False) returns EMPTY unless exactly one row is chosen, so
            ' with no rows or several rows the PARAMALL_KEY marker takes the place of a reference
            ' number.
            Dim strOdNo As String = GetSelectedUniqIDString(False)
            ' For example, with one row chosen whose RefNo cell is R1, this adds R1 followed by
            ' 퀡큅; with two rows chosen it adds PARAMALL_KEY followed by 퀡큅.
            objStrBuilder.Append(IIf(String.IsNullOrEmpty(strOdNo), FunctionODNO.PARAMALL_KEY, strOdNo) & 퀡큅)
            objStrBuilder.Append(퀡퀞)
            ' FILLER ends the user id field, just as it ends the order-number field further down.
            objStrBuilder.Append(CStr(gUserInfo.UserId) & FILLER)
            objStrBuilder.Append(퀡쿿)
            ' This field holds the ODno values of every chosen row, joined with
            ' gStrSetFilterSeparator, or EMPTY when no row is chosen.
            objStrBuilder.Append(GetSelectedItemString(False) & FILLER)
            objStrBuilder.Append(퀡퀺)
            ' The credential part comes last: the PARAMUSERPASSWORD marker, then the logged-in
            ' user's LoginKeyValue.
            objStrBuilder.Append(PARAMUSERPASSWORD)
            objStrBuilder.Append(gUserInfo.LoginKeyValue)
            ' A send happens only when the global connection flag is set, the socket object exists
            ' and it reports a server connection. Otherwise the method returns False, with nothing
            ' sent and nothing logged.
            If (gConnectionStatus AndAlso
                (Not gSendOrderSktConnection Is Nothing) AndAlso gSendOrderSktConnection.ConnectedToServer) Then
                gSendOrderSktConnection.send(objStrBuilder.ToString, True)

                ' The log entry records only the request marker and a timestamp, not the request
                ' text.
                Logger.WriteLog(FunctionODNO.PARAMREQUEST & System.DateTime.Now.ToString(FunctionODNO.DATE_FORMAT))
                objStrBuilder.Length = 0
                Return True
            Else
                Return False
            End If
        Catch excp As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one request for each row in lvwBankScrip, in row order, whatever is checked or
    ''' selected. Each row's own ODno goes in the order-number field.
    ''' </summary>
    Private Function SendBulkSquareOff() As Boolean
        Try
            Dim intCount As Integer
            Dim ilsCheckBoxes As IList
            Dim intColODNO As Short = -999
            Dim intcolsqOff As Short = -999

            If lvwBankScrip.CheckBoxes Then
                intCount = lvwBankScrip.CheckedItems.Count
                ilsCheckBoxes = lvwBankScrip.CheckedItems
            Else
                intCount = lvwBankScrip.SelectedItems.Count
                ilsCheckBoxes = lvwBankScrip.SelectedItems
            End If

            ' GetColumnIndex results are compared with -999, which the code treats as a missing
            ' column.
            intColODNO = CShort(lvwBankScrip.GetColumnIndex(Constants.OrderBean.ODno))
            intcolsqOff = CShort(lvwBankScrip.GetColumnIndex(Constants.OrderBean.RefNo))

            ' If either the ODno column or the RefNo column is missing, nothing is sent and False
            ' is returned.
            If (intColODNO <> -999 AndAlso intcolsqOff <> -999) Then
                For intRow As Integer = 0 To lvwBankScrip.GetItemCount - 1
                    Dim sb As New System.Text.StringBuilder
                    sb.Append(퀡쿻)
                    sb.Append(퀡큒)
                    sb.Append(퀡퀇)
                    sb.Append(퀡퀋)
                    sb.Append(퀡큗)
                    ' This value depends on the current selection and not on the row, so it is the
                    ' same for every row in the loop.
                    Dim strOdNo As String = GetSelectedUniqIDString(False)
                    ' CBool on the row's RefNo cell chooses the value. A cell that converts to
                    ' True sends PARAMALL_KEY, and any other convertible value sends the
                    ' single-selection reference. A cell that CBool cannot convert throws, and the
                    ' catch returns False.
                    sb.Append(IIf(CBool(lvwBankScrip.GetItemAt(intRow, intcolsqOff)), FunctionODNO.PARAMALL_KEY, strOdNo) & 퀡큅)
                    sb.Append(퀡퀞)
                    sb.Append(CStr(gUserInfo.UserId) & FILLER)
                    sb.Append(퀡쿿)
                    sb.Append(lvwBankScrip.GetItemAt(intRow, intColODNO) & FILLER)
                    sb.Append(퀡퀺)
                    sb.Append(PARAMUSERPASSWORD)
                    sb.Append(gUserInfo.LoginKeyValue)
                    ' If the connection drops partway through, the method returns False, but
                    ' requests already sent for earlier rows are not taken back.
                    If (gConnectionStatus AndAlso
                        (Not gSendOrderSktConnection Is Nothing) AndAlso gSendOrderSktConnection.ConnectedToServer) Then
                        gSendOrderSktConnection.send(sb.ToString, True)
                        Logger.WriteLog(FunctionODNO.PARAMREQUEST & System.DateTime.Now.ToString(FunctionODNO.DATE_FORMAT))
                        sb.Length = 0
                    Else
                        Return False
                    End If
                Next
            Else
                Return False
            End If
            ' True is reached only after every row has been sent. An empty list sends nothing and
            ' still returns True.
            Return True
        Catch excp As Exception
            Return False
        End Try
    End Function

    ''This method gets the selected item and adds it to the string.
    Private Function GetSelectedItemString(ByVal blnGetAllVisibleRows As Boolean) As String

        Dim intCount As Integer
        Dim ilsCheckBoxes As IList
        Dim intColODNO As Short = -999

        If lvwBankScrip.CheckBoxes Then
            intCount = lvwBankScrip.CheckedItems.Count
            ilsCheckBoxes = lvwBankScrip.CheckedItems
        Else
            intCount = lvwBankScrip.SelectedItems.Count
            ilsCheckBoxes = lvwBankScrip.SelectedItems
        End If
        ' A VB array bound is its upper index, so this array has intCount + 1 slots, and the last
        ' slot stays Nothing. That is why the join loops below stop at GetLength(0) - 2.
        Dim arrStrData(intCount) As String
        Dim intindex As Integer = 0
        Dim strReturnString As String = FunctionODNO.EMPTY

        ' This version reads the ODno column; GetSelectedUniqIDString reads RefNo instead.
        intColODNO = CShort(lvwBankScrip.GetColumnIndex(Constants.OrderBean.ODno))

        If (intColODNO <> -999) Then
            If Not blnGetAllVisibleRows Then
                ' With no chosen rows the result is EMPTY, so the caller sends no order number.
                If intCount = 0 Then
                    Return FunctionODNO.EMPTY
                End If
                For Each objItem As ListViewItem In ilsCheckBoxes
                    arrStrData(intindex) = objItem.SubItems(intColODNO).Text.Trim
                    intindex += 1
                Next
                ' For example, with three chosen rows holding A, B and C, the array has four
                ' slots, the loop runs for indexes 1 and 2, and the result is A, sep, B, sep, C,
                ' where sep is gStrSetFilterSeparator.
                strReturnString = arrStrData(0)
                For intindex = 1 To (arrStrData.GetLength(0) - 2)
                    strReturnString &= gStrSetFilterSeparator & arrStrData(intindex)
                Next
                Return strReturnString
            End If

            ' In this mode every row in the list is used, in list order, whatever is checked or
            ' selected.
            If blnGetAllVisibleRows Then
                Dim strdata(lvwBankScrip.GetItemCount) As String
                For intArrItem As Integer = 0 To (lvwBankScrip.GetItemCount - 1)
                    strdata(intindex) = lvwBankScrip.GetItemAt(intArrItem, intColODNO)
                    intindex += 1
                Next
                ' With an empty list, strdata(0) is never filled, so the value returned here is
                ' Nothing and not EMPTY.
                strReturnString = strdata(0)
                For intindex = 1 To (strdata.GetLength(0) - 2)
                    strReturnString &= gStrSetFilterSeparator & strdata(intindex)
                Next
                Return strReturnString
            End If
        End If
        Return FunctionODNO.EMPTY
    End Function

    ''This method gets the Selected Unique Order number and adds it to the string.
    Private Function GetSelectedUniqIDString(ByVal blnGetAllVisibleRows As Boolean) As String

        Dim intCount As Integer
        Dim ilsCheckBoxes As IList
        Dim intColODNO As Short = -999

        If lvwBankScrip.CheckBoxes Then
            intCount = lvwBankScrip.CheckedItems.Count
            ilsCheckBoxes = lvwBankScrip.CheckedItems
        Else
            intCount = lvwBankScrip.SelectedItems.Count
            ilsCheckBoxes = lvwBankScrip.SelectedItems
        End If
        Dim arrStrData(intCount) As String
        Dim intindex As Integer = 0
        Dim strReturnString As String = FunctionODNO.EMPTY

        ' The variable keeps its name, but this version reads the RefNo column.
        intColODNO = CShort(lvwBankScrip.GetColumnIndex(Constants.OrderBean.RefNo))

        If (intColODNO <> -999) Then
            If Not blnGetAllVisibleRows Then
                ' Only a single chosen row gives a value. With one row the array has two slots,
                ' the join loop from 1 to 0 never runs, and the result is just that row's trimmed
                ' RefNo.
                If intCount = 0 OrElse intCount > 1 Then
                    Return FunctionODNO.EMPTY
                End If
                For Each objItem As ListViewItem In ilsCheckBoxes
                    arrStrData(intindex) = objItem.SubItems(intColODNO).Text.Trim
                    intindex += 1
                Next
                strReturnString = arrStrData(0)
                For intindex = 1 To (arrStrData.GetLength(0) - 2)
                    strReturnString &= gStrSetFilterSeparator & arrStrData(intindex)
                Next
                Return strReturnString
            End If

            ' Joins the RefNo of every row in list order, the same way the ODno join works in
            ' GetSelectedItemString.
            If blnGetAllVisibleRows Then
                Dim strdata(lvwBankScrip.GetItemCount) As String
                For intArrItem As Integer = 0 To (lvwBankScrip.GetItemCount - 1)
                    strdata(intindex) = lvwBankScrip.GetItemAt(intArrItem, intColODNO)
                    intindex += 1
                Next
                strReturnString = strdata(0)
                For intindex = 1 To (strdata.GetLength(0) - 2)
                    strReturnString &= gStrSetFilterSeparator & strdata(intindex)
                Next
                Return strReturnString
            End If
        End If
        Return FunctionODNO.EMPTY
    End Function

    Private Sub AddColInListView()
        ' Listing runs on a thread-pool task, so this returns before the list is filled. With a
        ' client or back-office connection the column settings of mobjOrderScreenSQL are applied first. Otherwise
        ' the list is requested with its first flag set and the summary is refreshed.
        System.Threading.Tasks.Task.Factory.StartNew(
            Sub()
                ' The body runs on a pool thread, so ListPaymnts, RefreshSummary and
                ' ColumnSettingChanged are called off the UI thread. Nothing waits on the task,
                ' and it returns no result.
                If IntoMSClientConnStatusForCurrentLoggedInUser OrElse HaveBackOfficeConn Then
                    mobjOrderScreenSQL.ColumnSettingChanged()
                    ListPaymnts(False, True, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, Nothing)
                Else
                    ListPaymnts(True, True, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, Nothing)
                    RefreshSummary()
                End If
            End Sub)
    End Sub

    Private Sub AddColSettingInListView()
        Try
            ' Does nothing when mobjTradeScreenSQL was never set, and any error from applying column settings is
            ' ignored.
            If mobjTradeScreenSQL IsNot Nothing Then
                mobjTradeScreenSQL.ColumnSettingChanged()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works only on the first checked or selected row. The dialog is shown only when that row's
    ''' status is NEGOTIATING, and the dialog result decides whether the row is reset or a message
    ''' is shown.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()

        ' Despite its name, intColSymbol holds the ODno column, and its value becomes the order
        ' number sent to the dialog.
        Dim intColSymbol As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.ODno)
        Dim intColStatus As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.f_Status)
        Dim intColSignId As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.SignId)

        ' All three columns must exist. If any GetColumnIndex returns -999, the
        ' invalid-column-header message is shown and nothing else happens.
        If (intColSymbol <> -999 AndAlso intColStatus <> -999 AndAlso intColSignId <> -999) Then
            Dim strSelectedItem As ListViewItem = Nothing
            ' Each array has four slots, but only slots 0 and 1 are filled; slots 2 and 3 reach
            ' the dialog as Nothing.
            Dim strCriteria(3) As String
            Dim strReturnValue(3) As String
            Dim strSymbol As String = FunctionODNO.EMPTY
            Dim strStatus As String = FunctionODNO.EMPTY
            Dim strSignId As String = FunctionODNO.EMPTY

            If lvwBankScrip.CheckBoxes Then
                If lvwBankScrip.CheckedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.CheckedItems(0), ListViewItem)
                End If
            Else
                If lvwBankScrip.SelectedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.SelectedItems(0), ListViewItem)
                End If
            End If

            If Not strSelectedItem Is Nothing Then
                ''Get the row number according to the selected ITEM
                Dim arrRowNo() As Integer = lvwBankScrip.FindTextMatchsInRange(strSelectedItem.Text, 0, intColSymbol, False)
                strSymbol = lvwBankScrip.GetItemAt(arrRowNo(0), intColSymbol).Trim
                strStatus = lvwBankScrip.GetItemAt(arrRowNo(0), intColStatus).Trim
                strSignId = lvwBankScrip.GetItemAt(arrRowNo(0), intColSignId).Trim

                strCriteria(0) = Constants.OrderReadCols.ORDERNO
                strCriteria(1) = Constants.OrderReadCols.ACTION
                strReturnValue(0) = strSymbol
                ' The trimmed status must equal Constants.NEGOTIATING exactly, or the
                ' not-negotiating message is shown.
                If (strStatus = Constants.NEGOTIATING) Then
                    strReturnValue(1) = Constants.NegotiationAction.APPROVE

                    Dim sStrResult As String = ShowCustomDialog(LBL_AUTHORIZE_PLACING_NEW,
                                                                strCriteria,
                                                                strReturnValue,
                                                                False,
                                                                Nothing,
                                                                False,
                                                                FunctionODNO.EMPTY)
                    ' A result starting with PARAMALL_KEY is handled as a cancel: the row's SignId
                    ' cell is reset through SetModifiedValueToRecord with Constants.Owner, and the
                    ' row is redrawn. Any other result text is shown to the user as is.
                    If (sStrResult.StartsWith(FunctionODNO.PARAMALL_KEY)) Then
                        ''Cancelled
                        lvwBankScrip.SetModifiedValueToRecord(Constants.Owner, arrRowNo(0), intColSignId, False, True)
                        lvwBankScrip.RefreshRow(arrRowNo(0))
                    Else
                        ShowMessage(Me, sStrResult, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ShowMessage(Me, Constants.Messages.MSG_NOT_NEGOTIATING, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowMessage(Me, Constants.Messages.SELECT_ITEM, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ShowMessage(Me, Constants.Messages.MSG_INVALID_COL_HEADER, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as ApproveNegotiatingOrder; only the action sent to the dialog
    ''' differs.
    ''' </summary>
    Public Sub RejectNegotiatingOrder()

        Dim intColSymbol As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.ODno)
        Dim intColStatus As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.f_Status)
        Dim intColSignId As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.SignId)

        If (intColSymbol <> -999 AndAlso intColStatus <> -999 AndAlso intColSignId <> -999) Then
            Dim strSelectedItem As ListViewItem = Nothing
            Dim strCriteria(3) As String
            Dim strReturnValue(3) As String
            Dim strSymbol As String = FunctionODNO.EMPTY
            Dim strStatus As String = FunctionODNO.EMPTY
            Dim strSignId As String = FunctionODNO.EMPTY

            If lvwBankScrip.CheckBoxes Then
                If lvwBankScrip.CheckedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.CheckedItems(0), ListViewItem)
                End If
            Else
                If lvwBankScrip.SelectedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.SelectedItems(0), ListViewItem)
                End If
            End If

            If Not strSelectedItem Is Nothing Then
                ''Get the row number according to the selected ITEM
                Dim arrRowNo() As Integer = lvwBankScrip.FindTextMatchsInRange(strSelectedItem.Text, 0, intColSymbol, False)
                strSymbol = lvwBankScrip.GetItemAt(arrRowNo(0), intColSymbol).Trim
                strStatus = lvwBankScrip.GetItemAt(arrRowNo(0), intColStatus).Trim
                strSignId = lvwBankScrip.GetItemAt(arrRowNo(0), intColSignId).Trim

                strCriteria(0) = Constants.OrderReadCols.ORDERNO
                strCriteria(1) = Constants.OrderReadCols.ACTION
                strReturnValue(0) = strSymbol
                If (strStatus = Constants.NEGOTIATING) Then
                    ' REJECT is the only value that differs from the approve path.
                    strReturnValue(1) = Constants.NegotiationAction.REJECT

                    Dim sStrResult As String = ShowCustomDialog(LBL_AUTHORIZE_PLACING_NEW,
                                                                strCriteria,
                                                                strReturnValue,
                                                                False,
                                                                Nothing,
                                                                False,
                                                                FunctionODNO.EMPTY)
                    If (sStrResult.StartsWith(FunctionODNO.PARAMALL_KEY)) Then
                        ''Cancelled
                        lvwBankScrip.SetModifiedValueToRecord(Constants.Owner, arrRowNo(0), intColSignId, False, True)
                        lvwBankScrip.RefreshRow(arrRowNo(0))
                    Else
                        ShowMessage(Me, sStrResult, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ShowMessage(Me, Constants.Messages.MSG_NOT_NEGOTIATING, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowMessage(Me, Constants.Messages.SELECT_ITEM, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ShowMessage(Me, Constants.Messages.MSG_INVALID_COL_HEADER, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as ApproveNegotiatingOrder, sending the CANCEL action to the same
    ''' dialog.
    ''' </summary>
    Public Sub CancelNegotiatingOrder()

        Dim intColSymbol As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.ODno)
        Dim intColStatus As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.f_Status)
        Dim intColSignId As Integer = lvwBankScrip.GetColumnIndex(Constants.OrderBean.SignId)

        If (intColSymbol <> -999 AndAlso intColStatus <> -999 AndAlso intColSignId <> -999) Then
            Dim strSelectedItem As ListViewItem = Nothing
            Dim strCriteria(3) As String
            Dim strReturnValue(3) As String
            Dim strSymbol As String = FunctionODNO.EMPTY
            Dim strStatus As String = FunctionODNO.EMPTY
            Dim strSignId As String = FunctionODNO.EMPTY

            If lvwBankScrip.CheckBoxes Then
                If lvwBankScrip.CheckedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.CheckedItems(0), ListViewItem)
                End If
            Else
                If lvwBankScrip.SelectedItems.Count > 0 Then
                    strSelectedItem = CType(lvwBankScrip.SelectedItems(0), ListViewItem)
                End If
            End If

            If Not strSelectedItem Is Nothing Then
                ''Get the row number according to the selected ITEM
                Dim arrRowNo() As Integer = lvwBankScrip.FindTextMatchsInRange(strSelectedItem.Text, 0, intColSymbol, False)
                strSymbol = lvwBankScrip.GetItemAt(arrRowNo(0), intColSymbol).Trim
                strStatus = lvwBankScrip.GetItemAt(arrRowNo(0), intColStatus).Trim
                strSignId = lvwBankScrip.GetItemAt(arrRowNo(0), intColSignId).Trim

                strCriteria(0) = Constants.OrderReadCols.ORDERNO
                strCriteria(1) = Constants.OrderReadCols.ACTION
                strReturnValue(0) = strSymbol
                If (strStatus = Constants.NEGOTIATING) Then
                    ' CANCEL is the only value that differs from the approve and reject paths.
                    strReturnValue(1) = Constants.NegotiationAction.CANCEL

                    Dim sStrResult As String = ShowCustomDialog(LBL_AUTHORIZE_PLACING_NEW,
                                                                strCriteria,
                                                                strReturnValue,
                                                                False,
                                                                Nothing,
                                                                False,
                                                                FunctionODNO.EMPTY)
                    If (sStrResult.StartsWith(FunctionODNO.PARAMALL_KEY)) Then
                        ''Cancelled
                        lvwBankScrip.SetModifiedValueToRecord(Constants.Owner, arrRowNo(0), intColSignId, False, True)
                        lvwBankScrip.RefreshRow(arrRowNo(0))
                    Else
                        ShowMessage(Me, sStrResult, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ShowMessage(Me, Constants.Messages.MSG_NOT_NEGOTIATING, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowMessage(Me, Constants.Messages.SELECT_ITEM, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ShowMessage(Me, Constants.Messages.MSG_INVALID_COL_HEADER, gstrMyTitle, MSG_SUMMARY, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' The menu path passes False, the same value as the optional default.
    ''' </summary>
    Private Sub miResend_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ResendReq(False)
    End Sub

    ''Designed for resending request to router for order and its latest status
    Public Sub ResendReq(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)

        Dim intSelectedItemCount As Integer
        Dim lvsi As ListViewItem = Nothing

        ''Checking for selected items and result is stored in integer "intSelectedItemCount"
        If lvwBankScrip.CheckBoxes Then
            intSelectedItemCount = lvwBankScrip.CheckedItems.Count
            If lvwBankScrip.CheckedItems.Count > 0 Then
                lvsi = CType(lvwBankScrip.CheckedItems(0), ListViewItem)
            End If
        Else
            intSelectedItemCount = lvwBankScrip.SelectedItems.Count
            If lvwBankScrip.SelectedItems.Count > 0 Then
                lvsi = CType(lvwBankScrip.SelectedItems(0), ListViewItem)
            End If
        End If
        ''if item is not selected, then by default select the first item
        If intSelectedItemCount = 0 AndAlso lvwBankScrip.GetItemCount > 0 Then
            lvwBankScrip.SetFocusNSelection(0, True)
            lvsi = lvwBankScrip.Items(0)
            intSelectedItemCount = 1
        End If
        ' After the fallback, the count can be zero only when the list is empty.
        If intSelectedItemCount = 0 Then
            ShowMessage(Me, SEL_ITEM, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        ElseIf intSelectedItemCount > 1 Then
            ' With several rows chosen the user is asked to tick one box, and nothing is resent.
            ShowMessage(Me, SEL_CHCK_BOX, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        Else
            ' Column mshtTransIdColumnIndex must hold text that converts with CLng. Non-blank text that does not
            ' convert throws here.
            If (lvsi.SubItems(mshtTransIdColumnIndex).Text.Trim <> FunctionODNO.EMPTY) Then
                ' Listeners of ResendTransEvent receive the transaction id as a Long. ListFunds
                ' then queues a reload of the list.
                RaiseEvent ResendTransEvent(CLng(lvsi.SubItems(mshtTransIdColumnIndex).Text.Trim))
                ListFunds()
            Else
                ShowMessage(Me, Constants.Messages.INVALID_LOCAL_REF_NO, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub frmMyOrders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape and Delete are both marked handled, but only Escape closes the form, and only
        ' when SetMultiFrmOnwer is Nothing.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso MyBase.SetMultiFrmOnwer Is Nothing Then
                ' The form leaves gInactiveForms and the window list is refreshed before Close,
                ' the same bookkeeping that frmMyOrders_Closing does.
                gInactiveForms.Remove(Me)
                UpdateWindowList(True)
                Me.Close()
            End If
            e.Handled = True
        Else
            ' Ctrl+Tab moves to the next window and is not passed on to the MDI key mapping.
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                SwitchToNextWindow(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' mblnSearchPanelOpen is read after the toggle. When it is True, focus goes to the exchange box;
                ' otherwise the form is activated.
                ToggleSearchPanel(dockmanger, mblnSearchPanelOpen)
                If mblnSearchPanelOpen Then
                    ctlbank.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
                e.Handled = True
            Else
                ' Every other key goes to gMDIForm.CallKeyMappedFunction, unless Alt is held and
                ' the key is Menu, so pressing Alt alone is not mapped.
                If Not e.Alt OrElse Not (e.KeyCode = Keys.Menu) Then
                    gMDIForm.CallKeyMappedFunction(e, Me)
                End If
            End If
        End If
    End Sub

    Private Sub frmMyOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Clearing the flag means the next F5 toggle starts from the closed state.
        mblnSearchPanelOpen = False
        gInactiveForms.Remove(Me)
        UpdateWindowList(True)
    End Sub

    Private Sub frmMyOrders_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Calls the Escape branch of the key handler with a null sender, so disposal removes the
        ' form from gInactiveForms and refreshes the window list when SetMultiFrmOnwer is Nothing.
        Me.frmMyOrders_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    Private Sub EnableDisableUI(ByVal isFirstLogin As Boolean)
        ' Off the UI thread, the call is queued to the UI thread through BeginInvoke; the queued
        ' call sees InvokeRequired as False and returns.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New FirstLoginDelegate(AddressOf EnableDisableUI), New Object() {isFirstLogin})
        End If
    End Sub

    Public Sub RefreshControls()
        ctlbank.RefreshControls()
        ' Setting index 0 needs ddlstStatus to hold at least one item, or the assignment throws.
        ddlstStatus.SelectedIndex = 0
    End Sub

    ''Function to Check Status of Connections after Login
    Private Function CheckConnectionStatus() As Boolean

        ' Returns True when either the list panel or the search control is disabled. Or evaluates
        ' both sides, which has no side effect here.
        If ((Not pnlListBankOrder.Enabled) Or (Not ctrlSearch.Enabled)) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    'When you click clear search ctrlSearchParams are set to default values 
    Private Sub SetVllaueTocntrlSearchParams()
        ' Positions in this array pair with the same positions in marrstrSearchParamValues. Slots
        ' 4 to 6, 9 to 13, 16, 17 and 20 get no name here, and the array must hold at least twenty
        ' elements.
        marrstrSearchParamNames(0) = Constants.SearchConstants.PARAMEXCHANGE
        marrstrSearchParamNames(1) = Constants.SearchConstants.PARAMSEGMENT
        marrstrSearchParamNames(2) = Constants.SearchConstants.PARAMSYMBOL
        marrstrSearchParamNames(15) = Constants.SearchConstants.PARAMTOKEN
        marrstrSearchParamNames(3) = Constants.SearchConstants.PARAMMARKET
        marrstrSearchParamNames(7) = Constants.SearchConstants.PARAMUSER
        marrstrSearchParamNames(8) = Constants.SearchConstants.PARAMACCOUNT
        marrstrSearchParamNames(14) = Constants.OrderBean.f_Status
        marrstrSearchParamNames(18) = FunctionODNO.PARAMTOTALQTY
        marrstrSearchParamNames(19) = FunctionODNO.PARAMFILLQTY
    End Sub

    Private Sub FillInSearchParams(Optional ByVal valueClickedSymb As String = "",
                                   Optional ByVal valueClickedParam As String = "",
                                   Optional ByVal valueClickedMktSgmtExgcd As String = "",
                                   Optional ByVal valueClickedSerNo As String = "",
                                   Optional ByVal valueClickedToken As String = "")

        ' A clicked symbol switches to clicked values. The clicked param is passed as the user,
        ' the market/segment/exchange code as the exchange, the serial number as the authorized-by
        ' value and the clicked symbol as the serial number. Otherwise the account and exchange
        ' come from ctlbank, and those two values are EMPTY.
        If (valueClickedSymb.Length > 0) Then

            ' mStrStatus is indexed by ddlstStatus.SelectedIndex, so it needs a row for each
            ' dropdown entry, and an index of -1 would throw.
            CallListBankTransactions(valueClickedParam,
                                     valueClickedMktSgmtExgcd,
                                     ctlbank.SelectedMarketId,
                                     ctlbank.SelectedSegmentId,
                                     valueClickedSerNo,
                                     ctlbank.SelectedSymbol,
                                     ctlbank.SelectedSeries,
                                     ctlbank.SelectedInstrumentName,
                                     ctlbank.SelectedDisplayExpiryDate,
                                     ctlbank.SelectedStrikePrice,
                                     ctlbank.SelectedOptionType,
                                     ctlbank.SelectedBuySell,
                                     ctlbank.SelectDay,
                                     ctlbank.SelectedGroup,
                                     mStrBookType(0, 0),
                                     ctlbank.SelectedAggregate,
                                     mStrStatus(ddlstStatus.SelectedIndex, 0),
                                     CStr(ctlbank.SelectedLongExpiryDate), valueClickedSymb, FunctionODNO.EMPTY, FunctionODNO.EMPTY)

        Else
            CallListBankTransactions(ctlbank.SelectedAccount,
                                     ctlbank.SelectedExchangeId,
                                     ctlbank.SelectedMarketId,
                                     ctlbank.SelectedSegmentId,
                                     FunctionODNO.EMPTY,
                                     ctlbank.SelectedSymbol,
                                     ctlbank.SelectedSeries,
                                     ctlbank.SelectedInstrumentName,
                                     ctlbank.SelectedDisplayExpiryDate,
                                     ctlbank.SelectedStrikePrice,
                                     ctlbank.SelectedOptionType,
                                     ctlbank.SelectedBuySell,
                                     ctlbank.SelectDay,
                                     ctlbank.SelectedGroup,
                                     mStrBookType(0, 0),
                                     ctlbank.SelectedAggregate,
                                     mStrStatus(ddlstStatus.SelectedIndex, 0),
                                     CStr(ctlbank.SelectedLongExpiryDate), FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY)

        End If
        ' CallListBankTransactions has already set slot 7 to the same user id; this copies it into
        ' 퀡퀁 as well.
        marrstrSearchParamValues(7) = CStr(gUserInfo.UserId)
        퀡퀁(7) = CStr(gUserInfo.UserId)

    End Sub

    Private Sub CallListBankTransactions(ByVal stdUser As String,
                                         ByVal stdExchange As String,
                                         ByVal stdMkt As String,
                                         ByVal stdSeg As String,
                                         ByVal stdAuthorizedBy As String,
                                         ByVal stdSymbol As String,
                                         ByVal stdSeries As String,
                                         ByVal stdProduct As String,
                                         ByVal stdExpiryDate As String,
                                         ByVal stdStrikePrice As String,
                                         ByVal stdOption As String,
                                         ByVal stdBuySell As String,
                                         ByVal stdDay As String,
                                         ByVal stdGroup As String,
                                         ByVal stdTrType As String,
                                         ByVal stdAgg As String,
                                         ByVal stdStatus As String,
                                         ByVal stdLongExpiryDate As String,
                                         ByVal stdSerialNo As String,
                                         Optional ByVal stdOrderId As String = "",
                                         Optional ByVal stdOrderType As String = "")
        ''Get all the values for the Params 
        marrstrSelectedFilters(0) = ctlbank.selectedExchange
        ' marrstrSelectedFilters always takes ctlbank's display values, even when the caller
        ' passed clicked values, so the shown filters can differ from the search slots.
        marrstrSelectedFilters(1) = ctlbank.SelectedAccount
        marrstrSelectedFilters(2) = ctlbank.SelectedSymbol
        marrstrSelectedFilters(3) = ctlbank.SelectedDisplayExpiryDate
        marrstrSelectedFilters(4) = ctlbank.SelectedDisplayStrikePrice
        marrstrSelectedFilters(5) = ctlbank.selectedSegment
        marrstrSelectedFilters(6) = ctlbank.selectedMarket
        marrstrSelectedFilters(7) = ctlbank.SelectedOptionType

        ' Every slot of marrstrSearchParamValues is reset before being filled, so no value from an earlier search
        ' carries over. A slot left unassigned below stays at FunctionODNO.EMPTY, for example slot
        ' 16 when the expiry is zero or slot 20 when the strike is the all value.
        For intNoOfItems As Integer = 0 To (marrstrSearchParamValues.Length - 1)
            marrstrSearchParamValues(intNoOfItems) = FunctionODNO.EMPTY
        Next
        If ((stdGroup Is Nothing) OrElse (stdGroup.Trim.Length = 0)) Then
            stdGroup = FunctionODNO.PARAMDEFAULTGROUP
        End If
        If ((stdAgg Is Nothing) OrElse (stdAgg.Trim.Length = 0)) Then
            stdAgg = Constants.OrderBean.TEMPAGGREGATE
        End If

        ' Slot 0 takes stdExchange when it is Nothing or has zero length.
        If (marrstrSearchParamValues(0) IsNot Nothing) Then
            If (marrstrSearchParamValues(0).Length = 0) Then
                marrstrSearchParamValues(0) = stdExchange
            End If
        Else
            marrstrSearchParamValues(0) = stdExchange
        End If

        marrstrSearchParamValues(1) = stdSeg
        marrstrSearchParamValues(2) = stdSymbol
        marrstrSearchParamValues(15) = stdAuthorizedBy
        marrstrSearchParamValues(3) = stdMkt
        marrstrSearchParamValues(4) = stdSeries
        marrstrSearchParamValues(5) = stdProduct
        ' The strike is kept only when it is not Nothing and matches neither all marker; otherwise
        ' slot 20 keeps its reset value.
        If (stdStrikePrice IsNot Nothing AndAlso stdStrikePrice <> FunctionODNO.PARAMALL_VALUE AndAlso stdStrikePrice <> PARAMALL_KEY_KEY) Then
            marrstrSearchParamValues(20) = stdStrikePrice
        End If
        ' With a back-office or client connection, slot 8 is set only for a non-blank stdUser. A
        ' user without sub-users gets their own UserId whatever stdUser holds, while a user with
        ' sub-users gets the id that ZALRORO.User.GetUserId returns for stdUser.
        If (HaveBackOfficeConn) OrElse (IntoMSClientConnStatusForCurrentLoggedInUser) Then
            If (stdUser IsNot Nothing) AndAlso (stdUser.Trim.Length > 0) Then
                If Not gUserInfo.HasSubUsers Then
                    marrstrSearchParamValues(8) = CStr(gUserInfo.UserId)
                Else
                    marrstrSearchParamValues(8) = ZALRORO.User.GetUserId(stdUser)
                End If
            End If
        Else
            ' Without those connections, an empty slot 8 takes stdUser. When slot 8 is Nothing, a
            ' stdUser equal to GetofUserId is replaced by the login id.
            If (marrstrSearchParamValues(8) IsNot Nothing) Then
                If (marrstrSearchParamValues(8).Length = 0) Then
                    marrstrSearchParamValues(8) = stdUser
                End If
            Else
                If (stdUser IsNot Nothing) AndAlso (stdUser.Trim.Length > 0) AndAlso (stdUser = GetofUserId) Then
                    marrstrSearchParamValues(8) = gUserInfo.UserLoginId
                Else
                    marrstrSearchParamValues(8) = stdUser
                End If
            End If
        End If

        marrstrSearchParamValues(9) = stdDay
        marrstrSearchParamValues(10) = stdBuySell
        marrstrSearchParamValues(11) = stdGroup
        marrstrSearchParamValues(12) = stdTrType
        marrstrSearchParamValues(13) = stdAgg
        marrstrSearchParamValues(14) = stdStatus
        ' CDbl must be able to convert the text. For example, "0" leaves slot 16 at its reset
        ' value, and non-numeric text throws.
        If Not CDbl(stdLongExpiryDate) = 0 Then
            marrstrSearchParamValues(16) = stdLongExpiryDate
        End If
        marrstrSearchParamValues(17) = stdSerialNo
        marrstrSearchParamValues(7) = CStr(gUserInfo.UserId)
        ' These optional arguments must not be Nothing, because Trim is called on them; their
        ' default "" passes and leaves slots 18 and 19 reset.
        If stdOrderId.Trim.Length > 0 Then
            marrstrSearchParamValues(18) = stdOrderId
        End If
        If stdOrderType.Trim.Length > 0 Then
            marrstrSearchParamValues(19) = stdOrderType
        End If
    End Sub

    Private Sub InvokeListFunds()
        Try
            ' BeginInvoke queues ListFunds on the form's UI thread and returns without waiting. A
            ' failure to queue the call is logged with its message.
            Dim objDelegate As New VoidDelegate(AddressOf ListFunds)
            Me.BeginInvoke(objDelegate)
        Catch ex As Exception
            Logger.WriteLog(Constants.Messages.LOG_LIST_FUNDS_ERROR & ex.Message)
        End Try
    End Sub

    Private Sub ListFunds()
        ' The flags passed here are True then False, while AddColInListView passes the second flag
        ' as True. The six EMPTY filters and Nothing match that call.
        ListPaymnts(True, False, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, FunctionODNO.EMPTY, Nothing)
    End Sub
End Class
