' Stand-in for Microsoft Word as the program reaches it through COM (CreateObject("Word.Application");
' under Mono, CreateObject makes the class whose ProgId fits). Word itself can't be had, so this
' keeps the text and tables typed into a document in memory, and making the application visible
' writes each document to the temporary folder as "<application caption>.doc.txt": a line per
' paragraph, and a line per table row with the cells separated by tabs. Only the members the
' program calls are here.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Word

    <ProgId("Word.Application")>
    Public Class Application
        Private ReadOnly mobjDocuments As New Documents()
        Private mblnVisible As Boolean

        Public Property Caption As String = "Document"

        Public ReadOnly Property Documents As Documents
            Get
                Return mobjDocuments
            End Get
        End Property

        ''' <summary>The selection of the document added last; typing goes to its end.</summary>
        Public ReadOnly Property Selection As Selection
            Get
                Return mobjDocuments.Items(mobjDocuments.Items.Count - 1).Selection
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(value As Boolean)
                mblnVisible = value
                If value Then
                    For lintIndex As Integer = 0 To mobjDocuments.Items.Count - 1
                        Dim lstrName As String = Caption & If(lintIndex = 0, "", "_" & (lintIndex + 1)) & ".doc.txt"
                        File.WriteAllText(Path.Combine(Path.GetTempPath(), lstrName), mobjDocuments.Items(lintIndex).ToText())
                    Next
                End If
            End Set
        End Property

        Public Sub Activate()
        End Sub

        ''' <summary>
        ''' SaveChanges is ignored here and the documents are simply dropped, while Word's Quit
        ''' closes the application and saves, prompts or discards according to SaveChanges.
        ''' </summary>
        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
            mobjDocuments.Items.Clear()
        End Sub
    End Class

    Public Class Documents
        Friend ReadOnly Items As New List(Of Document)

        ''' <summary>
        ''' The Template argument is ignored, so every document starts empty, while Word bases the
        ''' new document on the template given.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Document
            Dim objDocument As New Document()
            Items.Add(objDocument)
            Return objDocument
        End Function
    End Class

    Public Class Font
        Public Property Name As Object = "Times New Roman"
        Public Property Size As Object = 12
        Public Property Bold As Object = 0
        Public Property Italic As Object = False
        Public Property Color As Object = 0
    End Class

    ''' <summary>A document: paragraphs of text and tables, in the order they were added.</summary>
    Public Class Document
        Friend ReadOnly Blocks As New List(Of Object)
        Friend ReadOnly Selection As Selection
        Private ReadOnly mobjTables As Tables

        Public Sub New()
            Selection = New Selection(Me)
            mobjTables = New Tables(Me)
        End Sub

        Friend ReadOnly Property Length As Integer
            Get
                Return ToText().Length
            End Get
        End Property

        ''' <summary>The whole document, or the part from Start to End.</summary>
        Public Function Range(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing) As Range
            Return New Range(Me, If(Start Is Nothing, 0, CInt(Start)), If([End] Is Nothing, Length, CInt([End])))
        End Function

        Public ReadOnly Property Tables As Tables
            Get
                Return mobjTables
            End Get
        End Property

        Friend Function ToText() As String
            Dim sbText As New StringBuilder()
            For Each objBlock As Object In Blocks
                If TypeOf objBlock Is Table Then
                    For Each lstrRow As String() In DirectCast(objBlock, Table).Cells
                        sbText.AppendLine(String.Join(vbTab, lstrRow))
                    Next
                Else
                    sbText.AppendLine(DirectCast(objBlock, StringBuilder).ToString())
                End If
            Next
            Return sbText.ToString()
        End Function
    End Class

    ''' <summary>The insertion point, always at the end of its document.</summary>
    Public Class Selection
        Private ReadOnly mobjDocument As Document
        Private mobjParagraph As StringBuilder

        Friend Sub New(ByVal pobjDocument As Document)
            mobjDocument = pobjDocument
        End Sub

        Public ReadOnly Property Font As New Font()

        Public ReadOnly Property Range As Range
            Get
                Dim lintEnd As Integer = mobjDocument.Length
                Return New Range(mobjDocument, lintEnd, lintEnd)
            End Get
        End Property

        Public Sub TypeText(ByVal Text As String)
            If mobjParagraph Is Nothing Then
                mobjParagraph = New StringBuilder()
                mobjDocument.Blocks.Add(mobjParagraph)
            End If
            mobjParagraph.Append(Text)
        End Sub

        Public Sub TypeParagraph()
            If mobjParagraph Is Nothing Then mobjDocument.Blocks.Add(New StringBuilder())
            mobjParagraph = Nothing
        End Sub

        ''' <summary>Moves to the end of the document, where this selection always is.</summary>
        Public Function EndKey(Optional ByVal Unit As Object = Nothing, Optional ByVal Extend As Object = Nothing) As Integer
            mobjParagraph = Nothing
            Return 0
        End Function
    End Class

    Public Class Range
        Private ReadOnly mobjDocument As Document
        Private mstrText As String = ""

        Friend Sub New(ByVal pobjDocument As Document, ByVal pintStart As Integer, ByVal pintEnd As Integer)
            mobjDocument = pobjDocument
            Start = pintStart
            [End] = pintEnd
        End Sub

        Public Property Start As Integer
        Public Property [End] As Integer
        Public ReadOnly Property Font As New Font()

        Public Property Text As String
            Get
                Return mstrText
            End Get
            Set(value As String)
                ' The text stays in this Range object only, and the document's paragraphs are
                ' untouched, unlike Word, where setting a range's text replaces that part of the
                ' document.
                mstrText = value
            End Set
        End Property

        ''' <summary>Deleting the whole document's range empties it.</summary>
        Public Function Delete(Optional ByVal Unit As Object = Nothing, Optional ByVal Count As Object = Nothing) As Integer
            ' Any range that does not start at 0 and reach the end deletes nothing here, and Unit
            ' and Count are ignored, unlike Word, which deletes the range or the units given.
            If mobjDocument IsNot Nothing AndAlso Start = 0 AndAlso [End] >= mobjDocument.Length Then mobjDocument.Blocks.Clear()
            Return 0
        End Function
    End Class

    Public Class Tables
        Private ReadOnly mobjDocument As Document

        Friend Sub New(ByVal pobjDocument As Document)
            mobjDocument = pobjDocument
        End Sub

        ''' <summary>Adds an empty table of NumRows by NumColumns cells at the end of the document.</summary>
        Public Function Add(ByVal Range As Range, ByVal NumRows As Integer, ByVal NumColumns As Integer, Optional ByVal DefaultTableBehavior As Object = Nothing, Optional ByVal AutoFitBehavior As Object = Nothing) As Table
            ' The Range argument is ignored and the table always goes at the end of the document,
            ' while Word inserts it at that range.
            Dim objTable As New Table(NumRows, NumColumns)
            mobjDocument.Blocks.Add(objTable)
            mobjDocument.Selection.EndKey()
            Return objTable
        End Function
    End Class

    Public Class Table
        Friend ReadOnly Cells As New List(Of String())

        Friend Sub New(ByVal pintRows As Integer, ByVal pintColumns As Integer)
            For lintRow As Integer = 1 To pintRows
                Dim lstrRow(pintColumns - 1) As String
                For lintColumn As Integer = 0 To pintColumns - 1
                    lstrRow(lintColumn) = ""
                Next
                Cells.Add(lstrRow)
            Next
        End Sub

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Return New Cell(Me, Row, Column)
        End Function

        Public Function Rows(ByVal Index As Integer) As Row
            ' Index is ignored, and the row's range belongs to no document, so nothing done
            ' through it changes the table, unlike Word's row of that index.
            Return New Row()
        End Function

        Public Function Columns(ByVal Index As Integer) As Column
            Return New Column(Me, Index)
        End Function
    End Class

    ''' <summary>One cell; its range's text is the cell's text.</summary>
    Public Class Cell
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintRow, mintColumn As Integer

        Friend Sub New(ByVal pobjTable As Table, ByVal pintRow As Integer, ByVal pintColumn As Integer)
            mobjTable = pobjTable
            mintRow = pintRow
            mintColumn = pintColumn
        End Sub

        Public ReadOnly Property Range As CellRange
            Get
                Return New CellRange(mobjTable, mintRow, mintColumn)
            End Get
        End Property
    End Class

    Public Class CellRange
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintRow, mintColumn As Integer

        Friend Sub New(ByVal pobjTable As Table, ByVal pintRow As Integer, ByVal pintColumn As Integer)
            mobjTable = pobjTable
            mintRow = pintRow
            mintColumn = pintColumn
        End Sub

        Public ReadOnly Property Font As New Font()

        Public Property Text As String
            Get
                Return mobjTable.Cells(mintRow - 1)(mintColumn - 1)
            End Get
            Set(value As String)
                mobjTable.Cells(mintRow - 1)(mintColumn - 1) = value
            End Set
        End Property
    End Class

    Public Class Row
        Public ReadOnly Property Range As New Range(Nothing, 0, 0)
    End Class

    Public Class Column
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintIndex As Integer

        Friend Sub New(ByVal pobjTable As Table, ByVal pintIndex As Integer)
            mobjTable = pobjTable
            mintIndex = pintIndex
        End Sub

        ''' <summary>Removes the column; the columns right of it move one to the left.</summary>
        Public Sub Delete()
            For lintRow As Integer = 0 To mobjTable.Cells.Count - 1
                Dim lstrCells As New List(Of String)(mobjTable.Cells(lintRow))
                lstrCells.RemoveAt(mintIndex - 1)
                mobjTable.Cells(lintRow) = lstrCells.ToArray()
            Next
        End Sub
    End Class

End Namespace
