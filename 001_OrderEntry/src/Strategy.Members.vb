''' <summary>
''' Members that the files of Strategy use and no file declares.
''' </summary>
Partial Class Strategy

    Friend NotInheritable Class ClientConstants
        Public Const PROC_CHAR_CALLMODE As String = "PROC_CHAR_CALLMODE"
        Public Const PROC_CHAR_CMPCODE As String = "PROC_CHAR_CMPCODE"
        Public Shared PROC_CHAR_Instrument As Object
        Public Shared RULE_FN_AutoQuote_GetLTP As Object
    End Class

    Friend Shared modValueStore As Object

    Friend NotInheritable Class StrategyConstants
        Public Const TA01_ALL As String = "TA01_ALL"
        Public Const TA10_END As String = "TA10_END"
    End Class

    Friend Shared StrategyMessages As Object

End Class
