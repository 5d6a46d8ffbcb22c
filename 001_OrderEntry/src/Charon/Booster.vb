' Handles alert callbacks, sets up charts and builds the arbitrage market watch. A range-type
' alert hit on the index scrip adds one CSV row of index figures to a time-stamped log file when
' alert logging is on. The chart helpers work in order: clear the chart, add an area, add a series
' to it, attach a legend, then optionally lay extra areas over it with AddNewArea and set the
' title. AddRemoveAllAccountsFromArbitrageMarketWatch finds the arbitrage watch, fetches its scrip
' list and passes the parsed response to SendScripsToArbitrageMarketwatch. That method fills the
' shared hedge dictionaries and sends add requests, and SendRequestsToArbitrageMarketWatch later
' sends those dictionaries again.
Imports System.IO
Imports System.Text
Imports Infrastructure

Namespace Charon
    Partial Module 퀭

        ''' <summary>
        ''' Writes a row to the alert log only when every condition is met: the hit has the range
        ''' type, the scrip code from its key equals EXCHANGE_INDEX_VALUE, and
        ''' gblnALERT_ENABLED_LOGGING is set. Any exception, including a failed lookup or a division
        ''' by zero in the percentage formula, is caught and logged, so a bad hit never reaches the
        ''' caller.
        ''' </summary>
        Private Sub OnHitNotificationSignalRecieved(ByVal e As UserAlertHitNotification)
            Try
                Dim _Key As String() = Nothing
                Dim _UserAlertID As String = EMPTY
                Dim _Symbol As String = EMPTY
                Dim _ScripCode As String = EMPTY

                ' The key is expected as three parts joined by '^': alert id, symbol and scrip
                ' code. For example, "77^ABC^12" gives "77", "ABC" and "12".
                If e IsNot Nothing AndAlso e.Key IsNot Nothing Then
                    _Key = e.Key.Split("^"c)
                End If

                ' With any other number of parts, all three values keep their starting EMPTY
                ' value, and the index check below compares against that.
                If _Key IsNot Nothing AndAlso _Key.Length = 3 Then
                    _UserAlertID = _Key(0)
                    _Symbol = _Key(1)
                    _ScripCode = _Key(2)
                End If

                If e.Type = Constants.UserAlertDetailBean.TYPE_RANGE_VALUE AndAlso
                        _ScripCode IsNot Nothing AndAlso _ScripCode = EXCHANGE_INDEX_VALUE Then
                    Dim _Quote As StringBuilder
                    ' The file name includes the current day, month, year, hour, minute, second
                    ' and millisecond. Almost every hit therefore gets a new file name, and the
                    ' append branch below runs only when a file with the same timestamp already
                    ' exists.
                    Dim _logFile As String = PATH_ALERT_LOG_FILE & ALERT_LOG_FILE_FILE_NAME & DateTime.Now.Day.ToString() &
                    UNDERSCORE & DateTime.Now.Month.ToString() & UNDERSCORE & DateTime.Now.Year.ToString() _
                    & UNDERSCORE & DateTime.Now.Hour.ToString() & UNDERSCORE & DateTime.Now.Minute.ToString() & UNDERSCORE _
                       & DateTime.Now.Second.ToString() & UNDERSCORE & DateTime.Now.Millisecond.ToString() & CSV_EXTENTION

                    If gblnALERT_ENABLED_LOGGING Then
                        If _logFile <> EMPTY Then
                            Dim _currentIndex As BroadcastReceiver.ScripDetails
                            ' Looks up live details for the index by the scrip code converted to
                            ' an integer. A scrip code that is not numeric makes Convert.ToInt32
                            ' throw, and that exception is logged by the outer handler.
                            _currentIndex = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict(Convert.ToInt32(_ScripCode))
                            If _currentIndex IsNot Nothing Then
                                _Quote = New StringBuilder()
                                _Quote.Append(e.Symbol)
                                _Quote.Append(COMMA_DELIMETER)
                                ' Close and last-trade rates are held as integers in hundredths.
                                ' For example, 1234567 divided by 100 becomes 12345.67, formatted
                                ' with DECIMAL_FORMAT.
                                _Quote.Append((_currentIndex.CloseRate_l / 100).ToString(DECIMAL_FORMAT))
                                _Quote.Append(COMMA_DELIMETER)
                                _Quote.Append((_currentIndex.LastTradeRate_l / 100).ToString(DECIMAL_FORMAT))
                                _Quote.Append(COMMA_DELIMETER)
                                _Quote.Append(_currentIndex.ChangePercentage)
                                _Quote.Append(COMMA_DELIMETER)
                                ' Reads two properties by name from the CHANGE_1D_INDEX_WATCH
                                ' entry, p (PROPERTY_PERCENTAGE_CHANGE) and c (PROP_CLOSE), and
                                ' writes p / (c - p) * 100. For example, p = 10 and c = 110 give
                                ' 10 / 100 * 100 = 10.00. When c equals p, Decimal.Divide throws
                                ' and the row is not written.
                                _Quote.Append(Decimal.Multiply(Decimal.Divide(
                                                CDec(CallByName(gobjBroadcastMemoryManipulator.gobjIndicesById(CHANGE_1D_INDEX_WATCH),
                                                                PROPERTY_PERCENTAGE_CHANGE, CallType.Get)),
                                                Decimal.Subtract(CDec(CallByName(gobjBroadcastMemoryManipulator.gobjIndicesById(CHANGE_1D_INDEX_WATCH),
                                                                PROP_CLOSE, CallType.Get)),
                                                CDec(CallByName(gobjBroadcastMemoryManipulator.gobjIndicesById(CHANGE_1D_INDEX_WATCH),
                                                                PROPERTY_PERCENTAGE_CHANGE, CallType.Get)))),
                                                New Decimal(100)).ToString(DECIMAL_FORMAT))
                                _Quote.Append(COMMA_DELIMETER)
                                ' The last-trade time is written as hour:minute:second from the
                                ' three stored parts, with no zero padding, so it can look like
                                ' 9:5:7.
                                _Quote.Append(_currentIndex.LTP_HH_s.ToString() & SIGN_COLON &
                                              _currentIndex.LTP_MM_s.ToString() & SIGN_COLON &
                                              _currentIndex.LTP_SS_s.ToString())
                                ' A file that already exists is opened for append. A new file is
                                ' created with ALERT_LOG_HEADER as its first line, so each file
                                ' has a header exactly once.
                                If File.Exists(_logFile) Then
                                    Using _AlertLogWriter As StreamWriter = New StreamWriter(_logFile, True)
                                        _AlertLogWriter.WriteLine(_Quote.ToString())
                                    End Using
                                Else
                                    Using _AlertLogWriter As StreamWriter = New StreamWriter(_logFile, False)
                                        _AlertLogWriter.WriteLine(ALERT_LOG_HEADER)
                                        _AlertLogWriter.WriteLine(_Quote.ToString())
                                    End Using
                                End If
                            End If

                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("ERROR : Get Alert Configuration: " & ex.StackTrace & ex.Message)
            End Try
        End Sub

        Private Sub DeleteAlertOnCallBack(userAlertId As String, ByVal symbol As String)
            ' Passes the alert id to the alert list form for deletion. The symbol argument is not
            ' used here.
            frmListUserAlerts.DeleteAlert(userAlertId)
        End Sub

        ''' <summary>
        ''' Opens a new, non-modal alert form for the given id. When the app runs as a child form,
        ''' setting Owner to gobjParent keeps the alert window above the parent and minimises it
        ''' along with the parent.
        ''' </summary>
        Private Sub AddAlert(userAlertId As String, ByVal Symbol As String)
            Dim objfrmUserAlerts = New frmUserAlerts
            objfrmUserAlerts.UserAlertId = userAlertId
            If gblnIsChildForm Then
                objfrmUserAlerts.Owner = gobjParent
            End If
            objfrmUserAlerts.Show()
        End Sub

        Private Sub SelectScripOnCallBack(scripname As String, activateWindow As Boolean)
            ' Forwards the selection only when the indices form exists, is visible and the scrip
            ' name is not blank. In every other case the callback does nothing.
            If gfrmReadIndices IsNot Nothing AndAlso gfrmReadIndices.Visible AndAlso Not String.IsNullOrWhiteSpace(scripname) Then
                gfrmReadIndices.SelectScrip(scripname, activateWindow)
            End If
        End Sub

        ''' <summary>
        ''' Shared chart settings. The NotConverging values are copied into each area that
        ''' ChartAreaProperty and AddNewArea create, so a change here takes effect on the next chart
        ''' built.
        ''' </summary>
        Public Property gblnNotConvergingBarChart3D As Boolean
        Public Property gintNotConvergingBarChartRotation As Integer
        Public Property gintNotConvergingBarChartInclination As Integer
        Public Property gblnNotConvergingBarChartIsClustered As Boolean
        Public Property gblnNotConvergingBarChartIsRightAngleAxes As Boolean
        Public Property gintNotConvergingBarChartPerspective As Integer
        Public Property gintNotConvergingBarChartPointDepth As Integer
        Public Property gintNotConvergingBarChartPointGapDepth As Integer
        Public Property gintNotConvergingBarChartWallWidth As Integer
        Public Property gblnConvergingBarChart3D As Boolean
        Public Property gintConvergingBarChartInclination As Integer
        Public Property gintConvergingBarChartRotation As Integer
        Public Property gintConvergingBarChartPerspective As Integer
        Public Property gintConvergingBarChartWallWidth As Integer
        Public Property gintConvergingBarChartPointDepth As Integer
        Public Property gintConvergingBarChartPointGapDepth As Integer
        Public Property gintChartSeriesLineWidth As Integer
        Public Property gintChartTitleFontSize As Integer

        ''' <summary>
        ''' Removes all areas, series and legends so a chart can be rebuilt from scratch. Call this
        ''' before the other chart helpers, or names added earlier stay in the chart.
        ''' </summary>
        Public Sub ChartAreaProperty(ByRef objChart As DataVisualization.Charting.Chart)
            objChart.ChartAreas.Clear()
            objChart.Series.Clear()
            objChart.Legends.Clear()
        End Sub
        ''' <summary>
        ''' Creates a series bound by name to the area strAreaName and adds it to the chart. That
        ''' area is normally created first with the four-argument ChartAreaProperty.
        ''' </summary>
        Public Sub SeriesProperty(ByRef objChart As DataVisualization.Charting.Chart, strSeriesName As String, sctSeriesChartType As DataVisualization.Charting.SeriesChartType, strAreaName As String)

            Dim objSeries As DataVisualization.Charting.Series = New DataVisualization.Charting.Series

            objSeries.Name = strSeriesName
            ' A RangeColumn series takes two Y values per point, a low and a high, drawn as a red
            ' bar with a fixed pixel width.
            If sctSeriesChartType = DataVisualization.Charting.SeriesChartType.RangeColumn Then
                objSeries.ChartType = sctSeriesChartType
                objSeries.Color = System.Drawing.Color.FromArgb(220, 255, 0, 0)
                objSeries(PROP_PIXEL_POINT_WIDTH) = PIXEL_POINT_WIDTH
                objSeries.YValuesPerPoint = 2
            ElseIf sctSeriesChartType = DataVisualization.Charting.SeriesChartType.Spline Then
                objSeries.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                objSeries.SmartLabelStyle.Enabled = False
                objSeries.ChartType = DataVisualization.Charting.SeriesChartType.Spline
                objSeries.Color = System.Drawing.Color.FromArgb(150, 188, 143, 143)
            Else
                objSeries.ChartType = sctSeriesChartType
                objSeries.Color = System.Drawing.Color.FromArgb(220, 218, 165, 32)
            End If

            objSeries.ChartArea = strAreaName
            objChart.Series.Add(objSeries)
        End Sub

        ''' <summary>
        ''' Adds an area named strAreaName and applies the shared NotConverging 3D settings, Tahoma
        ''' bold axis labels, date-time X labels and semi-transparent greys. The name must not
        ''' already be used by another area in the chart.
        ''' </summary>
        Public Sub ChartAreaProperty(ByRef objChart As DataVisualization.Charting.Chart, intAreaCount As Integer, strAreaName As String, blnCreateNewArea As Boolean)

            objChart.ChartAreas.Add(strAreaName)
            ' The background set here is replaced further down by the light blue gradient colour,
            ' and that later value is what stays.
            objChart.ChartAreas(strAreaName).BackColor = System.Drawing.Color.Transparent
            objChart.ChartAreas(strAreaName).Area3DStyle.Enable3D = gblnNotConvergingBarChart3D
            objChart.ChartAreas(strAreaName).Area3DStyle.Inclination = gintNotConvergingBarChartInclination
            objChart.ChartAreas(strAreaName).Area3DStyle.IsClustered = gblnNotConvergingBarChartIsClustered
            objChart.ChartAreas(strAreaName).Area3DStyle.IsRightAngleAxes = gblnNotConvergingBarChartIsRightAngleAxes
            objChart.ChartAreas(strAreaName).Area3DStyle.Perspective = gintNotConvergingBarChartPerspective
            objChart.ChartAreas(strAreaName).Area3DStyle.Rotation = gintNotConvergingBarChartRotation
            objChart.ChartAreas(strAreaName).Area3DStyle.WallWidth = gintNotConvergingBarChartWallWidth


            objChart.ChartAreas(strAreaName).AxisX.LabelStyle.Font = New System.Drawing.Font(FONT_NAME_TAHOMA, 8.25F, FontStyle.Bold)
            objChart.ChartAreas(strAreaName).AxisX.LabelStyle.Format = FORMAT_yyyy_MM_dd_HH_mm_ss
            objChart.ChartAreas(strAreaName).AxisX.LineColor = Color.FromArgb(64, 64, 64, 64)
            objChart.ChartAreas(strAreaName).AxisX.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)
            objChart.ChartAreas(strAreaName).AxisY.LabelStyle.Font = New System.Drawing.Font(FONT_NAME_TAHOMA, 8.25F, FontStyle.Bold)
            objChart.ChartAreas(strAreaName).AxisY.LineColor = Color.FromArgb(64, 64, 64, 64)
            objChart.ChartAreas(strAreaName).AxisY.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)
            objChart.ChartAreas(strAreaName).BackColor = Color.FromArgb(64, 165, 191, 228)
            objChart.ChartAreas(strAreaName).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
            objChart.ChartAreas(strAreaName).BackSecondaryColor = Color.Transparent
            objChart.ChartAreas(strAreaName).BorderColor = Color.FromArgb(64, 64, 64, 64)
            objChart.ChartAreas(strAreaName).ShadowColor = Color.Transparent
            ' The Y axis is not forced to start at zero, so prices far from zero still fill the
            ' plot. AddNewArea copies this setting to its overlay areas.
            objChart.ChartAreas(strAreaName).AxisY.IsStartedFromZero = False
            objChart.ChartAreas(strAreaName).Area3DStyle.PointDepth = gintNotConvergingBarChartPointDepth
            objChart.ChartAreas(strAreaName).Area3DStyle.PointGapDepth = gintNotConvergingBarChartPointGapDepth
            ' Position and inner plot are left on automatic layout. AddNewArea copies these
            ' rectangles when it places its overlays exactly on top of this area.
            objChart.ChartAreas(strAreaName).Position.Auto = True
            objChart.ChartAreas(strAreaName).InnerPlotPosition.Auto = True
        End Sub
        ''' <summary>
        ''' Adds a legend and attaches the named series to it, using the series name as the legend
        ''' text. The series must already be in the chart, so call this after SeriesProperty.
        ''' </summary>
        Public Sub LegendProperty(ByRef objChart As DataVisualization.Charting.Chart, strLegendName As String, strSeriesName As String)
            Dim objLegend As DataVisualization.Charting.Legend = New DataVisualization.Charting.Legend
            objLegend.Name = strLegendName
            objChart.Legends.Add(objLegend)
            objChart.Series(strSeriesName).Legend = objLegend.Name
            objChart.Series(strSeriesName).LegendText = strSeriesName
        End Sub

        ''' <summary>
        ''' Places two extra areas on top of objChartArea. The first, a logging area, takes over
        ''' objSeries with all its axes hidden. The second, a visual area, holds an invisible copy
        ''' of the data only to show a titled Y axis with its own scale, moved sideways by the given
        ''' offsets.
        ''' </summary>
        Public Sub AddNewArea(objChart As DataVisualization.Charting.Chart, objChartArea As DataVisualization.Charting.ChartArea, objSeries As DataVisualization.Charting.Series, sngPositionOffset As Single, sngInnerPlotOffset As Single, strYaxisTitle As String)

            ' The logging area is named CHART_AREA_LOGGING plus the series name, so calling this
            ' twice for the same series gives a duplicate area name.
            Dim objNewChartAreaLogging As DataVisualization.Charting.ChartArea = objChart.ChartAreas.Add(CHART_AREA_LOGGING & objSeries.Name)
            objNewChartAreaLogging.Area3DStyle.Enable3D = gblnNotConvergingBarChart3D
            objNewChartAreaLogging.BackColor = Color.Transparent
            objNewChartAreaLogging.BorderColor = Color.Transparent
            objNewChartAreaLogging.Area3DStyle.Inclination = gintNotConvergingBarChartInclination
            objNewChartAreaLogging.Area3DStyle.IsClustered = gblnNotConvergingBarChartIsClustered
            objNewChartAreaLogging.Area3DStyle.IsRightAngleAxes = gblnNotConvergingBarChartIsRightAngleAxes
            objNewChartAreaLogging.Area3DStyle.Perspective = gintNotConvergingBarChartPerspective
            objNewChartAreaLogging.Area3DStyle.Rotation = gintNotConvergingBarChartRotation
            objNewChartAreaLogging.Area3DStyle.WallWidth = gintNotConvergingBarChartWallWidth

            objNewChartAreaLogging.AxisX.LabelStyle.Font = New System.Drawing.Font(FONT_NAME_TAHOMA, 8.25F, FontStyle.Bold)
            objNewChartAreaLogging.AxisX.LabelStyle.Format = FORMAT_yyyy_MM_dd_HH_mm_ss
            objNewChartAreaLogging.AxisX.LineColor = Color.FromArgb(64, 64, 64, 64)
            objNewChartAreaLogging.AxisX.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)
            objNewChartAreaLogging.AxisY.LabelStyle.Font = New System.Drawing.Font(FONT_NAME_TAHOMA, 8.25F, FontStyle.Bold)
            objNewChartAreaLogging.AxisY.LineColor = Color.FromArgb(64, 64, 64, 64)
            objNewChartAreaLogging.AxisY.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)
            objNewChartAreaLogging.BackColor = Color.FromArgb(64, 165, 191, 228)
            objNewChartAreaLogging.BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
            objNewChartAreaLogging.BackSecondaryColor = Color.Transparent
            objNewChartAreaLogging.BorderColor = Color.FromArgb(64, 64, 64, 64)
            objNewChartAreaLogging.ShadowColor = Color.Transparent

            ' Point depth is twice the shared value, which gives the overlaid series a deeper 3D
            ' look than the base area.
            objNewChartAreaLogging.Area3DStyle.PointDepth = gintNotConvergingBarChartPointDepth * 2
            objNewChartAreaLogging.Area3DStyle.PointGapDepth = gintNotConvergingBarChartPointGapDepth
            ' Copying the base area's outer and inner rectangles lines the logging area up exactly
            ' over it, so its series plots in the same place.
            objNewChartAreaLogging.Position.FromRectangleF(objChartArea.Position.ToRectangleF())
            objNewChartAreaLogging.InnerPlotPosition.FromRectangleF(objChartArea.InnerPlotPosition.ToRectangleF())
            objNewChartAreaLogging.AxisX.MajorGrid.Enabled = False
            objNewChartAreaLogging.AxisX.MajorTickMark.Enabled = False
            objNewChartAreaLogging.AxisX.LabelStyle.Enabled = False
            objNewChartAreaLogging.AxisY.MajorGrid.Enabled = False
            objNewChartAreaLogging.AxisY.MajorTickMark.Enabled = False
            objNewChartAreaLogging.AxisY.LabelStyle.Enabled = False
            objNewChartAreaLogging.AxisY.IsStartedFromZero = objChartArea.AxisY.IsStartedFromZero
            ' Moves objSeries into the logging area. The next steps depend on this order: the
            ' visual area name and the rectangles it copies are read from objSeries.ChartArea,
            ' which must already point to the logging area.
            objSeries.ChartArea = objNewChartAreaLogging.Name

            'created visual area
            Dim objNewChartAreaVisual As DataVisualization.Charting.ChartArea = objChart.ChartAreas.Add(CHART_AREA_VISUAL & objSeries.ChartArea)
            objNewChartAreaVisual.AxisY.Title = strYaxisTitle
            objNewChartAreaVisual.AxisY.TitleFont = New Font(FONT_NAME_PIXELBOLSANS, 12, FontStyle.Bold)
            objNewChartAreaVisual.BackColor = Color.Transparent
            objNewChartAreaVisual.BorderColor = Color.Transparent
            ' The visual area takes the logging area's current rectangles, so it starts at the
            ' same spot before the offsets below move it.
            objNewChartAreaVisual.Position.FromRectangleF(objChart.ChartAreas(objSeries.ChartArea).Position.ToRectangleF())
            objNewChartAreaVisual.InnerPlotPosition.FromRectangleF(objChart.ChartAreas(objSeries.ChartArea).InnerPlotPosition.ToRectangleF())
            objNewChartAreaVisual.Area3DStyle.Enable3D = gblnNotConvergingBarChart3D
            objNewChartAreaVisual.Area3DStyle.Inclination = gintNotConvergingBarChartInclination
            objNewChartAreaVisual.Area3DStyle.IsClustered = gblnNotConvergingBarChartIsClustered
            objNewChartAreaVisual.Area3DStyle.IsRightAngleAxes = gblnNotConvergingBarChartIsRightAngleAxes
            objNewChartAreaVisual.Area3DStyle.Perspective = gintNotConvergingBarChartPerspective
            objNewChartAreaVisual.Area3DStyle.Rotation = gintNotConvergingBarChartRotation

            'Added the logging data in visual area
            Dim objNewSeries As DataVisualization.Charting.Series = objChart.Series.Add(objSeries.Name & SERIES_VALUE)
            objNewSeries.ChartType = objSeries.ChartType
            ' Copies each point's X value and only its first Y value, so the second value of a
            ' RangeColumn point is dropped. The copy is made once, and points added to objSeries
            ' later are not mirrored.
            For Each point As DataVisualization.Charting.DataPoint In objSeries.Points
                objNewSeries.Points.AddXY(point.XValue, point.YValues(0))
            Next
            objNewSeries.IsVisibleInLegend = False
            ' The copied series is fully transparent and left out of the legend. It only drives
            ' the visual area's Y axis scale and draws nothing.
            objNewSeries.Color = Color.Transparent
            objNewSeries.BorderColor = Color.Transparent
            objNewSeries.ChartArea = objNewChartAreaVisual.Name

            objNewChartAreaVisual.AxisX.LineWidth = 0
            objNewChartAreaVisual.AxisX.MajorGrid.Enabled = False
            objNewChartAreaVisual.AxisX.MinorGrid.Enabled = False
            objNewChartAreaVisual.AxisX.MajorTickMark.Enabled = False
            objNewChartAreaVisual.AxisX.LabelStyle.Enabled = False
            objNewChartAreaVisual.AxisY.MajorGrid.Enabled = False
            objNewChartAreaVisual.AxisY.MinorGrid.Enabled = False
            objNewChartAreaVisual.AxisY.IsStartedFromZero = objChartArea.AxisY.IsStartedFromZero
            ' Moves the visual area left and its plot right by the given amounts. For example, a
            ' Position.X of 10 with an offset of 3 becomes 7, and an inner plot X of 0 with an
            ' offset of 4 becomes 4, so its Y axis and title stand beside the base area's axis.
            objNewChartAreaVisual.Position.X -= sngPositionOffset
            objNewChartAreaVisual.InnerPlotPosition.X += sngInnerPlotOffset
        End Sub
        ''' <summary>
        ''' Styles the chart's first title, which must already exist. If it does not, the index
        ''' fails and the error is shown in a message box instead of being raised.
        ''' </summary>
        Public Sub TitleProperty(ByRef objChart As DataVisualization.Charting.Chart, strTitle As String)
            Try
                objChart.Titles(0).Text = strTitle
                objChart.Titles(0).Font = New System.Drawing.Font(FONT_NAME_PIXELBOLSANS, 12, FontStyle.Regular)
                objChart.Titles(0).ForeColor = Color.Blue
                objChart.Titles(0).BorderColor = Color.FromArgb(220, 26, 59, 105)
                objChart.Titles(0).BackColor = Color.FromArgb(220, 211, 223, 240)
                objChart.Titles(0).Alignment = ContentAlignment.BottomRight
                objChart.Titles(0).ToolTip = TOOLTIP_DOUBLE_CLICK_TO_VIEW
                ' Alignment is set twice. TopCenter, the later value, is what stays.
                objChart.Titles(0).Alignment = ContentAlignment.TopCenter
            Catch ex As Exception
                MsgBox(EXCEPTION_MESSAGE & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Does nothing when there are no market watches or none named like
        ''' LOCALISE_ARBITRAGE_MARKET_WATCH. Otherwise it posts a request for that watch's scrip
        ''' list and, on a success flag, passes the parsed response on. A failure flag or any
        ''' exception is only logged.
        ''' </summary>
        Public Sub AddRemoveAllAccountsFromArbitrageMarketWatch()
            Try
                Dim _ResponseStr As String
                Dim _RecordHelper As RecordSplitter.RecordHelper
                Dim _ArbitrageMarketWatchId As String = String.Empty
                If gColAllMarketWatches Is Nothing Then
                    Return
                End If

                For Each _MarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gColAllMarketWatches
                    ' The match trims the watch name and ignores case, and the first matching
                    ' watch wins.
                    If _MarketWatch.Name.Trim().ToUpper() = LOCALISE_ARBITRAGE_MARKET_WATCH.ToUpper() Then
                        _ArbitrageMarketWatchId = CStr(_MarketWatch.Id)
                        Exit For
                    End If
                Next
                If String.IsNullOrEmpty(_ArbitrageMarketWatchId) Then
                    Return
                End If

                ' Makes sure both dictionaries exist before parsing, so
                ' SendScripsToArbitrageMarketwatch takes its duplicate-check branches on the first
                ' run.
                If gdictHedgeKeyValueToModifiedGroup Is Nothing Then
                    gdictHedgeKeyValueToModifiedGroup = New Dictionary(Of String, String)
                End If

                If gdictHedgeScripGroupIDToModifiedGroup Is Nothing Then
                    gdictHedgeScripGroupIDToModifiedGroup = New Dictionary(Of String, String)
                End If
                '' Creation of separate market watch for arbitrage
                Dim arrParameterNames As ArrayList = New ArrayList
                Dim arrParameterValues As ArrayList = New ArrayList

                ' Names and values go into two separate lists that are sent as matching arrays.
                ' Each name must be added at the same point as its value, or the pairs shift.
                arrParameterNames.Add(REQ_PARAM_USER_LOGIN_ID)
                arrParameterValues.Add(User.UserLoginId)

                arrParameterNames.Add(PARAM_MARKET_WATCH_ID)
                arrParameterValues.Add(_ArbitrageMarketWatchId)

                ' The exchange-type parameter is sent only when
                ' IsExchangeAMercWatchConfigAddKeyEnabled is set.
                If IsExchangeAMercWatchConfigAddKeyEnabled Then
                    arrParameterNames.Add(PARAM_EXCHANGE_TYPE)
                    arrParameterValues.Add(NSE)
                End If

                arrParameterNames.Add(ParamConnection.LoginKeyName)
                arrParameterValues.Add(ParamConnection.LoginKeyValue)
                arrParameterNames.Add(ParamConnection.ThickClientParameter)
                arrParameterValues.Add(ParamConnection.ThickClientValue)
                '' Creation of separate market watch for arbitrage
                _ResponseStr = SendPostRequest(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, DirectCast(arrParameterNames.ToArray(GetType(String)), String()), DirectCast(arrParameterValues.ToArray(GetType(String)), String()), False, Nothing, False, EMPTY)
                _RecordHelper = New RecordSplitter.RecordHelper(_ResponseStr)
                ' Record 0, field 0 holds the success flag. On failure, field 1 of the same record
                ' holds the message that gets logged.
                If _RecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    SendScripsToArbitrageMarketwatch(_RecordHelper)
                Else
                    Logger.WriteLog(FORMAT_ERROR_IN_GETTING_SCRIPS_OF_ARBITRAGE & _RecordHelper.getField(0, 1))
                End If
            Catch _Exc As Exception
                Logger.WriteLog(FORMAT_ERROR_IN_GETTING_SCRIPS_OF_ARBITRAGE & _Exc.Message)
            End Try
        End Sub

        ''' <summary>
        ''' _NumberOfRecords works as a cursor over response records. Records 0 and 1 are success
        ''' and message. Record 2 gives, in field 2, a count of entries to skip. After those comes a
        ''' record whose field 2 gives the scrip count, followed by one record per scrip.
        ''' </summary>
        Private Sub SendScripsToArbitrageMarketwatch(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
            Dim _NumberOfRecords As Int16 = 0
            _NumberOfRecords += 1 ' to skip the first field in response i.e success value
            _NumberOfRecords += 1 ' to skip the second field in response i.e message

            Try
                ' For example, a skip count of 3 read from record 2 moves the cursor to 3, then to
                ' 6. The scrip count is read from record 6, and scrips start at record 7. Counts
                ' above the Int16 range overflow and are caught and logged below.
                Dim _NumberOfVirtualDriveArrayElements As Int16 = CInt(pobjRecordHelper.getField(_NumberOfRecords, 2))
                _NumberOfRecords += 1 'To skip to count of NumberOfVirtualDriveArrayElements

                For _RecordCount1 As Int16 = 0 To _NumberOfVirtualDriveArrayElements - 1
                    _NumberOfRecords += 1
                Next

                ' When the response ends at the skipped entries, nothing is parsed and no request
                ' is sent.
                If pobjRecordHelper.numberOfRecords > _NumberOfRecords Then
                    Dim _NumberOfScrips As Int16 = 0
                    Dim _RecordArray As String()

                    _NumberOfScrips = CInt(pobjRecordHelper.getField(_NumberOfRecords, 2))
                    _NumberOfRecords += 1

                    ' One timestamp is taken for the whole batch, so every scrip file written in
                    ' this call has the same stamp in its name.
                    gstrArbitrageFileTimeStamp = Now.ToString(FORMAT_ARBITRAGE_FILE_TIMESTAMP)

                    For iCount2 As Int16 = 0 To _NumberOfScrips - 1
                        _RecordArray = pobjRecordHelper.getRecord(_NumberOfRecords)
                        Dim _HedgeScripSymbol As String = String.Empty
                        Dim _HedgeKeyValue As String = String.Empty
                        ' Field 4 of each scrip record is used as a ZALVITRO equity token. If GetScript
                        ' returns Nothing, this scrip is passed over and the next record is read.
                        Dim objsecurity As Utilities.SecurityBase = gobjBroadcastMemoryManipulator.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CLng(_RecordArray(4)), CInt(Constants.General.MKT_EQUITY_VALUE))
                        If objsecurity Is Nothing Then
                            _NumberOfRecords += 1
                            Continue For
                        End If
                        'to get NSE Security ISIN code to derive the tokenISIN Code
                        Dim objsecurityISinNse As Utilities.SecurityBase = gobjBroadcastMemoryManipulator.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, objsecurity.ISIN, String.Empty, False, String.Empty)
                        ' The hedge symbol joins fields 4, 2 and 3 of the record with _Delimiter.
                        ' It is the key for the group, symbol-name and exchange-token maps.
                        _HedgeScripSymbol = _RecordArray(4) & _Delimiter & _RecordArray(2) & _Delimiter & _RecordArray(3)
                        If objsecurityISinNse IsNot Nothing Then
                            ' The hedge key joins the matched security's Id with EX_NSE_VALUE and
                            ' MKT_EQUITY_VALUE. It stays empty when no security with the same ISIN
                            ' is found on that exchange.
                            _HedgeKeyValue = CStr(objsecurityISinNse.Id) & _Delimiter & Constants.General.EX_NSE_VALUE & _Delimiter & Constants.General.MKT_EQUITY_VALUE
                        End If

                        ' Each hedge symbol is recorded once, with an empty value, whether or not
                        ' it has a match. SendRequestsToArbitrageMarketWatch sends these keys
                        ' again later.
                        If gdictHedgeScripGroupIDToModifiedGroup IsNot Nothing Then
                            If Not gdictHedgeScripGroupIDToModifiedGroup.ContainsKey(_HedgeScripSymbol) Then
                                gdictHedgeScripGroupIDToModifiedGroup.Add(_HedgeScripSymbol, String.Empty)
                            End If
                        Else
                            gdictHedgeScripGroupIDToModifiedGroup = New Dictionary(Of String, String)
                            gdictHedgeScripGroupIDToModifiedGroup.Add(_HedgeScripSymbol, String.Empty)
                        End If
                        '' Creation of separate market watch for arbitrage
                        If gdictSymbolToSymbolNoun Is Nothing Then
                            gdictSymbolToSymbolNoun = New Dictionary(Of String, String)
                        End If
                        ' Maps the hedge symbol to the security's own symbol. The first value
                        ' stored for a hedge symbol is kept.
                        If Not gdictSymbolToSymbolNoun.ContainsKey(_HedgeScripSymbol) Then
                            gdictSymbolToSymbolNoun.Add(_HedgeScripSymbol, objsecurity.Symbol)
                        End If

                        If gdictHedgeScripGroupIDToExchangeTokenAndMarket IsNot Nothing Then
                            If Not gdictHedgeScripGroupIDToExchangeTokenAndMarket.ContainsKey(_HedgeScripSymbol) AndAlso objsecurityISinNse IsNot Nothing Then
                                gdictHedgeScripGroupIDToExchangeTokenAndMarket.Add(_HedgeScripSymbol, _HedgeKeyValue)
                            End If
                        Else
                            gdictHedgeScripGroupIDToExchangeTokenAndMarket = New Dictionary(Of String, String)
                            If objsecurityISinNse IsNot Nothing Then
                                gdictHedgeScripGroupIDToExchangeTokenAndMarket.Add(_HedgeScripSymbol, _HedgeKeyValue)
                            End If
                        End If

                        ' This is the reverse of the map above: NSE key to ZALVITRO hedge symbol. It is
                        ' filled only when an NSE match was found, so the two maps stay in step.
                        If gdictHedgeToPrimaryId IsNot Nothing Then
                            If Not gdictHedgeToPrimaryId.ContainsKey(_HedgeKeyValue) AndAlso objsecurityISinNse IsNot Nothing Then
                                gdictHedgeToPrimaryId.Add(_HedgeKeyValue, _HedgeScripSymbol)
                            End If
                        Else
                            gdictHedgeToPrimaryId = New Dictionary(Of String, String)
                            If objsecurityISinNse IsNot Nothing Then
                                gdictHedgeToPrimaryId.Add(_HedgeKeyValue, _HedgeScripSymbol)
                            End If
                        End If

                        Dim _FileContent As String = ARBITRAGE_SCRIP_FILE_CONTENT
                        ' Writes one file per scrip, replacing any file with the same name, under
                        ' the startup path, user id, symbol and batch timestamp. If the folder is
                        ' missing, WriteAllText throws and the catch below ends the whole loop.
                        File.WriteAllText(Application.StartupPath & ARBITRAGE_FOLDER_PATH & CStr(User.UserId) & ARBITRAGE_FILE_NAME_PREFIX &
                                          objsecurity.Symbol & UNDERSCORE & gstrArbitrageFileTimeStamp & ARBITRAGE_FILE_EXTENSION,
                                          _FileContent & ARBITRAGE_FILE_CONTENT_SUFFIX)

                        'added item in market watch
                        Dim reqParam As String
                        ' The matched key is sent at most once per dictionary life, because it is
                        ' added to the map before the request goes out. An empty key, meaning no
                        ' match, is never sent.
                        If gdictHedgeKeyValueToModifiedGroup IsNot Nothing Then
                            If objsecurityISinNse IsNot Nothing AndAlso Not gdictHedgeKeyValueToModifiedGroup.ContainsKey(_HedgeKeyValue) Then
                                gdictHedgeKeyValueToModifiedGroup.Add(_HedgeKeyValue, String.Empty)
                                reqParam = REQ_MARKETWATCH_ADD_SCRIP & CStr(User.UserId) & REQUEST_FIELD_SEPARATOR &
                                           ParamConnection.LoginKeyValue & REQUEST_FIELD_SEPARATOR & _HedgeKeyValue
                                SendAdd(reqParam)
                            End If
                        Else
                            gdictHedgeKeyValueToModifiedGroup = New Dictionary(Of String, String)
                            If _HedgeKeyValue.Length > 0 Then
                                gdictHedgeKeyValueToModifiedGroup.Add(_HedgeKeyValue, String.Empty)
                                reqParam = REQ_MARKETWATCH_ADD_SCRIP & CStr(User.UserId) & REQUEST_FIELD_SEPARATOR &
                                           ParamConnection.LoginKeyValue & REQUEST_FIELD_SEPARATOR & _HedgeKeyValue
                                SendAdd(reqParam)
                            End If
                        End If
                        ' The cursor moves to the next scrip record here. The skip path above
                        ' moves it too, so no record is read twice.
                        _NumberOfRecords += 1
                        'added item in market watch
                        reqParam = REQ_MARKETWATCH_ADD_SCRIP & CStr(User.UserId) & REQUEST_FIELD_SEPARATOR &
                                   ParamConnection.LoginKeyValue & REQUEST_FIELD_SEPARATOR & _HedgeScripSymbol
                        ' The hedge symbol add request is sent for every parsed scrip, even when
                        ' the symbol was already in the group map.
                        SendAdd(reqParam)
                    Next
                End If
            Catch _Exc As Exception
                Logger.WriteLog(ERROR_SENDING_SCRIPS_TO_ARBITRAGE & _Exc.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Sends nothing until gblnIsArbitrageMarketWatchRequestSent is set, or when the
        ''' dictionaries are Nothing. Each key is sent as REQ_MARKETWATCH_ADD_SCRIP with user id,
        ''' login key and the key, and the stored values are ignored. An exception stops the
        ''' remaining sends and is logged.
        ''' </summary>
        Public Sub SendRequestsToArbitrageMarketWatch()
            Try
                Dim _Request As String
                ' The stored groups are replayed only after the arbitrage request flag is set. ZALVITRO
                ' hedge symbols are sent first, including ones with no NSE match, then the NSE
                ' keys.
                If gblnIsArbitrageMarketWatchRequestSent Then
                    If gdictHedgeScripGroupIDToModifiedGroup IsNot Nothing Then
                        For Each _Group As KeyValuePair(Of String, String) In gdictHedgeScripGroupIDToModifiedGroup
                            _Request = REQ_MARKETWATCH_ADD_SCRIP & CStr(User.UserId) & REQUEST_FIELD_SEPARATOR &
                                       ParamConnection.LoginKeyValue & REQUEST_FIELD_SEPARATOR & _Group.Key.ToString()
                            SendAdd(_Request)
                        Next
                    End If
                    If gdictHedgeKeyValueToModifiedGroup IsNot Nothing Then
                        For Each _Group As KeyValuePair(Of String, String) In gdictHedgeKeyValueToModifiedGroup
                            _Request = REQ_MARKETWATCH_ADD_SCRIP & CStr(User.UserId) & REQUEST_FIELD_SEPARATOR &
                                       ParamConnection.LoginKeyValue & REQUEST_FIELD_SEPARATOR & _Group.Key.ToString()
                            SendAdd(_Request)
                        Next
                    End If
                End If
            Catch _Exc As Exception
                Logger.WriteLog(ERROR_SENDING_ARBITRAGE_REQUESTS & _Exc.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Returns True when a bold copy of pFont can be made, and False when the Font constructor
        ''' rejects it with an ArgumentException. Other exceptions reach the caller. The test font
        ''' is disposed right away by Using, even though the return happens inside it.
        ''' </summary>
        Public Function IsFontSizeValid(pFont As Font) As Boolean
            Try
                Using fntlocal As Font = New Font(pFont, FontStyle.Bold)
                    Return True
                End Using
            Catch pException As ArgumentException
                Return False
            End Try
        End Function

    End Module

End Namespace
