Namespace 큕
    ''' <summary>
    ''' The text that the futures order entry compares a back-office id with. It is not in the
    ''' tree: it is a placeholder made from its own name.
    ''' </summary>
    Partial Friend Module 퀭
        Friend ReadOnly 퀎큆 As String = NameOf(퀎큆)

        ''' <summary>
        ''' The intervals, in milliseconds, of the multi-leg market watch's price update and refresh
        ''' timers: the program's refresh interval (RefreshInterval, 1000 by default).
        ''' </summary>
        Friend gdblPriceUpdateInterval As Double = 1000
        Friend gdblRefreshInterval As Double = 1000
    End Module
End Namespace
