' Stand-in for Microsoft Excel as the program reaches it through COM (the interop namespace
' Microsoft.Office.Interop.Excel, or CreateObject("Excel.Application"); under Mono, CreateObject
' makes the class whose ProgId fits). Excel itself can't be had, so this keeps the cells it is
' given in memory and writes them to a file: SaveAs writes the workbook to the path given, and
' making the application visible writes each workbook not saved yet to the temporary folder as
' "<window caption>.txt". Each file holds one line per row, the cells' text separated by tabs.
' Only the members the program calls are here.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlOpenXMLWorkbook = 51
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly mobjWorkbooks As New Workbooks()
        Private mblnVisible As Boolean

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mobjWorkbooks
            End Get
        End Property

        Public ReadOnly Property WorksheetFunction As New WorksheetFunction()

        Public Property UserControl As Boolean

        ''' <summary>
        ''' Showing the application shows its workbooks: each one not saved by SaveAs is written to
        ''' the temporary folder.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(value As Boolean)
                mblnVisible = value
                If value Then
                    For Each objBook As Workbook In mobjWorkbooks.Items
                        If objBook.FileName Is Nothing Then
                            objBook.WriteTo(Path.Combine(Path.GetTempPath(), objBook.Windows(1).Caption & ".txt"))
                        End If
                    Next
                End If
            End Set
        End Property

        Public Sub Quit()
            ' This stub only forgets the workbooks, writing nothing for the unsaved ones; Excel
            ' ends the application itself.
            mobjWorkbooks.Items.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)

        ''' <summary>
        ''' Template is ignored in this stub, which always makes an empty workbook; Excel bases the
        ''' new workbook on the file or sheet type that Template names.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim objBook As New Workbook("Book" & (Items.Count + 1))
            Items.Add(objBook)
            Return objBook
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class Window
        Public Property Caption As String
    End Class

    Public Class Workbook
        Private ReadOnly mobjWindow As New Window()
        Private ReadOnly mobjSheets As New Sheets()

        Friend Sub New(ByVal pstrName As String)
            mobjWindow.Caption = pstrName
            ' This stub always makes three sheets; Excel takes the count from its
            ' SheetsInNewWorkbook setting.
            For lintSheet As Integer = 1 To 3
                mobjSheets.Add()
            Next
            mobjSheets(1).Activate()
        End Sub

        ''' <summary>The path the workbook was saved to, or Nothing.</summary>
        Public Property FileName As String
        Public Property Saved As Boolean

        Public ReadOnly Property Windows(ByVal Index As Integer) As Window
            Get
                Return mobjWindow
            End Get
        End Property

        ''' <summary>The sheets, or one sheet by its 1-based number or its name.</summary>
        Public ReadOnly Property Worksheets(Optional ByVal Index As Object = Nothing) As Object
            Get
                If Index Is Nothing Then Return mobjSheets
                Return mobjSheets(Index)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return mobjSheets.Active
            End Get
        End Property

        ''' <summary>
        ''' FileFormat is ignored in this stub, which always writes tab-separated text; Excel writes
        ''' the format asked for, 51 being an .xlsx workbook.
        ''' </summary>
        Public Sub SaveAs(ByVal Filename As Object, Optional ByVal FileFormat As Object = Nothing)
            WriteTo(CStr(Filename))
            Me.FileName = CStr(Filename)
            Saved = True
        End Sub

        ''' <summary>
        ''' This stub does nothing here and ignores SaveChanges, so the workbook stays in Workbooks
        ''' and Visible can still write it; Excel closes it.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub

        ''' <summary>Writes the cells of every sheet that has any, sheets separated by an empty line.</summary>
        Friend Sub WriteTo(ByVal pstrPath As String)
            Dim sbText As New StringBuilder()
            For Each objSheet As Worksheet In mobjSheets.Items
                If objSheet.LastRow = 0 Then Continue For
                If sbText.Length > 0 Then sbText.AppendLine()
                For lintRow As Integer = 1 To objSheet.LastRow
                    Dim lstrCells As New List(Of String)
                    For lintColumn As Integer = 1 To objSheet.LastColumn
                        lstrCells.Add(objSheet.CellAt(lintRow, lintColumn).Text)
                    Next
                    sbText.AppendLine(String.Join(vbTab, lstrCells))
                Next
            Next
            File.WriteAllText(pstrPath, sbText.ToString())
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet)
        Friend Active As Worksheet

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For Each objSheet As Worksheet In Items
                        If String.Equals(objSheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return objSheet
                    Next
                    Throw New COMException("Subscript out of range")
                End If
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>
        ''' With neither Before nor After, this stub adds the sheet last; Excel inserts it before
        ''' the active sheet.
        ''' </summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing) As Worksheet
            Dim objSheet As New Worksheet(Me, "Sheet" & (Items.Count + 1))
            Dim lintAt As Integer = Items.Count
            If TypeOf After Is Worksheet Then lintAt = Items.IndexOf(DirectCast(After, Worksheet)) + 1
            If TypeOf Before Is Worksheet Then lintAt = Items.IndexOf(DirectCast(Before, Worksheet))
            Items.Insert(lintAt, objSheet)
            Active = objSheet
            Return objSheet
        End Function
    End Class

    Public Class Font
        Public Property Bold As Object = False
        Public Property Italic As Object = False
        Public Property Size As Object = 11
        Public Property Color As Object = 0
        Public Property Name As Object = "Calibri"
    End Class

    Public Class Interior
        Public Property Color As Object = 16777215
    End Class

    Friend Class CellData
        Public Value As Object
        Public NumberFormat As Object = "General"
        Public ReadOnly Font As New Font()
        Public ReadOnly Interior As New Interior()

        ''' <summary>The value as shown: "0" and "0.00" formats round a number to 0 or 2 decimals.</summary>
        Public ReadOnly Property Text As String
            Get
                If Value Is Nothing Then Return ""
                Dim ldblNumber As Double
                Dim lstrValue As String = Convert.ToString(Value)
                Dim lstrFormat As String = Convert.ToString(NumberFormat)
                If (lstrFormat = "0" OrElse lstrFormat = "0.00") AndAlso Double.TryParse(lstrValue, ldblNumber) Then
                    Return ldblNumber.ToString(If(lstrFormat = "0", "0", "0.00"))
                End If
                Return lstrValue
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly mobjParent As Sheets
        Private ReadOnly mobjCells As New Dictionary(Of Long, CellData)
        Private ReadOnly mobjRowFonts As New Dictionary(Of Integer, Font)
        Private ReadOnly mobjRowInteriors As New Dictionary(Of Integer, Interior)

        Friend Sub New(ByVal pobjParent As Sheets, ByVal pstrName As String)
            mobjParent = pobjParent
            Name = pstrName
        End Sub

        Public Property Name As String

        Public Sub Activate()
            mobjParent.Active = Me
        End Sub

        Private Shared Function Key(ByVal pintRow As Integer, ByVal pintColumn As Integer) As Long
            Return CLng(pintRow) * 100000L + pintColumn
        End Function

        Friend Function CellAt(ByVal pintRow As Integer, ByVal pintColumn As Integer) As CellData
            Dim objCell As CellData = Nothing
            If Not mobjCells.TryGetValue(Key(pintRow, pintColumn), objCell) Then
                objCell = New CellData()
                mobjCells(Key(pintRow, pintColumn)) = objCell
            End If
            Return objCell
        End Function

        Friend ReadOnly Property LastRow As Integer
            Get
                Dim lintLast As Integer = 0
                For Each lkvCell In mobjCells
                    If lkvCell.Value.Value IsNot Nothing Then lintLast = Math.Max(lintLast, CInt(lkvCell.Key \ 100000L))
                Next
                Return lintLast
            End Get
        End Property

        Friend ReadOnly Property LastColumn As Integer
            Get
                Dim lintLast As Integer = 0
                For Each lkvCell In mobjCells
                    If lkvCell.Value.Value IsNot Nothing Then lintLast = Math.Max(lintLast, CInt(lkvCell.Key Mod 100000L))
                Next
                Return lintLast
            End Get
        End Property

        ''' <summary>One cell; setting it sets the cell's value.</summary>
        Public Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Object
            Get
                Return New Range(Me, RowIndex, ColumnIndex, RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                If TypeOf value Is Range Then value = DirectCast(value, Range).Value
                CellAt(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Public ReadOnly Property Rows(Optional ByVal RowIndex As Object = Nothing) As Range
            Get
                ' Without an index, this stub gives the used block; Excel gives every row or
                ' column of the sheet.
                If RowIndex Is Nothing Then Return UsedRange
                Return New Range(Me, CInt(RowIndex), 0, CInt(RowIndex), 0)
            End Get
        End Property

        Public ReadOnly Property Columns(Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If ColumnIndex Is Nothing Then Return UsedRange
                Return New Range(Me, 0, CInt(ColumnIndex), 0, CInt(ColumnIndex))
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                ' This stub always starts the block at A1 and gives 1,1,0,0 on an empty sheet;
                ' Excel's UsedRange starts at the first used cell.
                Return New Range(Me, 1, 1, LastRow, LastColumn)
            End Get
        End Property

        ''' <summary>The block of cells from one cell to another.</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object, ByVal Cell2 As Object) As Range
            Get
                ' Only Range arguments work in this stub, and a string fails the cast; Excel also
                ' takes addresses such as "A1".
                Dim objFrom As Range = DirectCast(Cell1, Range), objTo As Range = DirectCast(Cell2, Range)
                Return New Range(Me, objFrom.mintRow1, objFrom.mintColumn1, objTo.mintRow2, objTo.mintColumn2)
            End Get
        End Property

        Friend Function RowFont(ByVal pintRow As Integer) As Font
            If Not mobjRowFonts.ContainsKey(pintRow) Then mobjRowFonts(pintRow) = New Font()
            Return mobjRowFonts(pintRow)
        End Function

        Friend Function RowInterior(ByVal pintRow As Integer) As Interior
            If Not mobjRowInteriors.ContainsKey(pintRow) Then mobjRowInteriors(pintRow) = New Interior()
            Return mobjRowInteriors(pintRow)
        End Function

        ''' <summary>
        ''' Removes a column, or its cells in rows pintRow1 to pintRow2; the cells right of them move
        ''' one to the left.
        ''' </summary>
        Friend Sub DeleteColumn(ByVal pintColumn As Integer, Optional ByVal pintRow1 As Integer = 0, Optional ByVal pintRow2 As Integer = Integer.MaxValue)
            Dim objMoved As New Dictionary(Of Long, CellData)
            For Each lkvCell In mobjCells
                Dim lintRow As Integer = CInt(lkvCell.Key \ 100000L)
                Dim lintColumn As Integer = CInt(lkvCell.Key Mod 100000L)
                If lintColumn < pintColumn OrElse lintRow < pintRow1 OrElse lintRow > pintRow2 Then
                    objMoved(lkvCell.Key) = lkvCell.Value
                ElseIf lintColumn > pintColumn Then
                    objMoved(Key(lintRow, lintColumn - 1)) = lkvCell.Value
                End If
            Next
            mobjCells.Clear()
            For Each lkvCell In objMoved
                mobjCells(lkvCell.Key) = lkvCell.Value
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A cell, a whole row (column 0) or a whole column (row 0) of a sheet, or a block of cells.
    ''' </summary>
    Public Class Range
        Private ReadOnly mobjSheet As Worksheet
        Friend ReadOnly mintRow1, mintColumn1, mintRow2, mintColumn2 As Integer

        Friend Sub New(ByVal pobjSheet As Worksheet, ByVal pintRow1 As Integer, ByVal pintColumn1 As Integer, ByVal pintRow2 As Integer, ByVal pintColumn2 As Integer)
            mobjSheet = pobjSheet
            mintRow1 = pintRow1
            mintColumn1 = pintColumn1
            mintRow2 = pintRow2
            mintColumn2 = pintColumn2
        End Sub

        Private ReadOnly Property IsCell As Boolean
            Get
                Return mintRow1 > 0 AndAlso mintColumn1 > 0 AndAlso mintRow1 = mintRow2 AndAlso mintColumn1 = mintColumn2
            End Get
        End Property

        ''' <summary>
        ''' In this stub, a block of cells reads as Nothing and ignores a value that is set; Excel
        ''' reads a two-dimensional array and sets every cell.
        ''' </summary>
        Public Property Value As Object
            Get
                Return If(IsCell, mobjSheet.CellAt(mintRow1, mintColumn1).Value, Nothing)
            End Get
            Set(value As Object)
                If IsCell Then mobjSheet.CellAt(mintRow1, mintColumn1).Value = value
            End Set
        End Property

        Public ReadOnly Property Text As Object
            Get
                Return If(IsCell, mobjSheet.CellAt(mintRow1, mintColumn1).Text, "")
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Return If(IsCell, mobjSheet.CellAt(mintRow1, mintColumn1).NumberFormat, "General")
            End Get
            Set(value As Object)
                If IsCell Then mobjSheet.CellAt(mintRow1, mintColumn1).NumberFormat = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                If IsCell Then Return mobjSheet.CellAt(mintRow1, mintColumn1).Font
                ' A row, column or block shares one Font kept for its first row number and no cell
                ' is changed; Excel formats every cell of the range.
                Return mobjSheet.RowFont(mintRow1)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                If IsCell Then Return mobjSheet.CellAt(mintRow1, mintColumn1).Interior
                Return mobjSheet.RowInterior(mintRow1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        Public Function [Select]() As Object
            Return True
        End Function

        ''' <summary>
        ''' Deleting a whole column moves the columns right of it to the left; deleting a block of
        ''' cells moves the cells right of it in its rows to the left (xlShiftToLeft, the shift the
        ''' program asks for).
        ''' </summary>
        Public Function Delete(Optional ByVal Shift As Object = Nothing) As Object
            ' Shift is ignored in this stub, and a whole row deletes nothing; Excel removes the
            ' row and moves the rows below it up.
            If mintRow1 = 0 AndAlso mintColumn1 > 0 Then mobjSheet.DeleteColumn(mintColumn1)
            If mintRow1 > 0 AndAlso mintColumn1 > 0 Then
                For lintColumn As Integer = mintColumn1 To mintColumn2
                    mobjSheet.DeleteColumn(mintColumn1, mintRow1, mintRow2)
                Next
            End If
            Return True
        End Function

        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

    Public Class WorksheetFunction
        ''' <summary>
        ''' The normal distribution of x with the given mean and standard deviation: its cumulative
        ''' probability, or its density when Cumulative is False.
        ''' </summary>
        Public Function NormDist(ByVal X As Double, ByVal Mean As Double, ByVal Standard_dev As Double, ByVal Cumulative As Boolean) As Double
            If Standard_dev <= 0 Then Throw New COMException("Unable to get the NormDist property of the WorksheetFunction class")
            Dim ldblZ As Double = (X - Mean) / Standard_dev
            If Not Cumulative Then Return Math.Exp(-ldblZ * ldblZ / 2) / (Standard_dev * Math.Sqrt(2 * Math.PI))
            Return 0.5 * (1 + Erf(ldblZ / Math.Sqrt(2)))
        End Function

        ''' <summary>The error function (Abramowitz and Stegun 7.1.26, error below 1.5E-7).</summary>
        Private Shared Function Erf(ByVal x As Double) As Double
            Dim ldblSign As Double = Math.Sign(x)
            x = Math.Abs(x)
            Dim t As Double = 1 / (1 + 0.3275911 * x)
            Dim y As Double = 1 - ((((1.061405429 * t - 1.453152027) * t + 1.421413741) * t - 0.284496736) * t + 0.254829592) * t * Math.Exp(-x * x)
            Return ldblSign * y
        End Function
    End Class

End Namespace
