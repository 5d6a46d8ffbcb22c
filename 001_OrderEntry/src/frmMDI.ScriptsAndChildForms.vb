' Hosts the main MDI window's script, ticker and child-window commands. Menu handlers and
' key-mapped entry points open admin, report and message windows, and send script and contract
' searches either to the active multi-leg window or to shared search forms. Most openers call
' IsFormAlreadyOpen first, which brings an existing MDI child or tabbed form forward so that no
' second copy opens. Two background loops poll the server for index ticker records and publish
' them to the NSE and MCX index composites until their model flag clears or the application exits.
' EditOrder loads one order's pre-edit record, locally or from the server, and opens the matching
' edit window, while two helpers rebuild pipe-separated barcode data as fixed-position
' SOH-separated records.
Imports CommonDialog
Imports Constants
Imports GUI
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Lock object for EditOrder, so overlapping edit requests run one after another instead of
    ''' interleaving their record loads and form setup.
    ''' </summary>
    Private syncEditOrder As New Object
    ''' <summary>
    ''' Record set most recently parsed by EditOrder, kept after the method returns and replaced on
    ''' each call that reaches the parse step.
    ''' </summary>
    Private g_objLastEditOrderRecord As RecordSplitter.RecordHelper

    <System.Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="SetDefaultDllDirectories", SetLastError:=True)>
    Private Shared Function SetDefaultDllDirectories(ByVal p0 As UInteger) As Boolean
    End Function
    Private Declare Function SetFocus Lib "user32" (ByVal p0 As IntPtr) As IntPtr

#Region "Barcode EAN13 processing"

    ''' <summary>
    ''' Rebuilds pipe-separated barcode input as a 53-field SOH-separated record. The output opens
    ''' with two separators, so each kept source piece moves one place right: pieces 1 to 4 land in
    ''' fields 2 to 5, piece 8 in field 9 and piece 13 in field 14, and fields 15 to 52 stay empty.
    ''' Piece 0 and pieces 5 to 7 and 9 to 12 are dropped. Input that is Nothing or only whitespace
    ''' yields an empty string; non-blank input with fewer than 14 pieces throws
    ''' IndexOutOfRangeException, which is not caught here.
    ''' </summary>
    Private Function AddTradersDeskBarcodeData(ByVal pstrTrdBarcodeData As String) As String
        Dim sb As New Text.StringBuilder
        If pstrTrdBarcodeData IsNot Nothing AndAlso pstrTrdBarcodeData.Trim.Length > 0 Then
            ' With input "p0|p1|...|p13" the output fields read "", "", p1, p2, p3, p4, "", "",
            ' "", p8, "", "", "", "", p13, followed by 38 empty fields.
            Dim s() As String = pstrTrdBarcodeData.Split("|"c)

            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(s(1))
            sb.Append(g_SOH)
            sb.Append(s(2))
            sb.Append(g_SOH)
            sb.Append(s(3))
            sb.Append(g_SOH)
            sb.Append(s(4))
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(s(8))
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(s(13))
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
        End If
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Uses the same separator layout as AddTradersDeskBarcodeData for pieces 1 to 4, which land in
    ''' fields 2 to 5. After them come 58 separators, so piece 5 lands in field 63, and a closing
    ''' separator leaves an empty field 64, for 65 fields in all. Non-blank input needs at least six
    ''' pieces. Blank or Nothing input yields an empty string.
    ''' </summary>
    Private Function AddTradersOECBarcodeData(ByVal pstrTrdBarcodeData As String) As String
        Dim sb As New Text.StringBuilder
        If pstrTrdBarcodeData IsNot Nothing AndAlso pstrTrdBarcodeData.Trim.Length > 0 Then
            Dim s() As String = pstrTrdBarcodeData.Split("|"c)

            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(s(1))
            sb.Append(g_SOH)
            sb.Append(s(2))
            sb.Append(g_SOH)
            sb.Append(s(3))
            sb.Append(g_SOH)
            sb.Append(s(4))
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            sb.Append(g_SOH)
            ' Piece 4 sits in field 5, and each of the 58 separators before this line opens the
            ' next field, so this value begins field 5 + 58 = 63.
            sb.Append(s(5))
            sb.Append(g_SOH)
        End If
        Return sb.ToString
    End Function

