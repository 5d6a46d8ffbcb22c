' Partial form class that links a multi-leg market watch grid with the rest of the trading window:
' cell lookups, layout saving, menu toggles, activation handling and opening contract or security
' search windows. Grid data is loaded on a background task; the result string is parsed into a
' RecordHelper, handed to QTTVmkt, and the grid is repainted on the UI thread. Activation and
' deactivation start and stop two timers that every instance shares, and activation registers this
' form as the active market watch in several main-form globals. Each search method keeps at most
' one search window in the single frmMDIMain.objIfrmMDIMain.GBLfrmSearch slot, reusing it when its
' Name matches and closing it otherwise.
Imports System.Threading
Imports GUI.Constant
Imports CommonDialog
Imports System.Timers
Imports ZALRORO.LocalMarketWatch
Imports Constants.SQLiteUtilitySQL

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Both timers are Shared, so every instance of this form starts and stops the same two
    ''' objects; the interval passed to the constructor is in milliseconds.
    ''' </summary>
    Private Shared openTimer As New System.Timers.Timer(clsOrderBook.iREFRESH_TIME_CONSTANT), autohideTimer As New System.Timers.Timer(clsOrderBook.iREFRESH_TIME_CONSTANT)
    ''' <summary>
    ''' Leg count for the fill done on activation; frmMarketWatch_Activated clamps it so it never
    ''' exceeds MktWatchCounter.
    ''' </summary>
    Dim nooflegs As Integer
    ''' <summary>
    ''' Fill on activation uses this and nooflegs only when it is zero or more and nooflegs is
    ''' positive.
    ''' </summary>
    Dim firstLegID As Integer
    Dim MktWatchCounter As Integer
    ''' <summary>
    ''' Parsed form of the last background fill result; it is also given to QTTVmkt so the helper
    ''' reads rows from the same object.
    ''' </summary>
    Dim m_recordhelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Cleared by cmOpenMktWch_Click as soon as the background fill has been scheduled, not when
    ''' the fill completes.
    ''' </summary>
    Dim ispopulating As Boolean
    ''' <summary>
    ''' Helper that owns the leg names and the grid used for column lookups and data filling;
    ''' several methods check it for Nothing before use.
    ''' </summary>
    Dim QTTVmkt As MultiLegMW.MarketWatchHelper
    Dim objMarketWatchController As MarketWatchController


