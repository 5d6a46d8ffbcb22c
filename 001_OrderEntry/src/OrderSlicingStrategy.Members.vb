''' <summary>
''' Members that the files of OrderSlicingStrategy use and no file declares.
''' </summary>
Partial Class OrderSlicingStrategy

    Friend Const ClassNotInitialised As String = "ClassNotInitialised"

    Friend Const KillAllStrategyFailed As String = "KillAllStrategyFailed"

    ''' <summary>
    ''' Shared, so one value serves every OrderSlicingStrategy instance; it is Nothing until
    ''' assigned, and members used through it are bound at run time.
    ''' </summary>
    Friend Shared OrderEngine As Object

    Friend NotInheritable Class RequestMessageTypes
        Public Const Exchange As String = "Exchange"
        Public Const Token As String = "Token"
        Public Const TokenCode As String = "TokenCode"
    End Class

    Friend NotInheritable Class RequestPacketTypes
        Public Const MarketWatch As String = "MarketWatch"
    End Class

    Friend Const ResumeFailed As String = "ResumeFailed"

    Friend Const StartFailed As String = "StartFailed"

    Friend NotInheritable Class StrategyStatus
        Public Const Completed As String = "Completed"
    End Class

    Friend Const SuspendFailed As String = "SuspendFailed"

    Friend Const UpdateStrategyDetailsFailed As String = "UpdateStrategyDetailsFailed"

    ''' <summary>
    ''' The text is "ValidationSucess", spelled exactly as the name is, so comparisons should use
    ''' this constant, not a retyped word.
    ''' </summary>
    Friend Const ValidationSucess As String = "ValidationSucess"

End Class
