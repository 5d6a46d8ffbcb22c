' Hosts a CPCode user control and exposes it to other code through CPCodeControl. On load it wires
' the control to this form, and it reports load errors in a message box instead of throwing them.
Partial Public Class frmCPCode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public ReadOnly Property CPCodeControl() As UserConfiguration.CPCode
        Get
            Return ctlCPCode
        End Get
    End Property

#Region "Private Methods"

    ''' <summary>
    ''' Closing through the base Close still passes through the FormClosing handler below.
    ''' </summary>
    Public Sub ParentFormClosing()
        MyBase.Close()
    End Sub

    Private Sub frmCPCode_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
    End Sub

    Private Sub frmCPCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' These flags are set before Show so that the control already knows its parent and
            ' mode when it displays.
            Me.ctlCPCode.GetParentForm = Me
            Me.ctlCPCode.IsMdiChild = True
            Me.ctlCPCode.IsNotCalledFromTab = True

            Me.ctlCPCode.Show()

        Catch ex As Exception
            MessageBox.Show("An error occurred while loading the CPCode form." & vbNewLine & ex.Message)
        End Try
    End Sub

#End Region

End Class