#Region "ArbitrageLtq"
    ''' <summary>
    ''' Returns one cell of the arbitrage LTQ column for a grid row, or CSTR_NULL_VALUE when the
    ''' column or row cannot be found; any exception is swallowed and MARKET_WATCH_ASK is returned
    ''' instead.
    ''' </summary>
    Public Function GetArbitragLTQ(pstrLegId As String, Optional pstrFindRowForKey As String = "") As String
        Try
            ' The column name starts as the bare field name and gains a leg prefix only when the
            ' trimmed leg name differs from MARKET_WATCH_ASK, giving legName & MARKET_WATCH_ASK &
            ' field.
            Dim pstrColName As String = QTTV_FIELD_ARBITRAG_LTQ
            If Convert.ToString(QTTVmkt.LegNames(pstrLegId)).Trim <> MARKET_WATCH_ASK Then
                pstrColName = QTTVmkt.LegNames(pstrLegId) & MARKET_WATCH_ASK & pstrColName
            End If

            ' The column index comes from QTTVmkt's grid, while the row position and cell read
            ' below use the form's getMarketWatchControl.
            Dim intColIndex As Integer = QTTVmkt.getMarketWatchControl.GetColumnIndexFromName(pstrColName)
            If intColIndex = NULL_VALUE Then
                Return CSTR_NULL_VALUE
            End If

            Dim intRowPos As Integer
            ' A key equal to MARKET_WATCH_ASK means the current grid row; any other key is looked
            ' up with GetRowPositionOfKey, passing 1 as its second argument.
            If pstrFindRowForKey = MARKET_WATCH_ASK Then
                intRowPos = getMarketWatchControl.CurRow
            Else
                intRowPos = getMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
            End If

            If intRowPos = NULL_VALUE Then Return CSTR_NULL_VALUE

            Return getMarketWatchControl.GetCellData(intRowPos, intColIndex)
        Catch ex As Exception

        End Try

        Return MARKET_WATCH_ASK
    End Function
#End Region

    ''' <summary>
    ''' Toggles cmautoHide1 and forces cmautoHide to the opposite state, so the pair acts like two
    ''' radio choices: cmautoHide1 checked selects the Even fill style and unchecked selects Uneven.
    ''' </summary>
    Private Sub cmutoHide1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        cmautoHide1.Checked = Not cmautoHide1.Checked
        cmautoHide.Checked = Not cmautoHide1.Checked
        If cmautoHide1.Checked Then
            getMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.Even
        Else
            getMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.Uneven
        End If

        ' FillData(False) repaints the grid so the new fill style shows at once.
        getMarketWatchControl.FillData(False)
    End Sub

    Private Sub cmOpenMktWch_Click(sender As Object, e As EventArgs)
        ' Passes False for leg names and True for quote info, the same values as the method
        ' defaults.
        FillAllMktWatchLegData(False, True)
        ispopulating = False
    End Sub

    ''' <summary>
    ''' Starts the load on a thread-pool task and returns at once; the continuation runs on the
    ''' synchronization context current at the call, so this must be called from the UI thread for
    ''' the grid updates below to be allowed.
    ''' </summary>
    Private Sub FillAllMktWatchLegData(Optional ByVal pblnGetLegName As Boolean = False, Optional ByVal pblnFillQuoteInfo As Boolean = True)
        Dim objMktWatchFillData As New MktWatchFillData
        objMktWatchFillData.frmInstance = Me
        objMktWatchFillData.pblnGetLegName = pblnGetLegName
        objMktWatchFillData.pblnFillQuoteInfo = pblnFillQuoteInfo
        ' The background method receives the form and both flags through a MktWatchFillData object
        ' rather than by arguments, because StartNew takes a parameterless delegate here.
        Task.Factory.StartNew(Of String)(AddressOf objMktWatchFillData.FillAllMktWatchLegDataInBackGround).ContinueWith(Sub(ReturnStr As Task(Of String))
                                                                                                                          If ReturnStr.Result IsNot Nothing Then
                                                                                                                              ' The first character decides the meaning of the
                                                                                                                              ' result: RECORD_DATA_INDICATOR marks record data to
                                                                                                                              ' load into the grid, anything else is treated as a
                                                                                                                              ' message text and shown to the user.
                                                                                                                              If ReturnStr.Result.Substring(0, 1) = RECORD_DATA_INDICATOR Then
                                                                                                                                  m_recordhelper = New RecordSplitter.RecordHelper(ReturnStr.Result)
                                                                                                                                  ' The helper must receive the new RecordHelper
                                                                                                                                  ' before FillMarketWatchData, since that call reads
                                                                                                                                  ' from it.
                                                                                                                                  QTTVmkt.RecordHelper = m_recordhelper
                                                                                                                                  QTTVmkt.FillMarketWatchData()

                                                                                                                                  ' The header is refilled after the data so it
                                                                                                                                  ' matches the columns just loaded.
                                                                                                                                  getMarketWatchControl.FillHeader()

                                                                                                                                  ' When GblMarketWatch is set, the column set is also
                                                                                                                                  ' sent through SendSetColumnsMsg after each
                                                                                                                                  ' successful load.
                                                                                                                                  If GblMarketWatch Then
                                                                                                                                      SendSetColumnsMsg()
                                                                                                                                  End If

                                                                                                                                  ' Three cases follow. If unsaved-exit saving is on
                                                                                                                                  ' and the multi-leg watch is not yet saved but has
                                                                                                                                  ' the closed-message flag, it is marked saved and
                                                                                                                                  ' the success message is shown once. If it is
                                                                                                                                  ' already saved with that flag, nothing is done. If
                                                                                                                                  ' neither saving flag is set, the success message is
                                                                                                                                  ' shown.
                                                                                                                                  If frmMDIMain.objIfrmMDIMain.IsMWSavedForUnSavedExit AndAlso Not LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved AndAlso LoginValues.MDIParent.objMultiLeg.mbIsMktWatchClosedMsg Then
                                                                                                                                      LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved = True
                                                                                                                                      MyMessage.Show(SUCCESS_MESSAGE_TITLE, frmMDIMain.objIfrmMDIMain.FormCaptionCode, Me.Text, CustomDialogIcons.Information)
                                                                                                                                  ElseIf LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved AndAlso LoginValues.MDIParent.objMultiLeg.mbIsMktWatchClosedMsg Then
                                                                                                                                  ElseIf frmMDIMain.objIfrmMDIMain.IsMWSavedForUnSavedExit = False AndAlso LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved = False Then
                                                                                                                                      LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved = True
                                                                                                                                      LoginValues.MDIParent.objMultiLeg.mbIsMktWatchSaved = False
                                                                                                                                      MyMessage.Show(SUCCESS_MESSAGE_TITLE, frmMDIMain.objIfrmMDIMain.FormCaptionCode, Me.Text, CustomDialogIcons.Information)
                                                                                                                                  Else
                                                                                                                                      ' None of the three cases matched, so only a short
                                                                                                                                      ' pause of 3 milliseconds is made before the
                                                                                                                                      ' continuation ends.
                                                                                                                                      Thread.Sleep(3)
                                                                                                                                  End If

                                                                                                                              Else
                                                                                                                                  ' Non-record results reach the user as an
                                                                                                                                  ' information box.
                                                                                                                                  MyMessage.Show(ReturnStr.Result, frmMDIMain.objIfrmMDIMain.FormCaptionCode, Me.Text, CustomDialogIcons.Information)
                                                                                                                              End If
                                                                                                                          End If
                                                                                                                      End Sub, TaskScheduler.FromCurrentSynchronizationContext)

    End Sub

    ''' <summary>
    ''' Copies the current grid layout into the controller's selected fields and saves them. Only
    ''' columns whose ID is already in MarketWatchSelectedFields are updated, and the others are
    ''' skipped; a message box is shown only when the save returns True and pblnDisplayMsgBox is
    ''' set.
    ''' </summary>
    Private Sub SaveMarketWatchWithLayouts(Optional ByVal pblnIsCopyMktWatch As Boolean = False, Optional ByVal pblnDisplayMsgBox As Boolean = True)
        Dim objColumn() As MultiLegMW.MWColumn = getMarketWatchControl.MW_Columns_Array
        ' For an empty column array the upper bound is -1, so the loop body never runs and the
        ' save still happens with the fields unchanged.
        Dim iCtr As Short = objColumn.Length - 1S
        For intCtr As Short = 0S To iCtr
            If objMarketWatchController.MarketWatchSelectedFields.Contains(objColumn(intCtr).ID) Then
                objMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objColumn(intCtr).ID).Width = objColumn(intCtr).Width
                ' Position is the column's index in the grid array, so with three visible columns
                ' the saved positions are 0, 1 and 2 in their current on-screen order.
                objMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objColumn(intCtr).ID).Position = intCtr
                objMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objColumn(intCtr).ID).SortSequence = objColumn(intCtr).SortSequence
                objMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objColumn(intCtr).ID).SortOrder = objColumn(intCtr).SortDirection
            End If
        Next
        If objMarketWatchController.SaveMarketWatchSelectedFields Then
            If pblnDisplayMsgBox Then MyMessage.Show(MW_WELCOME_MSG, frmMDIMain.objIfrmMDIMain.FormCaptionCode, MW_CAPTION, CustomDialogIcons.Information)
        End If
    End Sub


    ''' <summary>
    ''' Focus given to the form is passed straight on to the grid so keyboard input reaches it.
    ''' </summary>
    Private Sub getMarketWatchControl_GotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus

        getMarketWatchControl.Focus()

    End Sub

    ''' <summary>
    ''' Makes this form the active market watch everywhere the main form tracks one, adjusts the
    ''' checkbox panel height for single-leg or multi-leg use, starts the shared timers and refills
    ''' the grid.
    ''' </summary>
    Private Sub frmMarketWatch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gfrmActiveMarketWatch = Me

        ' Clamping example: nooflegs 5 with MktWatchCounter 3 becomes 3; a smaller nooflegs is
        ' kept as it is.
        If nooflegs > MktWatchCounter Then
            nooflegs = MktWatchCounter
        End If


        frmMDIMain.objIfrmMDIMain.gblIsQVMarketWatch = False

        frmMDIMain.objIfrmMDIMain.ActiveMarketWatch = MARKET_WATCH_ASK
        frmMDIMain.objIfrmMDIMain.CurFormName = Me

        getMarketWatchControl.IsActive = True
        getMarketWatchControl.Focus()

        If QTTVmkt IsNot Nothing Then

            ' NoOfLegs is compared to the Double 1.0, so only a single-leg watch takes this
            ' branch; every other count takes the multi-leg branch below.
            If QTTVmkt.NoOfLegs = 1.0# Then
                If Not frmMDIMain.objIfrmMDIMain.GBLfrmPortF Is Nothing Then
                    ' A visible portfolio form taller than 23 pixels is closed, the panel is reset
                    ' to 77 and the add-scrip area is shown.
                    If frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Visible AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Height > 23 Then

                        mnAddPositionFlag = False
                        LoginValues.MDIParent.objMultiLeg.checkbox.Height = 77
                        frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Close()
                        ShowAddScrip(True)
                    Else
                        If Not frmMDIMain.objIfrmMDIMain.GBLfrmPortF Is Nothing Then
                            If frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Visible = False Then
                                mnAddPositionFlag = False
                                ' When the portfolio form is hidden, the panel height depends on
                                ' the multi-leg form width: below 1600 gives 77, 1600 or more
                                ' gives 80.
                                If LoginValues.MDIParent.objMultiLeg.Width < 1600 Then
                                    LoginValues.MDIParent.objMultiLeg.checkbox.Height = 77
                                Else
                                    LoginValues.MDIParent.objMultiLeg.checkbox.Height = 80
                                End If
                            ElseIf frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Height <= 23 Then
                                ' mnAddPositionFlag makes the extra 23 pixels get added only once;
                                ' for example a panel of 77 becomes 100 on the first activation
                                ' and stays 100 on later ones until something sets the flag back
                                ' to False.
                                If mnAddPositionFlag = False Then
                                    LoginValues.MDIParent.objMultiLeg.checkbox.Height = LoginValues.MDIParent.objMultiLeg.checkbox.Height + 23
                                    mnAddPositionFlag = True
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Multi-leg case: the panel is always reset to 77 and any visible portfolio form
                ' is closed before the add-scrip area is shown.
                LoginValues.MDIParent.objMultiLeg.checkbox.Height = 77
                If Not frmMDIMain.objIfrmMDIMain.GBLfrmPortF Is Nothing AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Visible Then
                    If mnAddPositionFlag = True Then mnAddPositionFlag = False
                    frmMDIMain.objIfrmMDIMain.GBLfrmPortF.Close()
                Else
                    LoginValues.MDIParent.objMultiLeg.checkbox.Height = 77
                End If
                ShowAddScrip(True)
            End If
        End If

        ' Both timers restart on every activation and are stopped again in the Deactivate handler.
        openTimer.Start()
        autohideTimer.Start()

        ' The Integer arguments are converted to the Boolean parameters, so nonzero becomes True;
        ' with firstLegID 0 and nooflegs 3 the call becomes FillAllMktWatchLegData(False, True).
        If firstLegID >= 0 And nooflegs > 0 Then
            FillAllMktWatchLegData(firstLegID, nooflegs)
        Else
            ' Without a valid leg range, a refill happens only if the grid already has rows and
            ' columns; the arguments 0 and 1 become False and True.
            If (getMarketWatchControl.MaxRow > 0 And getMarketWatchControl.MaxCol > 0) Then
                FillAllMktWatchLegData(0, 1)
            End If
        End If

        ' The portfolio form is pointed at this watch and given its MarketWatchId, so it follows
        ' whichever watch was activated last.
        If frmMDIMain.objIfrmMDIMain.GBLfrmPortF IsNot Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmPortF.setActiveMW = Me
            frmMDIMain.objIfrmMDIMain.GBLfrmPortF.getMarketWatchControl.MarketWatchId = MarketWatchId
        End If

    End Sub

    ''' <summary>
    ''' Marks the grid inactive and stops both shared timers, so no timer work runs while no market
    ''' watch of this type is active.
    ''' </summary>
    Private Sub getMarketWatchControl_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        getMarketWatchControl.IsActive = False
        autohideTimer.Stop()
        openTimer.Stop()
    End Sub

    ''' <summary>
    ''' Stops openTimer first, so each Start in the Activated handler leads to at most one run of
    ''' this work; the broadcast is sent through whatever form the main window currently records as
    ''' CurFormName.
    ''' </summary>
    Private Shared Sub OnTimedEvent(ByVal source As Object, ByVal e As ElapsedEventArgs)
        openTimer.Stop()
        If frmMDIMain.objIfrmMDIMain.CurFormName IsNot Nothing Then
            frmMDIMain.objIfrmMDIMain.CurFormName.SendOpenBroadcastMsg()
            frmMDIMain.objIfrmMDIMain.CurFormName.SendOpenBroadcastMsg()
        End If
    End Sub

    ''' <summary>
    ''' Stops autohideTimer so it also fires at most once for each start.
    ''' </summary>
    Private Shared Sub OnTimedEvent2(ByVal source As Object, ByVal e As ElapsedEventArgs)

        autohideTimer.Stop()
        OnTimedEvent2()

    End Sub

    Private Shared Sub OnTimedEvent2()

    End Sub

    ''' <summary>
    ''' Mirror of cmutoHide1_Click: cmautoHide checked selects Uneven, unchecked selects Even, and
    ''' cmautoHide1 is set to the opposite state.
    ''' </summary>
    Private Sub cmautoHide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        cmautoHide.Checked = Not cmautoHide.Checked
        cmautoHide1.Checked = Not cmautoHide.Checked

        If cmautoHide.Checked Then
            getMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.Uneven
        Else
            getMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.Even
        End If

        getMarketWatchControl.FillData(False)

    End Sub

    ''' <summary>
    ''' Shows the row count of QTTVmkt's grid in a dialog; nothing is shown when QTTVmkt is Nothing.
    ''' </summary>
    Private Sub cmnoofrows_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        If QTTVmkt IsNot Nothing Then

            MyMessage.Show(MSG_NO_OF_ROWS_IN + MyText + MSG_WINDOW_IS_EQUAL_TO & QTTVmkt.getMarketWatchControl.MaxRow, frmMDIMain.objIfrmMDIMain.FormCaptionCode, Me.Text, CustomDialogButtons.OK,
            CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub cmpreF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        RefreshColorSettings()
    End Sub

    ''' <summary>
    ''' Reloads the user's colours, then repaints the whole grid with FillData(True) while holding a
    ''' lock on this form; any exception from the repaint is swallowed, so a failure leaves the old
    ''' painting in place.
    ''' </summary>
    Public Sub RefreshColorSettings()
        LoadUserSelectedColors()

        SyncLock Me
            Try
                getMarketWatchControl.FillData(True)
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