#End Region

    ''' <summary>
    ''' This method keeps on fetching the NSE Ticker data at the configured interval and updates
    ''' NseIndicesComposite
    ''' Data is updated in TickerData property
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartNseTickerThread()
        ' Each array has six slots, but only the first three field/value pairs are filled; the
        ' remaining slots stay Nothing when passed to GetDetail.
        Dim strFields(5) As String
        Dim strValues(5) As String
        Try
            strFields(0) = Constants.Ticker.GROUP_ID
            strValues(0) = ObjMwGlobals.NseTickerModel.TICKER_GROUP_ID
            strFields(1) = Constants.Ticker.TICKER_EXCHANGE
            strValues(1) = ObjMwGlobals.NseTickerModel.TICKER_EXCHANGE
            strFields(2) = Constants.Ticker.TICKER_SEGMENT
            strValues(2) = ObjMwGlobals.NseTickerModel.TICKER_SEGMENT
            ' Both flags are checked only at the top of each pass. Clearing either one therefore
            ' takes effect at the next pass, after any request and sleep already under way have
            ' finished.
            While ObjMwGlobals.NseTickerModel.IS_RESPONDING_TICKER_TO_MDI And Not ObjMwGlobals.IsExiting
                Dim strTickerData As String = ""
                Dim objTickerData As RecordSplitter.RecordHelper

                strTickerData = ObjMwGlobals.GetDetail(Constants.Ticker.SERVLET_NAME_NSE_TICKER, strFields, strValues, False, Nothing, False)

                objTickerData = New RecordSplitter.RecordHelper(strTickerData)

                ' A reply whose first field is INFO carries no ticker rows, so the composite keeps
                ' its previous data until a later pass returns records.
                If objTickerData.getField(0, 0) = INFO Then
                    ''please wait
                Else
                    ' Each record array becomes one clsTickerData, and the finished array is
                    ' assigned to the composite once, after all items are built.
                    Dim ar As String()() = objTickerData.getRecords()
                    Dim TickerDatas(ar.Length - 1) As Ticker.clsTickerData
                    For ctr As Integer = 0 To ar.Length - 1
                        TickerDatas(ctr) = New Ticker.clsTickerData
                        TickerDatas(ctr).AssignData = ar(ctr)
                    Next
                    NseIndicesComposite.TickerData = TickerDatas
                End If
                ' TICKER_INTERVAL goes straight to Thread.Sleep, so it is read as milliseconds;
                ' the wait also follows INFO replies.
                Threading.Thread.Sleep(ObjMwGlobals.TICKER_INTERVAL)

            End While
            ' Reached only when the loop ends normally. An exception skips this call and goes to
            ' the thread exception handler instead, which also ends polling.
            quitTickerSetInactive()
        Catch ex As Exception
            ' The exception is wrapped in ThreadExceptionEventArgs and passed to the form's thread
            ' exception handler with no sender.
            Call frmMDI_ThreadException(Nothing, New Threading.ThreadExceptionEventArgs(ex))
        End Try
    End Sub

    ''' <summary>
    ''' This method keeps on fetching the MCX Ticker data at the configured interval and updates
    ''' MCXIndicesComposite
    ''' Data is updated in TickerData property
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartMcxTickerThread()
        ' Follows the same flow as StartNseTickerThread, but takes the group, exchange and segment
        ' values from the MCX ticker model.
        Dim strFields(5) As String
        Dim strValues(5) As String
        Try
            strFields(0) = Constants.Ticker.GROUP_ID
            strValues(0) = ObjMwGlobals.McxTickerModel.TICKER_GROUP_ID
            strFields(1) = Constants.Ticker.TICKER_EXCHANGE
            strValues(1) = ObjMwGlobals.McxTickerModel.TICKER_EXCHANGE
            strFields(2) = Constants.Ticker.TICKER_SEGMENT
            strValues(2) = ObjMwGlobals.McxTickerModel.TICKER_SEGMENT
            ' Polling stops when the MCX model's flag clears or the application starts exiting.
            While ObjMwGlobals.McxTickerModel.IS_RESPONDING_TICKER_TO_MDI And Not ObjMwGlobals.IsExiting
                Dim strTickerData As String = ""
                Dim objTickerData As RecordSplitter.RecordHelper

                strTickerData = ObjMwGlobals.GetDetail(Constants.Ticker.SERVLET_NAME_NSE_TICKER, strFields, strValues, False, Nothing, False)

                objTickerData = New RecordSplitter.RecordHelper(strTickerData)

                ' On an INFO reply, MCXIndicesComposite keeps its last ticker set.
                If objTickerData.getField(0, 0) = INFO Then
                    ''please wait
                Else
                    Dim ar As String()() = objTickerData.getRecords()
                    Dim TickerDatas(ar.Length - 1) As Ticker.clsTickerData
                    For ctr As Integer = 0 To ar.Length - 1
                        TickerDatas(ctr) = New Ticker.clsTickerData
                        TickerDatas(ctr).AssignData = ar(ctr)
                    Next
                    MCXIndicesComposite.TickerData = TickerDatas
                End If
                Threading.Thread.Sleep(ObjMwGlobals.TICKER_INTERVAL)
            End While
            ' As in the NSE loop, this is skipped when an exception ends polling.
            quitTickerSetInactive()
        Catch ex As Exception
            Call frmMDI_ThreadException(Nothing, New Threading.ThreadExceptionEventArgs(ex))
        End Try
    End Sub

