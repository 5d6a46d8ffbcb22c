''' <summary>
''' The servlets the screens name through this class: the script data of the market watch
''' (last trade, depth) for the library windows; its name stands for itself.
''' </summary>
Public NotInheritable Class ApplicationPaths
    Public Const GET_MW_SCRIPT_DATA_FOR_STOCKS As String = "GET_MW_SCRIPT_DATA_FOR_STOCKS"
End Class
