''' <summary>
''' The messages of the session that the main window keeps (exchange and broadcast messages, order
''' and trade messages), in a grid: time, kind and text.
''' </summary>
Public Class frmUserAlertMessages
    Inherits GUI.cmpForm

    Friend WithEvents dgdMsgs As DataGridView
    Private mstrKind As String

    Public Sub New()
        dgdMsgs = New DataGridView() With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        dgdMsgs.Columns.Add("Time", "Time")
        dgdMsgs.Columns.Add("Kind", "Kind")
        dgdMsgs.Columns.Add("Message", "Message")
        Name = Me.GetType().Name
        Text = "Messages"
        ClientSize = New Size(720, 320)
        Controls.Add(dgdMsgs)
    End Sub

    Public Sub setLoginDetails()
        Text = "Messages - " & If(gobjUtilityLoginDetails Is Nothing, String.Empty, gobjUtilityLoginDetails.UserLoginId)
    End Sub
    Public Sub setFormForMessages()
        mstrKind = Nothing
    End Sub
    Public Sub setFormForAllMessages()
        mstrKind = Nothing
    End Sub
    Public Sub setFormForAdminMessages()
        mstrKind = frmMDI.MessageKindExchange
    End Sub
    Public Sub setFormForExchangeMessages()
        mstrKind = frmMDI.MessageKindExchange
    End Sub
    Public Sub setFormForExchNewsMessages()
        mstrKind = frmMDI.MessageKindExchange
    End Sub
    Public Sub setFormForOrderTradeMessages()
        mstrKind = frmMDI.MessageKindOrderTrade
    End Sub

    ''' <summary>Lists the kept messages of the kind chosen, or all of them.</summary>
    Public Sub RefreshForm()
        dgdMsgs.Rows.Clear()
        SyncLock frmMDI.MessageLog
            For Each larrMessage As String() In frmMDI.MessageLog
                If mstrKind Is Nothing OrElse larrMessage(0) = mstrKind Then dgdMsgs.Rows.Add(larrMessage(1), larrMessage(0), larrMessage(2))
            Next
        End SyncLock
    End Sub

    Private Sub frmUserAlertMessages_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub
End Class

''' <summary>The order and trade messages of the session.</summary>
Public Class frmListOrderTradeMessages
    Inherits frmUserAlertMessages

    Public Sub New()
        Text = "Order and Trade Messages"
        setFormForOrderTradeMessages()
    End Sub
End Class

''' <summary>
''' The action watch: the contracts added to the multi-leg market watches, one row each, with the
''' highs and lows that the watch compares.
''' </summary>
Public Class frmActionwatch
    Inherits GUI.cmpForm

    Private ReadOnly dgdContracts As New DataGridView() With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly mlstContracts As New List(Of ActionWatchData)

    Public Sub New()
        Name = Me.GetType().Name
        Text = "Action Watch"
        ClientSize = New Size(640, 300)
        dgdContracts.AutoGenerateColumns = True
        Controls.Add(dgdContracts)
    End Sub

    ''' <summary>Adds the contracts whose keys the market watch sends, "~" between keys.</summary>
    Public Sub LoadContracts(ByVal pstrKeys As String)
        If String.IsNullOrEmpty(pstrKeys) Then Exit Sub
        For Each lstrKey As String In pstrKeys.Split("~"c)
            If lstrKey.Trim.Length > 0 AndAlso Not mlstContracts.Exists(Function(c) c.Key = lstrKey) Then mlstContracts.Add(New ActionWatchData() With {.Key = lstrKey})
        Next
        dgdContracts.DataSource = Nothing
        dgdContracts.DataSource = mlstContracts.ToArray()
    End Sub
End Class

''' <summary>
''' The StarMF and SIP windows of the mutual fund platform: their scheme lists are not in the
''' program, so they open empty.
''' </summary>
Public Class frmStarMF
    Inherits GUI.cmpForm
    Public Sub New()
        Text = "Star MF"
    End Sub
End Class

Public Class frmMFSIP
    Inherits GUI.cmpForm
    Public Sub New()
        Text = "SIP"
    End Sub
End Class

''' <summary>The user's portfolio: the portfolio window of the portfolio library.</summary>
Public Class frmMypf
    Inherits Portfolio.frmPortfolio
    Public Sub New()
        MyBase.New(GetNewDataForStocksObject())
    End Sub
End Class
