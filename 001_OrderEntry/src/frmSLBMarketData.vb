' Shows market data for a chosen symbol in an embedded web browser. Symbol only sets the window
' caption, ScripCode stores a value, and the Load handler copies the shared urlMarketData address
' into urlmd. OpenReport relies on Load having run, because only LoadURL fills urlmd.
Imports Connection

Public Class frmSLBMarketData
#Region " variables"

    Private urlmd As String
    Private isagree As Boolean
    Private m_ScripCode As String
#End Region

#Region " Constructor "

    Public Sub New()
        ' This call is required by the Windows form designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent()
    End Sub
#End Region

#Region "Properties"
    Public WriteOnly Property ScripCode() As String
        Set(ByVal Value As String)
            m_ScripCode = Value
        End Set
    End Property

    ''' <summary>
    ''' For example, "ABC" gives the caption "Market Data for ABC " with a trailing space.
    ''' </summary>
    Public WriteOnly Property Symbol() As String
        Set(ByVal Value As String)
            Me.Text = "Market Data for " & Value & " "
        End Set
    End Property
#End Region

#Region " Form Event Handlers "
    Private Sub frmmarketdata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadURL()
    End Sub

    Public Sub OpenReport()
        ' The wait cursor covers only the start of navigation; Navigate returns before the page
        ' finishes loading, so the default cursor returns at once.
        Me.Cursor = Cursors.WaitCursor
        ctlWebBrowser.Navigate(urlmd)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LoadURL()
        Dim myErrStr As String = "Invalid Url for SLB Market Data!!"
        Dim configReader As New System.Configuration.AppSettingsReader
        ' Every instance gets the same address whatever symbol was set.
        Me.urlmd = urlMarketData
    End Sub
#End Region

    Private Sub frmSLBMarketData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
