' Lists bank transactions on a Windows Forms screen that reuses the order-book and trade-book list
' machinery, with a search panel and a status bar. Load sets up the controls and reads app
' settings, and sets mblnLoaded last. The List button and outside callers go through ListPaymnts
' to ListPayments, which runs on the UI thread and chooses between a server request (SendRequest,
' or a cache packet first) and RefreshTransactions. RefreshTransactions fills lvBankTrans from a
' local ScreenSQL or from GetStructuredData, then handles the trades part, all under a lock on the
' form. Trade broadcasts go through ProcessTradeBroadcast, which updates lvTrades and a Shared
' running total; the location hash tables are Shared across all instances.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Infrastructure

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Names and values travel together: ListPayments hands both arrays to SendRequest, and
    ''' BuildCacheInfo reads fixed positions of the values array, so their order must stay in step.
    ''' </summary>
    Private marrstrSearchParamNames() As String
    Private marrstrSearchParamValues() As String
    ''' <summary>
    ''' Load wires this event to the MDI window's ResendBankTrans handler.
    ''' </summary>
    Public Event ResendTransEvent As ResendTransEventEventHandler
    ''' <summary>
    ''' Built on the first RefreshTransactions call that finds either global flag set, then reused
    ''' for the life of the form; mobjTradeScreenSQL below follows the same pattern for the trades
    ''' screen.
    ''' </summary>
    Private mobjOrderScreenSQL As LocalDb.ScreenSQL
    Private mobjTradeScreenSQL As LocalDb.ScreenSQL
    ''' <summary>The status filter's codes and texts, those of the order book whose screen this one copies.</summary>
    Public mStrStatus(,) As String = {{Constants.General.FILTER_ANY_VALUE, Constants.General.ALL}, {"1", "PENDING"}, {"2", "PART TRADED"}, {"3", "TRADED"}, {"4", "REJECTED"}, {"5", "CANCELLED"}}
    Private mblnDockSearchPanelLeft As Boolean
    ''' <summary>
    ''' Set only at the end of Load; ListPayments does nothing at all while this is False.
    ''' </summary>
    Private mblnLoaded As Boolean
