Namespace HTTPRequestHelper

    ''' <summary>Texts of the rights and limits window: the "all" choice of its lists, the
    ''' labels of its holiday limit and the weekly segment group it recognises.</summary>
    Public Class Resources
        Public Const ALLTEXT As String = "ALL"
        Public Const LBLHOLIDBEFOREDA As String = "Holiday Before Days"
        Public Const DAYSTEXT As String = "Days"
        Public Const WEEKLY_STR As String = "WEEKLY"
    End Class

End Namespace
