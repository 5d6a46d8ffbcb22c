''' <summary>
''' Plain holder for one stored formula's fields, with no logic, validation or defaults.
''' </summary>
Public Class FormulaData
    Public Property Id As Integer
    Public Property BackOfficeId As String
    Public Property FormulaName As String
    Public Property Formula As String
    Public Property NoOfLegs As Integer
    Public Property CreatedBy As Integer
    Public Property RowState As Integer
End Class
