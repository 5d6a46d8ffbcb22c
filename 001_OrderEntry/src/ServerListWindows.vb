''' <summary>The activity log of the user's orders.</summary>
Public Class frmListActivityLog
    Inherits ServerListForm
    Public txtOrderNo As New GUI.cmpTextbox()
    Public rdoWeb As New RadioButton()
    Public RejectedOrdersOnly As Boolean
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_ACTIVITYLOG, "Activity Log")
    End Sub
    Public Sub SetPrefix(ByVal pstrPrefix As String)
    End Sub
    Public Function GetCurrentKey() As String
        Return txtOrderNo.Text
    End Function
    ''' <summary>The log of the order whose number is given.</summary>
    Public Sub FindActivityLog(ByVal pstrOrderNo As String)
        txtOrderNo.Text = pstrOrderNo
        OpenReport(New String() {"OrderNo"}, New String() {pstrOrderNo})
    End Sub
    Public Sub RunTimeUpdate(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        OpenReport()
    End Sub
    ''' <summary>The log asked for again (the web or the exchange log, from the start).</summary>
    Public Sub FindActivityLog(ByVal pblnWeb As Boolean, ByVal pblnFromStart As Boolean)
        OpenReport()
    End Sub
End Class

''' <summary>The user's exercise and delivery requests.</summary>
Public Class frmListExercise
    Inherits ServerListForm
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_EXERCISE, "Exercise List")
    End Sub
    Public Sub GetExerciseList()
        OpenReport()
    End Sub
End Class

''' <summary>The trades of the institutional clients.</summary>
Public Class frmInstitutionalClients
    Inherits ServerListForm
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_INSTITUTIONAL_TRADE, "Institutional Trades")
    End Sub
    Public Sub SetPrefix(ByVal pstrPrefix As String)
    End Sub
    Public Sub RefreshControls()
        OpenReport()
    End Sub
    Public Sub FindTrades(Optional ByVal pobjRecordHelper As Object = Nothing)
        OpenReport()
    End Sub
    Public Sub FindTrade(Optional ByVal pobjRecordHelper As Object = Nothing)
        OpenReport()
    End Sub
    ''' <summary>The trades asked for again (with the values of the controls, with the prefix).</summary>
    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean)
        OpenReport()
    End Sub
End Class

''' <summary>The securities lending and borrowing trades.</summary>
Public Class frmListSLBTrades
    Inherits ServerListForm
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_TRADE, "SLB Trades")
    End Sub
    Public Sub FindTrades(Optional ByVal pobjRecordHelper As Object = Nothing)
        OpenReport()
    End Sub
    Public Sub RefreshControls()
        OpenReport()
    End Sub
    Public Sub FindTrade(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean)
        OpenReport()
    End Sub
    Public Sub SetPrefix(ByVal pblnSetPrefix As Boolean)
    End Sub
    ''' <summary>A trade of the feed: the trades are asked for again.</summary>
    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        OpenReport()
    End Sub
End Class

''' <summary>The NCDEX exercise and delivery requests of a contract.</summary>
Public Class frmExerciseNCDEX
    Inherits ServerListForm
    ''' <summary>The action (exercise or delivery) and the contract's token the list is asked for.</summary>
    Public Status As String
    Public Token As Double
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_EXERCISE, "Exercise")
    End Sub
    Public Overrides Sub OpenReport(Optional ByVal pstrNames As String() = Nothing, Optional ByVal pstrValues As String() = Nothing)
        MyBase.OpenReport(New String() {"Status", "Token"}, New String() {Status, CStr(Token)})
    End Sub
End Class

''' <summary>The indices of a source and segment, each with its value and change.</summary>
Public Class frmIndices
    Inherits ServerListForm
    Public Indice As New Utilities.UtilitiesHelper.Indices()
    Public Sub New()
        MyBase.New(Constants.MarketConstants.URL_LIST_INDICES, "Indices")
    End Sub
    Public ReadOnly Property ctlIndices As InheritedList.InheritedList
        Get
            Return ctlList
        End Get
    End Property
    ''' <summary>The list under the name module 퀭 (the second copy of modMDI's routines) reads it by.</summary>
    Public Function 퀀() As InheritedList.InheritedList
        Return ctlList
    End Function
    Public Overrides Sub OpenReport(Optional ByVal pstrNames As String() = Nothing, Optional ByVal pstrValues As String() = Nothing)
        MyBase.OpenReport(New String() {"Source", "Segment"}, New String() {CStr(Indice.Source), CStr(Indice.Segment)})
    End Sub
    ''' <summary>The subscription of the window's indices to the feed, or its end.</summary>
    Public Function GetMessageString(ByVal pblnOpen As Boolean) As String
        Return If(pblnOpen, "OPENINDEX|", "CLOSEINDEX|") & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & CStr(Indice.Source) & "^" & CStr(Indice.Segment)
    End Function
End Class

''' <summary>The messages of the user's alerts.</summary>
Public Class frmMarketAlerts
    Inherits ServerListForm
    Public Sub New()
        MyBase.New(Constants.AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, "Market Alerts")
    End Sub
End Class

''' <summary>The auction market pictures; the grid lines setting is shared by all of them.</summary>
Public Class frmAuctionMBP
    Inherits ServerListForm
    Public Shared HideGridLines As Boolean
    Public Sub New()
        MyBase.New(Constants.MarketConstants.URL_LIST_MARKET_BY_PRICE, "Auction Market Picture")
    End Sub
End Class

Public Class frmBSEEGRAuctionMBP
    Inherits ServerListForm
    Public Shared HideGridLines As Boolean
    Public Sub New()
        MyBase.New(Constants.MarketConstants.URL_LIST_MARKET_BY_PRICE, "EGR Auction Market Picture")
    End Sub
End Class

''' <summary>The analysis and index chart windows of another front end; nothing opens them here.</summary>
Public Class frmGrabAnalysis
    Inherits GUI.cmpForm
End Class

Public Class frmIndicesChart
    Inherits GUI.cmpForm
End Class

''' <summary>The NSE auction market watch: the auctions of the day, and their feed subscription.</summary>
Public Class frmNSEAuctionMarketWatch
    Inherits ServerListForm
    Public Sub New()
        MyBase.New(Constants.OrderConstants.URL_LIST_AUCTION, "NSE Auction Market Watch")
    End Sub
    ''' <summary>The subscription of the auctions to the feed, or its end.</summary>
    Public Shared Function GetMessageString(ByVal pblnOpen As Boolean) As String
        Return If(pblnOpen, "OPENAUCTION|", "CLOSEAUCTION|") & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityLoginDetails.LoginKeyValue
    End Function
End Class
