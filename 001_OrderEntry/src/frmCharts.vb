' Shows a form that adds an empty, docked browser control when it loads; TokenKey only stores a
' string, and broadcasts are not processed.
Imports GUI
Public Class frmCharts
#Region "Variables/Objects"
    Private mstrTokenKey As String = a.fn.퀈()
    Private ctlWebBrowser As AxSHDocVw.AxWebBrowser

#End Region

#Region "Constructors"
    Public Sub New()
        Me.InitializeComponent()

    End Sub

#End Region

#Region "Properties"

    Public Property TokenKey() As String
        Get
            Return mstrTokenKey
        End Get
        Set(ByVal Value As String)
            mstrTokenKey = Value
        End Set
    End Property

#End Region


#Region "Events"

    Private Sub frmCharts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The browser is created at load and fills the form; nothing here navigates it.
        ctlWebBrowser = New AxSHDocVw.AxWebBrowser
        ctlWebBrowser.Dock = DockStyle.Fill
        Me.Controls.Add(ctlWebBrowser)


    End Sub

#End Region

#Region "Broadcast Recieved"
    Public Function BroadcastMessageReceived(ByVal pstrBroadcastMessage As String) As Boolean


        ' Always returns False without reading the message.
        Return False

    End Function
#End Region

End Class
