''' <summary>
''' The report windows the main window opens that no file held: each shows the rows of its report
''' servlet in a server list window.
''' </summary>
Public Class frmReportDaily
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/DailyReport", "Daily Report")
    End Sub
End Class

Public Class frmReportHistory
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/ContractBalancedInfo", "Contract Balanced Information")
    End Sub
End Class

Public Class frmReportPayOut
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/PayOutReport", "Pay Out")
    End Sub
End Class

Public Class frmELRANIXFunds
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/ELRANIXFunds", "ELRANIX Funds")
    End Sub
End Class

Public Class frmNew52HidhlowReport
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/Stocks52WeekHighLow", "52 Week High Low")
    End Sub
End Class

Public Class frmReportStarMF
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/StarMFReport", "StarMF Report")
    End Sub
End Class

Public Class frmMutualFundPlatform
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/MutualFundPlatform", "Mutual Fund Platform")
    End Sub
End Class

''' <summary>The mutual fund platform over the leased line.</summary>
Public Class frmMutualFundPlatformLeaseLine
    Inherits ServerListForm
    Public Sub New()
        MyBase.New("/MutualFundPlatform", "Mutual Fund Platform (Leased Line)")
    End Sub
End Class
