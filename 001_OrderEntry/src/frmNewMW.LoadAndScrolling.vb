' Loads a multi-leg market watch into the hosted WPF grid, then keeps its live subscriptions and
' selection state in step with what the user does. Rows come either from a local store through a
' MarketWatchController or from a server request built from paired key/value lists. In both cases
' the reply is split by RecordHelper, checked for the success flag, and then drives column setup,
' row filling and event wiring. Scrolling sends OPEN and Remove messages over the socket for
' scrips the view model reports as added or removed. The colour file and a right-click on a row
' write into shared static brushes and global CM/FNO variables that other forms and menus read.
#Region ""
Option Strict Off
Option Explicit On
#End Region
Imports CommonFrontEnd.View.Touchline
Imports System.Windows


Partial Public Class frmNewMW
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' WPF view whose view model's dataGrid every handler here works on. LoadMultiLegMW wires
    ''' events and styles only when this is not Nothing.
    ''' </summary>
    Public mainWindow As CommonFrontEnd.View.Touchline.MarketWatch
    ''' <summary>
    ''' Set from the load parameter. It is sent as the fourth field of every OPEN/Remove socket
    ''' message and passed to the scrip-add control on F4.
    ''' </summary>
    Private mlngMarketWatchId As Long
    ''' <summary>
    ''' Holds the parsed reply from the last load, kept whether that reply signalled success or
    ''' error.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Cleared only on the server path before the request, and set only after a successful fill.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' When True, forces the local-store path on load and blocks manual scrip adding in
    ''' OpenMarketStatistics.
    ''' </summary>
    Private mblnIsTemporaryMarketWatch As Boolean
    ''' <summary>
    ''' Reset to zero at the start of each load and set to the grid's row count after a successful
    ''' fill.
    ''' </summary>
    Private mintMaxRowEver As Integer
    ''' <summary>
    ''' Read from field 16 of the second record in the load reply.
    ''' </summary>
    Private mintNoOfLegs As Integer
    Private mobjMarketStatistics As Search.frmMarketStatistics
    ''' <summary>
    ''' Recreated on every local load, bound to the current user, the screen-fields connection and
    ''' the requested watch id.
    ''' </summary>
    Private mobjTempMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController

    ''' <summary>
    ''' Two nested Try blocks split the work. A failure in fetching or filling is logged as
    ''' "LoadMultilegMW1" and execution still goes on to wire grid events and header styles. A
    ''' failure during wiring or styling is logged as "LoadMultilegMW2" and skips whatever remained,
    ''' including the timer start. Each call adds the handlers again, so loading the same form twice
    ''' makes every handler fire twice.
    ''' </summary>
    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        Try
            mintMaxRowEver = 0 ' Assigning To Zero

            Dim strCheck As String = ""
            'Get all the instruments requested for 
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Try
                ' The global local-store switch and the temporary-watch flag both select the local
                ' path. Only the server path resets mblnLoaded before fetching.
                If gblnMarketWatchLocal = True OrElse mblnIsTemporaryMarketWatch Then
                    mobjTempMarketWatchController = New ZALRORO.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, pintMarketWatchId)
                    ' The local reply goes straight to the final parse below, without the
                    ' ModifyRecordHelper step that the server reply gets.
                    strCheck = GetDataFromLocalDB(mobjTempMarketWatchController, Nothing)
                    mlngMarketWatchId = pintMarketWatchId
                Else
                    'Get The Rows From the server 
                    Dim astrValues, astrKeys As ArrayList
                    astrValues = New ArrayList
                    astrKeys = New ArrayList
                    Dim strMessage As String
                    strMessage = Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH
                    mblnLoaded = False

                    ' Keys and values are matched by index when turned into arrays, so each Add to
                    ' astrKeys must be followed by its value in astrValues.
                    astrKeys.Add("marketwatchusid")
                    astrValues.Add(gobjUtilityLoginDetails.UserLoginId)

                    astrKeys.Add("MWID")
                    astrValues.Add(pintMarketWatchId.ToString())

                    ' The MODE=PROXY pair is sent only for HTTP connections, which shifts the
                    ' positions of the login and thick-client pairs that follow.
                    If gblnConnectOnHTTP = True Then
                        astrKeys.Add("MODE")
                        astrValues.Add("PROXY")
                    End If


                    ' Keys and values pair up by position, so LoginKeyName matches
                    ' LoginKeyValue and ThickClientParameter matches ThickClientValue. Adding to
                    ' one list without the other shifts every later pair.
                    astrKeys.Add(gobjUtilityConnParameters.LoginKeyName)
                    astrValues.Add(gobjUtilityConnParameters.LoginKeyValue)
                    astrKeys.Add(gobjUtilityConnParameters.ThickClientParameter)
                    astrValues.Add(gobjUtilityConnParameters.ThickClientValue)


                    ' Both ArrayLists are converted to String() with ToArray(GetType(String)), so
                    ' every element added above must be a String, or the conversion throws and the
                    ' inner Catch logs it.
                    strCheck = GetDataFromServer(strMessage, CType(astrKeys.ToArray(GetType(System.String)), String()), CType(astrValues.ToArray(GetType(System.String)), String()), False, Nothing, False, "")
                    mlngMarketWatchId = pintMarketWatchId
                    ' The raw server reply is parsed once here only so ModifyRecordHelper can
                    ' rewrite it. The rewritten string is parsed again below.
                    objRecordHelper = New RecordSplitter.RecordHelper(strCheck) 'split the data recieved in a ForegroundObject
                    strCheck = ModifyRecordHelper(objRecordHelper)
                End If
                ' Both branches meet here. Whatever string strCheck now holds becomes the record
                ' set used for the rest of the load.
                objRecordHelper = New RecordSplitter.RecordHelper(strCheck) 'split the data recieved in a ForegroundObject
                mobjRecordHelper = objRecordHelper
                'response will be 0\1. if 0 then success and 1 is error
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    SendOpenBroadcastMsg()
                    ' Needs at least two records with at least 17 fields each. A shorter reply
                    ' throws here, the inner Catch logs it, and nothing is filled. Option Strict
                    ' Off lets the field convert implicitly to Integer.
                    mintNoOfLegs = objRecordHelper.records(1)(16) 'getting legs from the record helper as it is diffrent for LI2
                    ' The order matters: the message and colours are applied first, column
                    ' visibility is decided, the column collection is built, and only then are
                    ' rows filled, sorted by column index 0.
                    SetMessage(strCheck)
                    LoadUserSelectedColors()
                    ModifyColumnVisibility()

                    FillColumnCollection()
                    Dim pSortColIndex As Int16 = 0
                    FillMarketWatch(pSortColIndex)

                    mblnLoaded = True
                    ' The form becomes the global active watch before its own row count is read
                    ' through gfrmActiveMW, so that count is Me.mainWindow's.
                    gfrmActiveMW = Me
                    mintMaxRowEver = gfrmActiveMW.mainWindow.objMKtWatchVM.dataGrid.Items.Count
                    ' This takes gstrSymbolColNm as it stands before the loop below, which may
                    ' then change that global to "CONTRACT".
                    CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SearchColumn = gstrSymbolColNm 'Setting the symbol column name for searching 
                    Try
                        ' Ask and bid names match by substring on the trimmed upper-case header,
                        ' so " Best Ask Price " sets gstrSellPriceColNm to "ASK PRICE". CONTRACT
                        ' needs an exact match. The globals are only ever set, never reset, so
                        ' without a matching column they keep their previous value. Any exception
                        ' is swallowed.
                        For Each objColumn As MultiLegMW.MWColumn In mobjMWCols
                            If UCase(objColumn.Name.Trim).IndexOf("ASK PRICE") > -1 Then gstrSellPriceColNm = "ASK PRICE"
                            If UCase(objColumn.Name.Trim).IndexOf("ASK QTY") > -1 Then gstrSellQtyColNm = "ASK QTY"
                            If UCase(objColumn.Name.Trim).IndexOf("BID PRICE") > -1 Then gstrBuyPriceColNm = "BID PRICE"
                            If UCase(objColumn.Name.Trim).IndexOf("BID QTY") > -1 Then gstrBuyQtyColNm = "BID QTY"
                            If UCase(objColumn.Name.Trim) = "CONTRACT" Then gstrSymbolColNm = "CONTRACT"
                        Next
                    Catch e As Exception
                    End Try
                    SetMaxBlankRowImageIndex()
                Else
                    CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, "Error while loading MarketWatch.", CommonDialog.CustomDialogIcons.Information)

                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in LoadMultilegMW1." & ex.Message)
            End Try

            ' This block runs even when the load above failed or returned an error flag, as long
            ' as the view exists.
            If mainWindow IsNot Nothing Then
                mainWindow.AddHandler(UIElement.KeyDownEvent, New Input.KeyEventHandler(AddressOf KeyDownMW))

                Dim objDpd As System.ComponentModel.DependencyPropertyDescriptor

                AddHandler mainWindow.objMKtWatchVM.dataGrid.SelectionChanged, AddressOf DataGrid_SelectionChanged
                AddHandler mainWindow.objMKtWatchVM.dataGrid.PreviewKeyDown, AddressOf DataGrid_KeyDown
                AddHandler mainWindow.objMKtWatchVM.dataGrid.ColumnReordered, AddressOf DataGrid_ColumnReordered
                AddHandler mainWindow.objMKtWatchVM.dataGrid.MouseDoubleClick, AddressOf DataGrid_MouseDoubleClick

                ' The scroll handler is registered as a routed-event handler because ScrollChanged
                ' is raised by the grid's inner ScrollViewer. RemoveHandlerForScrolling undoes it
                ' with an equal delegate.
                mainWindow.objMKtWatchVM.dataGrid.AddHandler(System.Windows.Controls.ScrollViewer.ScrollChangedEvent, New System.Windows.Controls.ScrollChangedEventHandler(AddressOf DataGrid_ScrollChanged))

                ' Width tracking is attached only to the columns present now. Columns added to the
                ' grid later get no ActualWidth callback.
                objDpd = System.ComponentModel.DependencyPropertyDescriptor.FromProperty(System.Windows.Controls.DataGridColumn.ActualWidthProperty, GetType(System.Windows.Controls.DataGridColumn))


                ' Each column's ActualWidth change calls ColumnWidthPropertyChanged through the
                ' property descriptor, because DataGridColumn has no width-changed event.
                For Each objColumn As System.Windows.Controls.DataGridColumn In mainWindow.objMKtWatchVM.dataGrid.Columns
                    objDpd.AddValueChanged(objColumn, AddressOf ColumnWidthPropertyChanged)
                Next

                ' objStyle is set on each column as its HeaderStyle: minor-colour background,
                ' font-colour text, centred content and a visible red separator.
                Dim objStyle As New Windows.Style
                objStyle.TargetType = GetType(System.Windows.Controls.Primitives.DataGridColumnHeader)
                Dim objColor As System.Drawing.Color
                Dim objMediaColor As System.Windows.Media.Color

                ' CByte throws OverflowException for global components outside 0 to 255. The outer
                ' Catch then logs it and the remaining styling and the timer start are skipped.
                ' The three-argument FromArgb gives alpha 255.
                objColor = Drawing.Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))
                objMediaColor = Media.Color.FromArgb(objColor.A, objColor.R, objColor.G, objColor.B)

                objStyle.Setters.Add(New Setter(System.Windows.Controls.Control.BackgroundProperty, New System.Windows.Media.SolidColorBrush(objMediaColor)))

                Dim objForegroundColor As System.Drawing.Color
                Dim objMediaForegroundColor As System.Windows.Media.Color

                objForegroundColor = Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                objMediaForegroundColor = Media.Color.FromArgb(objForegroundColor.A, objForegroundColor.R, objForegroundColor.G, objForegroundColor.B)
                objStyle.Setters.Add(New Setter(System.Windows.Controls.Control.ForegroundProperty, New System.Windows.Media.SolidColorBrush(objMediaForegroundColor)))

                objStyle.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, Windows.HorizontalAlignment.Center))

                objStyle.Setters.Add(New Setter(System.Windows.Controls.Primitives.DataGridColumnHeader.SeparatorBrushProperty, New Media.SolidColorBrush(Media.Colors.Red)))
                objStyle.Setters.Add(New Setter(System.Windows.Controls.Primitives.DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible))

                ' objStyle1 becomes the grid-wide ColumnHeaderStyle. A column's own HeaderStyle
                ' takes precedence in WPF, so its 17-unit height and missing foreground apply only
                ' to headers of columns with no style of their own.
                Dim objStyle1 As New Windows.Style
                objStyle1.TargetType = GetType(System.Windows.Controls.Primitives.DataGridColumnHeader)

                objStyle1.Setters.Add(New Setter(System.Windows.Controls.Control.BackgroundProperty, New System.Windows.Media.SolidColorBrush(objMediaColor)))
                objStyle1.Setters.Add(New Setter(FrameworkElement.HeightProperty, Double.Parse("17")))
                objStyle1.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, Windows.HorizontalAlignment.Center))

                objStyle1.Setters.Add(New Setter(System.Windows.Controls.Primitives.DataGridColumnHeader.SeparatorBrushProperty, New Media.SolidColorBrush(Media.Colors.Red)))
                objStyle1.Setters.Add(New Setter(System.Windows.Controls.Primitives.DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible))


                mainWindow.objMKtWatchVM.dataGrid.ColumnHeaderStyle = objStyle1

                For intI As Integer = 0 To mainWindow.objMKtWatchVM.dataGrid.Columns.Count - 1

                    mainWindow.objMKtWatchVM.dataGrid.Columns(intI).HeaderStyle = objStyle

                Next
                ' The broadcast timer starts only after events and styles are in place, and only
                ' when the view exists.
                Open_BroadcastControllerTimer.Start()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in LoadMultilegMW2." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removing with a new delegate works because delegates to the same method on the same instance
    ''' compare equal. That lets the grid stop sending subscription messages while scrolling.
    ''' </summary>
    Public Sub RemoveHandlerForScrolling()
        mainWindow.objMKtWatchVM.dataGrid.RemoveHandler(System.Windows.Controls.ScrollViewer.ScrollChangedEvent, New System.Windows.Controls.ScrollChangedEventHandler(AddressOf DataGrid_ScrollChanged))
    End Sub

    Public Sub AddHandlerForScrolling()
    End Sub


    ''' <summary>
    ''' The view model handles the scroll first. The AddedScrips and RemovedScrips lists it holds
    ''' afterwards decide which subscriptions to open or drop.
    ''' </summary>
    Private Sub DataGrid_ScrollChanged(sender As Object, e As System.Windows.Controls.ScrollChangedEventArgs)

        mainWindow.objMKtWatchVM.DataGrid_ScrollChanged(sender, e)

        ' This null check comes after the view-model call above, so it guards only the count test
        ' and the message loops.
        If mainWindow.objMKtWatchVM.dataGrid Is Nothing Then Exit Sub

        ' If gintSubscribeCount is 20 and the grid holds 15 rows, no subscription messages are
        ' sent for this scroll.
        If mainWindow.objMKtWatchVM.dataGrid.Items.Count < gintSubscribeCount Then Exit Sub 'If No Data Rows In Datagrid then Returns.

        Dim objUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
        objUtilityConnParameters = gobjUtilityConnParameters
        Dim strBuffer As String

        If mainWindow.objMKtWatchVM.AddedScrips IsNot Nothing Then
            For intI As Integer = 0 To mainWindow.objMKtWatchVM.AddedScrips.Count - 1 'Loop For Added Scrips

                ' Pipe-separated frame: verb, user id, login key value, watch id and the scrip's
                ' key0. For example, "OPEN|u1|k|7|12345" subscribes key 12345 on watch 7. All adds
                ' are sent before any removes.
                strBuffer = "OPEN|" & gobjUtilityLoginDetails.UserId & "|" & objUtilityConnParameters.LoginKeyValue & "|" & Me.mlngMarketWatchId & "|" & mainWindow.objMKtWatchVM.AddedScrips.Item(intI).key0
                modMDI.SendMessagesOverSocket(strBuffer)

            Next
        End If

        If mainWindow.objMKtWatchVM.RemovedScrips IsNot Nothing Then
            For intI As Integer = 0 To mainWindow.objMKtWatchVM.RemovedScrips.Count - 1 'Loop For removed Scrips
                'The RemovedScripsKey Method Contains the Token of the Removed Scrips We Have To Send to StopSubscribing..
                strBuffer = "Remove|" & gobjUtilityLoginDetails.UserId & "|" & objUtilityConnParameters.LoginKeyValue & "|" & Me.mlngMarketWatchId & "|" & mainWindow.objMKtWatchVM.RemovedScrips.Item(intI).key0
                modMDI.SendMessagesOverSocket(strBuffer)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only the first line of the colour file is read and passed to clrsUserColors. A missing file
    ''' or a blank first line leaves every brush unchanged, and the Exit inside the Try still runs
    ''' Finally to close the reader.
    ''' </summary>
    Public Sub LoadUserSelectedColors()

        Dim srdInputColor As IO.StreamReader = Nothing
        Dim strWholeFile As String
        Dim clrsUserColors As MultiLegMW.clsReadColors


        If IO.File.Exists(gstruserMWColorFile) = False Then
            Exit Sub
        End If

        Try

            srdInputColor = New IO.StreamReader(gstruserMWColorFile)
            strWholeFile = srdInputColor.ReadLine

            If strWholeFile Is Nothing OrElse strWholeFile.Trim = "" Then
                Exit Sub
            End If
            Try
                clrsUserColors = New MultiLegMW.clsReadColors(strWholeFile)

                ' Uptrend and downtrend text both take GridFGColor, so rising and falling values
                ' share one text colour and only the flash brushes below differ.
                CommonFrontEnd.Model.MarketWatchModel.TouchlineUptrend = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridFGColor.A, clrsUserColors.GridFGColor.R, clrsUserColors.GridFGColor.G, clrsUserColors.GridFGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.TouchLineDowntrend = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridFGColor.A, clrsUserColors.GridFGColor.R, clrsUserColors.GridFGColor.G, clrsUserColors.GridFGColor.B))

                CommonFrontEnd.Model.MarketWatchModel.TLineRowBgColor = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellNochangeFillBGColor.A, clrsUserColors.CellNochangeFillBGColor.R, clrsUserColors.CellNochangeFillBGColor.G, clrsUserColors.CellNochangeFillBGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.UptrendFlash = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellUpFillBGColor.A, clrsUserColors.CellUpFillBGColor.R, clrsUserColors.CellUpFillBGColor.G, clrsUserColors.CellUpFillBGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.DowntrendFlash = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellDownFillBGColor.A, clrsUserColors.CellDownFillBGColor.R, clrsUserColors.CellDownFillBGColor.G, clrsUserColors.CellDownFillBGColor.B))

                ElementHost1.Font = clrsUserColors.GridFont


                CommonFrontEnd.Model.MarketWatchModel.FGColorOtherColumn = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridFGColor.A, clrsUserColors.GridFGColor.R, clrsUserColors.GridFGColor.G, clrsUserColors.GridFGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.FGColorQtyRateLTP = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridFGColor.A, clrsUserColors.GridFGColor.R, clrsUserColors.GridFGColor.G, clrsUserColors.GridFGColor.B))
                ' The static model brushes above are already assigned when the grid itself is
                ' touched. If mainWindow is Nothing, the throw here leaves them changed and the
                ' inner Catch shows a warning.
                mainWindow.objMKtWatchVM.dataGrid.HorizontalGridLinesBrush = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridLinesColor.A, clrsUserColors.GridLinesColor.R, clrsUserColors.GridLinesColor.G, clrsUserColors.GridLinesColor.B))
                mainWindow.objMKtWatchVM.dataGrid.VerticalGridLinesBrush = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridLinesColor.A, clrsUserColors.GridLinesColor.R, clrsUserColors.GridLinesColor.G, clrsUserColors.GridLinesColor.B))
                mainWindow.objMKtWatchVM.dataGrid.Background = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.GridBGColor.A, clrsUserColors.GridBGColor.R, clrsUserColors.GridBGColor.G, clrsUserColors.GridBGColor.B))


                CommonFrontEnd.Model.MarketWatchModel.DowntrendFlashFG = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellDownFillFGColor.A, clrsUserColors.CellDownFillFGColor.R, clrsUserColors.CellDownFillFGColor.G, clrsUserColors.CellDownFillFGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.UptrendFlashFG = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellUpFillFGColor.A, clrsUserColors.CellUpFillFGColor.R, clrsUserColors.CellUpFillFGColor.G, clrsUserColors.CellUpFillFGColor.B))
                CommonFrontEnd.Model.MarketWatchModel.NoChangeFlashFG = New Media.SolidColorBrush(Media.Color.FromArgb(clrsUserColors.CellNochangeFillFGColor.A, clrsUserColors.CellNochangeFillFGColor.R, clrsUserColors.CellNochangeFillFGColor.G, clrsUserColors.CellNochangeFillFGColor.B))
                ElementHost1.BackColor = clrsUserColors.GridBGColor

                Dim objColor As Drawing.Color
                Dim objMediaColor As Media.Color

                ' The header colours come from the global minor and font components, the same ones
                ' LoadMultiLegMW uses for its header styles, not from the colour file.
                objColor = Drawing.Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))
                objMediaColor = Media.Color.FromArgb(objColor.A, objColor.R, objColor.G, objColor.B)


                Dim objForeColor As Drawing.Color
                Dim objMediaForeColor As Media.Color

                objForeColor = Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                objMediaForeColor = Media.Color.FromArgb(objForeColor.A, objForeColor.R, objForeColor.G, objForeColor.B)

                Dim brush1 As New Media.SolidColorBrush(objMediaForeColor)

                CommonFrontEnd.Model.MarketWatchModel.ColumnHeaderBG = New Media.SolidColorBrush(Media.Color.FromArgb(objMediaColor.A, objMediaColor.R, objMediaColor.G, objMediaColor.B))
                CommonFrontEnd.Model.MarketWatchModel.ColumnHeaderFG = brush1
            Catch ex As Exception

                ' Only parse and apply errors reach this dialog. Errors from opening the reader
                ' fall to the outer Catch, which stays silent.
                CommonDialog.MyMessage.Show("Error Reading Color Defaults : " & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            End Try

        Catch ex As Exception
        Finally


            If srdInputColor IsNot Nothing Then srdInputColor.Close()


        End Try
    End Sub


    ''' <summary>
    ''' Checks run in order: a temporary watch is refused outright, then the row limit is applied,
    ''' and only then does the statistics form open with "ReceiveSelectedScript" as the callback
    ''' name.
    ''' </summary>
    Public Sub OpenMarketStatistics(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)

        If mblnIsTemporaryMarketWatch Then
            'Here We Can not Add Scrips in Manually Created By LIve Results MW (like 11 December MW)
            CommonDialog.MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' A limit of zero means unlimited. With a limit of 50 and 50 rows already shown, the
        ' request is refused.
        If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then  ' To Restrict Maximum Number of Scrips Related to MAX_MARKET_WATCH_TOKENS_PER_MW
            If mainWindow.objMKtWatchVM.dataGrid.Items.Count >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                CommonDialog.MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
        Dim intExchangeId, intMarketId As Integer
        Try
            ' Option Strict Off converts the strings implicitly. Non-numeric input throws
            ' InvalidCastException, which the Catch shows as a warning.
            intExchangeId = pstrExchangeId
            intMarketId = pstrMarketId
            ShowMarketStatistics(intExchangeId, intMarketId, CObj(mobjMarketStatistics), Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", False, True)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' F4 is always reported as handled, even when checkForMaxScrips blocks the add.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim KyEvnt As System.Windows.Forms.KeyEventArgs
        If keyData = Keys.F4 Then
            If checkForMaxScrips() = False Then
                ShowScripAddControl(1, Nothing, Nothing, Nothing, mlngMarketWatchId, Me, Constants.General.MKT_EQUITY)
            End If
            Return True
        Else
            KyEvnt = New System.Windows.Forms.KeyEventArgs(keyData)
            ' Modifiers must equal Control exactly, so Ctrl+Shift+W does not match. A matched
            ' Ctrl+W is passed to the MDI form and then returns False without calling the base
            ' class.
            If KyEvnt IsNot Nothing AndAlso KyEvnt.Modifiers = Keys.Control AndAlso KyEvnt.KeyCode = Keys.W Then
                frmMDI.CallKeyMappedFunction(KyEvnt)
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' Right-clicking fills the global CM or FNO variables for the current key, then sets the
    ''' context-menu item text from them. Any exception, including an empty key array, is only
    ''' logged.
    ''' </summary>
    Private Sub DataGrid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        'Code To set The Key When Select the row with right click.
        If e.RightButton = Input.MouseButtonState.Pressed Then

            Try
                Dim strKey As String
                Dim strCurKeys() As String
                ' The MBP flag is cleared before the key is checked, so it is cleared even when no
                ' valid key is found.
                gblnIsMBPActive = False
                strCurKeys = getCurrentKeys()
                strKey = strCurKeys(0)

                ' With a blank key the globals keep the previous selection's values, and the menu
                ' text below is still built from them.
                If Not strKey Is Nothing AndAlso strKey.Trim.Length > 0 Then
                    Dim strExchnageId As String
                    Dim strInstrmntTyp As String
                    Dim strToken As String
                    'We got the all parts of selected Key Here.
                    strExchnageId = strKey.Split("^"c)(1)
                    strInstrmntTyp = strKey.Split("^"c)(2)
                    strToken = strKey.Split("^"c)(0)
                    gintCurrentSegment = CInt(strInstrmntTyp)
                    If gintCurrentSegment = Constants.General.MKT_EQUITY_VALUE Then
                        'If Instrument is CM then we have to get the SYMBOL and SERIES FROM SCRIPTOBJECT
                        gstrCMKey = ConvertKeyFormat(strKey) 'Here we makes the Symbol with proper Symbol format by removing any blank space inbetween.
                        glngCMToken = CLng(strToken)
                        gstrCMExchange = gobjUtilityEMS.GetExchangeString(strExchnageId)
                        ' Equity scrips are looked up by exchange, token and segment. If no script
                        ' is found, symbol and series are set to empty strings.
                        Dim objScript As Utilities.SecurityBase = gobjUtilityScript.GetScript(Int32.Parse(strExchnageId), glngCMToken, gintCurrentSegment)
                        If Not objScript Is Nothing Then
                            gstrCMSymbol = objScript.Symbol
                            gstrCMSeries = objScript.Series
                        Else
                            gstrCMSymbol = ""
                            gstrCMSeries = ""
                        End If

                    Else
                        '---------------------------------------------------------------------------
                        'These Variables Are Declared For Contract Monitor Form Start Here
                        'For popUping
                        'CM form we have to pass these variables.
                        '---------------------------------------------------------------------------
                        glngFNOToken = CLng(strToken)
                        gstrFNOExchange = gobjUtilityEMS.GetExchangeString(strExchnageId)
                        Dim objContract As Utilities.ContractBase
                        ' The token range overrides the key's segment. A token of 60,000,000 uses
                        ' segment 200, 80,000,000 uses 400, and anything up to 50,000,000 keeps
                        ' gintCurrentSegment.
                        If CDbl(strToken) > 5.0E+07 AndAlso CDbl(strToken) <= 7.0E+07 Then
                            objContract = gobjUtilityScript.GetScript(Int32.Parse(strExchnageId), glngFNOToken, CInt("200")) 'Constant segment value used here as only small instrument is passed...
                        ElseIf CDbl(strToken) > 7.0E+07 Then
                            objContract = gobjUtilityScript.GetScript(Int32.Parse(strExchnageId), glngFNOToken, CInt("400")) 'Constant segment value used here as only small instrument is passed...
                        Else
                            objContract = gobjUtilityScript.GetScript(Int32.Parse(strExchnageId), glngFNOToken, gintCurrentSegment)
                        End If

                        If Not objContract Is Nothing Then
                            gstrFNOInstrumentName = objContract.InstrumentName
                            gstrFNOSymbol = objContract.Symbol
                            gstrFNOExpiryDate = objContract.DisplayExpiryDate
                            gstrFNOStrikePrice = objContract.StrikePrice
                            ' Stock futures clear strike and option type. Every other contract
                            ' keeps its strike and takes its option type.
                            If gstrFNOInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                                gstrFNOStrikePrice = ""
                                gstrFNOOptionType = ""
                            Else
                                '----------------------------------------------------------------
                                'These Variables Are Declared For Contract Monitor Form Ends Here
                                '----------------------------------------------------------------
                                gstrFNOOptionType = objContract.OptionType
                            End If
                        Else
                            gstrFNOInstrumentName = ""
                            gstrFNOSymbol = ""
                            gstrFNOExpiryDate = ""
                            gstrFNOStrikePrice = ""
                            gstrFNOStrikePrice = ""
                            gstrFNOOptionType = ""
                        End If

                    End If

                End If
                ' Segments 1 and 5 use the CM symbol and exchange for the menu text. Every other
                ' segment uses the FNO values.
                If gintCurrentSegment = 1 OrElse gintCurrentSegment = 5 Then
                    SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
                Else
                    SetTextForToolStripMenuItems(gstrFNOSymbol, gstrFNOExchange)
                End If

            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in DataGrid_SelectionChanged" & ex.StackTrace & ex.Message)
            End Try
        End If

    End Sub

End Class
