''' <summary>
''' Hosts a risk preferences control in a form. The ListRiskPreferences setter stores the list and
''' passes it straight to the control, and RiskPreferences returns the control itself. On load the
''' control is linked back to this form, and its profile section is shown according to P_IS_BULLS.
''' ParentFormClosing lets an owning form close this one.
''' </summary>
Public Class frmRiskPreferences
    Private myCallerName As String
    Private myListRiskPreferences As UserConfiguration.ListRiskPreferences

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property GetCallerName() As String
        Get
            Return myCallerName
        End Get
        Set(ByVal Value As String)
            myCallerName = Value
        End Set
    End Property
    Public ReadOnly Property RiskPreferences() As UserConfiguration.RiskPreferences
        Get
            Return ctlRiskPreferences
        End Get
    End Property
    Public WriteOnly Property ListRiskPreferences() As UserConfiguration.ListRiskPreferences
        Set(ByVal Value As UserConfiguration.ListRiskPreferences)
            myListRiskPreferences = Value
            ctlRiskPreferences.ListRiskPreferences = myListRiskPreferences
        End Set
    End Property

    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ctlRiskPreferences.GetParentForm = Me
        ctlRiskPreferences.IsMdiChild = True
        ctlRiskPreferences.ProfileVisible = P_IS_BULLS

        Try
            ' Errors while placing the form are ignored, so loading still finishes at the default
            ' position.
            SetFormLocation(Me, 0.825D)
        Catch
        End Try

    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub
End Class
