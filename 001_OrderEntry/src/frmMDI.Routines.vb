Imports System.Data
Imports System.Reflection
Imports CommonDialog
Imports Infrastructure

''' <summary>
''' The main window's routines that its menu, key map, load and message handlers call and that no
''' file held: opening windows, finding open windows, the order entry of a new order, the status
''' bar and the handlers attached to the session's events.
''' </summary>
Partial Public Class frmMDI

#Region "Finding and showing windows"
    ''' <summary>The open window of the type inside the main window, or Nothing.</summary>
    Private Function IsFormOpen(ByVal pobjType As Type) As Form
        For Each objForm As Form In MdiChildren
            If objForm.GetType() Is pobjType AndAlso Not objForm.IsDisposed Then Return objForm
        Next
        For Each objForm As Form In OwnedForms
            If objForm.GetType() Is pobjType AndAlso Not objForm.IsDisposed Then Return objForm
        Next
        Return Nothing
    End Function
    Private Function GetFormObject(ByVal pobjType As Type) As Form
        Return IsFormOpen(pobjType)
    End Function
    Private Function PopUpFormObject(ByVal pobjType As Type) As Form
        Return IsFormOpen(pobjType)
    End Function
    Private Function GetOpenedForm(ByVal pobjType As Type) As Form
        Return IsFormOpen(pobjType)
    End Function
    Private Function GetOpenForm(ByVal pobjType As Type) As Form
        Return IsFormOpen(pobjType)
    End Function
    Private Function IsChildFormOpen(ByVal pobjType As Type) As Boolean
        Return IsFormOpen(pobjType) IsNot Nothing
    End Function
    Private Function IsScreenOpen(ByVal pobjType As Type) As Boolean
        Return IsFormOpen(pobjType) IsNot Nothing
    End Function
    ''' <summary>The open window whose Name is given, or Nothing.</summary>
    Private Function GetOpenFormByName(ByVal pstrName As String) As Form
        For Each objForm As Form In Application.OpenForms
            If String.Equals(objForm.Name, pstrName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(objForm.GetType().Name, pstrName, StringComparison.OrdinalIgnoreCase) Then Return objForm
        Next
        Return Nothing
    End Function
    Private Function ls_Forms(ByVal pstrName As String) As Form
        Return GetOpenFormByName(pstrName)
    End Function
    Private Function OpenForms(ByVal pstrName As String) As Form
        Return GetOpenFormByName(pstrName)
    End Function
    ''' <summary>Makes a window of this program from its class name, as the key map names it.</summary>
    Private Function CreateFormByName(ByVal pstrClassName As String) As Form
        Dim objType As Type = Assembly.GetExecutingAssembly().GetTypes().FirstOrDefault(Function(t) String.Equals(t.Name, pstrClassName, StringComparison.OrdinalIgnoreCase) AndAlso GetType(Form).IsAssignableFrom(t))
        If objType Is Nothing Then Return Nothing
        Return CType(Activator.CreateInstance(objType), Form)
    End Function
    Private Function IsOfInterface(ByVal pobjObject As Object, ByVal pobjInterface As Type) As Boolean
        Return pobjObject IsNot Nothing AndAlso pobjInterface.IsAssignableFrom(pobjObject.GetType())
    End Function
    ''' <summary>The name of the active window inside the main window.</summary>
    Private ReadOnly Property GetActiveMDIForm As String
        Get
            Return If(ActiveMdiChild Is Nothing, String.Empty, ActiveMdiChild.Name)
        End Get
    End Property
    ''' <summary>The first list of a window, searched through its controls.</summary>
    Private Function Look4ListView(ByVal pobjControl As Control, ByVal parlLists As ArrayList) As Control
        If TypeOf pobjControl Is InheritedList.InheritedList Then
            parlLists.Add(pobjControl)
            Return pobjControl
        End If
        For Each objChild As Control In pobjControl.Controls
            Dim objFound As Control = Look4ListView(objChild, parlLists)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function
    Private Sub ShowChildForm(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
        SetFormFontSize(pobjForm, pdecFontSize)
        pobjForm.MdiParent = Me
        pobjForm.Show()
        pobjForm.Activate()
    End Sub
    Private Sub SetFormFontSize(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
        If pobjForm IsNot Nothing Then pobjForm.Font = New Font(pobjForm.Font.FontFamily, CSng(pdecFontSize))
    End Sub
    Private Sub SetFormTitle(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
        SetFormFontSize(pobjForm, pdecFontSize)
    End Sub
    ''' <summary>A window shown in a tab of the main window is shown as a child window here.</summary>
    Private Sub AddTabPage(ByVal pobjForm As GUI.cmpForm, ByVal pblnActivate As Boolean)
        If pobjForm Is Nothing Then Exit Sub
        If pobjForm.MdiParent Is Nothing Then pobjForm.MdiParent = Me
        pobjForm.Show()
        If pblnActivate Then pobjForm.Activate()
    End Sub
    Private Sub CloseTabPage(ByVal pobjTabPage As Object, ByVal pblnDispose As Boolean)
        If TypeOf pobjTabPage Is TabPage Then
            Dim objPage As TabPage = CType(pobjTabPage, TabPage)
            If objPage.Parent IsNot Nothing Then objPage.Parent.Controls.Remove(objPage)
            If pblnDispose Then objPage.Dispose()
        End If
    End Sub
    Private Sub ToggleWindowState(ByVal penmState As FormWindowState)
        WindowState = penmState
    End Sub
    Private Sub DisplayMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon)
        MyMessage.Show(pstrMessage, pstrCaption, pstrTitle, If(penmIcon = MessageBoxIcon.Warning, CustomDialogIcons.Warning, CustomDialogIcons.Information))
    End Sub
    Private Sub frmMDI_ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Logger.WriteLog("frmMDI thread: " & e.Exception.Message & vbCrLf & e.Exception.StackTrace)
    End Sub
#End Region

#Region "Windows the menu routines open"
    ''' <summary>The commands of other front ends whose windows this program does not hold.</summary>
    Private Sub NoWindow(ByVal pstrCommand As String)
        Logger.WriteLog(pstrCommand & ": no window for this command")
    End Sub
    Private Sub OpenTopGainers(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListTopGainers)()
    End Sub
    Private Sub OpenTopLosers(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListTopLosers)()
    End Sub
    Private Sub OpenMostActiveByValue(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListMostActiveByValue)()
    End Sub
    Private Sub OpenMostActiveByVolume(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListMostActiveByVolume)()
    End Sub
    Private Sub OpenIndicesByQuarter(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListIndicesByQuarter)()
    End Sub
    Friend Sub ShowMarketMovement(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListMarketByMovement)()
    End Sub
    Private Sub OpenListMTM(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListMTM)()
    End Sub
    Private Sub OpenListTradingLimits(ByVal e As KeyEventArgs)
        OpenRightLimits(e)
    End Sub
    Private Sub OpenOptionsCalculator(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmOptionAid)()
    End Sub
    Private Sub OpenUserAlertMessages(ByVal e As KeyEventArgs)
        OpenAdminUserAlertMessages(e)
    End Sub
    Private Sub OpenUserMessages(ByVal e As KeyEventArgs)
        OpenMessages()
    End Sub
    Private Sub OpenAdminReport(ByVal e As KeyEventArgs)
        ExchangeAdminReportKey(e)
    End Sub
    Private Sub OpenAuctionListNSE(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmModifyAuction)()
    End Sub
    Private Sub OpenAuctionListZALVITRO(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmModifyAuction)()
    End Sub
    Private Sub OpenAuctionListBSEEGR(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListBSEEGRAuction)()
    End Sub
    Private Sub ShowAuctionMarketByPrice(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmAuctionMBP)()
    End Sub
    Public Sub ShowBSEEGRAuctionMarketByPrice(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmBSEEGRAuctionMBP)()
    End Sub
    Private Sub OpenBasketOrderMaintance(ByVal e As KeyEventArgs)
        OpenCreateBasket(e)
    End Sub
    Private Sub OpenDP(ByVal e As KeyEventArgs)
        OpenDPAccount(e)
    End Sub
    Private Sub OpenBankTransactionReport(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmListBankTransactions)()
    End Sub
    Private Sub OpenEmployeeMessages(ByVal e As KeyEventArgs)
        OpenSendAdminMessages(e)
    End Sub
    Private Sub OpenEmployeeTradeMessages(ByVal e As KeyEventArgs)
        OpenOrderTradeMessages(e)
    End Sub
    Private Sub OpenDeletedMsg(ByVal e As KeyEventArgs)
        OpenMessages()
    End Sub
    Private Sub OpenTradeSummary(ByVal e As KeyEventArgs)
        ShowTradeSummary(Nothing, EventArgs.Empty)
    End Sub
    Private Sub TradeSummaryKey(ByVal e As KeyEventArgs)
        ShowTradeSummary(Nothing, EventArgs.Empty)
    End Sub
    Private Sub OpenUserManual(ByVal e As KeyEventArgs)
        OpenHelp(e)
    End Sub
    Private Sub OpenMarketSummary(ByVal e As KeyEventArgs)
        OpenMarketStatistics(e)
    End Sub
    Private Sub OpenIndicesSummary(ByVal e As KeyEventArgs)
        IndicesBoard_Clicked()
    End Sub
    Private Sub OpenDetailsSecurityContracts(ByVal e As KeyEventArgs)
        SecuritySearch(e)
    End Sub
    Private Sub OpenOptionDetailSecurityContracts(ByVal e As KeyEventArgs)
        SecuritySearch(e)
    End Sub
    Private Sub OpenDetailsSlbSecurityContracts(ByVal e As KeyEventArgs)
        SecuritySearch(e)
    End Sub
    Private Sub OpenDetailsSecurityFurtherSegments(ByVal e As KeyEventArgs)
        SecuritySearch(e)
    End Sub
    Private Sub OpenAdminOptions(ByVal e As KeyEventArgs)
        OpenUserSettings(e, False)
    End Sub
    ''' <summary>The corporate info analysis: the corporate information window, as the ribbon's corporate info opens it.</summary>
    Private Sub frmCorporateInfoAnalysis_Click(ByVal e As KeyEventArgs)
        OpenCorporateInformation(e)
    End Sub
    Private Sub cntxMntMonitorActiviyLog_Click(ByVal e As KeyEventArgs)
        OpenActivityLog(e)
    End Sub
    ''' <summary>
    ''' Opens the chart window of the scrip key, one window a chart, as the chart holds one scrip
    ''' and IsFormAlreadyOpen finds a window by its type alone; a child of this window when the
    ''' program runs in it, as the other chart window (mntZALVITROCharts_Click).
    ''' </summary>
    Private Sub OpenChart(ByVal pstrKey As String)
        Dim objfrmChart = New frmChart
        objfrmChart.Key = pstrKey
        If Settings.RunningInMDI = True Then objfrmChart.MdiParent = Me
        objfrmChart.Show()
    End Sub
    Private Sub OpenMDIKeys(ByVal pobjKey As Object)
        ShortCutCorporateInfo(Nothing)
    End Sub
    Friend Sub OpenNetPosition(ByVal e As KeyEventArgs)
        If 큕.Globals.gfrmNetPosition Is Nothing OrElse 큕.Globals.gfrmNetPosition.IsDisposed Then 큕.Globals.gfrmNetPosition = New frmListNetPosition()
        큕.Globals.gfrmNetPosition.Owner = Me
        큕.Globals.gfrmNetPosition.OpenNetPosition(e)
    End Sub
    Private Sub OpenTradeNetPosition(ByVal e As KeyEventArgs)
        If 큕.Globals.gfrmNetPositionTradeWise Is Nothing OrElse 큕.Globals.gfrmNetPositionTradeWise.IsDisposed Then 큕.Globals.gfrmNetPositionTradeWise = New frmListNetPosition_TradeWise()
        큕.Globals.gfrmNetPositionTradeWise.Owner = Me
        큕.Globals.gfrmNetPositionTradeWise.OpenNetPosition(e)
    End Sub
    Friend Sub OpenOrderList(ByVal e As KeyEventArgs)
        If 큕.Globals.gfrmOrders Is Nothing OrElse 큕.Globals.gfrmOrders.IsDisposed Then 큕.Globals.gfrmOrders = New frmListOrders()
        큕.Globals.gfrmOrders.Owner = Me
        큕.Globals.gfrmOrders.OpenOrderList(e)
        ' Shown, the book comes to the front as OpenTradeBook brings its own: the book made hidden at
        ' the login and shown now would keep its place behind windows made after it (under Mono
        ' without a window manager, showing a window does not raise it).
        큕.Globals.gfrmOrders.BringToFront()
        큕.Globals.gfrmOrders.Activate()
    End Sub
    ''' <summary>
    ''' Opens 026's option chain window over the main window, the one the index feed updates
    ''' (mobjOptionChain); a window already made is shown again.
    ''' </summary>
    Private Sub OpenOptionChain()
        Try
            If mobjOptionChain Is Nothing Then
                mobjOptionChain = New CommonFrontEnd.View.Option_Chain.OptionChain()
                System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(mobjOptionChain)
                Dim objInteropHelper As New System.Windows.Interop.WindowInteropHelper(mobjOptionChain)
                objInteropHelper.Owner = Me.Handle
            End If
            mobjOptionChain.Show()
            mobjOptionChain.Activate()
        Catch ex As Exception
            Logger.WriteLog("OpenOptionChain : " & ex.Message)
        End Try
    End Sub
    Private Sub ShowOptionSnapQuote(ByVal pobjSender As Object, ByVal e As Object)
        NoWindow("OptionSnapQuote")
    End Sub
    Private Sub OpenSectorIndex(ByVal e As KeyEventArgs)
        NoWindow("SectorIndex")
    End Sub
    Private Sub ImportData(ByVal e As KeyEventArgs)
        NoWindow("ImportData")
    End Sub
    Private Sub QuoteLookUp(ByVal e As KeyEventArgs)
        NoWindow("QuoteLookUp")
    End Sub
    Private Sub OpenMktByPriceGsec(ByVal e As KeyEventArgs)
        NoWindow("MktByPriceGsec")
    End Sub
    Private Sub OpenBasketMW(ByVal e As KeyEventArgs)
        NoWindow("BasketMW")
    End Sub
    Private Sub OpenPositionBookOptMW(ByVal e As KeyEventArgs)
        NoWindow("PositionBookOptMW")
    End Sub
    Private Sub OpenPayOutReport(ByVal e As KeyEventArgs)
        NoWindow("PayOutReport")
    End Sub
    Private Sub OpenSettlementDates(ByVal e As KeyEventArgs)
        NoWindow("SettlementDates")
    End Sub
    Private Sub Opensnp1(ByVal e As KeyEventArgs)
        NoWindow("Snp1")
    End Sub
    Private Sub ExportSpecialHoliday(ByVal e As KeyEventArgs)
        NoWindow("ExportSpecialHoliday")
    End Sub
    Private Sub ImportClosingPriceForMargin(ByVal e As KeyEventArgs)
        NoWindow("ImportClosingPriceForMargin")
    End Sub
    Private Sub Importmarginperc(ByVal e As KeyEventArgs)
        NoWindow("ImportMarginPerc")
    End Sub
    Private Sub OpenDownloadNseDecSharesGsec(ByVal e As KeyEventArgs)
        NoWindow("DownloadNseDecSharesGsec")
    End Sub
    Private Sub OpenPreExchangeStatusByMarket(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmStatus)()
    End Sub
    Private Sub ExportCashMediumBands(ByVal e As KeyEventArgs)
        NoWindow("ExportCashMediumBands")
    End Sub
    Private Sub ExportSurveillanceSlab(ByVal e As KeyEventArgs)
        NoWindow("ExportSurveillanceSlab")
    End Sub
    Private Sub ExportSurveillanceMeasure(ByVal e As KeyEventArgs)
        NoWindow("ExportSurveillanceMeasure")
    End Sub
    Private Sub ExportSME(ByVal e As KeyEventArgs)
        NoWindow("ExportSME")
    End Sub
    Private Sub OpenTradeAllocationReport(ByVal e As KeyEventArgs)
        NoWindow("TradeAllocationReport")
    End Sub
    Private Sub OpenDownloadPayoutRequests(ByVal e As KeyEventArgs)
        OpenDownloadUserPayoutTransaction(e)
    End Sub
    Private Sub OpenDownloadCollectionReport(ByVal e As KeyEventArgs)
        NoWindow("DownloadCollectionReport")
    End Sub
    Private Sub OpenDownloadFundTransferReport(ByVal e As KeyEventArgs)
        NoWindow("DownloadFundTransferReport")
    End Sub
    Private Sub OpenUserPasswordLock(ByVal e As KeyEventArgs)
        NoWindow("UserPasswordLock")
    End Sub
    Private Sub OpenUserPreferences(ByVal e As KeyEventArgs)
        OpenMenuWindow(Of frmUserPrefExch)()
    End Sub
    Private Sub OpenUserConsent(ByVal e As KeyEventArgs)
        NoWindow("UserConsent")
    End Sub
    Private Sub OpenListLoginInfo(ByVal e As KeyEventArgs)
        NoWindow("ListLoginInfo")
    End Sub
    Private Sub OpenPSettings(ByVal e As KeyEventArgs)
        NoWindow("PSettings")
    End Sub
    Private Sub OpenUserSearch(ByVal e As KeyEventArgs)
        NoWindow("UserSearch")
    End Sub
    Private Sub OpenAllUserConcise(ByVal e As KeyEventArgs)
        NoWindow("AllUserConcise")
    End Sub
    Private Sub OpenShortFall(ByVal e As KeyEventArgs)
        NoWindow("ShortFall")
    End Sub
    Private Sub OpenStatic(ByVal e As KeyEventArgs)
        NoWindow("Static")
    End Sub
    Private Sub OpenMarginOrder(ByVal e As KeyEventArgs)
        NoWindow("MarginOrder")
    End Sub
    Private Sub OpenContractProduct(ByVal e As KeyEventArgs)
        NoWindow("ContractProduct")
    End Sub
    Private Sub OpenMdApi(ByVal e As KeyEventArgs)
        NoWindow("MdApi")
    End Sub
    Private Sub OpenEncrytToken(ByVal e As KeyEventArgs)
        NoWindow("EncryptToken")
    End Sub
    Private Sub OpenHPR(ByVal e As KeyEventArgs)
        NoWindow("HPR")
    End Sub
#End Region

#Region "New order"
    ''' <summary>
    ''' Opens the floating order window for a new order on the side and market given: the contract
    ''' is the one the key names, or the one selected in the active window; equity orders take the
    ''' cash order entry, the other markets the derivatives one.
    ''' </summary>
    Private Sub PlaceOrder(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String, ByVal pblnIsDerivative As Boolean, ByVal pblnBestPrice As Boolean)
        Try
            ' With fast order entry set, the scrip chosen in the active market watch goes to the fast order panel.
            If gblnFastOrderEntry AndAlso pstrKey Is Nothing AndAlso SelectedScripKeys().Length = 1 Then
                PlaceOrderForScrips(CStr(pintBuySellIndicator), CStr(pintMarketId), pblnBestPrice)
                Return
            End If
            Dim lobjOrderInfo As OrderEntry.OrderInfo
            Dim lblnCash As Boolean = CStr(pintMarketId) = Constants.General.MKT_EQUITY_VALUE
            If lblnCash Then
                lobjOrderInfo = New OrderEntry.CashOrderInfo()
            Else
                lobjOrderInfo = New OrderEntry.DerivativesOrderInfo()
            End If
            lobjOrderInfo.BuySellIndicator = CStr(pintBuySellIndicator)
            lobjOrderInfo.Market = CStr(pintMarketId)
            lobjOrderInfo.IsBestPrice = pblnBestPrice
            If pstrKey IsNot Nothing Then lobjOrderInfo.Key = pstrKey
            If lblnCash Then
                If objfrmCashFloatingOrder Is Nothing OrElse objfrmCashFloatingOrder.IsDisposed Then
                    objfrmCashFloatingOrder = New frmFloatingOrder()
                    AddOwnedForm(objfrmCashFloatingOrder)
                End If
                objfrmFloatingOrder = objfrmCashFloatingOrder
            Else
                If objfrmDerivativeFloatingOrder Is Nothing OrElse objfrmDerivativeFloatingOrder.IsDisposed Then
                    objfrmDerivativeFloatingOrder = New frmFloatingOrder()
                    AddOwnedForm(objfrmDerivativeFloatingOrder)
                End If
                objfrmFloatingOrder = objfrmDerivativeFloatingOrder
            End If
            objfrmFloatingOrder.Addorder(New ArrayList From {lobjOrderInfo})
            objfrmFloatingOrder.Visible = True
            objfrmFloatingOrder.Activate()
            objfrmFloatingOrder.SetFocusToControl()
        Catch ex As Exception
            Logger.WriteLog("PlaceOrder : " & ex.Message)
        End Try
    End Sub
    ''' <summary>An odd-lot order is a cash order entered in the floating order window.</summary>
    Private Sub mntOddLots_Clicked(ByVal pintMode As Integer, ByVal pobjOrderInfo As OrderEntry.CashOrderInfo)
        If pobjOrderInfo Is Nothing Then
            PlaceOrder(CInt(Constants.General.BUY_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, False, False)
        Else
            If objfrmCashFloatingOrder Is Nothing OrElse objfrmCashFloatingOrder.IsDisposed Then
                objfrmCashFloatingOrder = New frmFloatingOrder()
                AddOwnedForm(objfrmCashFloatingOrder)
            End If
            objfrmCashFloatingOrder.EditOrder(pobjOrderInfo)
            objfrmCashFloatingOrder.Visible = True
            objfrmCashFloatingOrder.Activate()
        End If
    End Sub
#End Region

#Region "Main window set-up"
    ''' <summary>The theme colours of the main window, from the colour settings read at start.</summary>
    Private Sub InitializeThemeSettings()
        BackColorRed = CByte(gintMajorGrade1R) : BackColorGreen = CByte(gintMajorGrade1G) : BackColorBlue = CByte(gintMajorGrade1B)
        ForeColorRed = CByte(gintFontR) : ForeColorGreen = CByte(gintFontG) : ForeColorBlue = CByte(gintFontB)
        SimulatorTheme = CByte(gintMinorR) : BooksTickness = CByte(gintMinorG) : SimulatorUIStyle = CByte(gintMinorB)
        fromRGB = gintMajorGrade1R : toRGB = gintMajorGrade1G : subjectRGB = gintMajorGrade1B
        gradientfromRGB = gintMajorGrade2R : gradienttoRGB = gintMajorGrade2G : gradientsubjectRGB = gintMajorGrade2B
        fromFontRGB = gintFontR : toFontRGB = gintFontG : subjectFontRGB = gintFontB
    End Sub
    Private Sub LoadThemeColors()
        InitializeThemeSettings()
    End Sub
    ''' <summary>The start-up setting of the window (its place) as the settings file names it.</summary>
    Private Sub ApplyStartupSetting(ByVal pobjSetting As Object)
        If pobjSetting IsNot Nothing Then WindowState = FormWindowState.Maximized
    End Sub
    ''' <summary>The ribbon: the handlers of its items are attached once it has loaded.</summary>
    Private Sub InitializeRibbon()
        If ucMenu Is Nothing Then OnMenuLoaded()
    End Sub
    Private Sub OnMenuLoaded()
        If ucMenu IsNot Nothing Then Exit Sub
        ucMenu = UserControl11
        objMyMenuUserControl = UserControl11
        InitializeMenu()
    End Sub
    Private Sub OnSignalStrengthLoaded()
        Logger.WriteLog("Signal strength lamp loaded")
    End Sub
    ''' <summary>The message panel along the bottom of the main window.</summary>
    Private Sub ShowBottomBar()
        If pnlScrollMessage IsNot Nothing Then pnlScrollMessage.Visible = True
    End Sub
    ''' <summary>
    ''' The docking manager of the main window, whose inner control is the main panel with the
    ''' messages tab; the theme colours it.
    ''' </summary>
    Private Sub ShowDockableMsgPnl()
        dckManagerMDI = New Crownwood.Magic.Docking.DockingManager(Me, Crownwood.Magic.Common.VisualStyle.IDE)
        dckManagerMDI.InnerControl = pnlMain
    End Sub
    Private Sub ArrangeControls()
        If pnlMain IsNot Nothing Then pnlMain.Dock = DockStyle.Fill
    End Sub
    ''' <summary>The meter and digital strips are the two ticker rows; "False" hides one.</summary>
    Private Sub SetMeterStrip(ByVal pstrValue As String)
        If pnlTickerRow1 IsNot Nothing AndAlso pstrValue IsNot Nothing Then pnlTickerRow1.Visible = Not pstrValue.Trim.Equals("False", StringComparison.OrdinalIgnoreCase)
    End Sub
    Private Sub SetDigitalStrip(ByVal pstrValue As String)
        If pnlTickerRow2 IsNot Nothing AndAlso pstrValue IsNot Nothing Then pnlTickerRow2.Visible = Not pstrValue.Trim.Equals("False", StringComparison.OrdinalIgnoreCase)
    End Sub
    ''' <summary>The main window's market data panel, shown once the user opens a market watch.</summary>
    Private Function GetMarketWatch() As Control
        Return PnlData
    End Function
    ''' <summary>The ticker strips start empty; the ticker threads fill them.</summary>
    Private Sub InitializeTicker()
        If tickerstrip IsNot Nothing Then tickerstrip.TickerData = Nothing
        If tickerstrip2 IsNot Nothing Then tickerstrip2.TickerData = Nothing
    End Sub
    Private Sub quitTickerSetInactive()
        InitializeTicker()
    End Sub
    ''' <summary>The controllers of the other programs the front end starts: the direct broadcast relay.</summary>
    Private Sub CallOtherController()
        CheckAndStartDirectBcastProcess()
    End Sub
    Private Sub SetStatusLabelText(ByVal pobjLabel As Object, ByVal pstrText As String)
        If pobjLabel IsNot Nothing Then pobjLabel.Text = pstrText
    End Sub
    Private Sub UpdateStatusMessage()
        If tsslStatus IsNot Nothing Then tsslStatus.Text = String.Empty
    End Sub
    ''' <summary>
    ''' The messages of the session, oldest first: kind (MessageKindExchange or
    ''' MessageKindOrderTrade), time and text; the message windows list them.
    ''' </summary>
    Friend Shared ReadOnly MessageLog As New List(Of String())
    Friend Const MessageKindExchange As String = "Exchange"
    Friend Const MessageKindOrderTrade As String = "OrderTrade"
    ''' <summary>A broadcast or exchange message: kept, and shown on the market watch tab of the message board.</summary>
    Private Sub ShowBroadCastMsg(ByVal pstrMessage As String)
        LogMessage(MessageKindExchange, pstrMessage, rtbMarketWatch)
    End Sub
    ''' <summary>An order or trade message: kept, and shown on the order status tab of the message board.</summary>
    Private Sub ShowOrderSentMsg(ByVal pstrMessage As String)
        LogMessage(MessageKindOrderTrade, pstrMessage, rtbOrderStatus)
    End Sub
    Private Sub LogMessage(ByVal pstrKind As String, ByVal pstrMessage As String, ByVal pobjBoard As RichTextBox)
        SyncLock MessageLog
            MessageLog.Add(New String() {pstrKind, Now.ToString("HH:mm:ss"), pstrMessage})
        End SyncLock
        If pobjBoard IsNot Nothing AndAlso Not pobjBoard.IsDisposed Then pobjBoard.AppendText(pstrMessage & Environment.NewLine)
    End Sub
    Private Sub BeginQueueUpdate()
        SuspendLayout()
    End Sub
    Private Sub EndQueueUpdate()
        ResumeLayout()
    End Sub
    Friend Sub ShowFloatingIndicesPnl(ByVal pblnShow As Boolean, ByVal pblnRefresh As Boolean)
        If pnlIndices IsNot Nothing Then pnlIndices.Visible = pblnShow
    End Sub
#End Region

#Region "Handlers of the session's events"
    ''' <summary>
    ''' The basket and holdings views ask the server through the session's request path; the reply
    ''' goes to the RefreshForm of the view that asked, which the list it names tells: the client
    ''' basket map's, the special holdings', else the product basket's.
    ''' </summary>
    Private Function GetDataFrmSrv(ByVal pstrServlet As String, ByVal pstrParameters As String(), ByVal pstrValues As String(), ByVal pstrBasketList As String) As String
        Dim lstrReply As String = GetDataFromServer(pstrServlet, pstrParameters, pstrValues)
        If pstrBasketList = "BasketList" Then
            Settings.objBasketForm.objclientBasketMap.objClientBasketMapVM.RefreshForm(lstrReply)
        ElseIf pstrBasketList = CommonFrontEnd.Constants.HOLDINGS_PTFOLIO_FNO_CC Then
            Settings.objSpecialHoldings.objSpHoldingsVM.RefreshForm(lstrReply)
        Else
            Settings.objBasketForm.objBasketVM.RefreshForm(lstrReply)
        End If
        Return lstrReply
    End Function
    Private Sub AddLinkToURL(ByVal pstrLinkName As String, ByVal pstrLinkURL As String)
        AddUsefullLink(pstrLinkName, pstrLinkURL)
    End Sub
    ''' <summary>The market watch reset worker; nothing runs it yet, so it only records that it ran.</summary>
    Private Sub MarketWatchResetWorker_DoWork(ByVal sender As Object, ByVal e As ComponentModel.DoWorkEventArgs)
        Logger.WriteLog("Market watch reset")
    End Sub
    Private Sub MarketWatchResetWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then Logger.WriteLog("Market watch reset: " & e.Error.Message)
    End Sub
    Private Sub ConsolidatedMBP_Activated(ByVal sender As Object, ByVal e As EventArgs)
        gstrActivePopupWin = Constants.Messages.frmCombined_MBP
    End Sub
    Private Sub HandleConnectionState(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("User database: " & e.CurrentState.ToString())
    End Sub
    Private Sub HandleConnectionStateSqlLite(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("User database: " & e.CurrentState.ToString())
    End Sub
    Private Sub HandleConnectionStateTradeOutBoxDb(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("Trade out-box database: " & e.CurrentState.ToString())
    End Sub
    Private Sub HandleConnectionStateTradesDb(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("Trades database: " & e.CurrentState.ToString())
    End Sub
    Private Sub HandleConnectionStateTradeDbSql(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("Trades database: " & e.CurrentState.ToString())
    End Sub
    Private Sub HandleConnectionStateOutBoxDb(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Logger.WriteLog("Out-box database: " & e.CurrentState.ToString())
    End Sub
    Private Sub FetchDetailsForAdminJuniors()
        InitializeAdminJunior()
    End Sub
    Private Sub AddMessagesFromZalroro(ByVal pstrMessage As String)
        AddMessageToMessageBoard(pstrMessage)
    End Sub
    Private Sub SendMWAndMBPCloseMessage()
        SendMBPMessageForALL(False)
    End Sub
    Private Sub SendMessage(ByVal pstrMessage As String)
        SendMessagesOverSocket(pstrMessage)
    End Sub
    Private Sub BroadCastMessage(ByVal pstrMessage As String)
        SendMessage(pstrMessage)
    End Sub
    Private Function CheckIndicesSubscription(ByVal penmType As QuoteType, ByVal pintIndexId As Integer) As Boolean
        Return False
    End Function
    Private Function IsIndexFeedOnline() As Boolean
        Return gblnConnectedToServerEntered
    End Function
    Private Function IsNetPositionOnline() As Boolean
        Return gblnNetPositionDataOnline
    End Function
    Private Sub txtnewfun(ByVal pstrMessage As String)
        AddMessageToMessageBoard(pstrMessage)
    End Sub
    Private Function ConvertLowBandwidthToFullMessage(ByVal pstrMessage As String) As String
        Return pstrMessage
    End Function
    Private Sub UpdateOldNetPositionData(ByVal pstrMessage As String)
        RefreshOnPosConversion()
    End Sub
    Private Sub UpdateTradeWiseOldNetPositionData(ByVal pstrMessage As String)
        If 큕.Globals.gfrmNetPositionTradeWise IsNot Nothing Then RefreshNetPositionTrdWise(pstrMessage)
    End Sub
    Private Sub addDataIntoNetPosInsertQue(ByVal pstrBatch As String)
        queMessages.Enqueue(pstrBatch)
    End Sub
    Private Function IsChatFormActive(ByVal pblnShow As Boolean) As Boolean
        Return False
    End Function
    Private Sub ToggleChatForm(ByVal pblnShow As Boolean)
    End Sub
    Private Sub ExitMBPWindow()
        If 큕.Globals.gfrmMarketByPrice IsNot Nothing Then 큕.Globals.gfrmMarketByPrice.Hide()
    End Sub
    Private Sub CleanUpOnExit()
        CloseThreads()
    End Sub
    Private Sub StopRequestTimers()
        If objReConnectTimer IsNot Nothing Then objReConnectTimer.Stop()
        If objLastTimeTimer IsNot Nothing Then objLastTimeTimer.Stop()
    End Sub
    Private Sub ForceLogoutChildOfMDI()
        For Each objForm As Form In MdiChildren
            objForm.Close()
        Next
    End Sub
    Private Sub RunTimeChangeKeyMap()
        If gobjKeyMapController IsNot Nothing AndAlso gobjUtilityLoginDetails IsNot Nothing Then gobjKeyMapController = New KeyMaps.KeyMapController(CLng(gobjUtilityLoginDetails.UserId), Application.ProductName)
    End Sub
    ''' <summary>The values that a key-mapped routine takes, read from the window by their names; an empty list takes none.</summary>
    Private Function GetParameterValues(ByVal pobjForm As IBaseForm, ByVal pstrParams As String()) As Object()
        If pstrParams Is Nothing OrElse (pstrParams.Length = 1 AndAlso pstrParams(0).Trim().Length = 0) Then Return Nothing
        Dim objValues(pstrParams.Length - 1) As Object
        For lintIndex As Integer = 0 To pstrParams.Length - 1
            If pstrParams(lintIndex) = "pobjEvent" OrElse pstrParams(lintIndex) = "e" Then
                objValues(lintIndex) = Nothing
            Else
                objValues(lintIndex) = pobjForm.GetValue(pstrParams(lintIndex))
            End If
        Next
        Return objValues
    End Function
    Private Function GetProductFilePath() As String
        Return IO.Path.Combine(Application.StartupPath, "ProductHelp.pdf")
    End Function
    Private Function SendRequestandGetReply(ByVal pstrServlet As String, ByVal pstrAttributes As String(), ByVal pstrConditions As String(), ByVal pblnThread As Boolean, ByVal pobjHandler As Object, ByVal pblnFlag As Boolean, Optional ByVal pstrFlag As String = Nothing) As String
        Return GetDataFromServer(pstrServlet, pstrAttributes, pstrConditions)
    End Function
#End Region

#Region "Masters download state"
    Private Sub UpdateMastersConnectionStatus()
        If tsslDownload IsNot Nothing Then tsslDownload.Text = If(mblnMastersDownloadInprocess, "Downloading masters", String.Empty)
    End Sub
    Private Sub UpdateMastersConnectionStatusSqlLite()
        UpdateMastersConnectionStatus()
    End Sub
    Private Function CheckMastersConnection() As Boolean
        Return gobjUtilityScript IsNot Nothing
    End Function
    Private Sub CheckAndUpdateConnection()
        UpdateMastersConnectionStatus()
    End Sub
    Private Sub ConnectTrades()
    End Sub
    ''' <summary>The local-database mode is on for a user whose login enabled it.</summary>
    Private Function LoadSearchDb(ByVal plngUserId As Object, ByVal pstrBackOfficeId As String) As Boolean
        Return 큕.Globals.gblnZALROROEnabled
    End Function
#End Region

#Region "What the login calls on the main window"
    ''' <summary>The machine the program runs on, as the login's device information gives it.</summary>
    Friend ReadOnly Property _Manufacturer As String
        Get
            Return Environment.MachineName
        End Get
    End Property
    Friend ReadOnly Property _Model As String
        Get
            Return If(Environment.Is64BitOperatingSystem, "x64", "x86")
        End Get
    End Property
    Friend ReadOnly Property osName As String
        Get
            Return Environment.OSVersion.Platform.ToString()
        End Get
    End Property
    Friend ReadOnly Property osVersion As String
        Get
            Return Environment.OSVersion.Version.ToString()
        End Get
    End Property
    Friend ReadOnly Property sdkVer As String
        Get
            Return Environment.Version.ToString()
        End Get
    End Property
    Friend ReadOnly Property macadd As String
        Get
            For Each objNic As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                Dim lstrMac As String = objNic.GetPhysicalAddress().ToString()
                If lstrMac.Length > 0 Then Return lstrMac
            Next
            Return String.Empty
        End Get
    End Property
    Friend ReadOnly Property uuid As String
        Get
            Return Environment.MachineName & "-" & Environment.UserName
        End Get
    End Property
    ''' <summary>The market watch tabs of the main window.</summary>
    Friend ReadOnly Property tabMarketWatch As GUI.cmpTabControl
        Get
            Return TabMenu
        End Get
    End Property
    ''' <summary>The main window's working area, hidden while the password is changed.</summary>
    Friend ReadOnly Property pnlMainView As Control
        Get
            Return pnlMain
        End Get
    End Property
    ''' <summary>The company name that the login reply gives, on the status bar.</summary>
    Friend ReadOnly Property lblCompanyName As ToolStripStatusLabel
        Get
            If tsslUserInfo Is Nothing Then tsslUserInfo = New ToolStripStatusLabel()
            Return tsslUserInfo
        End Get
    End Property
    ''' <summary>The ribbon's quick access bar; the user's chosen items are not kept, so it adds none.</summary>
    Friend ReadOnly Property mobjMenuManager As MenuManager
        Get
            Return New MenuManager()
        End Get
    End Property
    Friend Class MenuManager
        Public Sub AddtoQuickAcessandToolBarMenu(ByVal pstrUserId As String)
        End Sub
    End Class

    Friend Sub ShowHideExchangeReportMenu()
        If wpfMenu IsNot Nothing Then wpfMenu.ShowHideExchangeReportMenu(True, True, gblnIS_USE, gstrExchLimitMemType, gobjUtilityLoginDetails, gstrExchLimitTrdCd)
    End Sub
    Friend Sub ShowHideExchLimitMenu()
        If wpfMenu IsNot Nothing Then wpfMenu.ShowHideExchLimitMenu(True, True, gblnIS_USE, gstrExchLimitMemType, gobjUtilityLoginDetails, gstrExchLimitTrdCd)
    End Sub
    Friend Sub ShowHideMTMBlockedUsers(ByVal pblnHasSubUsers As Boolean)
        If wpfMenu IsNot Nothing Then wpfMenu.ShowHideMTMBlockedUsers(pblnHasSubUsers, gblnIS_USE, gstrExchLimitMemType, gobjUtilityLoginDetails, gstrExchLimitTrdCd)
    End Sub
    ''' <summary>Subscribes to (or drops) the concise indices of the index boxes.</summary>
    Friend Sub SendOpenConsizeIndices(ByVal pblnClose As Boolean)
        For Each lstrMessage As String In GetConcizeIndexMessageString(Not pblnClose)
            If Not String.IsNullOrEmpty(lstrMessage) Then SendMessagesOverSocket(lstrMessage)
        Next
    End Sub
    Private WithEvents objfrmLockTerminalTimer As Timer
    ''' <summary>Starts the check, once a minute, of the idle time that locks the terminal.</summary>
    Friend Sub SetLockTerminal()
        If objfrmLockTerminalTimer Is Nothing Then
            objfrmLockTerminalTimer = New Timer() With {.Interval = 60000}
            AddHandler objfrmLockTerminalTimer.Tick, AddressOf objfrmLockTerminalTimer_Tick
        End If
        dtLastTime = Now
        objfrmLockTerminalTimer.Start()
    End Sub
    Friend Sub OpenBroadcastMessage(ByVal e As KeyEventArgs)
        OpenMessages()
    End Sub
    ''' <summary>
    ''' Downloads the script master from the FTP server that the connection settings name, then
    ''' reads the scripts, on a thread of its own; without an FTP server it only reads them. While it
    ''' runs, no masters are opened on the files it replaces (gblnMastersDownloadInprocess).
    ''' </summary>
    Friend Sub startDownloadScriptMaster()
        gblnMastersDownloadInprocess = True
        Dim objThread As New Threading.Thread(
            Sub()
                Try
                    If Not String.IsNullOrEmpty(gstrFtpServer) Then
                        gobjMstrsFTP = New Downloads.clsFTP(gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword, 0, gstrFtpMastersFileName, Application.StartupPath)
                        gobjMstrsFTP.GetFTPFile()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("startDownloadScriptMaster : " & ex.Message)
                End Try
                Me.BeginInvoke(New MethodInvoker(Sub()
                                                    gblnMastersDownloadInprocess = False
                                                    ' A connection opened before the download may still read the masters it replaced: they are opened afresh.
                                                    DisConnectSQLLiteMasters()
                                                    ConnectToSQLLiteMasters()
                                                End Sub))
            End Sub)
        objThread.IsBackground = True
        objThread.Start()
    End Sub
#End Region

#Region "The net position's broadcast task"
    ''' <summary>
    ''' A market watch broadcast handed to a pool thread: NotifyClosePrice keeps the scrip's close
    ''' price (field 47) with its last traded price, also while the scrip has not traded yet.
    ''' </summary>
    Private Class StructureForTask
        Public Owner As frmMDI
        Public objNewRecordHelper As RecordSplitter.RecordHelper

        Public Sub NotifyClosePrice()
            Dim lstrClose As String = objNewRecordHelper.getField(0, 47)
            Dim ldecClose As Decimal
            If String.IsNullOrWhiteSpace(lstrClose) OrElse Not Decimal.TryParse(lstrClose, ldecClose) Then Return
            Dim lstrKey As String = objNewRecordHelper.getField(0, 4) & Owner.ExWm_Seperator & objNewRecordHelper.getField(0, 2) & Owner.ExWm_Seperator & objNewRecordHelper.getField(0, 3)
            SyncLock ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.SyncRoot
                Dim lobjValues As ZALRORO.CurrentMarketByPrice.structLTPValues
                If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(lstrKey) Then lobjValues = CType(ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(lstrKey), ZALRORO.CurrentMarketByPrice.structLTPValues)
                lobjValues.ClosePrice = ldecClose
                ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(lstrKey) = lobjValues
            End SyncLock
        End Sub
    End Class
#End Region

#Region "The hosted WPF elements"
    ''' <summary>
    ''' A WPF element of the window (the ribbon menu, the signal lamp), or Nothing where WPF cannot
    ''' run (under Mono): the window then opens without it.
    ''' </summary>
    Private Shared Function NewWpfElement(Of T As New)() As T
        Try
            Return New T()
        Catch ex As Exception
            Logger.WriteLog("The WPF element " & GetType(T).Name & " is not shown: " & If(ex.InnerException, ex).Message)
            Return Nothing
        End Try
    End Function
#End Region

#Region "The active market watch"
    ''' <summary>Gives the focus back to the active market watch (after a scrip was added from the add window).</summary>
    Public Sub SetFocusAtActiveMW()
        If gfrmActiveMW IsNot Nothing AndAlso Not gfrmActiveMW.IsDisposed Then
            gfrmActiveMW.Activate()
            gfrmActiveMW.Focus()
        End If
    End Sub
#End Region

#Region "Bank transactions"
    ''' <summary>Asks the server to send a bank transaction again (the bank transactions list's resend) and shows its answer.</summary>
    Public Sub ResendBankTrans(ByVal plngTransId As Long)
        Dim lobjReply As New RecordSplitter.RecordHelper(GetDataFromServer(Constants.BankTrans.URL_RESEND_BANK_TRANSACTIONS, _
            New String() {Constants.BankTrans.TRANS_ID, "", ""}, New String() {CStr(plngTransId), "", ""}))
        MyMessage.Show(lobjReply.getField(0, 1), Text, Text, If(lobjReply.getField(0, 0) = Constants.General.SUCCESS_FLAG, CustomDialogIcons.Information, CustomDialogIcons.Warning))
    End Sub
#End Region

End Class
