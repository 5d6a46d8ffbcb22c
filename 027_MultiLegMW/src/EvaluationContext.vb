''' <summary>
''' Wraps the caller's Hashtable by reference so evaluation can look up variable values by name; a
''' missing name gives Nothing.
''' </summary>
Public Class EvaluationContext
    Private mobjVarValues As Hashtable

    Public Sub New(ByRef pobjVarValues As Hashtable)
        mobjVarValues = pobjVarValues
    End Sub

    Public Function GetVarValue(ByVal pstrVarName As String) As Object
        Return (mobjVarValues(pstrVarName))
    End Function
End Class
