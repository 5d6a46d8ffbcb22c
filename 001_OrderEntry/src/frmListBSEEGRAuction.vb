' Lists auctions for one exchange in the EGR market and lets the user open one of them for
' modification. A search sends the exchange id, the symbol and series text and the EGR market
' value to the list-auction URL, passing PopulateLstVwListAuctions as the callback that fills the
' inherited list or shows the server's message. The exchange id is shared state: it starts as
' ZALVITRO and can be changed by the property or the exchange combo, and each change re-picks the
' list's screen id. Checking or selecting a row copies its symbol, series, script id, market and
' ISIN into global fields. Modify, or F12, opens a modify form for exactly one checked row.
Option Strict Off
Option Explicit On

Imports CommonDialog
Imports Infrastructure
Imports RecordSplitter
Imports Utilities

Public Class frmListBSEEGRAuction
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Values run 0 to 3 in declaration order, the same order as the slots filled in
    ''' PerformListAuctionsRequest.
    ''' </summary>
    Public Enum Auctions_Fetch_List
        Exchange = 0
        Symbol
        Series
        market
    End Enum

    ''' <summary>
    ''' Parallel arrays: the name at index i pairs with the value at the same index. A bound of (6)
    ''' gives slots 0 to 6, but only 0 to 3 are filled, and both arrays are reused on every request.
    ''' </summary>
    Dim the_eveFetch_Params(6) As String
    Dim the_eveFetch_ParamsVal(6) As String
    ''' <summary>
    ''' Defaults to ZALVITRO until the ExchangeId property or the exchange combo changes it.
    ''' </summary>
    Dim m_ExchangeId As String = Constants.General.EX_ZALVITRO_VALUE

    ''' <summary>
    ''' Single entry point for a search, called by Load, the Find button and the column-resize
    ''' event.
    ''' </summary>
    Public Sub FindAuctions()
        PerformListAuctionsRequest()
    End Sub

    Public Property ExchangeId() As String
        Get
            Return m_ExchangeId
        End Get
        Set(ByVal value As String)
            ' The setter also re-picks the screen id so the list layout follows the new exchange.
            m_ExchangeId = value
            SetListViewScreenId()
        End Set
    End Property

    ''' <summary>
    ''' An exchange other than ZALVITRO or NSE leaves the designer's ScreenId in place.
    ''' </summary>
    Public Sub SetListViewScreenId()
        ' Called from the ExchangeId setter, the exchange combo handler and Load.
        If (m_ExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_AUCTIONS_ZALVITRO
        ElseIf (m_ExchangeId = Constants.General.EX_NSE_VALUE) Then
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_AUCTIONS_NSE
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the request has been handed to SendHTTPRequest, and False if that call
    ''' threw.
    ''' </summary>
    Private Function PerformListAuctionsRequest() As Boolean
        Dim caller As HTTPRequestHelper.HTTPHelper.ResponseReturned
        the_eveFetch_Params(0) = Constants.SearchConstants.PARAMEXCHANGE
        the_eveFetch_ParamsVal(0) = m_ExchangeId
        the_eveFetch_Params(1) = Constants.SearchConstants.PARAMSYMBOL
        the_eveFetch_ParamsVal(1) = txtSymbol.Text
        the_eveFetch_Params(2) = Constants.SearchConstants.PARAMSERIES
        the_eveFetch_ParamsVal(2) = txtSeries.Text
        the_eveFetch_Params(3) = Constants.SearchConstants.PARAMMARKET
        ' The market is always the EGR value, whatever the user has typed.
        the_eveFetch_ParamsVal(3) = Constants.General.MKT_EGR_VALUE

        Try
            ' Find is disabled until the callback re-enables it, so a second search cannot start
            ' while one is pending.
            EnableDisableButtons(False)
            Cursor = Cursors.WaitCursor
            ' The response string comes back through this delegate into PopulateLstVwListAuctions.
            caller = AddressOf PopulateLstVwListAuctions
            BOLT.MyGlobal.SendHTTPRequest(Constants.OrderConstants.URL_LIST_AUCTION, the_eveFetch_Params, the_eveFetch_ParamsVal, False, caller, False, TextConstants.TEXT_EMPTY_STRING)
            Return True
        Catch ex As Exception
            Logger.WriteLog(TextConstants.__TEXT_ERROR_IN_BUSINESSRESPONSE + ex.Message)
            ' The cursor and the Find button are restored here on failure, because the callback is
            ' the only other place that restores them.
            Cursor = Cursors.Default
            EnableDisableButtons(True)
            Return False
        End Try
    End Function

    Private Sub PopulateLstVwListAuctions(ByVal strResponse As String)
        Dim intcontrolHelper As RecordHelper

        ' This is a shared setting, so it switches off cross-thread checking for every control,
        ' letting the callback update the list from whichever thread calls it.
        Control.CheckForIllegalCrossThreadCalls = False
        ' Locking on the form serializes overlapping callbacks so one response's clear and fill
        ' cannot interleave with another's.
        SyncLock (Me)
            Try
                Cursor = Cursors.WaitCursor
                System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

                ' Cleared before parsing, so an error response or a parse failure leaves the list
                ' empty.
                Me.ctlInheritedList.Clear()
                intcontrolHelper = New RecordHelper(strResponse)
                ' Field (0,0) is a status. A positive value, such as 3, shows field (0,1) as a
                ' message; 0 or below hands the whole record set to the list. A non-numeric status
                ' throws in CInt and is logged below.
                If (CInt(intcontrolHelper.getField(0, 0)) > 0) Then
                    Cursor = Cursors.Default
                    MyMessage.Show(intcontrolHelper.getField(0, 1), BOLT.MyGlobal.BOLTTITLE, Text, CustomDialogIcons.INFORMATION)
                Else
                    ctlInheritedList.SetMessage(intcontrolHelper)
                End If
            Catch ex As Exception
                Logger.WriteLog(TextConstants.__TEXT_ERROR_IN_POPULATELSTVWLISTAUCTIONS + ex.Message)
            End Try

            ' Runs after the Try block whether parsing succeeded or not, so the cursor and the
            ' Find button are always restored.
            Cursor = Cursors.Default
            EnableDisableButtons(True)
            ' The first row is selected so the focused list has a current row.
            If (ctlInheritedList.Items.Count > 0) Then
                ctlInheritedList.Items(0).Selected = True
            End If
            ctlInheritedList.Focus()
        End SyncLock
    End Sub


    Private Sub Find_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFind.Click
        FindAuctions()
    End Sub


    Private Sub frmListBSEEGRAuction_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strScreenName As String

        ' Pressing Enter anywhere on the form runs Find.
        Me.AcceptButton = cboFind
        BOLT.MyGlobal.myUtilsEMS.FillExchangeCombo(cboExchanges, True)
        ' Set before PositionScreenOnLoad receives the list.
        SetListViewScreenId()
        strScreenName = ScreensConstants.ScreenListAuction
        BOLT.MyGlobal.PositionScreenOnLoad(Me, pnlSearch, strScreenName, 3, ctlInheritedList, dockmanger)

        ' The market-by-price button appears only when the current exchange's display string is
        ' ZALVITRO.
        If (BOLT.MyGlobal.myUtilsEMS.GetExchangeString(m_ExchangeId) = Constants.General.EX_ZALVITRO) Then
            btnAuctionMBP.Visible = True
        Else
            btnAuctionMBP.Visible = False
        End If
        FindAuctions()
    End Sub

    ''' <summary>
    ''' A column resize re-runs the search, so the list is refilled.
    ''' </summary>
    Private Sub dockmanger_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        FindAuctions()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Screen_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    Private Sub EnableDisableButtons(ByVal blnEnable As Boolean)
        cboFind.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Opens the modify form only when exactly one row is checked and its first column is not
    ''' blank. For example, none checked gives the select message and two checked give the
    ''' single-auction message.
    ''' </summary>
    Private Sub btnModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnModify.Click
        Dim frmEditAuction As frmBSEEGRModifyAuction

        If (ctlInheritedList.CheckedItems.Count = 0) Then
            MyMessage.Show(UserMessagesConstants.USER_MSG_SELECT_AUCTION, BOLT.MyGlobal.BOLTTITLE, Me.Text, CustomDialogIcons.ERR)
        ElseIf (ctlInheritedList.CheckedItems.Count > 1) Then
            MyMessage.Show(UserMessagesConstants.USER_MSG_SELECT_SINGLE_AUCTION, BOLT.MyGlobal.BOLTTITLE, Me.Text, CustomDialogIcons.ERR)
        Else
            If (ctlInheritedList.CheckedItems(0).SubItems(0).Text.Trim.Length > 0) Then
                ' Any open modify form is closed first, so at most one edits an auction at a time.
                frmEditAuction = BOLT.MyGlobal.GetFormByName(GetType(frmBSEEGRModifyAuction))
                If (Not frmEditAuction Is Nothing) Then
                    If (Not frmEditAuction.IsDisposed) Then
                        frmEditAuction.Close()
                    End If
                End If

                frmEditAuction = Nothing
                frmEditAuction = New frmBSEEGRModifyAuction

                frmEditAuction.MdiParent = Me.MdiParent
                ' The new form is shown only if EditAuction accepts the auction id from the first
                ' column.
                If (frmEditAuction.EditAuction(ctlInheritedList.CheckedItems(0).SubItems(0).Text) = True) Then
                    frmEditAuction.Show()
                End If
            Else
                MyMessage.Show(UserMessagesConstants.USER_MSG_SELECT_AUCTION, BOLT.MyGlobal.BOLTTITLE, Me.Text, CustomDialogIcons.ERR)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the id and screen id but does not search again, so the next Find uses the new
    ''' exchange.
    ''' </summary>
    Private Sub cboExchanges_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboExchanges.SelectedIndexChanged
        m_ExchangeId = BOLT.MyGlobal.myUtilsEMS.GetExchangeId(cboExchanges.Text)
        SetListViewScreenId()
    End Sub

    Public Overrides Function ToString() As String
        Try
            ' Keeps the text before the first comma of the base description and appends the
            ' exchange string. If anything throws, the base text is returned unchanged.
            Dim str() As String = MyBase.ToString.Split(","c)
            Return str(0).Trim + BOLT.MyGlobal.myUtilsEMS.GetExchangeString(m_ExchangeId)
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    Private Sub ctlInheritedList_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        Try
            ' CurrentValue is the state before the change, so this branch runs only when a row is
            ' about to become checked.
            If eventArgs.CurrentValue = CheckState.Unchecked Then
                If Not ctlInheritedList.CheckedItems Is Nothing Then
                    If ctlInheritedList.CheckedItems.Count > 0 Then
                        ' The previously checked row is unchecked, so at most one row stays
                        ' checked.
                        ctlInheritedList.CheckedItems(0).Checked = False
                    End If
                End If
                ctlInheritedList.Items(eventArgs.Index).Selected = True
                If Not ctlInheritedList.SelectedItems Is Nothing Then
                    If ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SYMBOL_COLUMN)).Text <> TextConstants.TEXT_EMPTY_STRING AndAlso ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_MARKET_WATCH_SERIES)).Text <> TextConstants.TEXT_EMPTY_STRING Then
                        BOLT.MyGlobal.MMT_SYMBOL = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SYMBOL_COLUMN)).Text.ToString
                        BOLT.MyGlobal.MMT_SERIES = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SERIES)).Text.ToString
                        ' The script lookup always uses the ZALVITRO exchange and EGR market values,
                        ' whatever m_ExchangeId holds.
                        BOLT.MyGlobal.MMT_SCRIPT_CODE = BOLT.MyGlobal.myCacheContracts.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EGR_VALUE), BOLT.MyGlobal.MMT_SYMBOL, BOLT.MyGlobal.MMT_SERIES).Id
                        ' The equity series maps to the equity market value, and every other
                        ' series maps to 7.
                        If BOLT.MyGlobal.MMT_SERIES = TextConstants.TEXT_EQUITY Then
                            BOLT.MyGlobal.MMT_MARKET = CInt(Constants.General.MKT_EQUITY_VALUE)
                        Else
                            BOLT.MyGlobal.MMT_MARKET = 7
                        End If

                        BOLT.MyGlobal.MMT_ISIN = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_ISIN)).Text.ToString
                    Else
                        ' A row missing symbol or series clears only those two globals, so script
                        ' code, market and ISIN keep their earlier values.
                        BOLT.MyGlobal.MMT_SYMBOL = TextConstants.TEXT_EMPTY_STRING
                        BOLT.MyGlobal.MMT_SERIES = TextConstants.TEXT_EMPTY_STRING
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures, such as a lookup that finds no script, are logged and the globals stay
            ' partly updated.
            Logger.WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the same row fields into the globals as ItemCheck does, but for the selected row.
    ''' When the selection becomes empty, SelectedItems(0) throws and the exception is ignored.
    ''' </summary>
    Private Sub lstVwAuctionList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try
            If Not ctlInheritedList.SelectedItems Is Nothing Then
                If ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SYMBOL_COLUMN)).Text <> TextConstants.TEXT_EMPTY_STRING AndAlso ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_MARKET_WATCH_SERIES)).Text <> TextConstants.TEXT_EMPTY_STRING Then
                    BOLT.MyGlobal.MMT_SYMBOL = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SYMBOL_COLUMN)).Text.ToString
                    BOLT.MyGlobal.MMT_SERIES = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_SERIES)).Text.ToString
                    BOLT.MyGlobal.MMT_SCRIPT_CODE = BOLT.MyGlobal.myCacheContracts.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EGR_VALUE), BOLT.MyGlobal.MMT_SYMBOL, BOLT.MyGlobal.MMT_SERIES).Id
                    If BOLT.MyGlobal.MMT_SERIES = TextConstants.TEXT_EQUITY Then
                        BOLT.MyGlobal.MMT_MARKET = CInt(Constants.General.MKT_EQUITY_VALUE)
                    Else
                        BOLT.MyGlobal.MMT_MARKET = 7
                    End If

                    BOLT.MyGlobal.MMT_ISIN = ctlInheritedList.SelectedItems(0).SubItems(Me.ctlInheritedList.GetColumnIndex(TextConstants.TEXT_LABEL_ISIN)).Text.ToString
                Else
                    BOLT.MyGlobal.MMT_SYMBOL = TextConstants.TEXT_EMPTY_STRING
                    BOLT.MyGlobal.MMT_SERIES = TextConstants.TEXT_EMPTY_STRING
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Splits on ^ as series^name^symbol and reorders them as symbol, series, name, each preceded
    ''' by TEXT_COLUMN_SPACE. The input needs at least three fields, because only Length &gt; 0 is
    ''' checked and fewer fields raise an index exception.
    ''' </summary>
    Private Shared Function GetISINCodeStr(ByVal str As String) As String
        Dim strActualVal As String
        Dim strName As String = TextConstants.TEXT_EMPTY_STRING
        Dim strSymbol As String = TextConstants.TEXT_EMPTY_STRING
        Dim strSeries As String = TextConstants.TEXT_EMPTY_STRING
        Dim strOutputVal As String = TextConstants.TEXT_EMPTY_STRING
        Dim the_barrFields() As String

        strActualVal = str
        the_barrFields = strActualVal.Split("^"c)

        If (Not the_barrFields Is Nothing) Then
            If (the_barrFields.Length > 0) Then
                strSeries = the_barrFields(0)
                strName = the_barrFields(1)
                strSymbol = the_barrFields(2)
                strOutputVal = TextConstants.TEXT_COLUMN_SPACE & strSymbol & TextConstants.TEXT_COLUMN_SPACE & strSeries & TextConstants.TEXT_COLUMN_SPACE & strName
            End If
        End If

        Return strOutputVal
    End Function

    Private Shared Function GetCompanyNameStr(ByVal str As String) As String
        ' Field 1 of a ^-separated string. A blank field gives the empty string, and fewer than
        ' two fields throw.
        Dim the_barrFields() As String = str.Split("^"c)
        Dim strName As String = TextConstants.TEXT_EMPTY_STRING

        If the_barrFields(1) <> TextConstants.TEXT_EMPTY_STRING Then
            strName = the_barrFields(1)
        End If

        Return strName
    End Function

    Private Shared Function GetSymnameStr(ByVal str As String) As String
        ' Field 2 of a ^-separated string. A blank field gives the empty string, and fewer than
        ' three fields throw.
        Dim the_barrFields() As String = str.Split("^"c)
        Dim strName As String = TextConstants.TEXT_EMPTY_STRING

        If the_barrFields(2) <> TextConstants.TEXT_EMPTY_STRING Then
            strName = the_barrFields(2)
        End If

        Return strName
    End Function

    Private Shared Function GetSeriesCodeStr(ByVal str As String) As String
        ' Field 0 of a ^-separated string, with an empty string for blank input.
        Dim the_barrFields() As String = str.Split("^"c)
        Dim strName As String = TextConstants.TEXT_EMPTY_STRING

        If the_barrFields(0) <> TextConstants.TEXT_EMPTY_STRING Then
            strName = the_barrFields(0)
        End If

        Return strName
    End Function

    Private Sub btnAuctionMBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuctionMBP.Click
        ' Opens the auction market-by-price view through the market watch form, and does nothing
        ' if that form does not exist.
        If (BOLT.MyGlobal.FormMarketWatch Is Nothing) = False Then
            BOLT.MyGlobal.FormMarketWatch.ShowBSEEGRAuctionMarketByPrice(Nothing)
        End If
    End Sub

    Private Sub frmListBSEEGRAuction_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 runs the same check-and-open path as the Modify button.
        If eventArgs.KeyCode = Keys.F12 Then
            Me.btnModify_Click(Nothing, Nothing)
            eventArgs.Handled = True
        End If
    End Sub

End Class
