''' <summary>
''' Members that the files of frmListMarketByMovement use and no file declares: the session
''' objects under the names it reads, its texts (placeholders made from each name), the contract
''' of the current selection, and the chart helpers that lay out the movement chart.
''' </summary>
Partial Public Class frmListMarketByMovement

    ''' <summary>Exchange, market and segment lookups: the session's one.</summary>
    Private Shared ReadOnly Property gobjUtilities As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' Reads the session's gobjUtilityEMS on every access and keeps nothing here, so the
            ' window always sees whatever that global holds at the moment of the call.
            Return gobjUtilityEMS
        End Get
    End Property

    ''' <summary>The contract lookups: the session's one.</summary>
    Private Shared ReadOnly Property gFTConnect As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' Like gobjUtilities, this passes gobjUtilityScript straight through on each read,
            ' under the name the window's contract lookups use.
            Return gobjUtilityScript
        End Get
    End Property

    ''' <summary>
    ''' The session's login details, read from gobjUtilityLoginDetails on every access.
    ''' </summary>
    Private Shared ReadOnly Property gobjLoginUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>
    ''' Returns gfrmMDIMain itself on each read, so code using gMDIForm and code using the global
    ''' act on the same window object.
    ''' </summary>
    Private Shared ReadOnly Property gMDIForm As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    ''' <summary>A cleared box and an unset filter.</summary>
    Friend Const ALL_TEXT As String = ""
    Friend Const DISPLAY_ALL As String = "DISPLAY_ALL"
    Friend Const SEARCH_EQUITY_DERIVATIVE As String = "SEARCH_EQUITY_DERIVATIVE"
    Friend Const SGT_EGR_VALUE As String = "SGT_EGR_VALUE"
    ''' <summary>
    ''' A single backslash, so joining it between two path parts acts as the directory separator.
    ''' </summary>
    Friend Const USR_SYSTEM_CONFIG_DIR As String = "\"
    ''' <summary>
    ''' The font family that InitializeChartArea builds the X axis label font from.
    ''' </summary>
    Friend Const CRT_ERROR_FONT_TYPE As String = "Microsoft Sans Serif"
    Friend Const gconnConnection As String = "gconnConnection"
    Friend Const str_INTERVAL_POSITIVE_INTEGER_ERROR As String = "str_INTERVAL_POSITIVE_INTEGER_ERROR"
    Friend Const str_INTERVAL_TABLE_ZALRORO_COLUMN As String = "str_INTERVAL_TABLE_ZALRORO_COLUMN"
    Friend Const str_LIST_MARKET_BY_MOVEMENT_REQUEST As String = "str_LIST_MARKET_BY_MOVEMENT_REQUEST"
    Friend Const str_ENTER_TOKEN_TEXT As String = "str_ENTER_TOKEN_TEXT"
    Friend Const MSG_FILL_CONTROL_ERR As String = "MSG_FILL_CONTROL_ERR"
    Friend Const str_PopulateLatestListingEquity As String = "str_PopulateLatestListingEquity"
    Friend Const str_Error_Response_Error As String = "str_Error_Response_Error"
    ''' <summary>
    ''' Shared, so every instance of this window reads and writes one history message; it starts as
    ''' Nothing.
    ''' </summary>
    Friend Shared gstrFormHistoryMsg As String

    ''' <summary>The column names of the reply that the chart reads.</summary>
    Friend Const str_CHANGE_OVER_PREV_CLOSE As String = "str_CHANGE_OVER_PREV_CLOSE"
    Friend Const str_PER_CHANGE_N_PRICE As String = "str_PER_CHANGE_N_PRICE"
    Friend Const str_LAST_TRADE_TIME As String = "str_LAST_TRADE_TIME"
    Friend Const str_LAST_TRADE_PRICE As String = "str_LAST_TRADE_PRICE"
    Friend Const strLast_Traded_Quantity As String = "strLast_Traded_Quantity"

    ''' <summary>The chart's areas, series and titles. A range column takes its two Y values as "low,high".</summary>
    Friend Const strCandleChartArea As String = "strCandleChartArea"
    ''' <summary>
    ''' InitializeChartArea and InitializeSeries find areas by name, so these distinct names are
    ''' what keep the areas apart on one chart.
    ''' </summary>
    Friend Const strCandleChartAreaPrice As String = "strCandleChartAreaPrice"
    Friend Const strCandleChartAreaVolume As String = "strCandleChartAreaVolume"
    Friend Const strseriesBuySellPerc As String = "strseriesBuySellPerc"
    Friend Const strseriesTradedQtyBar As String = "strseriesTradedQtyBar"
    Friend Const strseriesTradedPriceLine As String = "strseriesTradedPriceLine"
    Friend Const strTradedQtyValueMember As String = "strTradedQtyValueMember"
    Friend Const strPerColsign As String = ","
    Friend Const strLegend As String = "strLegend"
    Friend Const strBuyay_Vs_Sell_Percentage As String = "strBuyay_Vs_Sell_Percentage"
    Friend Const strChartJustifyColumn As String = "strChartJustifyColumn"

    ''' <summary>The contract of the current selection, which the window opens on; none is set.</summary>
    Friend Shared gstrSecurityDataExchangeValue As String = Constants.General.MKT_EQUITY_VALUE
    ''' <summary>
    ''' These selection fields are Shared, so a contract chosen in one instance of the window is
    ''' what every other instance reads too.
    ''' </summary>
    Friend Shared gstrSecurityDataExchange As String = Constants.General.EX_ZALVITRO
    Friend Shared gstrSecurityDataSymbol As String = ALL_TEXT
    Friend Shared gstrSecurityDataToken As String = "0"
    Friend Shared gstrSecurityDataSeries As String = ALL_TEXT
    Friend Shared gstrSecurityDataInstrumentName As String = ALL_TEXT
    Friend Shared gstrSecurityDataExpiryDate As String = ALL_TEXT
    Friend Shared gstrSecurityDataStrikePrice As String = "0"
    Friend Shared gstrSecurityDataOptionType As String = ALL_TEXT
    Friend Shared gstrDerivativeDataSymbol As String = ALL_TEXT
    Friend Shared gstrDerivativeDataToken As String = "0"
    Friend Shared gstrDerivativeDataExchange As String = Constants.General.EX_ZALVITRO

    ''' <summary>The symbols offered per exchange while typing.</summary>
    Friend Shared mcolScriptCollectionSymbolEGRBSE As String() = New String() {}
    Friend Shared mcolScriptCollectionSymbolZALVITRO As String() = New String() {}
    Friend Shared mcolScriptCollectionSymbolNSE As String() = New String() {}

    ''' <summary>Escape and Ctrl+Tab leave the window for the main window.</summary>
    Private Sub TabCloseEvent(ByVal pblnClose As Boolean)
        ' Does nothing when pblnClose is False or the main window is Nothing.
        If pblnClose AndAlso gfrmMDIMain IsNot Nothing Then gfrmMDIMain.Activate()
    End Sub

    ''' <summary>The widths of the search panel's controls follow the font size.</summary>
    Private Shared Sub GetColumnsWidth(ByVal pobjPanel As Control, ByVal pdecFontSize As Decimal)
        ' Only the panel's own Font is replaced, with the same family at the given size converted
        ' to Single; child controls that do not set a font of their own take it through Windows
        ' Forms font inheritance.
        pobjPanel.Font = New Font(pobjPanel.Font.FontFamily, CSng(pdecFontSize))
    End Sub

    Private Shared Sub CtlContractSelectorResize(ByVal pobjSelector As Control)
        ' Refresh only repaints the selector; it does not change its size or layout.
        pobjSelector.Refresh()
    End Sub