#Region " Public Instance Methods "

    ''' <summary>
    ''' Menu handler; Nothing is passed because no key event is involved.
    ''' </summary>
    Private Sub mnuGroupUsers_Click(sender As Object, e As System.EventArgs)
        Call OpenGroupUsers(Nothing)
    End Sub

    Private Sub OpenGroupUsers(ByVal pobjEvent As KeyEventArgs)
        ' Only users with user-management rights get this window; other users get no message.
        If g_blnCanManageUsers Then
            ' If a group users window is already an MDI child, IsFormAlreadyOpen brings it forward
            ' and no second copy is made.
            If IsFormAlreadyOpen(GetType(frmGroupUsers)) = True Then Exit Sub
            Dim objFrmGroupUsers As New frmGroupUsers()
            If g_blnIsAdmin Then
                ' The new form has no owner yet, so for admins the MDI window always becomes its
                ' owner.
                If objFrmGroupUsers.Owner Is Nothing Then
                    objFrmGroupUsers.Owner = g_frmMDI
                End If
            End If
            SetFormTitle(objFrmGroupUsers, 8.25D)
            objFrmGroupUsers.MdiParent = Me
            objFrmGroupUsers.Show()
        End If
    End Sub

    Private Sub mnuTradersDeskRtl_Click(sender As Object, e As System.EventArgs)
        Call OpenSendAdminMessages(Nothing)
    End Sub

    Public Sub OpenSendAdminMessages(ByVal pobjEvent As KeyEventArgs)
        Try
            ' Same permission gate as the group users window.
            If g_blnCanManageUsers Then
                If IsFormAlreadyOpen(GetType(frmAdminMessages)) = True Then Exit Sub
                ' One shared admin messages window is reused across calls and recreated only after
                ' it has been closed and disposed.
                If g_objAdminMessagesObject Is Nothing OrElse g_objAdminMessagesObject.IsDisposed Then g_objAdminMessagesObject = New frmAdminMessages()

                If g_blnIsAdmin Then
                    If g_objAdminMessagesObject.Owner Is Nothing Then
                        g_objAdminMessagesObject.Owner = g_frmMDI
                    End If
                End If

                ' Marks the window as linked before showing it; IsFormAlreadyOpen sets this same
                ' flag to False when it reopens a form for a security or contract search.
                g_objAdminMessagesObject.IS_MWLinked = True
                ' The window is restored to normal size before Show and Activate, so a reused
                ' instance that was minimized comes back in front.
                g_objAdminMessagesObject.WindowState = FormWindowState.Normal
                g_objAdminMessagesObject.Show()
                g_objAdminMessagesObject.Activate()
            End If
        Catch ex As Exception
            ' Failures are only logged, and the user sees nothing.
            Logger.WriteLog(NETEXCEPPTION_ERRORTRAP & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub OpenMessages()
        ' Administrators, and normal users who have sub-users, get the admin messages window;
        ' every other user gets the client messages window.
        If ObjMwGlobals.UserInfo.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (ObjMwGlobals.UserInfo.HasSubUsers And ObjMwGlobals.UserInfo.UserType = Constants.UserBean.USER_TYPE_NORMAL) Then
            Call OpenSendAdminMessages(Nothing)
        Else
            Call OpenClientMessages(Nothing)
        End If
    End Sub

    Private Sub mnuAdminMarginSummary_Click(sender As Object, e As System.EventArgs)
        Call OpenMarginSummary(Nothing)
    End Sub
    ''' <summary>
    ''' Opens the margin summary form if it is not already open. Before exit of this method, the form is
    ''' added to the hashtable that keeps track of forms opened in tab or mdi mode.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenMarginSummary(ByVal pobjEvent As KeyEventArgs)
        Try
            Dim frmMarginSummary As frmAdminMarginSummary = Nothing
            ' IsChildFormOpen decides here rather than IsFormAlreadyOpen. When it reports an open
            ' form, frmMarginSummary stays Nothing and the collection step below adds nothing.
            If IsChildFormOpen(GetType(frmAdminMarginSummary)) = False Then
                frmMarginSummary = New frmAdminMarginSummary()
                frmMarginSummary.KeyPreview = True
                ' The form is shown before OpenMarginSummary loads its data, then activated with
                ' the grid focused so keys go straight to the rows. KeyPreview lets the form see
                ' keys before the grid does.
                frmMarginSummary.Show()
                frmMarginSummary.OpenMarginSummary()
                frmMarginSummary.Activate()
                frmMarginSummary.GRD_DATA.Focus()
            End If

            If g_objFormCollection Is Nothing Then
                g_objFormCollection = New Hashtable
            End If

            ' The key is the form's Name, but IsFormAlreadyOpen looks entries up by type name, so
            ' the two meet only when they are equal. The Contains check avoids the exception
            ' Hashtable.Add raises on a duplicate key.
            If g_objFormCollection IsNot Nothing AndAlso frmMarginSummary IsNot Nothing AndAlso _
             (g_objFormCollection.Contains(frmMarginSummary.Name) = False) Then
                g_objFormCollection.Add(frmMarginSummary.Name, frmMarginSummary)
            End If
        Catch ex As Exception
            Logger.WriteLog(NETEXCEPPTION_ERRORTRAP & ex.Message)
            Logger.WriteLog(NETEXCEPPTION_ERRORTRAP & ex.StackTrace)
        End Try

        ' Reset after the Try block, so the cursor returns to default even when opening failed.
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuAdminTurnoverSummary_Click(sender As Object, e As System.EventArgs)
        Call OpenTurnoverSummary(Nothing)
    End Sub

    Private Sub OpenTurnoverSummary(ByVal pobjEvent As KeyEventArgs)
        ' Opens a new turnover summary only when no MDI child of that type exists.
        If IsFormAlreadyOpen(GetType(frmAdminTurnoverSummary)) = False Then
            Dim frmTurnoverSummary As New frmAdminTurnoverSummary()
            If g_blnIsAdmin = True Then
                If frmTurnoverSummary.Owner Is Nothing Then
                    frmTurnoverSummary.Owner = g_frmMDI
                End If
                ' Only admins get the window as an MDI child; for other users it opens as a
                ' top-level window.
                frmTurnoverSummary.MdiParent = Me
            End If
            frmTurnoverSummary.Show()
        End If
    End Sub

    Private Sub mnuNoOfClients_Click(sender As Object, e As System.EventArgs)
        Call OpenClientMessages(Nothing)
    End Sub
    Private Sub OpenClientMessages(ByVal pobjEvent As KeyEventArgs)
        ' A single shared client messages window is created on first use and reused afterwards.
        If g_objClientMessagesObject Is Nothing Then g_objClientMessagesObject = New frmClientMessages()

        If g_blnIsAdmin Then
            If g_objClientMessagesObject.Owner Is Nothing Then
                g_objClientMessagesObject.Owner = g_frmMDI
            End If
        End If

        g_objClientMessagesObject.WindowState = FormWindowState.Normal
        g_objClientMessagesObject.Show()
        g_objClientMessagesObject.Activate()
    End Sub
    ''' <summary>
    ''' Loads the pre-edit record for one order and opens the matching edit window. In new mode the
    ''' order comes from the local transaction data set, read under its lock; otherwise it comes
    ''' from the pre-edit servlet with the order id as the only parameter. Book type 7 opens the
    ''' auction modify form filled from the record. Any other order record goes to the EditOrder
    ''' overload that takes the record set.
    ''' </summary>
    Public Sub EditOrder(ByVal plngOrderId As Long)
        SyncLock syncEditOrder
            Dim strRecords As String = Nothing
            Dim FieldNames(3) As String
            Dim FieldValues(3) As String
            FieldNames(0) = Constants.Orders.OE_ID
            ' The Long id is stored through VB's implicit conversion to its decimal string.
            FieldValues(0) = plngOrderId

            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            Dim objRecs As RecordSplitter.RecordHelper
            Try
                If ObjMwGlobals.getNewMode(ObjMwGlobals.UserInfo.UserId, ObjMwGlobals.UserInfo.UserBackOfficeId) Then
                    Dim objOrder As New ZALRORO.Order
                    ' The shared transaction data set is locked across both the table open and the
                    ' read, so other users of g_objTransDataSet cannot change it between the two
                    ' calls.
                    SyncLock g_objTransDataSet
                        ZALRORO.Order.OpenTable(g_objTransDataSet, ObjMwGlobals.UserInfo.UserId, Application.StartupPath, False)
                        strRecords = objOrder.GetPreEditOrderUsingOrderId(g_objTransDataSet, plngOrderId)
                    End SyncLock
                Else
                    strRecords = ObjMwGlobals.GetDetail(Constants.Orders.SERVLET_NAME_PRE_EDIT_ORDER, FieldNames, FieldValues)
                End If
            Catch ex As Exception
                ' A load failure is shown to the user, and the method then carries on with
                ' whatever strRecords holds, possibly Nothing.
                MyMessage.Show(ex.Message, ObjMwGlobals.MSG_ERROR_CAPTION, Me.Text, CustomDialogIcons.Error)
            End Try

            objRecs = New RecordSplitter.RecordHelper(strRecords)

            g_objLastEditOrderRecord = objRecs

            ' A form opens only when the reply's first field is ORDER; any other reply just resets
            ' the cursor.
            If objRecs.getField(0, 0) = ORDER Then
                If objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_BookType) = 7 Then
                    'Edit Auction Order
                    Dim frm As frmModifyAuction = CType(GetOpenForm(GetType(frmModifyAuction)), frmModifyAuction)
                    If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
                    frm = Nothing
                    frm = New frmModifyAuction()
                    frm.Owner = g_frmMDI
                    ' The exchange label shows the text that GetExchangeString maps from the
                    ' record's source field.
                    frm.LBL_EXCHANGE.Text = ObjMwGlobals.UserModel.GetExchangeString(objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Source))
                    frm.LBL_TOKEN.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                    frm.LBL_SERIES.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Series)
                    frm.LBL_AUCTION_NO.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_AuctionNumber)
                    frm.TXTVOLUME.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Volume)
                    frm.TXT_PRICE.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Price)
                    frm.LBL_ID.Text = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.AuctionBean.f_Id)
                    frm.TXT_PORTFOLIO_NO.SetTxtBackOfficeId = objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_USBackOfficeId)
                    ' CLng throws on a non-numeric id or row state. This branch has no Try, so
                    ' such an exception leaves the SyncLock, which releases the lock, and reaches
                    ' the caller.
                    frm.OrderId = CLng(objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Id))
                    frm.OrderRowState = CLng(objRecs.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_RowState))
                    ' The portfolio cannot be changed while an auction order is being modified.
                    frm.TXT_PORTFOLIO_NO.Enabled = False
                    frm.Show()
                Else
                    Try
                        ' Errors from the overload are logged, not shown to the user.
                        Call EditOrder(objRecs)
                        Me.Cursor = Windows.Forms.Cursors.Default
                    Catch ex As Exception
                        Logger.WriteLog(NETEXCEPPTION_ERRORTRAP & "Error Editing Data. Details as follows:" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
                    End Try
                End If
            End If

            Me.Cursor = Windows.Forms.Cursors.Default

        End SyncLock
    End Sub

    Private Sub DisableMultiLegScreens(pobjEvent As KeyEventArgs)
        ' Hides the link grid of every non-null multi-leg window, then minimizes the main window.
        If Not g_objMultiLegContainer Is Nothing Then
            For Each objMultiLegContainerItem As frmMultiLegMW In g_objMultiLegContainer
                If objMultiLegContainerItem IsNot Nothing Then
                    objMultiLegContainerItem.LinkGrd.Visible = False
                End If
            Next
        End If

        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub AddScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            ' The type check is exact, so only a frmMultiLegMW_1 child gets the equity script;
            ' with any other active child nothing happens.
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).AddScript(Constants.General.MKT_EQUITY)
            End If
        End If
    End Sub
    Public Sub AddNewScript(ByVal pobjEvent As KeyEventArgs)
        ' When the active child is a multi-leg window, it runs its own security search and the key
        ' event is marked handled. In every other case the shared security search form opens and
        ' the event is left unhandled.
        If Me.ActiveMdiChild IsNot Nothing AndAlso Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
            CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenSecuritySearch()
            If pobjEvent IsNot Nothing Then pobjEvent.Handled = True
        ElseIf Me.ActiveMdiChild IsNot Nothing AndAlso g_objSecuritySearchObject.SetMultiFrmOnwer IsNot Nothing Then
            g_objSecuritySearchObject.OpenSecuritySearch()
        Else
            g_objSecuritySearchObject.OpenSecuritySearch()
        End If
    End Sub

    Private Sub AddDeravativeScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            ' A multi-leg child adds a derivative script. Otherwise, if the shared derivative
            ' search has an owner window, it opens an NSE derivative contract search. The key
            ' event is never marked handled here.
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).AddScript(Constants.General.MKT_DERIVATIVE)
            ElseIf Me.ActiveMdiChild IsNot Nothing AndAlso g_objDerivativeOptionsSearch.SetMultiFrmOnwer IsNot Nothing Then
                g_objDerivativeOptionsSearch.OpenContractSearch(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            End If
        End If
    End Sub
    Private Sub AddDerivativeContractScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            ' Same routing as AddDeravativeScript, but a multi-leg child opens a contract search
            ' instead of adding a script, and that case marks the key event handled.
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
                If pobjEvent IsNot Nothing Then pobjEvent.Handled = True
            ElseIf Me.ActiveMdiChild IsNot Nothing AndAlso g_objDerivativeOptionsSearch.SetMultiFrmOnwer IsNot Nothing Then
                g_objDerivativeOptionsSearch.OpenContractSearch(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            End If
        End If
    End Sub

    Public Sub OpenMarketStatistics(ByVal pobjEvent As KeyEventArgs)
        ' There are three cases. The active multi-leg window shows its own statistics. Otherwise
        ' the shared security search shows them when it has an owner window. Failing both, the
        ' shared market statistics form is created if needed, restored and made resizable when
        ' minimized, then filled by the shared search and shown. Every case uses the NSE
        ' derivative values.
        If Me.ActiveMdiChild IsNot Nothing AndAlso Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
            CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenMarketStatistics(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            If pobjEvent IsNot Nothing Then pobjEvent.Handled = True
        ElseIf Me.ActiveMdiChild IsNot Nothing AndAlso g_objSecuritySearchObject.SetMultiFrmOnwer IsNot Nothing Then
            g_objSecuritySearchObject.OpenMarketStatistics(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Else
            SetFormTitle(g_frmMarketStatisticsObject, 8D)
            If g_frmMarketStatisticsObject Is Nothing Then g_frmMarketStatisticsObject = New Search.frmMarketStatistics()
            ' The sizable border is set only when the form is brought back from minimized.
            If CType(g_frmMarketStatisticsObject, cmpForm).WindowState = FormWindowState.Minimized Then
                CType(g_frmMarketStatisticsObject, cmpForm).WindowState = FormWindowState.Normal
                g_frmMarketStatisticsObject.FormBorderStyle = FormBorderStyle.Sizable
            End If
            g_objSecuritySearchObject.OpenMarketStatistics(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            g_frmMarketStatisticsObject.Show()
        End If
    End Sub

    Private Sub AddCurrencyScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                ' Opens an NSE currency contract search in the active multi-leg window; other
                ' windows ignore the key.
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_NSE_VALUE, Constants.General.MKT_CURRENCY_VALUE)
            End If
        End If
    End Sub
    Private Sub AddCurrencyUSEScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                ' Works like AddCurrencyScript, but the exchange id comes from GetExchangeId for
                ' EX_USE.
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(ObjMwGlobals.UserModel.GetExchangeId(Constants.General.EX_USE), Constants.General.MKT_CURRENCY_VALUE)
            End If
        End If
    End Sub
    Private Sub AddCommodityScript(ByVal pobjEvent As KeyEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1) Then
                ' Opens an NCDEX commodity contract search in the active multi-leg window; other
                ' windows ignore the key.
                CType(Me.ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            End If
        End If
    End Sub

    Public Sub DeleteScript(ByVal pobjEvent As KeyEventArgs)
        ' The scan runs only while the link grid is hidden. It stops at the entry whose window
        ' handle matches the active MDI child, or at the first null entry, which is removed, so
        ' each call removes at most one null entry.
        If Not GetLinkGrid().Visible Then
            ' The loop's upper bound is fixed when the loop starts, which is why the loop exits
            ' right after RemoveAt.
            For intIndex As Long = 0 To (g_objMultiLegContainer.Count - 1)
                If Not g_objMultiLegContainer(intIndex) Is Nothing Then
                    If Not g_objMultiLegContainer(intIndex).IsDisposed Then
                        ' Equal window handles give equal hash codes, so this finds the container
                        ' entry for the active window.
                        If g_objMultiLegContainer(intIndex).Handle.GetHashCode() = Me.ActiveMdiChild.Handle.GetHashCode() Then
                            Exit For
                        End If
                    End If
                Else
                    ''' If the form is closed from the x button on the top of form,
                    ''' its entry in the list is set to null instead of being removed,
                    ''' so such entries are removed here.
                    g_objMultiLegContainer(intIndex) = Nothing
                    g_objMultiLegContainer.RemoveAt(intIndex)
                    Exit For
                End If
            Next
        End If

    End Sub

