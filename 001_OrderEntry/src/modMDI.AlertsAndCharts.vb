' Handles user alert hits and builds chart parts for this module. When a hit is added to the
' shared alert-hit collection, its count and times are written to the local SQLite table on a
' background delegate. At the same time the hit is shown on the UI thread and then removed from
' the collection. The chart helpers read the module-level 3D style fields behind the properties
' below, so those values must be set before areas are created. The module also asks the server for
' the index list of the market watch named Sensex.
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilitiesCommon
Imports Utilities.AppSettings
Imports GUI
Imports Constants
Imports System.Web
Imports Utilities.Encryption
Imports System.Collections.ObjectModel
Imports System.Threading
Imports System.Collections.Specialized
Imports System.Runtime.Remoting.Messaging
Imports Finisar.SQLite
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text
Imports Infrastructure
Imports RecordSplitter

Partial Module modMDI

#Region "Properties"

    ''' <summary>
    ''' Only Add actions are handled, so the Remove raised by taking the hit out of the collection
    ''' below passes through without effect. Only the first entry of NewItems is processed.
    ''' </summary>
    Friend Sub AlertHitCollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs)
        If (e.Action = NotifyCollectionChangedAction.Add) Then
            Try
                Dim objUserAlertHit = CType(e.NewItems(0), UserAlertHitNotification)
                Dim ac_CallBack = New AsyncCallback(AddressOf HandleUpdateCallBack)
                Dim del_UserAlertUpdate As New del_AlertUpdate(AddressOf UpdateAlert)
                ' UpdateAlert runs on a thread-pool thread, and HandleUpdateCallBack ends the
                ' call. The database write can therefore still be running while ShowAlert below
                ' displays the hit.
                del_UserAlertUpdate.BeginInvoke(objUserAlertHit, ac_CallBack, Nothing)

                ShowAlert(objUserAlertHit)
                ' The hit is removed only after ShowAlert returns, and ShowAlert blocks until the
                ' UI thread has handled it, so the collection holds just hits still being
                ' processed.
                gobjUserAlertsHit.Remove(objUserAlertHit)
            Catch ex As Exception
                Logger.WriteLog("Error in AlertHitCollectionChanged." & ex.Message)
            End Try
        End If
    End Sub

    Friend Sub UpdateAlert(ByVal pobjUserAlertHitNotification As UserAlertHitNotification)
        ' The shared connection is locked so that several background updates started by quick
        ' successive hits run their commands one at a time on the same SQLite connection.
        SyncLock gobjUserAlertConnection
            If pobjUserAlertHitNotification IsNot Nothing Then
                Try
                    Dim sbQuery As New StringBuilder
                    sbQuery.Append("UPDATE UserAlertDetail SET ")
                    sbQuery.Append(" UADCOUNT = ")
                    sbQuery.Append(pobjUserAlertHitNotification.NoOfTimesHit)
                    sbQuery.Append(",")
                    sbQuery.Append(" UADLASTHITTIME = ")
                    ' CStr formats LastHitAt with the current culture, while the update time below
                    ' is formatted explicitly as day/month/year with a 24-hour clock before both
                    ' go through GetSQLDateValue.
                    sbQuery.Append(Utilities.LocalDbUtility.GetSQLDateValue(CStr(pobjUserAlertHitNotification.LastHitAt)))
                    sbQuery.Append(",")
                    sbQuery.Append(" UADLASTUPDATEDBY = ")
                    sbQuery.Append(gobjUtilityLoginDetails.UserId)
                    sbQuery.Append(",")
                    sbQuery.Append(" UADLASTUPDATEDAT = ")
                    sbQuery.Append(Utilities.LocalDbUtility.GetSQLDateValue(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")))
                    ' The row is matched on alert ID and price type together, so only the detail
                    ' row for the price type that was hit changes. If no row matches, nothing is
                    ' updated and nothing is logged.
                    sbQuery.Append(" Where UADUAID = ")
                    sbQuery.Append(pobjUserAlertHitNotification.AlertID)
                    sbQuery.Append(" AND ")
                    sbQuery.Append(" UADPRICETYPE =")
                    sbQuery.Append(pobjUserAlertHitNotification.PriceType)

                    Dim objCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                    objCommand.CommandType = CommandType.Text
                    objCommand.CommandText = sbQuery.ToString()
                    objCommand.ExecuteNonQuery()
                Catch ex As Exception
                    ' Query errors are logged and swallowed here, so they never reach the
                    ' EndInvoke in HandleUpdateCallBack.
                    Logger.WriteLog("Error in UpdateAlert " & ex.Message)
                End Try
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Completion callback for the BeginInvoke in AlertHitCollectionChanged. It recovers the
    ''' delegate from the remoting AsyncResult and calls EndInvoke, which pairs each BeginInvoke and
    ''' rethrows anything that escaped UpdateAlert on the pool thread.
    ''' </summary>
    Private Sub HandleUpdateCallBack(ByVal pIAsynResult As IAsyncResult)
        Dim objAsyncResult As AsyncResult = CType(pIAsynResult, AsyncResult)
        Dim del_UserAlertUpdate As del_AlertUpdate = CType(objAsyncResult.AsyncDelegate, del_AlertUpdate)
        del_UserAlertUpdate.EndInvoke(objAsyncResult)
    End Sub

    ''' <summary>
    ''' Runs the display on the main MDI form's thread. When called from another thread, it posts
    ''' itself there and then polls every 5 ms until that call completes, so the caller is held
    ''' until the window is shown. On the UI thread, InvokeRequired is False, so the method never
    ''' waits on itself.
    ''' </summary>
    Private Sub ShowAlert(ByVal pobjUserAlertNotification As UserAlertHitNotification)
        If gfrmMDIMain.InvokeRequired Then
            Dim objResult As IAsyncResult = gfrmMDIMain.BeginInvoke(New del_AlertUpdate(AddressOf ShowAlert), New Object() {pobjUserAlertNotification})
            While Not objResult.IsCompleted
                Thread.Sleep(5)
            End While
            gfrmMDIMain.EndInvoke(objResult)
        Else
            ' The pop-up is a WPF window; where WPF can't be made (Mono) it is skipped and the
            ' scrip is still shown in the market watch.
            Try
                ShowAlertWindow(pobjUserAlertNotification)
            Catch ex As Exception
                Logger.WriteLog("ShowAlert: no alert window: " & ex.Message)
            End Try
            ' The scrip is selected in the market watch even when the window could not be created,
            ' with row selection turned off.
            SelectScripInMW(pobjUserAlertNotification.Key, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds the pop-up from the hit: the last hit time as a long time string, the hit and total
    ''' counts, the header, remarks, IDs, key and condition. It then wires the window's three events
    ''' to the module handlers and shows it without blocking.
    ''' </summary>
    Private Sub ShowAlertWindow(ByVal pobjUserAlertNotification As UserAlertHitNotification)
            Dim objAlertWindow As New CommonDialog.Alert.AlertWindow(pobjUserAlertNotification.LastHitAt.ToLongTimeString(), _
                                                                     pobjUserAlertNotification.NoOfTimesHit, _
                                                                     pobjUserAlertNotification.TotalCount, _
                                                                     pobjUserAlertNotification.Header(), _
                                                                     pobjUserAlertNotification.Remarks, _
                                                                     pobjUserAlertNotification.AlertID, _
                                                                     pobjUserAlertNotification.PriceType, _
                                                                     pobjUserAlertNotification.Key, _
                                                                     pobjUserAlertNotification.Condition())
            AddHandler objAlertWindow.OnOpenDetails, AddressOf OpenAlertDetails
            AddHandler objAlertWindow.OnDeleteAlert, AddressOf OnDeleteAlert
            ' The script-details event is routed straight to SelectScripInMW, so the event's
            ' arguments must match its string key and Boolean row flag.
            AddHandler objAlertWindow.OnOpenScriptdetails, AddressOf SelectScripInMW
            objAlertWindow.Show()
    End Sub

    ''' <summary>
    ''' The price type is not used; the alert is deleted by its ID alone.
    ''' </summary>
    Friend Sub OnDeleteAlert(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        frmListUserAlerts.DeleteAlert(pstrAlertId)
    End Sub

    ''' <summary>
    ''' Each call opens a new alert-details form, and the form is owned by the MDI main form only
    ''' when gblnMDIChild is set.
    ''' </summary>
    Friend Sub OpenAlertDetails(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        Dim objUserAlerts As New frmUserAlerts
        objUserAlerts.UserAlertId = pstrAlertId
        If gblnMDIChild Then objUserAlerts.Owner = gfrmMDIMain
        objUserAlerts.Show()
    End Sub

    ''' <summary>
    ''' Does nothing when there is no active market watch, when it is hidden, or when the key is
    ''' empty or whitespace.
    ''' </summary>
    Friend Sub SelectScripInMW(ByVal pstrScriptKey As String, ByVal pblnSelectRow As Boolean)
        If gfrmActiveMarketWatch IsNot Nothing AndAlso gfrmActiveMarketWatch.Visible AndAlso Not String.IsNullOrWhiteSpace(pstrScriptKey) Then
            gfrmActiveMarketWatch.SelectScrip(pstrScriptKey, pblnSelectRow)
        End If
    End Sub

#Region "3D Style Properties"

    ''' <summary>
    ''' These properties only store values in module fields. CreateChartArea and CreateYAxis copy
    ''' the fields into each area when it is created, so a change affects later areas but not
    ''' existing ones.
    ''' </summary>
    Public Property IS3DENABLE() As Boolean
        Get
            Return _is3DEnable
        End Get
        Set(value As Boolean)
            _is3DEnable = value
        End Set
    End Property

    Public Property ISCLUSTERED() As Boolean
        Get
            Return _isClustered
        End Get
        Set(value As Boolean)
            _isClustered = value
        End Set
    End Property

    Public Property ISRIGHTANGLEAXES() As Boolean
        Get
            Return _isRightAngleAxes
        End Get
        Set(value As Boolean)
            _isRightAngleAxes = value
        End Set
    End Property

    Public Property INCLINATION() As Integer
        Get
            Return _intInclination
        End Get
        Set(value As Integer)
            _intInclination = value
        End Set
    End Property

    Public Property PERSPECTIVE() As Integer
        Get
            Return _intPerspective
        End Get
        Set(value As Integer)
            _intPerspective = value
        End Set
    End Property

    Public Property ROTATION() As Integer
        Get
            Return _intRotation
        End Get
        Set(value As Integer)
            _intRotation = value
        End Set
    End Property

    Public Property WALLWIDTH() As Integer
        Get
            Return _intWallWidth
        End Get
        Set(value As Integer)
            _intWallWidth = value
        End Set
    End Property

    Public Property POINTDEPTH() As Integer
        Get
            Return _intPointDepth
        End Get
        Set(value As Integer)
            _intPointDepth = value
        End Set
    End Property

    Public Property POINTGAPDEPTH() As Integer
        Get
            Return _intPointGapDepth
        End Get
        Set(value As Integer)
            _intPointGapDepth = value
        End Set
    End Property
#End Region

    Public Property ISAUTOPOSITION As Boolean
        Get
            Return _isAutoPosition
        End Get
        Set(value As Boolean)
            _isAutoPosition = value
        End Set
    End Property

    Public Property POSITIONX As Integer
        Get
            Return _posistionX
        End Get
        Set(value As Integer)
            _posistionX = value
        End Set
    End Property

    Public Property POSITIONY As Integer
        Get
            Return _posistionY
        End Get
        Set(value As Integer)
            _posistionY = value
        End Set
    End Property

    Public Property POSITIONHEIGHT As Integer
        Get
            Return _posistionHeight
        End Get
        Set(value As Integer)
            _posistionHeight = value
        End Set
    End Property

    Public Property POSITIONWIDTH As Integer
        Get
            Return _posistionWidth
        End Get
        Set(value As Integer)
            _posistionWidth = value
        End Set
    End Property

    Public Property INNERPOSITIONX As Integer
        Get
            Return _innrtPosistionX
        End Get
        Set(value As Integer)
            _innrtPosistionX = value
        End Set
    End Property

    Public Property INNERPOSITIONY As Integer
        Get
            Return _innerPosistionY
        End Get
        Set(value As Integer)
            _innerPosistionY = value
        End Set
    End Property

    Public Property INNERPOSITIONHEIGHT As Integer
        Get
            Return _innrePosistionHeight
        End Get
        Set(value As Integer)
            _innrePosistionHeight = value
        End Set
    End Property

    Public Property INNERPOSITIONWIDTH As Integer
        Get
            Return _innerPosistionWidth
        End Get
        Set(value As Integer)
            _innerPosistionWidth = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Removes all areas, series and legends but keeps titles, which ShowChartTital relies on. It
    ''' must run before a rebuild, because adding an area or series whose name is already present
    ''' throws.
    ''' </summary>
    Public Sub ClearChartArea(ByRef crtChart As Chart)
        crtChart.ChartAreas.Clear()
        crtChart.Series.Clear()
        crtChart.Legends.Clear()
    End Sub

#Region "Create Series"
    ''' <summary>
    ''' Reading series object and modify all the need to modify colors , legend , etc
    ''' </summary>
    ''' <param name="crtChart"></param>
    ''' <param name="pstrSeriesName"></param>
    ''' <param name="pcrtType"></param>
    ''' <param name="pcrtAreaName"></param>
    ''' <remarks></remarks>
#End Region
    ''' <summary>
    ''' Adds one named series assigned to the given area name; that area must exist by the time the
    ''' chart is drawn. RangeColumn and Spline get their own styling, and every other type keeps the
    ''' requested type with a single default color.
    ''' </summary>
    Public Sub CreateSeries(ByRef crtChart As Chart, ByVal pstrSeriesName As String, ByVal pcrtType As SeriesChartType, ByVal pcrtAreaName As String)
        Dim objSeries As New Series
        objSeries.Name = pstrSeriesName
        If pcrtType = SeriesChartType.RangeColumn Then
            objSeries.ChartType = pcrtType
            objSeries.Color = Color.FromArgb(220, 255, 0, 0)
            objSeries.Item("DrawingStyle") = "Cylinder"
            ' Each RangeColumn point carries two Y values, for example a low of 100 and a high of
            ' 105, drawn as a cylinder from 100 to 105.
            objSeries.YValuesPerPoint = 2
        ElseIf pcrtType = SeriesChartType.Spline Then
            objSeries.BorderDashStyle = ChartDashStyle.Solid
            objSeries.SmartLabelStyle.Enabled = False
            objSeries.ChartType = SeriesChartType.Spline
            objSeries.Color = Color.FromArgb(150, 188, 143, 143)
        Else
            objSeries.ChartType = pcrtType
            objSeries.Color = Color.FromArgb(220, 218, 165, 32)
        End If
        objSeries.ChartArea = pcrtAreaName
        crtChart.Series.Add(objSeries)
    End Sub
#Region "Create Char Area"
    ''' <summary>
    ''' Reading chartarea object and modify all the need to modify colors , width etc
    ''' </summary>
    ''' <param name="crtChart"></param>
    ''' <param name="level"></param>
    ''' <param name="AreaName"></param>
    ''' <param name="ShowBorder"></param>
    ''' <remarks></remarks>
#End Region
    ''' <summary>
    ''' Adds an area under the given name and copies the current 3D fields into it, then sets fonts,
    ''' colors and a top-to-bottom gradient. Calling it twice with the same name throws on the
    ''' duplicate name.
    ''' </summary>
    Public Sub CreateChartArea(ByRef crtChart As Chart, ByVal level As Integer, _
                               ByVal AreaName As String, ByVal ShowBorder As Boolean)
        crtChart.ChartAreas.Add(AreaName)
        crtChart.ChartAreas(AreaName).BackColor = Color.Transparent

        crtChart.ChartAreas(AreaName).Area3DStyle.Enable3D = _is3DEnable
        crtChart.ChartAreas(AreaName).Area3DStyle.Inclination = _intInclination
        crtChart.ChartAreas(AreaName).Area3DStyle.IsClustered = _isClustered
        crtChart.ChartAreas(AreaName).Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        crtChart.ChartAreas(AreaName).Area3DStyle.Perspective = _intPerspective
        crtChart.ChartAreas(AreaName).Area3DStyle.Rotation = _intRotation
        crtChart.ChartAreas(AreaName).Area3DStyle.WallWidth = _intWallWidth


        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
        ' X labels are shown as day and short month, for example 05 Mar, so the series X values
        ' are expected to be dates.
        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Format = "dd MMM"
        crtChart.ChartAreas(AreaName).AxisX.LineColor = Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).AxisX.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        crtChart.ChartAreas(AreaName).AxisY.LabelStyle.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
        crtChart.ChartAreas(AreaName).AxisY.LineColor = Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).AxisY.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        crtChart.ChartAreas(AreaName).BackColor = Color.FromArgb(64, 165, 191, 228)
        crtChart.ChartAreas(AreaName).BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        crtChart.ChartAreas(AreaName).BackSecondaryColor = Color.Transparent
        crtChart.ChartAreas(AreaName).BorderColor = Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).ShadowColor = Color.Transparent
        ' The Y axis is not forced to include zero, so prices between 100 and 110 fill the plot
        ' rather than being squeezed above an axis that starts at 0. CreateYAxis copies this
        ' setting to its overlay areas.
        crtChart.ChartAreas(AreaName).AxisY.[IsStartedFromZero] = False

        crtChart.ChartAreas(AreaName).Area3DStyle.PointDepth = _intPointDepth
        crtChart.ChartAreas(AreaName).Area3DStyle.PointGapDepth = _intPointGapDepth

        ' Outer and inner positions are left to the chart's automatic layout; CreateYAxis later
        ' copies this area's rectangles to line its overlays up with it.
        crtChart.ChartAreas(AreaName).Position.Auto = True
        crtChart.ChartAreas(AreaName).InnerPlotPosition.Auto = True

    End Sub
#Region "Create Chart Legend "
    'PURPOSE:TO CREATE THE CHART LEGENDS AND ADD IT TO CHART OBJECT 
#End Region

    ''' <summary>
    ''' Creates one legend per call and binds the named series to it, using the series name as its
    ''' text. The series must already exist, or the Series lookup throws.
    ''' </summary>
    Public Sub CreateChartLegend(ByRef crtChart As Chart, ByVal pstrLegendName As String, ByVal pstrSeriesName As String)
        Dim objLegend As New Legend
        objLegend.Name = pstrLegendName
        crtChart.Legends.Add(objLegend)
        crtChart.Series(pstrSeriesName).Legend = objLegend.Name
        crtChart.Series(pstrSeriesName).LegendText = pstrSeriesName
    End Sub

    ''' <summary>
    ''' Draws an extra Y axis for a series by overlaying areas. The series moves into a transparent
    ''' area laid exactly over the base area. A third area then holds an invisible copy of the
    ''' series and is shifted left so its Y axis appears beside the main one. For a series named
    ''' Volume, this creates ChartArea_Volume, AxisY_ChartArea_Volume and Volume_Copy. The points
    ''' must already be loaded, because they are copied only once.
    ''' </summary>
    Public Sub CreateYAxis(ByVal chart As Chart, ByVal area As System.Windows.Forms.DataVisualization.Charting.ChartArea, _
                            ByVal series As Series, ByVal axisOffset As Single, ByVal labelsSize As Single, ByVal pstrAxisTital As String)
        Dim newArea As ChartArea = chart.ChartAreas.Add("ChartArea_" & series.Name)

        newArea.Area3DStyle.Enable3D = _is3DEnable
        newArea.BackColor = Color.Transparent
        newArea.BorderColor = Color.Transparent

        newArea.Area3DStyle.Inclination = _intInclination
        newArea.Area3DStyle.IsClustered = _isClustered

        newArea.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes

        newArea.Area3DStyle.Perspective = _intPerspective
        newArea.Area3DStyle.Rotation = _intRotation

        newArea.Area3DStyle.WallWidth = _intWallWidth

        newArea.AxisX.LabelStyle.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
        newArea.AxisX.LabelStyle.Format = "dd MMM"
        newArea.AxisX.LineColor = Color.FromArgb(64, 64, 64, 64)
        newArea.AxisX.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        newArea.AxisY.LabelStyle.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
        newArea.AxisY.LineColor = Color.FromArgb(64, 64, 64, 64)
        newArea.AxisY.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        newArea.BackColor = Color.FromArgb(64, 165, 191, 228)
        newArea.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        newArea.BackSecondaryColor = Color.Transparent
        newArea.BorderColor = Color.FromArgb(64, 64, 64, 64)
        newArea.ShadowColor = Color.Transparent

        ' The overlay area uses twice the configured point depth.
        newArea.Area3DStyle.PointDepth = (_intPointDepth * 2)

        newArea.Area3DStyle.PointGapDepth = _intPointGapDepth

        ' Copying the base area's rectangles makes the overlay cover exactly the same region, so
        ' its plot lines up with the base plot.
        newArea.Position.FromRectangleF(area.Position.ToRectangleF())
        newArea.InnerPlotPosition.FromRectangleF(area.InnerPlotPosition.ToRectangleF())

        ' Disable extra axis labels and tickmark
        newArea.AxisX.MajorGrid.Enabled = False
        newArea.AxisX.MajorTickMark.Enabled = False
        newArea.AxisX.LabelStyle.Enabled = False

        newArea.AxisY.MajorGrid.Enabled = False
        newArea.AxisY.MajorTickMark.Enabled = False
        newArea.AxisY.LabelStyle.Enabled = False
        newArea.AxisY.[IsStartedFromZero] = area.AxisY.[IsStartedFromZero]

        ' Reassigning the area moves the series off the base area and onto the overlay, where it
        ' is scaled by the overlay's own Y axis.
        series.ChartArea = newArea.Name

        Dim axisArea As ChartArea = chart.ChartAreas.Add("AxisY_" & series.ChartArea)
        axisArea.AxisY.Title = pstrAxisTital
        axisArea.AxisY.TitleFont = New Font("Verdana", 12, FontStyle.Bold)

        axisArea.BackColor = Color.Transparent
        axisArea.BorderColor = Color.Transparent
        ' The axis area takes the overlay's rectangles, which were themselves copied from the base
        ' area, so all three start aligned.
        axisArea.Position.FromRectangleF(chart.ChartAreas(series.ChartArea).Position.ToRectangleF())
        axisArea.InnerPlotPosition.FromRectangleF(chart.ChartAreas(series.ChartArea).InnerPlotPosition.ToRectangleF())

        axisArea.Area3DStyle.Enable3D = _is3DEnable

        axisArea.Area3DStyle.Inclination = _intInclination
        axisArea.Area3DStyle.IsClustered = _isClustered

        axisArea.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes

        axisArea.Area3DStyle.Perspective = _intPerspective
        axisArea.Area3DStyle.Rotation = _intRotation

        Dim axisSeries As Series = chart.Series.Add(series.Name + "_Copy")
        axisSeries.ChartType = series.ChartType
        For Each pt As DataPoint In series.Points
            ' Only the first Y value of each point is copied, so for a two-value RangeColumn
            ' series the axis is scaled from the first values alone.
            axisSeries.Points.AddXY(pt.XValue, pt.YValues(0))  ' Plots real Y values correspond to XY points.

        Next
        axisSeries.IsVisibleInLegend = False
        ' The copy is made fully transparent and kept out of the legend; it exists only to give
        ' the axis area the same value range as the real series.
        axisSeries.Color = Color.Transparent
        axisSeries.BorderColor = Color.Transparent
        axisSeries.ChartArea = axisArea.Name

        axisArea.AxisX.LineWidth = 0     ' Comment to view axis line.
        axisArea.AxisX.MajorGrid.Enabled = False
        axisArea.AxisX.MinorGrid.Enabled = False
        axisArea.AxisX.MajorTickMark.Enabled = False     ' Comment to view tickmarks.
        axisArea.AxisX.LabelStyle.Enabled = False        ' Comment to view labels.

        axisArea.AxisY.MajorGrid.Enabled = False         ' Comment to view grids.
        axisArea.AxisY.MinorGrid.Enabled = False
        axisArea.AxisY.[IsStartedFromZero] = area.AxisY.[IsStartedFromZero]

        ' Positions are percentages. With the base area at X 10 and axisOffset 5, the axis area
        ' starts at 5, and moving its inner plot right by labelsSize leaves room for the axis
        ' labels in the gap.
        axisArea.Position.X -= axisOffset
        axisArea.InnerPlotPosition.X += labelsSize


    End Sub

    ''' <summary>
    ''' Styles the chart's first title, so the chart must already have at least one title. Otherwise
    ''' the indexer throws and the error is shown in a message box.
    ''' </summary>
    Public Sub ShowChartTital(ByRef pcrtChart As Chart, ByVal pstrChartTital As String)

        Try

            pcrtChart.Titles(0).Text = pstrChartTital
            pcrtChart.Titles(0).Font = New Font("Verdana", 12, FontStyle.Regular)
            pcrtChart.Titles(0).ForeColor = Color.Blue
            pcrtChart.Titles(0).BorderColor = Color.FromArgb(220, 26, 59, 105)
            pcrtChart.Titles(0).BackColor = Color.FromArgb(220, 211, 223, 240)
            pcrtChart.Titles(0).Alignment = ContentAlignment.BottomRight
            pcrtChart.Titles(0).ToolTip = "Title"
            ' Alignment is assigned twice, and this later value, TopCenter, is the one that takes
            ' effect.
            pcrtChart.Titles(0).Alignment = ContentAlignment.TopCenter

        Catch ex As Exception
            MsgBox("Error In Display ChartTital : " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Finds the index market watch whose trimmed name matches Sensex ignoring case and uses its Id
    ''' as the MWID parameter. It then requests that watch's list from the server and passes a
    ''' successful reply to LoadIndicesCollection. It returns silently when the collection is
    ''' missing or no watch matches.
    ''' </summary>
    Public Sub InitializeSensexLogIndicesCollection()
        Try


            Dim strToken As String = String.Empty

            If gobjIndexMarketWatchColl Is Nothing Then Return

            For Each objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gobjIndexMarketWatchColl
                If objMarketWatch.Name.Trim.ToUpper() = "Sensex".ToUpper() Then
                    strToken = CStr(objMarketWatch.Id)
                    Exit For
                End If
            Next

            If String.IsNullOrEmpty(strToken) Then Return

            ' Both index dictionaries are created only when missing, so existing contents are kept
            ' before LoadIndicesCollection runs.
            If gdctcollNSEIndices Is Nothing Then gdctcollNSEIndices = New Dictionary(Of String, String)

            If gdctcollZALVITROIndices Is Nothing Then gdctcollZALVITROIndices = New Dictionary(Of String, String)

            ' Parameter names and values are kept in two parallel lists; the entry at each
            ' position in one must pair with the same position in the other, so each name and its
            ' value are added together.
            Dim _istrPara As New ArrayList
            Dim _istrName As New ArrayList

            _istrName.Add("marketwatchusid") : _istrPara.Add(gobjUtilityLoginDetails.UserLoginId)
            _istrName.Add("MWID") : _istrPara.Add(strToken)
            ' In HTTP mode an extra mode/proxy pair is sent before the login key and thick-client
            ' pairs.
            If gblnConnectOnHTTP Then
                _istrName.Add(MODE_STRING)
                _istrPara.Add(PROXY_STRING)
            End If
            _istrName.Add(gobjUtilityConnParameters.LoginKeyName)
            _istrPara.Add(gobjUtilityConnParameters.LoginKeyValue)
            _istrName.Add(gobjUtilityConnParameters.ThickClientParameter)
            _istrPara.Add(gobjUtilityConnParameters.ThickClientValue)

            Dim objData As String = GetDataFromServer(MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, CType(_istrName.ToArray(GetType(String)), String()), _
                                                      CType(_istrPara.ToArray(GetType(String)), String()), False, Nothing, False, "")

            Dim objRecord As New RecordHelper(objData)
            ' The first field of the first record carries the status; on failure the second field,
            ' holding the server's text, is logged in place of loading the collection.
            If objRecord.getField(0, 0) = General.SUCCESS_FLAG Then
                LoadIndicesCollection(objRecord)
            Else
                Logger.WriteLog("Error while loading IndicesCollection." & objRecord.getField(0, 1))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading SensexLogIndicesCollection." & ex.Message)
        End Try
    End Sub

End Module
