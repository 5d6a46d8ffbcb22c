''' <summary>
''' The window that edits one mark-to-market setting, opened from the mark-to-market list
''' (frmListMTM): it hosts the library's MarkToMarket editor and closes with its list window.
''' </summary>
Public Class frmMarkToMarket
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ctlMarkToMarket As UserConfiguration.MarkToMarket
    Private m_ListMarkToMarket As UserConfiguration.ListMarkToMarket

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.ctlMarkToMarket = New UserConfiguration.MarkToMarket()
        Me.SuspendLayout()
        Me.ctlMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarkToMarket.Name = "ctlMarkToMarket"
        Me.ClientSize = New System.Drawing.Size(834, 375)
        Me.Controls.Add(Me.ctlMarkToMarket)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MyText = "Mark To Market"
        Me.Name = "frmMarkToMarket"
        Me.Text = "Mark To Market"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmMarkToMarket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarkToMarket.GetParentForm = Me
        MarkToMarket.IsMdiChild = True
        MarkToMarket.ListMarkToMarket = m_ListMarkToMarket
        MarkToMarket.ProfileVisible = EAPack.ProfileManagement
    End Sub

    ''' <summary>The list window closes, and this window with it.</summary>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

    Public ReadOnly Property MarkToMarket() As UserConfiguration.MarkToMarket
        Get
            Return ctlMarkToMarket
        End Get
    End Property

    ''' <summary>Handed to the editor in Load, so it is set before the window is shown.</summary>
    Public WriteOnly Property ListMarkToMarket() As UserConfiguration.ListMarkToMarket
        Set(ByVal Value As UserConfiguration.ListMarkToMarket)
            m_ListMarkToMarket = Value
        End Set
    End Property
End Class
