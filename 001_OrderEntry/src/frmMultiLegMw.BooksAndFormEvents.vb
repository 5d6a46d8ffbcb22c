' Handles the multi-leg market watch form's menu and window events: opening the order book, trade
' book and net position windows filtered to the current scrip, alerts, charts, header display, and
' adding scrips from search, GoTo or an imported file. On activation the form becomes the shared
' frmMultiLeg, copies the selected grid row into the CURRENT_* globals that the book openers read
' later, and points the shared AddScrip window at itself. Added scrips are saved in one of two
' ways: as local market watch tokens for arbitrage or dialog watches, or as an MT002 request for
' other watches. After a GoTo or file import, this watch is refreshed first and then every other
' open watch through RefreshOtherMarketWatches.
Imports System.IO
Imports CommonFrontEnd.View
Imports CommonFrontEnd.ViewModel
Imports CommonFrontEnd.Model
Imports System.Windows.Controls
Imports System.Text
Imports Search
Imports Utilities
Imports Constants.General

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    'code added 04-sep-2012 for resolving problems with security name sort for multilegmw. 
    Private lngMarketWatchID As Long
    ''' <summary>
    ''' Declared here; nothing in this part of the class reads or writes it.
    ''' </summary>
    Private datHelperCollection As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Keyed by scrip Id; AddSearchedScrips checks it to reject a scrip that is already in the
    ''' grid.
    ''' </summary>
    Private objGridControls As Hashtable
    ''' <summary>
    ''' When True, the watch is treated as temporary: AddSearchedScrips stores tokens locally with
    ''' no LIMIT1 cap, and the alert dialog is opened with IsTemporaryMarketWatch set.
    ''' </summary>
    Private isDialogResult As Boolean
    ''' <summary>
    ''' Running count of scrips added to this watch, increased once for each scrip that
    ''' AddSearchedScrips accepts.
    ''' </summary>
    Private mintNoOfAddedScrips As Integer
    ''' <summary>
    ''' A value above 1 means a row key holds one "~"-separated token per leg, and tsmFind_Click
    ''' must pick the leg from the current column.
    ''' </summary>
    Private mintTokenRowLength As Integer
    'code endeded for resolving problems with security name sort for multilegmw.
    Private objSearchByNameLocal As Search.frmSearchContracts

    ''' <summary>
    ''' Owns the token collection that AddSearchedScrips fills and saves for arbitrage or dialog
    ''' watches.
    ''' </summary>
    Private objMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController

    ''' <summary>
    ''' Passed to MarketWatchToken.AddTokens after tokens are saved in the arbitrage or dialog path.
    ''' </summary>
    Private objMarketWatchTokensLegsAdded As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

