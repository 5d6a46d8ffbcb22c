''' <summary>
''' One column of a multi-leg market watch, read from a column record of the watch's settings:
''' id, field id, leg, position on screen, name, formula, field 3, alignment, hidden flag, data
''' type, position of its value in the broadcast (-1: a label column showing its name), sort
''' order (0 none, 1 ascending, 2 descending), sort sequence and row state. A column with a
''' formula is computed from the legs; the others show one leg's broadcast field.
''' </summary>
Public Class MWColumn

    Enum FIELDS
        ID = 0
        FieldID = 1
        LegID = 2
        Position = 3
        Name = 4
        FormulaText = 5
        Field3 = 6
        Alignment = 7
        Hidden = 8
        DataType = 9
        PositionInMessage = 10
        SortDirection = 11
        SortSequence = 12
        RowState = 13
    End Enum

    Public Property ID As String
    Public Property FieldID As String
    Public Property LegID As Integer
    Public Property Position As Integer
    Public Property Name As String
    Public Property FormulaText As String
    Public Property Field3 As String
    Public Property Alignment As String
    Public Property Hidden As String
    Public Property DataType As String
    Public Property PositionInMessage As Integer = -1
    Public Property SortDirection As Integer
    Public Property SortSequence As Integer
    Public Property RowState As String
    ''' <summary>The name of the column's leg, from the watch's leg names.</summary>
    Public Property LegName As String = String.Empty
    Public Property Width As Integer = 80

    ''' <summary>The column of a record's fields; pcolLegNames names the watch's legs by index.</summary>
    Public Sub New(ByVal parrData() As String, ByVal pcolLegNames As IList)
        ID = Field(parrData, FIELDS.ID)
        FieldID = Field(parrData, FIELDS.FieldID)
        LegID = CInt(Val(Field(parrData, FIELDS.LegID)))
        Position = CInt(Val(Field(parrData, FIELDS.Position)))
        Name = Field(parrData, FIELDS.Name)
        FormulaText = Field(parrData, FIELDS.FormulaText)
        Field3 = Field(parrData, FIELDS.Field3)
        Alignment = Field(parrData, FIELDS.Alignment)
        Hidden = Field(parrData, FIELDS.Hidden)
        DataType = Field(parrData, FIELDS.DataType)
        If Field(parrData, FIELDS.PositionInMessage).Trim.Length > 0 Then PositionInMessage = CInt(Val(Field(parrData, FIELDS.PositionInMessage)))
        SortDirection = CInt(Val(Field(parrData, FIELDS.SortDirection)))
        SortSequence = CInt(Val(Field(parrData, FIELDS.SortSequence)))
        RowState = Field(parrData, FIELDS.RowState)
        If FormulaText.Trim.Length = 0 AndAlso pcolLegNames IsNot Nothing AndAlso LegID >= 0 AndAlso LegID < pcolLegNames.Count Then
            LegName = CStr(pcolLegNames(LegID))
        End If
    End Sub

    Private Shared Function Field(ByVal parrData() As String, ByVal pintField As FIELDS) As String
        If parrData Is Nothing OrElse pintField >= parrData.Length OrElse parrData(pintField) Is Nothing Then Return String.Empty
        Return parrData(pintField)
    End Function

    ''' <summary>The column's heading: its leg's name before the name of a leg column.</summary>
    Public ReadOnly Property Header() As String
        Get
            Return If(LegName.Length > 0, LegName & " " & Name, Name)
        End Get
    End Property
End Class
