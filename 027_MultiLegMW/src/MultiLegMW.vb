Imports System.ComponentModel
Imports Constant

''' <summary>
''' The multi-leg market watch grid: one line per MWRow, one column per MWColumn, each cell an
''' MWData of MWData_2D_Array (rows by columns). A heading line names the columns; a changed cell
''' takes the up, down or no-change colours of FillStyle; the chosen row and cell are marked.
''' MarketWatchHelper fills it from the server's reply and the broadcasts; the screens read the
''' chosen row's keys. A sortable column (mintSortableColumn, -1 none) orders the rows at each
''' tick of MwUpdateTimer.
''' </summary>
Public Class MultiLegMW
    Inherits UserControl

    ''' <summary>Raised when another row is chosen, with its index.</summary>
    Public Event RowMoved(ByVal pintCurRow As Integer)
    ''' <summary>Raised when the rows are ordered anew, with the rows in their new order.</summary>
    Public Event RowOrderChanged(ByVal parrRows() As MWRow)

    Private marrColumns() As MWColumn
    Private marrRows() As MWRow
    Private marrData()() As MWData
    Private mobjExcelSheet As Object
    Private mobjExcelApplication As Object

    ''' <summary>Whether a symbol is shown in colour: the setting the rows (MWRef) follow.</summary>
    Public Shared Property ShowSymbolColor As Boolean
        Get
            Return MWRef.ShowSymbolColor
        End Get
        Set(ByVal value As Boolean)
            MWRef.ShowSymbolColor = value
        End Set
    End Property
    ''' <summary>The milliseconds a scrip search waits after the last key, as the user set it.</summary>
    Public Shared Property ScripSearchDuration As Integer
    Public mintSortableColumn As Int16 = -1
    Public WithEvents MwUpdateTimer As New Timer()
    Public Property CurRow As Integer = -1
    Public Property CurCol As Integer
    Public Property SearchColumn As String
    Public Property IsActive As Boolean = True
    Private mblnShowHeader As Boolean = True
    Public Property FillStyle As GridConstants.FillStyleBorder = GridConstants.FillStyleBorder.FILLBACKGROUND
    ''' <summary>
    ''' How a changed cell is marked: StopAllChangeEffect marks none; the others each leave out one
    ''' mark of FillStyle (the filled background, the text colour on it, the text colour alone, the
    ''' border). ReqCommaInMWValues shows numbers with thousands separators. DisallowEventsOnControl
    ''' chooses rows without telling the screen (RowMoved).
    ''' </summary>
    Public Property StopAllChangeEffect As Boolean
    Public Property StopBackGroundFill As Boolean
    Public Property StopForeGroundFill As Boolean
    Public Property StopForeGroundFontFill As Boolean
    Public Property StopBackGroundBorderFill As Boolean
    Public Property StopForeGroundBorederFill As Boolean
    Public Property ReqCommaInMWValues As Boolean
    Public Property DisallowEventsOnControl As Boolean
    ''' <summary>Settings the hosting window gives the grid: header picture and spacing, the scroll bar check, the decimals of highlighted prices, and whether the next Delete removes several rows.</summary>
    Public Property ColumnHeaderImage As Boolean
    Public Property ColumnHeaderSpacing As Integer
    Public Property ForceScrollBarCheck As Boolean
    Public Property HighlightedDecimal As Double
    Public Property mlbnDeleteMultiple As Boolean

    Public Property GridFont As Font = New Font(FontFamily.GenericSansSerif, 8.25!)
    Public Property GridBGColor As Color = Color.Black
    Public Property GridFGColor As Color = Color.White
    Public Property GridLinesColor As Color = Color.DimGray
    Public Property ColumnHeaderBGColor As Color = Color.DimGray
    Public Property ColumnHeaderFGColor As Color = Color.White
    Public Property RowSelectBGColor As Color = Color.FromArgb(204, 204, 255)
    Public Property CellSelectBGColor As Color = Color.FromArgb(153, 153, 255)
    Public Property CellUpFillBGColor As Color = Color.Green
    Public Property CellUpBorderBGColor As Color = Color.Black
    Public Property CellUpFillFGColor As Color = Color.White
    Public Property CellUpBorderFGColor As Color = Color.Green
    Public Property CellUpFontColor As Color = Color.Lime
    Public Property CellDownFillBGColor As Color = Color.Red
    Public Property CellDownBorderBGColor As Color = Color.Black
    Public Property CellDownFillFGColor As Color = Color.White
    Public Property CellDownBorderFGColor As Color = Color.Red
    Public Property CellDownFontColor As Color = Color.Red
    Public Property CellNochangeFillBGColor As Color = Color.Goldenrod
    Public Property CellNochangeBorderBGColor As Color = Color.Black
    Public Property CellNochangeFillFGColor As Color = Color.White
    Public Property CellNochangeBorderFGColor As Color = Color.White
    Public Property CellNoChangeFontColor As Color = Color.White

    Public Sub New()
        DoubleBuffered = True
        AutoScroll = True
        BackColor = GridBGColor
        SetStyle(ControlStyles.Selectable, True)
    End Sub

#Region "Rows, columns and cells"
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property MW_Columns_Array() As MWColumn()
        Get
            Return marrColumns
        End Get
        Set(ByVal value As MWColumn())
            marrColumns = value
            FillData(False)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property MW_Rows_Array() As MWRow()
        Get
            Return marrRows
        End Get
        Set(ByVal value As MWRow())
            marrRows = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property MWData_2D_Array() As MWData()()
        Get
            Return marrData
        End Get
        Set(ByVal value As MWData()())
            marrData = value
        End Set
    End Property

    Public ReadOnly Property MaxRow() As Integer
        Get
            Return If(marrRows Is Nothing, 0, marrRows.Length)
        End Get
    End Property

    Public ReadOnly Property MaxCol() As Integer
        Get
            Return If(marrColumns Is Nothing, 0, marrColumns.Length)
        End Get
    End Property

    ''' <summary>The text of a cell, empty where there is none.</summary>
    Public Function GetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer) As String
        Dim lobjData As MWData = Cell(pintRow, pintCol)
        Return If(lobjData Is Nothing OrElse lobjData.Value Is Nothing, String.Empty, lobjData.Value)
    End Function

    Private Function Cell(ByVal pintRow As Integer, ByVal pintCol As Integer) As MWData
        If marrData Is Nothing OrElse pintRow < 0 OrElse pintRow >= marrData.Length OrElse marrData(pintRow) Is Nothing Then Return Nothing
        If pintCol < 0 OrElse pintCol >= marrData(pintRow).Length Then Return Nothing
        Return marrData(pintRow)(pintCol)
    End Function

    ''' <summary>The index of the column of this name, -1 when there is none.</summary>
    Public Function GetColumnIndexFromName(ByVal pstrName As String) As Integer
        If marrColumns Is Nothing Then Return -1
        For lintCol As Integer = 0 To marrColumns.Length - 1
            If marrColumns(lintCol).Name = pstrName Then Return lintCol
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The keys of a row's leg (pintRow -1: every row, pintLeg -1: every leg), joined by commas.
    ''' </summary>
    Public Function GetKeys(ByVal pintRow As Integer, ByVal pintLeg As Integer) As String
        Dim lcolKeys As New List(Of String)
        If marrRows IsNot Nothing Then
            For lintRow As Integer = 0 To marrRows.Length - 1
                If (pintRow = -1 OrElse pintRow = lintRow) AndAlso marrRows(lintRow) IsNot Nothing AndAlso marrRows(lintRow).KeysTEM IsNot Nothing Then
                    For lintLeg As Integer = 0 To marrRows(lintRow).KeysTEM.Length - 1
                        If pintLeg = -1 OrElse pintLeg = lintLeg Then lcolKeys.Add(marrRows(lintRow).KeysTEM(lintLeg))
                    Next
                End If
            Next
        End If
        Return String.Join(",", lcolKeys)
    End Function

    ''' <summary>The keys of the chosen row's legs, Nothing when no row is chosen.</summary>
    Public Function GetCurrentKeys() As String()
        If marrRows Is Nothing OrElse CurRow < 0 OrElse CurRow >= marrRows.Length OrElse marrRows(CurRow) Is Nothing Then Return Nothing
        Return marrRows(CurRow).KeysTEM
    End Function

    ''' <summary>The row at pintRow, Nothing past the rows.</summary>
    Public Function GetRowInfo(ByVal pintRow As Integer) As MWRow
        If marrRows Is Nothing OrElse pintRow < 0 OrElse pintRow >= marrRows.Length Then Return Nothing
        Return marrRows(pintRow)
    End Function

    ''' <summary>The key of the chosen cell's leg (the first leg for a formula column).</summary>
    Public Function GetCurrentKey() As String
        Dim larrKeys() As String = GetCurrentKeys()
        If larrKeys Is Nothing OrElse larrKeys.Length = 0 Then Return String.Empty
        Dim lintLeg As Integer = 0
        If marrColumns IsNot Nothing AndAlso CurCol >= 0 AndAlso CurCol < marrColumns.Length AndAlso marrColumns(CurCol).LegID < larrKeys.Length AndAlso marrColumns(CurCol).LegID >= 0 Then
            lintLeg = marrColumns(CurCol).LegID
        End If
        Return larrKeys(lintLeg)
    End Function

    ''' <summary>The row whose leg pintLeg (from 1; 0 any leg) has this key, -1 when none.</summary>
    Public Function GetRowPositionOfKey(ByVal pstrKey As String, ByVal pintLeg As Integer) As Integer
        If marrRows Is Nothing Then Return -1
        For lintRow As Integer = 0 To marrRows.Length - 1
            If marrRows(lintRow) Is Nothing OrElse marrRows(lintRow).KeysTEM Is Nothing Then Continue For
            For lintLeg As Integer = 0 To marrRows(lintRow).KeysTEM.Length - 1
                If (pintLeg <= 0 OrElse pintLeg - 1 = lintLeg) AndAlso marrRows(lintRow).KeysTEM(lintLeg) = pstrKey Then Return lintRow
            Next
        Next
        Return -1
    End Function