#Region " private Functions "

    ''' <summary>
    ''' Shows the order book filtered to the scrip in the CURRENT_* globals. When the form has no
    ''' multi-form owner, or the owner is a frmMultipleMW, the order book is reused from mdishares
    ''' or created there. Any other owner is sent to frmMasters.OpenOrd instead. Errors are only
    ''' logged, and the cursor is restored either way.
    ''' </summary>
    Private Sub OpenOrderBookGrid(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try

            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse MyBase.SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then

                Dim ObjOB As frmListOrders
                If Not (mdishares Is Nothing) AndAlso (mdishares.Count > 0) AndAlso (mdishares.ContainsKey(Constants.General.ORDERBOOK_GRID)) Then
                    ObjOB = CType(mdishares.Item(Constants.General.ORDERBOOK_GRID), frmListOrders)
                Else
                    ' The new window is read back from mdishares under the same key, so
                    ' OpenOrderList must leave it registered there; otherwise CType gets Nothing
                    ' and the next call throws into the catch.
                    BaseForm.OpenOrderList(Nothing)
                    ObjOB = CType(mdishares.Item(Constants.General.ORDERBOOK_GRID), frmListOrders)

                End If

                ' Filters are cleared before the new ones are set, so values left from an earlier
                ' scrip do not combine with the current one.
                ObjOB.RefreshControls()
                ' Mode 1 filters on symbol and series; every other mode uses the derivative symbol
                ' and instrument, and adds the exchange only in SLB mode.
                If CURRENT_MODE = 1 Then
                    ObjOB.SetSeries = CURRENT_SERIES
                    ObjOB.SetSymbol = CURRENT_SYMBOL
                Else
                    ObjOB.SetInstrumentName = CURRENT_INSTRUMENT_NAME
                    ObjOB.SetSymbol = CURRENT_DERIVATIVE_SYMBOL
                    If CURRENT_MODE = Constants.General.MKT_SLB_VALUE Then
                        ObjOB.SetExchange = CURRENT_DERIVATIVE_EXCHANGE
                    End If
                End If
                ' Runs the query only after all filters are set, so the list reflects the current
                ' scrip.
                ObjOB.ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                ObjOB.Focus()

                'Checking for visibility
                If ObjOB.Visible = False Then
                    ObjOB.Opacity = 100
                    ObjOB.Visible = True
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                Else
                    ObjOB.Opacity = 100
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                End If

                ObjOB.Visible = True

            Else
                ' Sends the same CURRENT_* values to the owner's own order book opener.
                frmMasters.OpenOrd(Constants.General.ORDERBOOK_GRID, CURRENT_SYMBOL, CURRENT_SERIES, CURRENT_DERIVATIVE_SYMBOL, CURRENT_INSTRUMENT_NAME)
            End If

        Catch ee As Exception
            Infrastructure.Logger.WriteLog("MW :frmMultiLegMW :ShowOrderBookCustomerGrid : " & ee.Message.ToString())

        End Try
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same reuse-or-create path as the order book, with one difference: a trade book already
    ''' filtered on this symbol with exchange EX_ALL is left as it is, with no reset and no new
    ''' FindTrade query.
    ''' </summary>
    Private Sub OpenTradeBookGrid(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try

            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse MyBase.SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then

                Dim ObjOB As frmListTrades
                If Not (mdishares Is Nothing) AndAlso (mdishares.Count > 0) AndAlso (mdishares.ContainsKey(Constants.General.TRADEBOOK_GRID)) Then
                    ObjOB = CType(mdishares.Item(Constants.General.TRADEBOOK_GRID), frmListTrades)
                Else
                    BaseForm.OpenTradeBook(Nothing)
                    ObjOB = CType(mdishares.Item(Constants.General.TRADEBOOK_GRID), frmListTrades)

                End If
                ' Set when the open trade book already shows the current symbol across all
                ' exchanges, so its filters and results are kept.
                Dim BlnTB As Boolean = False
                If CURRENT_MODE = 1 Then
                    If CURRENT_SYMBOL = ObjOB.GetSymbol AndAlso ObjOB.GetExchange = Constants.General.EX_ALL Then
                        BlnTB = True
                    End If

                    If Not BlnTB Then
                        ObjOB.RefreshControls()
                        ObjOB.SetSymbol = CURRENT_SYMBOL
                        ObjOB.SetSeries = CURRENT_SERIES
                    End If
                Else
                    ' In SLB mode BlnTB stays False, so the filters are always reset and the
                    ' exchange is applied.
                    If CURRENT_MODE <> Constants.General.MKT_SLB_VALUE Then
                        If CURRENT_DERIVATIVE_SYMBOL = ObjOB.GetSymbol AndAlso ObjOB.GetExchange = Constants.General.EX_ALL Then
                            BlnTB = True
                        End If
                    End If
                    If Not BlnTB Then

                        ObjOB.RefreshControls()
                        ObjOB.SetSymbol = CURRENT_DERIVATIVE_SYMBOL
                        ObjOB.SetInstrumentName = CURRENT_INSTRUMENT_NAME
                        If CURRENT_MODE = Constants.General.MKT_SLB_VALUE Then
                            ObjOB.SetExchange = CURRENT_DERIVATIVE_EXCHANGE
                        End If
                    End If
                End If
                If Not BlnTB Then
                    ' Re-queries only after the filters were rewritten; a trade book left as it
                    ' was keeps its earlier results.
                    ObjOB.FindTrade(True, True, "", "", "", "", "", Nothing)
                End If
                ObjOB.Show()
                ObjOB.Focus()

                'Checking for visibility
                If ObjOB.Visible = False Then
                    ObjOB.Opacity = 100
                    ObjOB.Visible = True
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                Else
                    ObjOB.Opacity = 100
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                End If

                ObjOB.Visible = True


            Else
                frmMasters.OpenTrd(Constants.General.TRADEBOOK_GRID, CURRENT_SYMBOL, CURRENT_SERIES, CURRENT_DERIVATIVE_SYMBOL, CURRENT_INSTRUMENT_NAME)
            End If


        Catch ee As Exception
            Infrastructure.Logger.WriteLog("MW :frmMultiLegMW :OpenTradeBookGrid : " & ee.Message.ToString())
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reuse-or-create path for the net position window with the same owner test; the filters are
    ''' always reset and ListNetPositions always runs.
    ''' </summary>
    Private Sub OpenNetPositionGrid(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try
            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse MyBase.SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then

                Dim ObjOB As frmListNetPosition
                If Not (mdishares Is Nothing) AndAlso (mdishares.Count > 0) AndAlso (mdishares.ContainsKey(Constants.General.NETPOSITION_GRID)) Then
                    ObjOB = CType(mdishares.Item(Constants.General.NETPOSITION_GRID), frmListNetPosition)
                Else
                    BaseForm.OpenNetPosition(Nothing)

                    ObjOB = CType(mdishares.Item(Constants.General.NETPOSITION_GRID), frmListNetPosition)

                End If
                ObjOB.RefreshControls()
                If CURRENT_MODE = 1 Then
                    ObjOB.SetSymbol = CURRENT_SYMBOL
                    ObjOB.SetSeries = CURRENT_SERIES
                Else
                    ObjOB.SetSymbol = CURRENT_DERIVATIVE_SYMBOL
                    ObjOB.SetInstrumentName = CURRENT_INSTRUMENT_NAME
                    If CURRENT_MODE = Constants.General.MKT_SLB_VALUE Then
                        ObjOB.SetExchange = CURRENT_DERIVATIVE_EXCHANGE
                    End If
                End If
                ' The query runs after the symbol, series or instrument filters are set from the
                ' CURRENT_* globals.
                ObjOB.ListNetPositions(True, True, True, "", "", "", Nothing, "")
                'Checking for visibility
                If ObjOB.Visible = False Then
                    ObjOB.Opacity = 100
                    ObjOB.Visible = True
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                Else
                    ObjOB.Opacity = 100
                    CType(ObjOB, Form).BringToFront()
                    CType(ObjOB, Form).Activate()
                End If
                ObjOB.Focus()
            Else
                frmMasters.OpenNet(Constants.General.NETPOSITION_GRID, CURRENT_SYMBOL, CURRENT_SERIES, CURRENT_DERIVATIVE_SYMBOL, CURRENT_INSTRUMENT_NAME)

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MW :frmMultiLegMW :OpenNetPositionGrid : " & ex.Message.ToString())
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Menu entry point; it passes no sender or args because OpenNewAlert does not use them.
    ''' </summary>
    Private Sub mnuNewAlert_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenNewAlert(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the arbitrage alert dialog modally for this watch's Id. If the dialog raises
    ''' MarketWatchUpdated, LoadMultiLegMW reloads this form. The dialog is disposed after it
    ''' closes, so the handler goes with it.
    ''' </summary>
    Private Sub OpenNewAlert(ByVal sender As Object, ByVal e As EventArgs)

        Try

            Dim objAlert As New frmMaintainArbritrageMarketWatch
            objAlert.MarketWatchId = lngMarketWatchID
            If isDialogResult = True Then
                objAlert.IsTemporaryMarketWatch = True
            End If

            ' Attached before ShowDialog so that updates made while the dialog is open reach this
            ' form.
            AddHandler objAlert.MarketWatchUpdated, AddressOf LoadMultiLegMW
            objAlert.ShowDialog()
            ' A dialog that never finished loading is closed explicitly before it is disposed.
            If (objAlert.mLoaded = False) Then
                objAlert.Close()
            End If
            objAlert.Dispose()
        Catch ex As Exception
            ' Failures are shown to the user rather than logged, unlike the book openers.
            CommonDialog.MyMessage.Show(ex.Message, MSG_HEADER, Me.Text, CommonDialog.CustomDialogIcons.Error)

        End Try
    End Sub

    Private Sub OpenUserSettingsWindow(ByVal sender As Object, ByVal e As EventArgs)

        BaseForm.OpenUserSettings(Nothing, True)

    End Sub

    ''' <summary>
    ''' Returns True on every path; LastTime is set to Now only when BaseForm.resetTimer exists and
    ''' is running. Both string parameters are ignored.
    ''' </summary>
    Public Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean

        If Not BaseForm.resetTimer Is Nothing Then
            If BaseForm.resetTimer.Enabled Then
                LastTime = Now
                Return True
            End If
        End If
        Return True
    End Function

#End Region
    '<Summary>
    '   Resolving issue of balantly repeating add scips from frmMultiLeg form
    '</Summary>
    Private Shared tmrAddSingleTime As System.Timers.Timer

    '<Summary>
    '   Resolving issue of balantly repeating reCSV from frmMultiLeg form
    '</Summary>
    Private Shared tmrReadCSVTime As Timers.Timer

    ''' <summary>
    ''' Runs each time the form gains focus. It makes this form the shared frmMultiLeg, copies the
    ''' selected row's market, exchange and token into the CURRENT_* globals, and empties the
    ''' pending subscription queue. It then points AddScrip at this watch, re-sends the open
    ''' broadcast, focuses the grid and refreshes the watch. Errors are logged and the form stays
    ''' usable.
    ''' </summary>
    Public Sub FrmNewMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Must run first: the broadcast, focus and subscription calls below go through
            ' frmMultiLeg, not Me.
            frmMultiLeg = Me


            If Not Me.mainWindow Is Nothing Then
                Dim objMarketWatchModel As CommonFrontEnd.Model.MarketWatchModel = CType(Me.mainWindow.dataGridViewInVM.SelectedItem, CommonFrontEnd.Model.MarketWatchModel)
                If Not objMarketWatchModel Is Nothing Then
                    ' Equity and EGR markets fill CURRENT_EXCHANGE and CURRENT_TOKEN; all other
                    ' markets fill the derivative pair. The book openers read these values later.
                    CURRENT_MODE = CInt(MktEnum.GetMarketId(objMarketWatchModel.Market0))
                    If CURRENT_MODE = Constants.General.MKT_EQUITY_VALUE OrElse CURRENT_MODE = Constants.General.MKT_EGR_VALUE Then
                        CURRENT_EXCHANGE = objMarketWatchModel.Exchange0
                        CURRENT_TOKEN = CLng(objMarketWatchModel.Token0)
                    Else
                        CURRENT_DERIVATIVE_TOKEN = CLng(objMarketWatchModel.Token0)
                        CURRENT_DERIVATIVE_EXCHANGE = objMarketWatchModel.Exchange0
                    End If
                End If
            End If


            ' Drains the queue without handling any entry, so subscriptions queued for the
            ' previous watch are dropped.
            While SubscribeList.SubscribeScripMemory.SubscribeScripQueue.Count <> 0
                Dim objScripDetails As BroadcastReceiver.ScripDetails
                SubscribeList.SubscribeScripMemory.SubscribeScripQueue.TryDequeue(objScripDetails)
            End While

            ' Locked on the shared scrip details dictionary so that broadcast handling using that
            ' dictionary does not run while AddScrip is repointed.
            SyncLock BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict

                If Not AddScrip Is Nothing Then
                    AddScrip.setActiveMW = Me
                    AddScrip.spdScrips.MarketWatchId = CInt(Me.MarketWatchId)

                    ' The leg 0 grid is repointed only when the watch has more than one leg.
                    If NoOfLegs > 1 Then
                        If Not AddScrip Is Nothing Then
                            AddScrip.spdScripsLeg0.MarketWatchId = CInt(Me.MarketWatchId)
                        End If
                    End If

                    If AddScrip.Visible = True Then
                        ' If the add-scrip window is already open, it is shown again for this
                        ' watch.
                        Me.ShowAddScrip(True, AddScrip.Visible)
                    End If
                End If


            End SyncLock

            'code added for preventing redundant broadcasting due to multiple clicks on mw
            If Not frmMultiLeg Is Nothing Then
                frmMultiLeg.SendOpenBroadcastMsgOnLoginGrid()
            End If

            If Not frmMultiLeg Is Nothing AndAlso Not frmMultiLeg.mainWindow Is Nothing AndAlso frmMultiLeg.mainWindow.objMKtWatchVM.dataGrid IsNot Nothing Then
                'setting focus of dgrid.
                frmMultiLeg.mainWindow.objMKtWatchVM.dataGrid.Focus()
            End If

            ' The grid subscription list is renewed on activation only when mblnStatus is set;
            ' Deactivate refreshes only when it is not set.
            If mblnStatus Then
                frmMultiLeg.mainWindow.objMKtWatchVM.DataGrid_SuscribeList()
            End If

            ' -1 is the argument both activation and deactivation use; other watches are refreshed
            ' with their own MarketWatchId.
            Me.RefreshMarketWatch(-1)

            Try
                ' Called a second time after the refresh; this call has its own handler, so a
                ' failure is logged separately.
                frmMultiLeg.SendOpenBroadcastMsgOnLoginGrid()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("frmMultiLegMW: FrmNewMW_Activated: refreshMarketWatch Error :" & ex.StackTrace & ex.Message)
            End Try

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmMultiLegMW: FrmNewMW_Activated: Error :" & ex.StackTrace & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shared timer Elapsed handler. The timer is stopped before anything else, so it fires once
    ''' per start; the broadcast then goes to whichever form is frmMultiLeg at that moment.
    ''' </summary>
    Private Shared Sub SendOpenBroadcastMsgOnLogin(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)

        tmrAddSingleTime.Stop()
        'code added for preventing redundant broadcasting due to multiple clicks on mw
        If Not frmMultiLeg Is Nothing Then
            frmMultiLeg.SendOpenBroadcastMsgOnLogin()
        End If

    End Sub

    ''' <summary>
    ''' Its signature lets it serve as a timer Elapsed handler, and both arguments are optional, so
    ''' direct calls pass none.
    ''' </summary>
    Private Shared Sub SendOpenBroadcastMsgOnGoTo(Optional ByVal sender As Object = Nothing, Optional ByVal e As Timers.ElapsedEventArgs = Nothing)

        ' Stopped first so several quick imports or GoTo adds cause one refresh of the other
        ' watches; the GoTo and import paths call it directly, with no timer made.
        tmrReadCSVTime?.Stop()

        RefreshOtherMarketWatches()


    End Sub

    ''' <summary>
    ''' Refreshes every non-null watch in listFrmMultiLeg with its own MarketWatchId, skipping the
    ''' active frmMultiLeg. Callers refresh the active one themselves with -1 just before, so each
    ''' watch is refreshed once.
    ''' </summary>
    Private Shared Sub RefreshOtherMarketWatches()

        If listFrmMultiLeg IsNot Nothing Then
            For itr As Integer = 0 To listFrmMultiLeg.Count() - 1
                If listFrmMultiLeg(itr) IsNot Nothing Then
                    'code added for preventing redundant broadcasting due to multiple clicks on mw
                    If Not Object.ReferenceEquals(frmMultiLeg, listFrmMultiLeg.Item(itr)) Then
                        listFrmMultiLeg.Item(itr).RefreshMarketWatch(listFrmMultiLeg.Item(itr).MarketWatchId)
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens a chart for the selected row. A row key has the form token^exchange^market. An equity
    ''' scrip on exchange EX_ZALVITRO_VALUE that is found in ScripMaster opens the local chart form;
    ''' any other key is passed to LaunchWebCharts.
    ''' </summary>
    Private Sub tsmFind_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim pstrToken As String = Me.getCurrentKeys()(0)
        If mintTokenRowLength > 1 Then

            ' With multi-leg rows, the key holds one token per leg. The last character of the
            ' current column's SortMemberPath is the leg index: a column path ending in "2"
            ' selects tokenlist(2).
            Dim tokenlist As String() = pstrToken.Split("~"c)
            Dim colName As String = frmMultiLeg.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString()
            pstrToken = tokenlist(Convert.ToInt32(Convert.ToDecimal(colName.Chars(colName.Length - 1).ToString)))

        End If

        If pstrToken Is Nothing Then
            Exit Sub
        End If
        If Not pstrToken Is Nothing Then
            Dim strToken() As String
            strToken = pstrToken.Split("^"c)

            'if token belongs to ZALVITRO and the security is equity then open ZALVITRO Charts, else open charts on web
            If strToken(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso strToken(2) = Constants.General.MKT_EQUITY_VALUE Then
                Dim objSec As SecurityBase
                ' GetScript takes exchange, token and market, in that order, from the split key.
                objSec = CType(ScripMaster.GetScript(CInt(strToken(1)), CLng(strToken(0)), CInt(strToken(2))), SecurityBase)
                If Not objSec Is Nothing Then
                    Dim objNewZALVITROCharts As New frmZALVITROCharts
                    objNewZALVITROCharts.MdiParent = BaseForm
                    objNewZALVITROCharts.Symbol = objSec.Symbol
                    objNewZALVITROCharts.ScripCode = CStr(objSec.Token)
                    objNewZALVITROCharts.Show()
                    objNewZALVITROCharts.OpenReport()
                End If
            Else
                LaunchWebCharts(pstrToken)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Event target raised through HeaderDisplay. It applies header visibility and sets the form's
    ''' ID label: LOC_MULTI_LEG_MW when headers are shown, NEW_MW_NAME when they are hidden.
    ''' </summary>
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        ShowHeader(pblnShowHeader)
        If pblnShowHeader Then

            Me.GetID().Text = LOC_MULTI_LEG_MW
        Else
            Me.GetID().Text = NEW_MW_NAME
        End If
    End Sub

    ''' <summary>
    ''' Sets visibility on both row and column headers together; there is no partial setting.
    ''' </summary>
    Public Sub ShowHeader(ByVal pblnShowHeader As Boolean)
        If pblnShowHeader Then
            mainWindow.dataGridViewInVM.HeadersVisibility = DataGridHeadersVisibility.All
        Else

            mainWindow.dataGridViewInVM.HeadersVisibility = DataGridHeadersVisibility.None
        End If
    End Sub

    ''' <summary>
    ''' HeaderDisplayHandler is subscribed once, when the form loads.
    ''' </summary>
    Private Sub frmMultiLegMW_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AddHandler HeaderDisplay, AddressOf HeaderDisplayHandler
    End Sub

    ''' <summary>
    ''' Flips the shared SHOW_HEADER flag and saves it for the logged-in user. SQL storage is used
    ''' only when both USE_SQL and UseSQLforUserSettings are True; otherwise the value goes to the
    ''' user settings table. The grid itself is not changed here.
    ''' </summary>
    Private Sub OpenShowHeader(ByVal sender As Object, ByVal e As EventArgs)
        SHOW_HEADER = Not SHOW_HEADER
        If Not USE_SQL OrElse Not UseSQLforUserSettings Then
            UserSettings.OpenTable(UserSettingsTable, Login.UserId)
            UserSettings.SetValueForKey(UserSettingsTable, Login.UserId, UserSettings.ShowHeader, CStr(SHOW_HEADER))
        Else
            ' Opens the SQL connection only when it is missing or closed, and reuses an open one.
            If SQLUserSettingsCon Is Nothing OrElse SQLUserSettingsCon.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(SQLUserSettingsCon, Login.UserId)
            End If
            UserSettingsSQL.SetValueForKey(SQLUserSettingsCon, Login.UserId, UserSettingsSQL.ShowHeader, CStr(SHOW_HEADER))
        End If
    End Sub

    Private Sub frmMultiLegMW_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

    ''' <summary>
    ''' Pairs with Activated: the watch is refreshed on leaving only when mblnStatus is False.
    ''' </summary>
    Private Sub frmMultiLegMW_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not mblnStatus Then
            Me.RefreshMarketWatch(-1)
        End If
    End Sub

    ''' <summary>
    ''' Opens the add-scrip page only while checkForMaxScrips reports that there is room. It uses
    ''' the legs, lists and Id of the active frmMultiLeg, not necessarily this form's, and opens
    ''' with the equity market selected.
    ''' </summary>
    Private Sub AddScripOnKeyPress(ByVal sender As Object, ByVal e As EventArgs)
        If checkForMaxScrips() = False Then
            If Not frmMultiLeg Is Nothing Then
                ShowAddScripMultiplePage(frmMultiLeg.NoOfLegs, frmMultiLeg.mExchangeList, frmMultiLeg.mMarketList, frmMultiLeg.mNameList, frmMultiLeg.MarketWatchId, Me, Constants.General.MKT_EQUITY, True)
            End If
        End If
    End Sub

    Private Sub mnuAutoGen_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenAutoOrderExcel()
    End Sub

    'code added on 02-apr-2013 for resolving problems with import from comma separated file.
    Private Sub mnuImportFromFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads scrips from a chosen text file, one per line, then adds them in batches. Lines
        ' with 8 fields are looked up by exchange, market, symbol and contract fields; lines with
        ' 3 fields by exchange, market and token; lines with 1 field by scrip code. Lines with any
        ' other field count, and blank lines, are skipped. If reading throws, the rest of the file
        ' is dropped, but scrips already found are still added.
        Dim fileReader1 As System.IO.StreamReader = Nothing
        Dim objTempPortfolioScrips As ScriptCollection = New ScriptCollection

        OpenFileDialogImport.Multiselect = False
        OpenFileDialogImport.FileName = LOC_LOAD_FILE
        If OpenFileDialogImport.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Try
                Dim objSecurity As Utilities.IScript = Nothing
                fileReader1 = New System.IO.StreamReader(OpenFileDialogImport.FileName)
                While fileReader1.Peek <> -1
                    objSecurity = Nothing
                    Dim strText As String = fileReader1.ReadLine()
                    If Not strText Is Nothing AndAlso strText.Trim.Length > 0 Then
                        Dim strTokens() As String = strText.Split(CChar(DELIMITER_COMMA))
                        If Not strTokens Is Nothing Then

                            Dim intExchangeId As Integer
                            Dim intMarketId As Integer
                            If strTokens.Length = 8 Then


                                ' The exchange name must map to an id above 0, or the line adds
                                ' nothing.
                                intExchangeId = CInt(MktEnum.GetExchangeId(strTokens(0)))
                                If intExchangeId > 0 Then

                                    'code added for different instrument types on Jan 28 2013
                                    intMarketId = CInt(MktEnum.GetMarketId(strTokens(1)))
                                    ' Field 5 is the expiry, converted to the long form that
                                    ' GetScript matches on.
                                    Dim ExpiryDateL As Long = ScripMaster.GetLongExpiryDateForScript(intExchangeId, CStr(strTokens(5)), CStr(intMarketId))

                                    Dim strStrikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(CStr(strTokens(6)), intMarketId)
                                    ' An empty strike becomes "0", so contracts with no strike
                                    ' still match.
                                    If strStrikePrice.Trim().Length = 0 Then
                                        strStrikePrice = CStr("0")
                                    End If

                                    'If exchange is ZALVITRO and segment is equity then the ZALVITRO token is checked first.
                                    'This takes care of symbols with similar name from same exchange and segment. Priority should be given to ZALVITRO Token
                                    If intExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso intMarketId = Constants.General.MKT_EQUITY_VALUE AndAlso strTokens(3).Trim.Length = 0 Then
                                        ' For an equity line on EX_ZALVITRO_VALUE with blank field
                                        ' 3, field 2 is looked up directly as a scrip code, before
                                        ' any match by name.
                                        objSecurity = ScripMaster.GetSecurityWithZalvitroScripCode(strTokens(2))
                                    Else
                                        objSecurity = ScripMaster.GetScript(intExchangeId, intMarketId, strTokens(2), strTokens(4), ExpiryDateL.ToString(), strStrikePrice, strTokens(7), strTokens(3))
                                    End If

                                End If
                            ElseIf strTokens.Length = 3 Then

                                Dim T As Long
                                ' In a 3-field line, exchange and market may be numeric ids or
                                ' names; non-numeric text is mapped through MktEnum.
                                If IsNumeric(strTokens(0)) Then
                                    intExchangeId = Convert.ToInt32(strTokens(0))
                                Else
                                    intExchangeId = CInt(MktEnum.GetExchangeId(strTokens(0)))
                                End If
                                If IsNumeric(strTokens(1)) Then
                                    intMarketId = Convert.ToInt32(strTokens(1))
                                Else
                                    intMarketId = CInt(MktEnum.GetMarketId(strTokens(1)))
                                End If
                                ' CLng throws on a non-numeric token, which ends reading through
                                ' the catch below.
                                T = CLng(strTokens(2))
                                objSecurity = ScripMaster.GetScriptByToken(intExchangeId, T, intMarketId, False)
                            ElseIf strTokens.Length = 1 Then
                                objSecurity = ScripMaster.GetSecurityWithZalvitroScripCode(strTokens(0))
                            End If
                            If Not objSecurity Is Nothing Then
                                objTempPortfolioScrips.Add(objSecurity)
                            Else
                                Infrastructure.Logger.WriteLog("Security not found For : ")
                            End If

                        End If
                    End If
                End While
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in Reading Addsip file : " & ex.Message)
            Finally

                If fileReader1 IsNot Nothing Then
                    ' Closed in Finally, so the file is released on both normal and failed reads.
                    fileReader1.Close()
                    fileReader1 = Nothing
                End If
            End Try
            'To prevent repeatig addscrip from file , called after first 100 scrips and then for every next 100.
            'Moving total scrips of objTempPortfolioScrips to diff. ScriptCollection then later clearing 1st collection
            Try
                Dim intItemIndex As Integer = 0
                Dim objTempPortfolioScripsLive As ScriptCollection = New ScriptCollection
                While intItemIndex < objTempPortfolioScrips.Count
                    objTempPortfolioScripsLive.Add(objTempPortfolioScrips.Item(intItemIndex))
                    ' Flushes at index 100 and every further hundred, and always at the last
                    ' index. With 250 scrips, batches cover items 0–100 (101 scrips), 101–200 (100
                    ' scrips) and 201–249 (49 scrips). A single scrip is flushed at index 0. With
                    ' an empty list nothing is sent, but the refreshes below still run.
                    If (intItemIndex <> 0 AndAlso intItemIndex Mod 100 = 0) OrElse intItemIndex = objTempPortfolioScrips.Count - 1 Then
                        'condition added for not using Thread.Sleep(100) for every msg -> checking after hundred scrips & 
                        'at the last msg if count < 100
                        AddSearchedScripsFromFile(Nothing, objTempPortfolioScripsLive, False)
                        objTempPortfolioScripsLive.Clear()
                        ' A 100 ms pause after each batch, not after each scrip, spaces out the
                        ' add requests.
                        Threading.Thread.Sleep(100)
                    End If
                    intItemIndex = intItemIndex + 1
                End While

                ' This watch is refreshed first, then every other open watch.
                Me.RefreshMarketWatch(-1)
                SendOpenBroadcastMsgOnGoTo()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("frmMultiLegMW: ReadCSV : Error :" & ex.StackTrace & ex.Message)
            End Try
        End If



    End Sub

    ''' <summary>
    ''' Adds scrips from a search event, or from pobjContracts when that is supplied; with no
    ''' pobjContracts, e must not be Nothing. A scrip already in objGridControls shows an error and
    ''' exits the whole method, so scrips gathered before it are neither saved nor announced.
    ''' Arbitrage and dialog watches save tokens locally; other watches send one MT002 request. Only
    ''' the GoTo caller triggers a refresh afterwards.
    ''' </summary>
    Public Sub AddSearchedScrips(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)

        Dim objScripCollection As Utilities.ScriptCollection
        Dim strHeader, strValue As ArrayList
        Dim strMessage As String
        Dim recCount As Integer = 0
        Dim objMarketWatchTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection


        If Not pobjContracts Is Nothing Then
            objScripCollection = pobjContracts


        Else
            objScripCollection = e.Script


        End If
        If objScripCollection.Count > 0 Then
            strHeader = New ArrayList
            strValue = New ArrayList

            Dim strMessageAllOmittedScrips As String = ""
            Dim intCount As Integer = 0
            Dim intRowNumber As Integer = 0
            Dim intCountAddScrips As Integer = 0

            ' Row numbers start at 0 for arbitrage or dialog watches and at LIMIT1 otherwise. For
            ' example, three scrips in an arbitrage watch get rows 0, 1 and 2.
            If IsArbitrageMarketWatch OrElse isDialogResult Then
                intRowNumber = 0
            Else
                intRowNumber = LIMIT1
            End If
            ' Adding All Scripts
            Dim sb As New StringBuilder

            For i As Integer = 0 To objScripCollection.Count - 1
                mobjSearchedScript = objScripCollection.Item(i)
                If Not mobjSearchedScript Is Nothing AndAlso objGridControls.ContainsKey(mobjSearchedScript.Id) Then
                    MessageBox.Show(LOC_SCRIP_EXISTS & mobjSearchedScript.Symbol & LOC_IN_EXCHANGE & MktEnum.GetExchangeString(mobjSearchedScript.ExchangeId.ToString()) & LOC_LIST_OF_EXCHANGE & vbCrLf, MSG_HEADER, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If Not objSearchByNameLocal Is Nothing Then
                    objSearchByNameLocal.gblnAlreadyAddedAdvSearch = False
                End If
                ' Scrips added from an alert skip the maximum-scrip check. The loop stops after
                ' LIMIT1 scrips unless isDialogResult is set.
                If pblnScripAddedFromAlert OrElse checkForMaxScrips() = False Then
                    If intCountAddScrips >= LIMIT1 AndAlso isDialogResult = False Then
                        Exit For
                    Else
                        ' Each scrip is written as Id, exchange and market joined by
                        ' TOKEN_SEPARATOR, and the entry ends with a pipe; the whole string goes
                        ' out through OnScriptsAdded.
                        sb.Append(mobjSearchedScript.Id)
                        sb.Append(TOKEN_SEPARATOR)
                        sb.Append(mobjSearchedScript.ExchangeId)
                        sb.Append(TOKEN_SEPARATOR)
                        sb.Append(mobjSearchedScript.MarketId)
                        sb.Append(TOKEN_SEPARATOR_PIPE)
                        If IsArbitrageMarketWatch OrElse isDialogResult Then
                            ' Each token goes into leg 0 with RowState 1, under this watch's Id
                            ' parsed from mstrID.
                            Dim objMarketWatchToken As New ZALRORO.LocalMarketWatch.MarketWatchToken
                            objMarketWatchToken.MarketWatchId = CInt(mstrID)
                            objMarketWatchToken.LegId = 0
                            objMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
                            objMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
                            objMarketWatchToken.Token = CInt(mobjSearchedScript.Id)
                            objMarketWatchToken.RowNumber = intRowNumber
                            objMarketWatchToken.RowState = 1
                            objMarketWatchTokens.Add(objMarketWatchToken)

                        Else
                            ' For Adding Record in database
                            strHeader.AddRange(GetNamesArray(recCount))
                            ' recCount numbers the header names, so each scrip's fields carry a
                            ' distinct record index in the MT002 request.
                            strValue.AddRange(GetValueArray(0, False, intRowNumber)) '' Changed Scripvalues = false


                            recCount = recCount + 1
                        End If
                        intRowNumber = intRowNumber + 1
                        mintNoOfAddedScrips = mintNoOfAddedScrips + 1
                        intCount = intCount + 1
                        intCountAddScrips = intCountAddScrips + 1
                    End If
                End If

                ' Cleared on every pass, so the shared field never keeps the last scrip after the
                ' loop.
                mobjSearchedScript = Nothing

            Next

            If sb.ToString().Trim().Length > 0 Then
                RaiseEvent OnScriptsAdded(sb.ToString())
            End If

            If IsArbitrageMarketWatch OrElse isDialogResult Then
                ' Tokens are saved first; the grid then adds rows starting at the current item
                ' count, so existing rows keep their positions.
                objMarketWatchController.MarketWatchTokens.Add(objMarketWatchTokens)
                objMarketWatchController.SaveMarketWatchTokens()
                strMessage = AddRowToGrid(mainWindow.dataGridViewInVM.Items.Count)
                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(UserSettingsTable, objMarketWatchTokensLegsAdded)
                If strMessageAllOmittedScrips.Trim <> "" Then
                    MessageBox.Show(strMessageAllOmittedScrips, MSG_HEADER, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else

                ' The count and the record, row and column separators are added after all scrip
                ' fields, so the request closes with how to parse them.
                strHeader.Add(HEADER_TOTAL_RECORDS)
                strValue.Add(CStr(intCount))
                strHeader.Add(HEADER_RECORD_SEPARATOR)
                strValue.Add(RECORD_SEPARATOR_MT002)
                strHeader.Add(HEADER_ROW_SEPARATOR)
                strValue.Add(ROW_SEPARATOR_TILDA)
                strHeader.Add(HEADER_COLUMN_SEPARATOR)
                strValue.Add(COLUMN_SEPARATOR_EQUAL)
                strMessage = SendRequestToMWT002(REQUEST_NAME_MT002, strHeader.ToArray(GetType(String)), strValue.ToArray(GetType(String)), False, Nothing, False, "")

            End If

            If Not e Is Nothing Then
                If Not e.ReceiveScripFuncName Is Nothing Then

                    ' Only the GoTo path refreshes this watch and then the others; other callers
                    ' handle refreshing themselves.
                    If e.ReceiveScripFuncName = "AddSearchedScripsGoTo" Then

                        Me.RefreshMarketWatch(-1)
                        SendOpenBroadcastMsgOnGoTo()
                    End If
                End If
            End If
        End If

    End Sub

End Class