#End Region

    Private Sub mnuShowWindowMdi_Click(sender As Object, e As System.EventArgs)
        Call ShowWindowMdi(Nothing)
    End Sub

    Public Sub ShowWindowMdi(ByVal pobjEvent As KeyEventArgs)
    End Sub

#Region " Child Form Related Methods "

    Public Function RemoveChildFormsMenuItem() As Boolean
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Uses the same open pattern as OpenGroupUsers: user-management rights are required, one
    ''' instance opens as an MDI child, and admins get the main window as owner.
    ''' </summary>
    Public Sub OpenUserExchangeIdentifier(ByVal pobjEvent As KeyEventArgs)
        If g_blnCanManageUsers Then
            If IsFormAlreadyOpen(GetType(frmUserExchangeIdentifier)) = True Then Exit Sub
            Dim objFrmUserExchangeIdentifier As New frmUserExchangeIdentifier()
            If g_blnIsAdmin Then
                If objFrmUserExchangeIdentifier.Owner Is Nothing Then
                    objFrmUserExchangeIdentifier.Owner = g_frmMDI
                End If
            End If
            objFrmUserExchangeIdentifier.MdiParent = Me
            objFrmUserExchangeIdentifier.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a form of exactly pobjType is already open, either as an MDI child or as
    ''' an entry in g_objFormCollection keyed by the type's name. The first matching child can be
    ''' brought forward, either in its tab when IS_OpenInTab is set or to the front and restored
    ''' from minimized. It can also be refreshed by clicking its accept button. Matching children
    ''' are cast to cmpForm when pblnMakeFormActive is True.
    ''' </summary>
    Public Function IsFormAlreadyOpen(pobjType As Type, Optional pblnMakeFormActive As Boolean = True, Optional pblnAutoRefreshIfActive As Boolean = False, Optional pblnFrmSecContract As Boolean = False) As Boolean

        For Each objForm As Form In Me.MdiChildren
            ' Multi-leg windows are skipped, so asking for frmMultiLegMW_1 never matches a child
            ' here.
            If objForm.GetType Is GetType(frmMultiLegMW_1) Then
                ''We should not consider MultiLeg intentionally
            Else
                ' Type equality is exact, so a subclass of pobjType does not count.
                If objForm.GetType Is pobjType Then
                    If pblnMakeFormActive Then

                        If pblnFrmSecContract = True Then
                            ' Clears IS_MWLinked on the existing form before it is shown again.
                            CType(objForm, cmpForm).IS_MWLinked = False

                        End If


                        ''If the form is already open check if its to be opened in tab or form. If in tab, then open in tab.
                        If CType(objForm, cmpForm).IS_OpenInTab = True Then
                            AddTabPage(CType(objForm, cmpForm), True)
                        Else
                            CType(objForm, Control).BringToFront()
                            If CType(objForm, cmpForm).WindowState = FormWindowState.Minimized Then
                                CType(objForm, cmpForm).WindowState = FormWindowState.Normal
                            End If
                        End If
                    Else
                        ''Do nothing
                    End If

                    ' The refresh runs even when pblnMakeFormActive is False, but only when the
                    ' form has an accept button.
                    If pblnAutoRefreshIfActive Then
                        If objForm.AcceptButton IsNot Nothing Then objForm.AcceptButton.PerformClick()
                    End If

                    ' Returns on the first match, so later children are not examined.
                    Return True

                End If
            End If ''else of MultiLegForm
        Next

        ''' set focus to the tab with the specified type or MWPL
        If g_objFormCollection IsNot Nothing AndAlso g_objFormCollection.Count > 0 AndAlso g_objFormCollection.ContainsKey(pobjType.Name) Then
            ' The collection holds forms shown in tabs. A disposed entry is dropped and reported
            ' as not open, so the caller can create a new form.
            Dim objFormRef As Form = g_objFormCollection(pobjType.Name)

            If objFormRef.IsDisposed = True Then
                g_objFormCollection.Remove(pobjType.Name)
                Return False
            End If
            ' Any other live entry is put back in its tab unless its Name equals MULTI_LEG_FORM.
            ' Either way True is returned, and the optional flags are ignored on this path.
            If objFormRef IsNot Nothing AndAlso objFormRef.Name IsNot Nothing AndAlso objFormRef.Name <> MULTI_LEG_FORM Then
                AddTabPage(CType(objFormRef, cmpForm), True)
            End If

            Return True
        End If


        ' Reached only when neither an MDI child nor a tracked tab form of this type exists.
        Return False

    End Function


    Private Sub frmMDI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Backspace is swallowed here and every other character passes through.
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Public Sub frmMDI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Delete is swallowed. Every other key goes to the key map, and is handled when it starts a
        ' mapped function.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        Else
            e.Handled = CallKeyMappedFunction(e)
        End If
    End Sub

    ''' <summary>
    ''' In the user application the daily report is a single MDI child opened in a tab and reused
    ''' through IsFormAlreadyOpen. In the admin application each call opens a new top-level report
    ''' window.
    ''' </summary>
    Public Sub OpenDailyReport(ByVal pobjEvent As KeyEventArgs)
        Dim objFrmReportDaily As frmReportDaily
        If g_blnIsAdminApplication = False Then
            If IsFormAlreadyOpen(GetType(frmReportDaily)) = True Then Exit Sub
            objFrmReportDaily = New frmReportDaily()
            objFrmReportDaily.MdiParent = Me
            objFrmReportDaily.IS_OpenInTab = True
        Else
            objFrmReportDaily = New frmReportDaily()
        End If
        ' Show is skipped for a form that is already disposed, but OpenReport is still called
        ' afterwards in both cases.
        If Not objFrmReportDaily.IsDisposed Then objFrmReportDaily.Show()
        objFrmReportDaily.OpenReport()
    End Sub

    Private Sub OpenLimitsSummary(ByVal pobjEvent As KeyEventArgs)
        ' Unlike the user-management windows, no rights check is made here. Any user can open the
        ' limits summary, which opens once as an MDI child.
        If IsFormAlreadyOpen(GetType(frmLimitsSummary)) = True Then Exit Sub
        Dim objfrmLimitsSummary As New frmLimitsSummary()
        If g_blnIsAdmin = True Then
            If objfrmLimitsSummary.Owner Is Nothing Then
                objfrmLimitsSummary.Owner = g_frmMDI
            End If
        End If
        objfrmLimitsSummary.MdiParent = Me
        objfrmLimitsSummary.Show()
    End Sub

End Class