#Region "Chart helpers"

    ''' <summary>
    ''' InitializeChartArea reads the font size and label interval from these fields. Both start at
    ''' 0 until their setters run.
    ''' </summary>
    Private mblnIsCandleChart As Boolean
    Private mintDecimalValue As Integer
    Private mblnShowVolume As Boolean
    Private mblnShowPrice As Boolean
    Private mintCandleChartFontSize As Integer
    Private mintCandleChartLabelInterval As Integer
    Private mintCandleChartStartIndex As Integer
    Private mintCandleChartMaxPoints As Integer
    Private mintCandleChartDefaultPoints As Integer
    Private mblnCandleChartZoom As Boolean
    Private mintMinVisibleCandlenos As Integer
    Private mintMinVisibleSpacing As Integer
    Private mintMaxVisibleCandlenos As Integer
    Private mintMaxnoVisibleCandels As Integer
    Private mintMinRangeSpacing As Integer
    Private mintUIKeyMargin As Integer
    Private mintUIKeysmallerMargin As Integer
    Private mintUIKeyLargerMargin As Integer

    ''' <summary>
    ''' Each setter stores its argument without checking it; a range is applied only where a value
    ''' is read, as InitializeChartArea does with Math.Max.
    ''' </summary>
    Private Sub SetIsCandleChart(ByVal pblnValue As Boolean)
        mblnIsCandleChart = pblnValue
    End Sub
    Private Sub SetDecimalValue(ByVal pintValue As Integer)
        mintDecimalValue = pintValue
    End Sub
    Private Sub SetShowVolume(ByVal pblnValue As Boolean)
        mblnShowVolume = pblnValue
    End Sub
    Private Sub SetShowPrice(ByVal pblnValue As Boolean)
        mblnShowPrice = pblnValue
    End Sub
    Private Sub SetCandleChartFontSize(ByVal pintValue As Integer)
        mintCandleChartFontSize = pintValue
    End Sub
    Private Sub SetCandleChartLabelInterval(ByVal pintValue As Integer)
        mintCandleChartLabelInterval = pintValue
    End Sub
    Private Sub SetCandleChartStartIndex(ByVal pintValue As Integer)
        mintCandleChartStartIndex = pintValue
    End Sub
    Private Sub SetCandleChartMaxPoints(ByVal pintValue As Integer)
        mintCandleChartMaxPoints = pintValue
    End Sub
    Private Sub SetCandleChartDefaultPoints(ByVal pintValue As Integer)
        mintCandleChartDefaultPoints = pintValue
    End Sub
    Private Sub SetCandleChartZoom(ByVal pblnValue As Boolean)
        mblnCandleChartZoom = pblnValue
    End Sub
    Private Sub SetCandleChartMinVisibleCandlenos(ByVal pintValue As Integer)
        mintMinVisibleCandlenos = pintValue
    End Sub
    Private Sub SetCandleChartMinVisibleSpacing(ByVal pintValue As Integer)
        mintMinVisibleSpacing = pintValue
    End Sub
    Private Sub SetCandleChartMaxVisibleCandlenos(ByVal pintValue As Integer)
        mintMaxVisibleCandlenos = pintValue
    End Sub
    ''' <summary>
    ''' This setter and SetCandleChartMaxVisibleCandlenos write two separate fields,
    ''' mintMaxnoVisibleCandels and mintMaxVisibleCandlenos.
    ''' </summary>
    Private Sub SetCandleChartMaxnoVisibleCandels(ByVal pintValue As Integer)
        mintMaxnoVisibleCandels = pintValue
    End Sub
    Private Sub SetCandleChartMinRangeSpacing(ByVal pintValue As Integer)
        mintMinRangeSpacing = pintValue
    End Sub
    Private Sub SetCandleChartUIKeyMargin(ByVal pintValue As Integer)
        mintUIKeyMargin = pintValue
    End Sub
    Private Sub SetCandleChartUIKeysmallerMargin(ByVal pintValue As Integer)
        mintUIKeysmallerMargin = pintValue
    End Sub
    Private Sub SetCandleChartUIKeyLargerMargin(ByVal pintValue As Integer)
        mintUIKeyLargerMargin = pintValue
    End Sub

    ''' <summary>Empties the chart of its areas, series and titles.</summary>
    Private Sub InitializeGraph(ByRef pobjChart As DataVisualization.Charting.Chart)
        ' After this clear, the Initialize methods below create every area and series anew.
        ' Without it, an area or series of the same name would be reused, keeping any settings
        ' that those methods do not set again.
        pobjChart.ChartAreas.Clear()
        pobjChart.Series.Clear()
        pobjChart.Titles.Clear()
    End Sub

    Private Sub InitializeChartArea(ByRef pobjChart As DataVisualization.Charting.Chart, ByVal pintIndex As Integer, ByVal pstrName As String, ByVal pblnShowGrid As Boolean)
        ' The area is added only if no area has that name, so a second call for the same name
        ' updates the existing area instead of adding a duplicate name, which the chart's
        ' collection rejects.
        If pobjChart.ChartAreas.IndexOf(pstrName) < 0 Then pobjChart.ChartAreas.Add(pstrName)
        With pobjChart.ChartAreas(pstrName)
            .AxisX.MajorGrid.Enabled = pblnShowGrid
            .AxisY.MajorGrid.Enabled = pblnShowGrid
            ' Math.Max keeps the size at least 1 point: at the default 0 the labels use size 1,
            ' and at 9 they use 9.
            .AxisX.LabelStyle.Font = New Font(CRT_ERROR_FONT_TYPE, Math.Max(1, mintCandleChartFontSize))
            ' An interval of 1 labels every point and 3 labels every third one; 0 or a negative
            ' setting becomes 1.
            .AxisX.LabelStyle.Interval = Math.Max(1, mintCandleChartLabelInterval)
        End With
    End Sub

    Private Sub InitializeSeries(ByRef pobjChart As DataVisualization.Charting.Chart, ByVal pstrName As String, ByVal penmType As DataVisualization.Charting.SeriesChartType, ByVal pstrChartArea As String)
        ' As with areas, an existing series of this name is reused, and its type and area are then
        ' overwritten.
        If pobjChart.Series.IndexOf(pstrName) < 0 Then pobjChart.Series.Add(pstrName)
        pobjChart.Series(pstrName).ChartType = penmType
        ' The series is placed by area name, so InitializeChartArea should already have added an
        ' area named pstrChartArea.
        pobjChart.Series(pstrName).ChartArea = pstrChartArea
    End Sub

    Private Sub AssignValueFields(ByRef pobjChart As DataVisualization.Charting.Chart, ByVal pstrValueMember As String, ByVal pstrSeries As String)
        ' YValueMembers names the bound data column or columns that give the Y values.
        ' Series(pstrSeries) looks the series up by name, so InitializeSeries must have added it
        ' first.
        pobjChart.Series(pstrSeries).YValueMembers = pstrValueMember
    End Sub

    ''' <summary>One label per row on the X axis, so the chart lines up with the rows of the list.</summary>
    Private Sub JustifyChartwiththeTableRows(ByVal pobjChart As DataVisualization.Charting.Chart, ByVal pobjArea As DataVisualization.Charting.ChartArea, ByVal pobjSeries As DataVisualization.Charting.Series, ByVal pintLeft As Integer, ByVal pintRight As Integer, ByVal pstrColumn As String)
        ' Interval 1 puts a label and grid line at every X unit, one per row. Turning the margin
        ' off removes the gap at both ends, so the first and last points sit on the axis edges.
        pobjArea.AxisX.Interval = 1
        pobjArea.AxisX.IsMarginVisible = False
    End Sub

    Private Sub InitializeChartTitle(ByRef pobjChart As DataVisualization.Charting.Chart, ByVal pstrTitle As String)
        ' Clearing first leaves exactly one title, so repeated calls replace the title instead of
        ' stacking titles.
        pobjChart.Titles.Clear()
        pobjChart.Titles.Add(pstrTitle)
    End Sub

    ''' <summary>The place of the chart areas in percent of the chart: the area and its inner plot.</summary>
    Private Shared Function GetAutoPositionValue() As Boolean
        ' False turns off the chart's automatic layout, so the fixed percentages below decide
        ' where each area sits.
        Return False
    End Function
    Private Shared Function GetPositionValue() As Single
        ' For example, X 5 with width 85 spans 5% to 90% of the chart's width, and Y 10 with
        ' height 85 spans 10% to 95% of its height.
        Return 5.0F
    End Function
    Private Shared Function GetPositionYValue() As Single
        Return 10.0F
    End Function
    Private Shared Function GetPositionWidthValue() As Single
        Return 85.0F
    End Function
    Private Shared Function GetPositionYHeightValue() As Single
        Return 85.0F
    End Function
    Private Shared Function GetInnerPlotPositionXValue() As Single
        ' The inner plot values are percentages of the area, not of the chart. X 10 with width 90
        ' fills 10% to 100% of the area's width; Y 0 with height 90 fills the top 90% and leaves
        ' the bottom 10% outside the plot.
        Return 10.0F
    End Function
    Private Shared Function GetInnerPlotPositionYValue() As Single
        Return 0.0F
    End Function
    Private Shared Function GetPositionWidthInnerPlotValue() As Single
        Return 90.0F
    End Function
    Private Shared Function GetPositionINnerPlotYHeightValue() As Single
        Return 90.0F
    End Function

#End Region

End Class