#Region "ZALRORO Binding Function "

    ''' <summary>
    ''' Shared by every instance of the form. Keys are trimmed, upper-cased column headers and
    ''' values are field positions in record 0 of a RecordHelper. GetStructuredData treats -1 as "no
    ''' field", and a missing key reads back as Nothing, which CType turns into position 0. The same
    ''' table is also handed to the ScreenSQL object as its NameLocationMap.
    ''' </summary>
    Private Shared mobjOrderLocationHash As System.Collections.Hashtable
    Private Shared mobjTradeLocationHash As System.Collections.Hashtable

    Private 퀡큯 As Dictionary(Of String, RecordSplitter.RecordHelper)

    Public Shared ReadOnly Property OrderLocationHash() As System.Collections.Hashtable
        Get
            Return mobjOrderLocationHash
        End Get
    End Property

    Public Shared ReadOnly Property TradeLocationHash() As System.Collections.Hashtable
        Get
            Return mobjTradeLocationHash
        End Get
    End Property

    Private 퀡큇 As Boolean

    ''' <summary>
    ''' RefreshTransactions writes the first five elements of this array to the log when it handles
    ''' an order number.
    ''' </summary>
    Private marrstrSelectedFilters() As String

    Private mblnSearchPanelOpen As Boolean
    Private 퀡큚 As Short
    Private 퀡퀃 As Short
    Private 퀡퀼 As Short
    ''' <summary>
    ''' This and the other Short index fields are column positions in lvBankTrans, all recomputed
    ''' together by SetColumnIndexes.
    ''' </summary>
    Private mshtTotalValueColumnIndex As Short
    Private 퀡퀑 As Short
    Private 퀡큷 As Short
    Private 퀡큑 As Short
    Private 퀡퀩 As Short
    Private 퀡큧 As Short
    Private mshtTransIdColumnIndex As Short
    Private 퀡퀪 As Short
    Private 퀡퀢 As Short
    Private mshtOrderNumberColumnIndex As Short
    Private 퀡퀥 As Short
    Private mshtTotalQtyColumnIndex As Short
    Private mshtTotalPendingQtyColumnIndex As Short
    ''' <summary>
    ''' Passed to lvBankTrans.SetMessageForOrderBook together with the global order remarks whenever
    ''' the whole book is reloaded.
    ''' </summary>
    Private mstrRemarksColumnName As String
    Private mblnTabMouseDown As Boolean

    Private Declare Function SetFocus Lib "user32" (ByVal hwnd As IntPtr) As IntPtr

    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Shared running total of trade values across all instances. ProcessTradeBroadcast sets it
    ''' from a totals record when lvTrades holds at most one item, and otherwise adds each inserted
    ''' trade's value to it.
    ''' </summary>
    Private Shared mdecTradesTotalValue As Decimal

    ''' <summary>
    ''' Column positions depend on the columns the list currently has, so RefreshTransactions calls
    ''' this right after SetMessageForOrderBook loads a new book. The three totals columns are found
    ''' through the form's column map (ActualColumnName) rather than by a fixed name. Each result is
    ''' narrowed to Short by CType, so a position above 32767 would raise an OverflowException.
    ''' </summary>
    Private Sub SetColumnIndexes()
        Dim lobjList As InheritedList.InheritedVirtualListfast = lvBankTrans
        퀡큧 = CType(lobjList.GetColumnIndex(a.fn.퀦큥()), Short)
        mshtTotalValueColumnIndex = CType(lobjList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName), Short)
        mshtTotalQtyColumnIndex = CType(lobjList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName), Short)
        mshtTotalPendingQtyColumnIndex = CType(lobjList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY, a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName), Short)
        퀡큚 = CType(lobjList.GetColumnIndex(a.fn.큢()), Short)
        퀡퀃 = CType(lobjList.GetColumnIndex(a.fn.퀦퀇()), Short)
        퀡퀼 = CType(lobjList.GetColumnIndex(a.fn.퀐퀶()), Short)
        mshtTransIdColumnIndex = CType(lobjList.GetColumnIndex(a.fn.클퀽()), Short)
        퀡퀩 = CType(lobjList.GetColumnIndex(a.fn.쿼큓()), Short)
        퀡퀑 = CType(lobjList.GetColumnIndex(a.fn.퀀쿼()), Short)
        퀡큷 = CType(lobjList.GetColumnIndex(a.fn.큵큑()), Short)
        퀡큑 = CType(lobjList.GetColumnIndex(a.fn.큵퀩()), Short)
        퀡퀪 = CType(lvBankTrans.GetColumnIndex(a.fn.퀦큒()), Short)
        퀡퀢 = CType(lobjList.GetColumnIndex(a.fn.퀈퀄()), Short)
        mshtOrderNumberColumnIndex = CType(lobjList.GetColumnIndex(a.fn.퀦쿻()), Short)
        퀡퀥 = CType(lobjList.GetColumnIndex(a.fn.퀦쿿().ToUpper()), Short)
        lobjList = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Each of these write-only setters selects the value in the search control and also makes the
    ''' matching field visible.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            Me.uscSearch.SelectedSymbol = Value
            Me.uscSearch.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            Me.uscSearch.SelectedSeries = Value
            Me.uscSearch.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            Me.uscSearch.SelectedInstrumentName = Value
            Me.uscSearch.ShowInstrumentType = True
        End Set
    End Property

    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return mblnDockSearchPanelLeft
        End Get
        Set(ByVal value As Boolean)
            mblnDockSearchPanelLeft = value
        End Set
    End Property

    ''' <summary>
    ''' The items are added in display order: count, spring, volume, turnover, value. The spring
    ''' item pushes the last three to the far side of the strip.
    ''' </summary>
    Private Sub InitStatusBar()

        Me.sbarStatusStrip.Visible = True

        Me.sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbarCount, Me.sbarSpring, Me.sbarVolume, Me.sbarTurnover, Me.sbarValue})

        Me.uscSearch.ShowUserTypeSelection = False
    End Sub

    ''' <summary>
    ''' Steps run in order: background images, the status combo, list and search wiring, app
    ''' settings, then mblnLoaded. The outer Try logs both the message and the stack trace, so one
    ''' failure stops the remaining steps without closing the form.
    ''' </summary>
    Private Sub frmListTransactions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim lstackTrace As New StackTrace()

            ' The image is only used if the file exists under the startup path. Each panel gets
            ' its own Bitmap loaded from the same file.
            If File.Exists(Application.StartupPath & a.fn.큱퀭()) Then
                Me.pnlTop.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & a.fn.큱퀭())
                Me.pnlBottom.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & a.fn.큱퀭())
            End If
            Dim lobjAppSettingsReader As System.Configuration.AppSettingsReader

            Dim iIndex As Integer
            ' The default table is 6×2, so Length is 12 and 12 / 2 - 1 = 5, which adds the text
            ' column of rows 0 through 5. The "/" operator gives a Double, which the For loop
            ' converts.
            For iIndex = 0 To mStrStatus.Length / 2 - 1
                Me.cmbTrnsStatus.Items.Add(mStrStatus(iIndex, 1))
            Next

            ' Any one of three logins qualifies: an administrator user type; a login whose id
            ' equals the admin prefix plus the admin name when the prefix matches; or a normal
            ' user with sub-users whose back-office id matches. For these the status table is
            ' replaced with four rows.
            If Global.큕.퀭.gobjSessionLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse _
               (Global.큕.퀭.gstrAdminLoginPrefix.Trim.ToUpper() = a.fn.퀘쿻() AndAlso Global.큕.퀭.gobjSessionLoginDetails.UserLoginId = (Global.큕.퀭.gstrAdminLoginPrefix + Global.큕.퀭.gstrAdminLoginName)) OrElse _
               (Global.큕.퀭.gobjSessionLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso Global.큕.퀭.gobjSessionLoginDetails.HasSubUsers AndAlso Global.큕.퀭.gobjSessionLoginDetails.UserBackOfficeId.Trim.ToUpper() = a.fn.퀫큺()) Then
                ReDim mStrStatus(3, 1)
                mStrStatus = New String(,) {{a.fn.퀒(), a.fn.퀵퀴()}, {a.fn.큈(), a.fn.퀝퀽()}, {a.fn.큚(), a.fn.큣큣()}, {a.fn.퀲퀛(), a.fn.퀝큈()}}
            End If
            Me.lblTrnsStatus.Visible = False

            ' Index 0 selects the first row of the status table, the any-value entry in the
            ' default table.
            Me.cmbTrnsStatus.SelectedIndex = 0
            Me.AcceptButton = Me.btnList
            ' The screen ids tie the two lists to the same order and trade screen constants that
            ' RefreshTransactions and BuildCacheInfo use.
            lvBankTrans.OwnerForm(Global.큕.퀭.gobjMDIWindow)
            lvBankTrans.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER
            lvTrades.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES

            lvBankTrans.RetainListViewEvenAfterClosingForm = True
            lvTrades.RetainListViewEvenAfterClosingForm = True
            uscSearch.LoginDetails = Global.큕.퀭.gobjSessionLoginDetails
            Global.큕.퀭.큕(Me, pnlContent, a.fn.퀝큋(), 3, pnlSearchDock, dockmanger)

            lvBankTrans.FetchNSaveToZALRORO = Global.큕.퀭.큕(Global.큕.퀭.gobjSessionLoginDetails.UserId, Global.큕.퀭.gobjSessionLoginDetails.UserBackOfficeId)
            lvTrades.FetchNSaveToZALRORO = Global.큕.퀭.큕(Global.큕.퀭.gobjSessionLoginDetails.UserId, Global.큕.퀭.gobjSessionLoginDetails.UserBackOfficeId)

            퀡큯 = New Dictionary(Of String, RecordSplitter.RecordHelper)
            ' Removing the handler before adding it keeps it attached exactly once, even if Load
            ' runs again. RemoveHandler is harmless when the handler is not yet attached.
            RemoveHandler ResendTransEvent, AddressOf Global.큕.퀭.gobjMDIWindow.ResendBankTrans
            AddHandler ResendTransEvent, AddressOf Global.큕.퀭.gobjMDIWindow.ResendBankTrans
            InitStatusBar()

            lobjAppSettingsReader = New System.Configuration.AppSettingsReader()
            ' Each setting is read in its own Try, so a missing key or a non-Boolean value skips
            ' only that one step. Failures of the check-box setting below are not even logged.
            Try
                If CType(lobjAppSettingsReader.GetValue(a.fn.퀝퀻(), GetType(System.Boolean)), System.Boolean) Then
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀝큟() + ex.Message)
            End Try
            Try
                If CType(lobjAppSettingsReader.GetValue(a.fn.퀝퀱(), GetType(System.Boolean)), System.Boolean) Then
                    lvBankTrans.CheckBoxes = True
                End If
            Catch ex As Exception
            End Try
            Try
                If CType(lobjAppSettingsReader.GetValue(a.fn.퀝퀄(), GetType(System.Boolean)), System.Boolean) Then
                    uscSearch.ShowIntraDay = False
                    uscSearch.ShowOptionType = False
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀝큯() + ex.Message)
            End Try
            Try
                If CType(lobjAppSettingsReader.GetValue(a.fn.퀝큇(), GetType(System.Boolean)), System.Boolean) Then
                    ListPaymnts(True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀝퀸() + ex.Message)
            End Try
            ' A missing or invalid setting falls back to showCombinedBook(False).
            Try
                If CType(lobjAppSettingsReader.GetValue(a.fn.퀝큍(), GetType(System.Boolean)), System.Boolean) Then
                    showCombinedBook(True)
                Else
                    showCombinedBook(False)
                End If
            Catch ex As Exception
                showCombinedBook(False)
                Logger.WriteLog(a.fn.퀝퀶() + ex.Message)
            End Try
            lobjAppSettingsReader = Nothing
            ' Set only after all controls and lists are configured, because ListPayments returns
            ' at once while this is False.
            mblnLoaded = True
            SetVllaueTocntrlSearchParams()
            If Not Global.큕.퀭.gblnDefaultOpenSearchPanelInBooksSetting Then Global.큕.퀭.ToggleDockPin(dockmanger, mblnSearchPanelOpen)

        Catch ex As Exception
            Logger.WriteLog(a.fn.퀝퀣() + ex.Message)
            Logger.WriteLog(a.fn.퀝퀣() + ex.StackTrace)
        End Try

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Returning True marks Delete as handled, so no control on the form receives it unless mblnTabMouseDown
        ' is True.
        If keyData = Keys.Delete AndAlso Not mblnTabMouseDown Then
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button reads its search values from the controls and passes pblnSetPrefix as False,
        ' so an account the user typed is not overwritten by the back-office prefix.
        ListPaymnts(True, False, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
    End Sub

    ''' <summary>
    ''' The account field is overwritten only when pblnSetPrefix is True and the back-office prefix
    ''' is non-blank. Otherwise the current account stays as it is.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.uscSearch.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplies defaults for every argument and forwards them unchanged. ListPayments keeps a fixed
    ''' parameter list because the del_ListPayments delegate it is marshalled through must match
    ''' that list.
    ''' </summary>
    Public Sub ListPaymnts(Optional ByVal pblnGetValuesFromControl As Boolean = True, _
                         Optional ByVal pblnSetPrefix As Boolean = True, _
                         Optional ByVal pstrOrdNum As String = "", _
                         Optional ByVal pstrUsId As String = "", _
                         Optional ByVal pstrExch As String = "", _
                         Optional ByVal pstrToken As String = "", _
                         Optional ByVal pstrTrdNum As String = "", _
                         Optional ByVal pstrOrdTrnsCd As String = "", _
                         Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ListPayments(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Sends a server request when there is no record helper, and refreshes from data already at
    ''' hand when a record helper is present. Which path runs depends on the check on the login and
    ''' account and on the selected status code.
    ''' </summary>
    Public Sub ListPayments(ByVal pblnGetValuesFromControl As Boolean, _
                          ByVal pblnSetPrefix As Boolean, _
                          ByVal pstrOrdNum As String, _
                          ByVal pstrUsId As String, _
                          ByVal pstrExch As String, _
                          ByVal pstrToken As String, _
                          ByVal pstrTrdNum As String, _
                          ByVal pstrOrdTrnsCd As String, _
                          ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        If mblnLoaded = True Then
            ' Off the UI thread, the call re-posts itself with BeginInvoke and the caller polls
            ' every 5 ms until it completes. The caller therefore blocks, and all list work
            ' happens on the UI thread.
            If MyBase.InvokeRequired Then

                Dim res As IAsyncResult = Me.BeginInvoke(New del_ListPayments(AddressOf ListPayments), pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)

                While res.IsCompleted = False
                    Threading.Thread.Sleep(5)
                End While

                Me.EndInvoke(res)

            Else
                Logger.WriteLog(a.fn.퀝퀮() + pstrOrdNum.ToString())
                SetPrefix(pblnSetPrefix)
                ' The account is read after SetPrefix, so the check below sees the account with
                ' the prefix already applied.
                Dim lstrAccountNoAfterConcatePrefix As String = uscSearch.SelectedAccount
                Dim lintStatusIndex As Integer = Me.cmbTrnsStatus.SelectedIndex
                ' With no selection, index 1 is used; in the default table that is the "1" row.
                If lintStatusIndex = -1 Then
                    lintStatusIndex = 1
                End If

                ' Worked example with the default table: choosing the last row (index 5) gives
                ' code "5", and CDbl gives 5, so this branch runs whatever 큕 returns. For any
                ' other code, the branch runs only when 큕 returns False for the user id and
                ' account.
                If (Global.큕.퀭.큕(Global.큕.퀭.gobjSessionLoginDetails.UserId, lstrAccountNoAfterConcatePrefix) = False OrElse CDbl(mStrStatus(lintStatusIndex, 0)) = 5) Then

                    If pobjRecordHelper Is Nothing Then
                        ' For example, status code 5 with order number "123" sends nothing. Status
                        ' code 5 with a blank order number still sends a request.
                        If CDbl(mStrStatus(lintStatusIndex, 0)) <> 5 OrElse pstrOrdNum.Trim.Length <= 0 Then
                            ' FillInSearchParams is skipped only for calls that did not come from the controls and
                            ' carry neither an order nor a trade number. The fetch below runs
                            ' either way.
                            If pblnGetValuesFromControl = False AndAlso pstrOrdNum.Length <= 0 AndAlso pstrTrdNum.Length <= 0 Then
                            Else
                                FillInSearchParams(pstrOrdNum, pstrUsId, pstrExch, pstrToken, a.fn.퀈())
                            End If
                            ' When gblnUseRequestCache is set, the cache lookup is tried first. The server request
                            ' is sent only if 큕 returns False for it.
                            If Global.큕.퀭.gblnUseRequestCache Then
                                ' BuildCacheInfo reads marrstrSearchParamValues, so the array must
                                ' already be filled. When FillInSearchParams was skipped above, it
                                ' still holds the values from an earlier call.
                                Dim lobjOCI As Global.큕.퀭.ep = BuildCacheInfo()
                                If Not Global.큕.퀭.SendPacket(lobjOCI) Then
                                    SendRequest(Constants.BankTrans.URL_LIST_BANK_TRANSACTIONS, marrstrSearchParamNames, marrstrSearchParamValues, False, a.fn.퀈(), pstrOrdNum)
                                End If
                            Else   'Else part added for Integration Option in Windows 
                                SendRequest(Constants.BankTrans.URL_LIST_BANK_TRANSACTIONS, marrstrSearchParamNames, marrstrSearchParamValues, False, a.fn.퀈(), pstrOrdNum)
                            End If
                        End If
                    Else
                        ' With a record helper, status code 4 never refreshes here, and neither
                        ' does status code 5 with a non-blank order number.
                        If (CDbl(mStrStatus(lintStatusIndex, 0)) <> 5 OrElse pstrOrdNum.Trim.Length <= 0) AndAlso (CDbl(mStrStatus(lintStatusIndex, 0)) <> 4) Then
                            RefreshTransactions(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                            Logger.WriteLog(a.fn.퀝큩() + pstrOrdNum + a.fn.퀽퀷() + Date.Now.ToString(a.fn.퀡퀓()))
                        End If
                    End If
                Else
                    ' Reached when 큕 returns True and the status code is not 5. The list is
                    ' refreshed directly, without a server request.
                    RefreshTransactions(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                    Logger.WriteLog(a.fn.퀝큩() + pstrOrdNum + a.fn.퀽퀷() + Date.Now.ToString(a.fn.퀡퀓()))
                End If

                ' Following lines of code are once again put outside actual call.
                If Not Global.큕.퀭.gblnDefaultOpenSearchPanelInBooksSetting Then
                    ' Focus moves to the list only for calls without a record helper, and only
                    ' when the list has rows.
                    If pobjRecordHelper Is Nothing Then
                        If lvBankTrans.GetItemCount > 0 Then
                            Me.lvBankTrans.Focus()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Nine fixed positions of marrstrSearchParamValues are copied, plus the session user id, and
    ''' the packet is tagged with the order-list screen id.
    ''' </summary>
    Private Function BuildCacheInfo() As Global.큕.퀭.ep
        Dim lobjOCI As New Global.큕.퀭.ep
        lobjOCI.큕 = Constants.ScreenConstants.SCREEN_LIST_ORDER
        ' marrstrSearchParamValues must hold at least 20 elements. A shorter or missing array throws here, and since
        ' ListPayments has no Try, the exception reaches its caller.
        lobjOCI.퀫 = marrstrSearchParamValues(0)
        lobjOCI.퀈 = marrstrSearchParamValues(1)
        lobjOCI.퀀 = marrstrSearchParamValues(2)
        lobjOCI.퀘 = marrstrSearchParamValues(3)
        lobjOCI.큃 = marrstrSearchParamValues(8)
        lobjOCI.퀵 = CStr(Global.큕.퀭.gobjSessionLoginDetails.UserId)
        lobjOCI.퀭 = marrstrSearchParamValues(14)
        lobjOCI.쿼 = marrstrSearchParamValues(15)
        lobjOCI.큨 = marrstrSearchParamValues(18)
        lobjOCI.큜 = marrstrSearchParamValues(19)
        Return lobjOCI
    End Function

    ''' <summary>
    ''' Handles the bank-transaction (order) list first, then the trades part. ListPayments passes
    ''' its pblnGetValuesFromControl and pblnSetPrefix flags into the two clear-list parameters, in
    ''' that order.
    ''' </summary>
    Private Sub RefreshTransactions(Optional ByVal pblnClearOrderList As Boolean = True, _
                   Optional ByVal pblnClearTradesList As Boolean = True, _
                   Optional ByVal pstrOrdNum As String = "", _
                   Optional ByVal pstrUsId As String = "", _
                   Optional ByVal pstrExch As String = "", _
                   Optional ByVal pstrToken As String = "", _
                   Optional ByVal pstrTrdNum As String = "", _
                   Optional ByVal pstrOrdTrnsCd As String = "", _
                   Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' The lock on the form serializes refreshes. ProcessTradeBroadcast locks lvTrades instead,
        ' so the two do not exclude each other.
        SyncLock Me
            Try
                Logger.WriteLog(a.fn.퀝큄() + pstrOrdNum.ToString())
                Dim lstrCurrentRecord As String = Nothing
                Dim lstrCurrentRecordZALRORO As String = Nothing
                ' The ScreenSQL objects exist only when either global flag is set. The same flags
                ' decide below whether data comes from ScreenSQL or from GetStructuredData.
                If Global.큕.퀭.퀎퀍 OrElse Global.큕.퀭.퀎퀌 Then

                    If mobjOrderScreenSQL Is Nothing Then
                        mobjOrderScreenSQL = New LocalDb.ScreenSQL(Global.큕.퀭.gobjSessionLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_ORDER, Global.큕.퀭.gobjScreensSqlConn, Global.큕.퀭.gobjUserSettingsSqlConn)
                        AddHandler mobjOrderScreenSQL.GetDatabaseConnection, AddressOf Me.GetLocalDbReference
                        mobjOrderScreenSQL.NameLocationMap = mobjOrderLocationHash 'Note: At the time of initializing we need to sent NameLocationMap for both the cases. If Security has same Location , then ImportBook for Security can by pass
                    End If
                End If
                ' Resets the search parameters, passing a.fn.퀈() in all five slots. The trades
                ' part repeats this reset.
                If pblnClearOrderList = True Then
                    FillInSearchParams(a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈())
                End If
                Dim blnrecEvent As Boolean = True
                ' Worked example: "0" or "-5" skips the whole order part. "" and "abc" are not
                ' numeric, so they continue.
                If IsNumeric(pstrOrdNum) AndAlso CDbl(pstrOrdNum) <= 0 Then
                Else
                    If pobjRecordHelper Is Nothing = False Then
                        ' A broadcast whose first field is a trade-stream id, or whose second
                        ' field is a price confirmation, skips the fetch. It goes straight to
                        ' RefreshGrid with lstrCurrentRecord still Nothing.
                        If pobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse _
                            pobjRecordHelper.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION Then
                            blnrecEvent = False
                        End If
                    End If
                    If blnrecEvent = True Then

                        If Global.큕.퀭.퀎퀍 OrElse Global.큕.퀭.퀎퀌 Then

                            ' With a flag set, a where clause built from the filters goes to
                            ' ScreenSQL, and its FullData becomes the record. Otherwise the row is
                            ' assembled from the record helper's fields.
                            lstrCurrentRecordZALRORO = GetWhereClauseForZALRORO(pstrOrdNum, pstrUsId, pstrExch, pstrToken)
                            mobjOrderScreenSQL.ProcessHeaderData(lstrCurrentRecordZALRORO, pobjRecordHelper)
                            lstrCurrentRecord = mobjOrderScreenSQL.FullData
                        Else
                            lstrCurrentRecord = GetStructuredData(pobjRecordHelper, False)

                        End If

                        ' An empty or Nothing result is fetched once more with the same inputs
                        ' before giving up.
                        If lstrCurrentRecord Is Nothing OrElse lstrCurrentRecord.Trim.Length = 0 Then
                            If Global.큕.퀭.퀎퀍 OrElse Global.큕.퀭.퀎퀌 Then
                                mobjOrderScreenSQL.ProcessHeaderData(lstrCurrentRecordZALRORO, pobjRecordHelper)
                                lstrCurrentRecord = mobjOrderScreenSQL.FullData
                            Else
                                lstrCurrentRecord = GetStructuredData(pobjRecordHelper, False)
                            End If

                        End If
                        ' Exit Sub here releases the lock but skips the trades part and
                        ' EnableDisableUI(True).
                        If lstrCurrentRecord Is Nothing Then Exit Sub
                        ' With an order number, only a cancellation confirmation refreshes the
                        ' grid here. Any other transaction code only writes the filter values to
                        ' the log.
                        If pstrOrdNum.Length > 0 Then
                            If pstrOrdTrnsCd = Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                                RefreshGrid(lstrCurrentRecord, pstrOrdNum, pstrOrdTrnsCd, Nothing)
                                Try
                                    Logger.WriteLog(a.fn.퀝큏)
                                    ' marrstrSelectedFilters needs at least five elements. A shorter array is only
                                    ' logged here.
                                    Logger.WriteLog(a.fn.퀝큚 + marrstrSelectedFilters(0))
                                    Logger.WriteLog(a.fn.퀝퀃 + marrstrSelectedFilters(1))
                                    Logger.WriteLog(a.fn.퀝퀼 + marrstrSelectedFilters(2))
                                    Logger.WriteLog(a.fn.퀝큀 + marrstrSelectedFilters(3))
                                    Logger.WriteLog(a.fn.퀝퀑 + marrstrSelectedFilters(4))
                                Catch oExcp As Exception
                                    Logger.WriteLog(a.fn.퀝큏 + oExcp.Message)
                                End Try
                            Else
                                Try
                                    Logger.WriteLog(a.fn.퀝큷)
                                    Logger.WriteLog(a.fn.퀝큑 + marrstrSelectedFilters(0))
                                    Logger.WriteLog(a.fn.퀝퀩 + marrstrSelectedFilters(1))
                                    Logger.WriteLog(a.fn.퀝큧 + marrstrSelectedFilters(2))
                                    Logger.WriteLog(a.fn.퀝큫 + marrstrSelectedFilters(3))
                                    Logger.WriteLog(a.fn.퀝퀪 + marrstrSelectedFilters(4))
                                Catch oExcp As Exception
                                    Logger.WriteLog(a.fn.퀝큷 + oExcp.Message)
                                End Try

                            End If
                        Else

                            ' Without an order number, the whole book is reloaded. Column indexes
                            ' are then recomputed because the loaded columns may differ, and the
                            ' totals are taken from the full list.
                            SetLabelsWithoutValues()

                            Me.lvBankTrans.SetMessageForOrderBook(lstrCurrentRecord, Global.큕.퀭.gobjOrderRemarks, mstrRemarksColumnName)
                            SetColumnIndexes()

                            showTotalQuantities(CType(Nothing, RecordSplitter.RecordHelper))
                        End If
                    Else
                        ' The transaction code passed on is the helper's second field in record 0.
                        Me.RefreshGrid(lstrCurrentRecord, pstrOrdNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                    End If

                End If
                If Global.큕.퀭.퀎퀍 OrElse Global.큕.퀭.퀎퀌 Then
                    If mobjTradeScreenSQL Is Nothing Then
                        mobjTradeScreenSQL = New LocalDb.ScreenSQL(Global.큕.퀭.gobjSessionLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_TRADES, Global.큕.퀭.gobjScreensSqlConn, Global.큕.퀭.gobjUserSettingsSqlConn)
                        AddHandler mobjTradeScreenSQL.GetDatabaseConnection, AddressOf OpenDefaultSettingsTable
                        mobjTradeScreenSQL.NameLocationMap = mobjTradeLocationHash 'Note: At the time of initializing we need to sent NameLocationMap for both the cases. If Security has same Location , then ImportBook for Security can by pass
                    End If
                End If
                If pblnClearOrderList = True Then
                    FillInSearchParams(a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈())
                End If
                ' AndAlso binds tighter than OrElse, so the trades fetch is skipped when a record
                ' helper is present with a blank trade number, or when the trade number is numeric
                ' and ≤ 0. For example, no helper with "" fetches; a helper with "" skips; "0"
                ' always skips.
                If pobjRecordHelper Is Nothing = False AndAlso pstrTrdNum.Trim.Length = 0 OrElse (IsNumeric(pstrTrdNum) AndAlso CDbl(pstrTrdNum) <= 0) Then
                Else
                    If Global.큕.퀭.퀎퀍 OrElse Global.큕.퀭.퀎퀌 Then

                        ' The trades where clause also takes the order number, unlike the
                        ' order-list clause above.
                        lstrCurrentRecordZALRORO = Me.GetWhereClauseForTrades(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrOrdNum)
                        mobjTradeScreenSQL.ProcessHeaderData(lstrCurrentRecordZALRORO, pobjRecordHelper)
                        lstrCurrentRecord = a.fn.퀈
                        lstrCurrentRecord = mobjTradeScreenSQL.FullData
                    Else
                        lstrCurrentRecord = GetStructuredData(pobjRecordHelper, True)
                    End If
                    ' As in the order part, Exit Sub skips EnableDisableUI(True).
                    If lstrCurrentRecord Is Nothing Then
                        Exit Sub
                    End If

                End If

            Catch ex As Exception
                ' Errors are only logged; EnableDisableUI(True) below still runs.
                Logger.WriteLog(a.fn.퀝퀢() + ex.Message)
            End Try
            ' Runs after a normal finish and after a caught error, but not after either Exit Sub
            ' above.
            EnableDisableUI(True)
            Logger.WriteLog(a.fn.퀝퀊() + pstrOrdNum.ToString())
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds one delimited row: a leading marker, the column count, the header string, then one
    ''' value per list column, each taken from record 0 at the position the matching location hash
    ''' gives. For example, with three columns the row carries the count 3, the header, and three
    ''' values with their separators. The trailing character after the last value is removed.
    ''' </summary>
    Private Function GetStructuredData(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pblnGetTradeBook As Boolean) As String

        Dim lobjStringBuilder As New System.Text.StringBuilder
        Dim larrstrColumn() As String
        Dim lstrHeaderString As String
        If pblnGetTradeBook = False Then
            lstrHeaderString = lvBankTrans.GetHeaderString
            larrstrColumn = lvBankTrans.GetColumnHeaders
        Else
            lstrHeaderString = lvTrades.GetHeaderString
            larrstrColumn = lvTrades.GetColumnHeaders
        End If
        ' Returns Nothing when the chosen list has no headers, which RefreshTransactions treats as
        ' a failed fetch.
        If larrstrColumn Is Nothing OrElse lstrHeaderString Is Nothing Then Return Nothing

        Dim lintNumberOfColumns As Integer = larrstrColumn.Length
        lobjStringBuilder.Append(a.fn.퀝퀥())

        lobjStringBuilder.Append(lintNumberOfColumns)
        lobjStringBuilder.Append(a.fn.퀫퀕())
        lobjStringBuilder.Append(lstrHeaderString)
        lobjStringBuilder.Append(a.fn.퀫퀕())
        For lintIndex As Integer = 0 To larrstrColumn.Length - 1
            Dim lintLocationInRead As Integer
            If pblnGetTradeBook = False Then
                ' The lookup uses the trimmed, upper-cased header. A header missing from the table
                ' becomes position 0 through CType(Nothing, Integer).
                lintLocationInRead = CType(mobjOrderLocationHash(larrstrColumn(lintIndex).Trim.ToUpper()), Integer)
            Else
                lintLocationInRead = CType(mobjTradeLocationHash(larrstrColumn(lintIndex).Trim.ToUpper()), Integer)

            End If
            ' Position -1 puts a.fn.퀈 in that column's slot instead of reading the record.
            If lintLocationInRead = -1 Then
                lobjStringBuilder.Append(a.fn.퀈)
            Else
                ' With pobjRecordHelper Nothing, this throws for any column not mapped to -1. In
                ' RefreshTransactions that exception is caught and logged.
                lobjStringBuilder.Append(pobjRecordHelper.getField(0, lintLocationInRead))
            End If
            lobjStringBuilder.Append(a.fn.큄)

        Next
        ' Only rows with at least one column have the last appended character removed; a
        ' zero-column row keeps its header part intact.
        If lintNumberOfColumns > 0 Then
            lobjStringBuilder.Remove(lobjStringBuilder.Length - 1, 1)
        End If

        Return lobjStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Only non-blank data is acted on. The handler is removed first, so the fetcher triggers
    ''' RefreshForm at most once; blank or Nothing data leaves the handler attached for a later
    ''' call. Exceptions are swallowed.
    ''' </summary>
    Private Sub OnReturnZALROROData(ByVal pstrData As String, _
                  ByRef RefFetcher As FetchDataFromZALRORO, ByRef LocalDataBase As System.Threading.Thread)
        Try
            If Not pstrData Is Nothing Then
                If pstrData.Trim.Length > 0 Then
                    퀡큇 = False
                    RemoveHandler RefFetcher.ReturnZALROROData, AddressOf Me.OnReturnZALROROData
                    RefreshForm(pstrData, a.fn.퀈())
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Messages whose first field is 1, or that have fewer than five records, are ignored. When
    ''' lvTrades holds at most one item, the whole message is loaded as a book; otherwise one trade
    ''' row is inserted and the running total and status bar are updated.
    ''' </summary>
    Private Sub ProcessTradeBroadcast(ByVal pstrData As String)
        Try
            SyncLock lvTrades
                Dim CompleteRecord As New RecordSplitter.RecordHelper(pstrData)
                Dim llstrTotalValu As String
                Dim llngItemNo As Int16
                If CompleteRecord.getField(0, 0) = 1 Then
                    Exit Sub
                End If
                If CompleteRecord.numberOfRecords() < 5 Then
                    Exit Sub
                End If

                If Not (lvTrades.GetItemCount > 1) Then
                    ' Field 4 of record 0 is set to "-1" before the message is handed to
                    ' SetMessage.
                    CompleteRecord.setField(0, 4, CStr(-1))
                    If CompleteRecord.records.Length > 5 Then
                        ' The totals text runs from the last separator to the end of pstrData. For
                        ' example, with a length of 100 and the last separator at 80,
                        ' Substring(80, 20) takes the final 20 characters, which are then wrapped
                        ' in a leading separator and a trailing marker.
                        Dim lstrTotalsRecord As String = a.fn.퀫퀕() + pstrData.Substring(pstrData.LastIndexOf(a.fn.퀫퀕()), pstrData.Length - pstrData.LastIndexOf(a.fn.퀫퀕())) + a.fn.퀝퀨()
                        Dim lobjTotalsRecord As New RecordSplitter.RecordHelper(lstrTotalsRecord)
                        ' Record 1 is copied from the full message and record 5 is set to record
                        ' 2. The total value is then read by name from record 5, row index 1.
                        lobjTotalsRecord.records(1) = CompleteRecord.getRecord(1)
                        lobjTotalsRecord.records(5) = lobjTotalsRecord.records(2)
                        mdecTradesTotalValue = CDec(lobjTotalsRecord.getFieldByName(5, a.fn.퀐퀶(), 1))
                    End If
                    lvTrades.SetMessage(CompleteRecord)
                    showTotalQuantitiesForLocalBook(CType(Nothing, RecordSplitter.RecordHelper))
                Else
                    ' An empty first field in record 5 means there is no trade row, so nothing is
                    ' inserted or totalled.
                    llstrTotalValu = CompleteRecord.getField(5, 0)
                    If llstrTotalValu.Length > 0 Then
                        Try
                            Me.lvTrades.SuspendLayout()
                            lvTrades.BeginUpdate()
                            llngItemNo = 0

                            Try
                                ' A failed insert is retried once. If the retry also fails it is
                                ' only logged, and the code still goes on to read row 0.
                                Me.lvTrades.insertItem(CompleteRecord, 5, Nothing)
                            Catch ex As Exception
                                Logger.WriteLog(a.fn.퀝퀾 + ex.Message)
                                Try
                                    Me.lvTrades.insertItem(CompleteRecord, 5, Nothing)
                                Catch expcp As Exception
                                    Logger.WriteLog(a.fn.퀝큥)
                                End Try

                            End Try
                            ' The value is read from row 0 (llngItemNo stays 0) of the total-value
                            ' column and added to the Shared total. A non-numeric value throws and
                            ' is swallowed, leaving both the total and the status bar unchanged.
                            Dim lintLvlColumnIndex As Integer = lvTrades.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
                            Dim ldblCurrentValue As Double = CType(Me.lvTrades.GetItemAt(llngItemNo, lintLvlColumnIndex), Double)
                            mdecTradesTotalValue = CDec(mdecTradesTotalValue + ldblCurrentValue)
                            sbarCount.Text = a.fn.퀝큔() & CStr(Me.lvTrades.GetItemCount)
                            sbarValue.Text = a.fn.퀝퀳() & CStr(mdecTradesTotalValue)
                        Catch ex As Exception

                        End Try

                        ' These calls sit outside the inner Try, so they pair with SuspendLayout
                        ' and BeginUpdate even when the update failed.
                        Me.lvTrades.EndUpdate()
                        Me.lvTrades.ResumeLayout(True)

                    End If
                End If
            End SyncLock

        Catch ex As Exception
        End Try
    End Sub

End Class
