''' <summary>
''' Plain data record linking a script ID to a keyword, source and company name.
''' </summary>
Public Class ScripDetail

    Public Property ID As Integer
    Public Property ScriptId As Integer
    Public Property KeyWord As String
    Public Property Source As String
    Public Property CompnyName As String
End Class