#End Region

#Region "Showing"
    ''' <summary>Shows the grid as its rows, columns and cells now stand.</summary>
    Public Sub ShowMW()
        FillData(False)
    End Sub

    ''' <summary>Lays the grid out for its rows and columns again and draws it (pblnKeepScroll: stay where scrolled).</summary>
    Public Sub FillData(ByVal pblnKeepScroll As Boolean)
        Dim lintWidth As Integer = 0
        If marrColumns IsNot Nothing Then
            For Each lobjColumn As MWColumn In marrColumns
                lintWidth += lobjColumn.Width
            Next
        End If
        AutoScrollMinSize = New Size(lintWidth, HeaderHeight + MaxRow * MWRow.HEIGHT)
        If Not pblnKeepScroll Then AutoScrollPosition = Point.Empty
        Invalidate()
    End Sub

    ''' <summary>Shows or hides the row of column names (the watch's header setting).</summary>
    Public Sub ShowHeader(ByVal pblnShow As Boolean)
        mblnShowHeader = pblnShow
    End Sub

    Public Sub FillHeader()
        Invalidate(New Rectangle(0, 0, Width, HeaderHeight))
    End Sub

    Public Sub RePaintRow(ByVal pintRow As Integer)
        If pintRow < 0 OrElse pintRow >= MaxRow Then Return
        Invalidate(New Rectangle(0, RowTop(pintRow), Width, MWRow.HEIGHT))
    End Sub

    ''' <summary>Draws a cell again; its state now counts as shown.</summary>
    Public Function RePaintCell(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Dim lobjData As MWData = Cell(pintRow, pintCol)
        If lobjData Is Nothing Then Return False
        Invalidate(CellBounds(pintRow, pintCol))
        lobjData.PreviousState = lobjData.State
        Return True
    End Function

    Private ReadOnly Property HeaderHeight() As Integer
        Get
            Return If(mblnShowHeader, MWRow.HEIGHT, 0)
        End Get
    End Property

    Private Function RowTop(ByVal pintRow As Integer) As Integer
        Return HeaderHeight + pintRow * MWRow.HEIGHT + AutoScrollPosition.Y
    End Function

    Private Function CellBounds(ByVal pintRow As Integer, ByVal pintCol As Integer) As Rectangle
        Dim lintLeft As Integer = AutoScrollPosition.X
        For lintCol As Integer = 0 To pintCol - 1
            lintLeft += marrColumns(lintCol).Width
        Next
        Return New Rectangle(lintLeft, RowTop(pintRow), marrColumns(pintCol).Width, MWRow.HEIGHT)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.Clear(GridBGColor)
        If marrColumns Is Nothing Then Return
        Using lobjLines As New Pen(GridLinesColor)
            For lintCol As Integer = 0 To marrColumns.Length - 1
                If mblnShowHeader Then
                    Dim lobjHeader As Rectangle = CellBounds(0, lintCol)
                    lobjHeader.Y = 0
                    Using lobjBrush As New SolidBrush(ColumnHeaderBGColor)
                        e.Graphics.FillRectangle(lobjBrush, lobjHeader)
                    End Using
                    TextRenderer.DrawText(e.Graphics, marrColumns(lintCol).Header, GridFont, lobjHeader, ColumnHeaderFGColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    e.Graphics.DrawRectangle(lobjLines, lobjHeader)
                End If
                For lintRow As Integer = 0 To MaxRow - 1
                    Dim lobjBounds As Rectangle = CellBounds(lintRow, lintCol)
                    If lobjBounds.Bottom < HeaderHeight OrElse Not lobjBounds.IntersectsWith(e.ClipRectangle) Then Continue For
                    DrawCell(e.Graphics, lintRow, lintCol, lobjBounds)
                    e.Graphics.DrawRectangle(lobjLines, lobjBounds)
                Next
            Next
        End Using
    End Sub

    Private Sub DrawCell(ByVal pobjGraphics As Graphics, ByVal pintRow As Integer, ByVal pintCol As Integer, ByVal pobjBounds As Rectangle)
        Dim lobjData As MWData = Cell(pintRow, pintCol)
        Dim lobjBack As Color = If(pintRow = CurRow, If(pintCol = CurCol, CellSelectBGColor, RowSelectBGColor), GridBGColor)
        Dim lobjFore As Color = If(pintRow = CurRow, Color.Black, GridFGColor)
        If lobjData IsNot Nothing AndAlso Not StopAllChangeEffect Then
            Dim lobjFill, lobjFont As Color
            Select Case lobjData.State
                Case GridConstants.CellState.CELL_STATE_UP, GridConstants.CellState.Up, GridConstants.CellState.HIGH
                    lobjFill = CellUpFillBGColor : lobjFont = CellUpFontColor
                Case GridConstants.CellState.CELL_STATE_DOWN, GridConstants.CellState.DOWN, GridConstants.CellState.LOW
                    lobjFill = CellDownFillBGColor : lobjFont = CellDownFontColor
                Case Else
                    lobjFill = lobjBack : lobjFont = lobjFore
            End Select
            If (FillStyle = GridConstants.FillStyleBorder.FILLBACKGROUND OrElse FillStyle = GridConstants.FillStyleBorder.Both) AndAlso lobjFill <> lobjBack AndAlso Not StopBackGroundFill Then
                lobjBack = lobjFill
                If Not StopForeGroundFill Then lobjFore = CellUpFillFGColor
            ElseIf Not StopForeGroundFontFill Then
                lobjFore = lobjFont
            End If
        End If
        Using lobjBrush As New SolidBrush(lobjBack)
            pobjGraphics.FillRectangle(lobjBrush, pobjBounds)
        End Using
        If (FillStyle = GridConstants.FillStyleBorder.FILLBORDER OrElse FillStyle = GridConstants.FillStyleBorder.Both) AndAlso lobjData IsNot Nothing AndAlso lobjFore <> GridFGColor AndAlso Not (StopBackGroundBorderFill OrElse StopForeGroundBorederFill) Then
            Using lobjBorder As New Pen(lobjFore, 2)
                pobjGraphics.DrawRectangle(lobjBorder, Rectangle.Inflate(pobjBounds, -1, -1))
            End Using
        End If
        If lobjData IsNot Nothing AndAlso lobjData.Value IsNot Nothing Then
            TextRenderer.DrawText(pobjGraphics, CellText(lobjData.Value), GridFont, pobjBounds, lobjFore,
                                  If(IsNumeric(lobjData.Value), TextFormatFlags.Right, TextFormatFlags.Left) Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End If
    End Sub

    Private Function CellText(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If Not ReqCommaInMWValues OrElse Not Decimal.TryParse(pstrValue, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, ldecValue) Then Return pstrValue
        Dim lintDot As Integer = pstrValue.IndexOf("."c)
        Return ldecValue.ToString("N" & If(lintDot < 0, 0, pstrValue.Length - lintDot - 1), Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "Choosing and ordering rows"
    ''' <summary>Chooses a cell, shows it and tells the screen the row.</summary>
    Public Sub OnItemClicked(ByVal pintRow As Integer, ByVal pintCol As Integer)
        If pintRow < 0 OrElse pintRow >= MaxRow Then Return
        Dim lintOldRow As Integer = CurRow
        CurRow = pintRow
        CurCol = Math.Max(0, Math.Min(pintCol, MaxCol - 1))
        RePaintRow(lintOldRow)
        RePaintRow(CurRow)
        If Not DisallowEventsOnControl Then RaiseEvent RowMoved(CurRow)
    End Sub

    ''' <summary>Chooses the row at pintRow, in the chosen column, as a click on it does.</summary>
    Public Sub SelectRow(ByVal pintRow As Integer)
        OnItemClicked(pintRow, CurCol)
    End Sub

    ''' <summary>The row at pintRow is no longer chosen (when it is the chosen one, no row is).</summary>
    Public Sub DeselectRow(ByVal pintRow As Integer)
        If pintRow <> CurRow Then Return
        CurRow = -1
        RePaintRow(pintRow)
    End Sub

    ''' <summary>
    ''' The rows chosen for one delete, their indices joined by commas; empty or Nothing, a delete
    ''' takes the chosen row alone.
    ''' </summary>
    Public mstrDeleteRows As String

    ''' <summary>
    ''' Takes the row at pintRow out of the grid, the rows below moving up one; the choice stays at
    ''' its index, which the screen chooses again after a delete.
    ''' </summary>
    Public Sub DeleteRow(ByVal pintRow As Integer)
        If pintRow < 0 OrElse pintRow >= MaxRow Then Return
        Dim lintChosen As Integer = CurRow
        Dim lcolRows As New List(Of MWRow)(marrRows)
        Dim lcolData As New List(Of MWData())(marrData)
        lcolRows.RemoveAt(pintRow) : lcolData.RemoveAt(pintRow)
        SetRows(lcolRows, lcolData)
        CurRow = lintChosen
    End Sub

    ''' <summary>Moves the row at pintFrom to pintTo, the rows between moving up or down by one.</summary>
    Public Sub OnRowShifted(ByVal pintFrom As Integer, ByVal pintTo As Integer)
        If pintFrom < 0 OrElse pintFrom >= MaxRow OrElse pintTo < 0 OrElse pintTo >= MaxRow OrElse pintFrom = pintTo Then
            FillData(True)
            Return
        End If
        Dim lcolRows As New List(Of MWRow)(marrRows)
        Dim lcolData As New List(Of MWData())(marrData)
        Dim lobjRow As MWRow = lcolRows(pintFrom)
        Dim lobjData() As MWData = lcolData(pintFrom)
        lcolRows.RemoveAt(pintFrom) : lcolData.RemoveAt(pintFrom)
        lcolRows.Insert(pintTo, lobjRow) : lcolData.Insert(pintTo, lobjData)
        SetRows(lcolRows, lcolData)
    End Sub

    ''' <summary>Orders the rows on the sortable column's values, as that column's sort order says.</summary>
    Public Sub AutoShort()
        If mintSortableColumn < 0 OrElse mintSortableColumn >= MaxCol OrElse marrData Is Nothing OrElse marrData.Length <> MaxRow Then Return
        Dim lintColumn As Integer = mintSortableColumn
        Dim lblnDescending As Boolean = marrColumns(lintColumn).SortDirection = GridConstants.SortDirection.DESENDING
        Dim lintOrder() As Integer = Enumerable.Range(0, MaxRow).ToArray
        Dim ldblKeys() As Double = (From lintRow In lintOrder Select SortValue(lintRow, lintColumn)).ToArray
        Array.Sort(ldblKeys, lintOrder)
        If lblnDescending Then Array.Reverse(lintOrder)
        If lintOrder.SequenceEqual(Enumerable.Range(0, MaxRow)) Then Return
        SetRows((From lintRow In lintOrder Select marrRows(lintRow)).ToList, (From lintRow In lintOrder Select marrData(lintRow)).ToList)
    End Sub

    Private Function SortValue(ByVal pintRow As Integer, ByVal pintCol As Integer) As Double
        Dim ldblValue As Double
        If Double.TryParse(GetCellData(pintRow, pintCol), ldblValue) Then Return ldblValue
        Return Double.MinValue
    End Function

    Private Sub SetRows(ByVal pcolRows As List(Of MWRow), ByVal pcolData As List(Of MWData()))
        Dim lobjChosen As MWRow = If(CurRow >= 0 AndAlso CurRow < MaxRow, marrRows(CurRow), Nothing)
        marrRows = pcolRows.ToArray
        marrData = pcolData.ToArray
        For lintRow As Integer = 0 To marrRows.Length - 1
            If marrRows(lintRow) Is Nothing Then Continue For
            marrRows(lintRow).PositionOnScreen = lintRow
            marrRows(lintRow).YPosition = lintRow * MWRow.HEIGHT
        Next
        If lobjChosen IsNot Nothing Then CurRow = Array.IndexOf(marrRows, lobjChosen)
        FillData(True)
        RaiseEvent RowOrderChanged(marrRows)
    End Sub

    Private Sub MwUpdateTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MwUpdateTimer.Tick
        AutoShort()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Focus()
        If MaxCol = 0 OrElse e.Y < HeaderHeight Then Return
        Dim lintRow As Integer = (e.Y - HeaderHeight - AutoScrollPosition.Y) \ MWRow.HEIGHT
        Dim lintX As Integer = e.X - AutoScrollPosition.X
        Dim lintCol As Integer = 0
        While lintCol < MaxCol - 1 AndAlso lintX >= marrColumns(lintCol).Width
            lintX -= marrColumns(lintCol).Width
            lintCol += 1
        End While
        OnItemClicked(lintRow, lintCol)
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Return keyData = Keys.Up OrElse keyData = Keys.Down OrElse keyData = Keys.Left OrElse keyData = Keys.Right OrElse MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyCode
            Case Keys.Up : OnItemClicked(CurRow - 1, CurCol)
            Case Keys.Down : OnItemClicked(CurRow + 1, CurCol)
            Case Keys.Left : OnItemClicked(CurRow, CurCol - 1)
            Case Keys.Right : OnItemClicked(CurRow, CurCol + 1)
        End Select
    End Sub
#End Region

#Region "Excel"
    ''' <summary>The Excel sheet (and its application) the watch's ticks are written to.</summary>
    Public Sub setExcelWorkSheet(ByRef pobjSheet As Object)
        mobjExcelSheet = pobjSheet
    End Sub
    Public Function getExcelWorkSheet() As Object
        Return mobjExcelSheet
    End Function
    Public Sub setExcelApplication(ByRef pobjExcel As Object)
        mobjExcelApplication = pobjExcel
    End Sub
    Public Function getExcelApplication() As Object
        Return mobjExcelApplication
    End Function
#End Region

End Class
