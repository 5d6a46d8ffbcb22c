''' <summary>
''' One column of a list as the server's layout records give it: name (record 1), type code
''' (record 2: data type, then alignment, then visibility, one letter each), width (record 3)
''' and position (record 4).
''' </summary>
Public Class ColumnDetail
    Public Name As String
    Public Length As Integer
    Public Position As Integer
    Public DataType As String = ""
    Public Alignment As String = ""
    Public Visible As String = ""

    Public Sub SetType(ByVal pstrTypeCode As String)
        pstrTypeCode = If(pstrTypeCode, "").Trim.ToUpper
        DataType = Mid(pstrTypeCode, 1, 1)
        Alignment = Mid(pstrTypeCode, 2, 1)
        Visible = Mid(pstrTypeCode, 3, 1)
    End Sub
End Class