#Region "Added Function for Market Watch ..."

    ''' <summary>
    ''' Reuses the shared search window when it is a live security window, otherwise closes whatever
    ''' is there and creates a new security window. Unlike the contract methods below, a new window
    ''' gets an Owner in SDI mode rather than an MdiParent.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_SECURITY_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)

                Try
                    ' Size and location are set before showing; a failure there is ignored so the
                    ' window still appears.
                    frmMDIMain.objIfrmMDIMain.setformMaxLocAndSize(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, 8.25D)
                Catch ex As Exception

                End Try

                ' A minimized reused window is restored to Normal with a sizable border before it
                ' is shown.
                If frmMDIMain.objIfrmMDIMain.GBLfrmSearch.WindowState = FormWindowState.Minimized Then
                    frmMDIMain.objIfrmMDIMain.GBLfrmSearch.WindowState = FormWindowState.Normal
                    frmMDIMain.objIfrmMDIMain.GBLfrmSearch.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                End If

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                ' A disposed window or one of another kind is closed so the slot can hold the new
                ' security window.
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmSecurity

        If SDIFORMS = True Then
            ' Owner is set only if none is set already, and only when SDIFORMS is True.
            If frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Owner Is Nothing Then
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Owner = frmMDIMain.objIfrmMDIMain.MDIParent
            End If
        End If

        Try
            frmMDIMain.objIfrmMDIMain.setformMaxLocAndSize(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, 8.25D)
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        ' On a new window the details are loaded after Show; this line still runs when Show
        ' throws, because that exception is caught above.
        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace pattern as ShowSecurityDetails for the derivative spread contract
    ''' window, matched by SEARCH_NSEDER_SPDCONTRACTS_CONTROL.
    ''' </summary>
    Public Sub ShowNSEDerSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_NSEDER_SPDCONTRACTS_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmNSEDerSpdContract

        ' In SDI mode with no SetMultiFrmOnwer the new window shares this form's MdiParent; in
        ' every other case it goes under the main window's MDIParent.
        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        ' Contracts are loaded after Show, so an exception from Show does not stop the data load.
        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Currency spread version of the same pattern, matched by SEARCH_NSECURR_SPDCONTRACTS_CONTROL.
    ''' </summary>
    Public Sub ShowNSECurrSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_NSECURR_SPDCONTRACTS_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmNSECurrSpdContract

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' General contract window, matched by SEARCH_CONTRACTS_CONTROL; any other kind of window in
    ''' the shared slot is closed first.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_CONTRACTS_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContract

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Contract window for the ZALVITRO exchange, matched by SEARCH_CONTRACTS_ZALVITRO_CONTROL.
    ''' </summary>
    Public Sub ShowZALVITROContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_CONTRACTS_ZALVITRO_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContractZALVITRO

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Repo contract window, matched by SEARCH_REPO_CONTRACTS_ZALVITRO_CONTROL and built from
    ''' frmContractZALVITRORepo.
    ''' </summary>
    Public Sub ShowBSEREPOContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_REPO_CONTRACTS_ZALVITRO_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContractZALVITRORepo

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Currency contract window, matched by SEARCH_CONTRACTS_NSECURRENCY_CONTROL.
    ''' </summary>
    Public Sub ShowNseCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_CONTRACTS_NSECURRENCY_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContractNseCurrency

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' This form class and Name constant are shared with ShowUSECurrencyContracts. An open USE
    ''' window is reused here, and Exchange is reassigned to EX_ZALVITRO. On reuse Exchange is set after
    ''' ShowContracts; on a new window it is set before.
    ''' </summary>
    Public Sub ShowZALVITROCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            ' Because the Name constant is shared with the USE variant, a window opened by
            ' ShowUSECurrencyContracts also passes this check and is reused here.
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_CONTRACTS_BSECURRENCY_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)

                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContractZALVITROCurrency

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            ' Exchange is assigned inside the Try, so if it throws, Show is skipped but
            ' ShowContracts below still runs.
            CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)
    End Sub

    ''' <summary>
    ''' Same window as ShowZALVITROCurrencyContracts, but the last ShowContracts argument is -1 instead
    ''' of 0, and Exchange is EX_USE.
    ''' </summary>
    Public Sub ShowUSECurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If frmMDIMain.objIfrmMDIMain.GBLfrmSearch IsNot Nothing Then
            ' Also matches a window opened by ShowZALVITROCurrencyContracts, which is then
            ' switched to EX_USE after its contracts are loaded.
            If Not frmMDIMain.objIfrmMDIMain.GBLfrmSearch.IsDisposed AndAlso frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Name = SEARCH_CONTRACTS_BSECURRENCY_CONTROL Then
                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1)

                CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_USE
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()

                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Activate()
                Exit Sub
            Else
                frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Close()
            End If

        End If

        frmMDIMain.objIfrmMDIMain.GBLfrmSearch = New Search.frmContractZALVITROCurrency

        If SDIFORMS = True AndAlso SetMultiFrmOnwer Is Nothing Then
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = MdiParent
        Else
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.MdiParent = frmMDIMain.objIfrmMDIMain.MDIParent
        End If

        Try
            ' As in the ZALVITRO variant, an exception here skips Show but not the ShowContracts
            ' call that follows.
            CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_USE
            frmMDIMain.objIfrmMDIMain.GBLfrmSearch.Show()
        Catch ex As Exception
        End Try

        CType(frmMDIMain.objIfrmMDIMain.GBLfrmSearch, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1)
    End Sub


#End Region

End Class
