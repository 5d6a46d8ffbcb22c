''' <summary>
''' Form that shows a chart for one scrip in an embedded web browser. The chart address is built
''' from ScripCode when the form loads, so ScripCode must be set before the form is shown;
''' OpenReport then navigates to that address, and the KeyDown handler closes the form on Escape.
''' </summary>
Public Class frmZALVITROCharts
    Private mstrUrl As String
    Private mblnIsLoaded As Boolean
    Private mstrScripCode As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property ScripCode() As String
        Set(ByVal value As String)
            mstrScripCode = value
        End Set
    End Property

    Public WriteOnly Property Symbol() As String
        Set(ByVal value As String)
            Text = "Chart [" & value & "]"
        End Set
    End Property

    Private Sub frmZALVITROCharts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetReportUrl()
    End Sub

    Public Sub OpenReport()
        Me.Cursor = Cursors.WaitCursor
        Me.ctlWebBrowser.Navigate(mstrUrl)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SetReportUrl()
        mstrUrl = "https://charts.example/?scripcode=" & mstrScripCode
    End Sub

    Private Sub frmZALVITROCharts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
