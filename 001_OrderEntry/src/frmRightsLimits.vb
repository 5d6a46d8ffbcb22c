' Hosts a rights-and-limits control, passes the assigned list straight to it, and sets the
' control's parent form, MDI mode and profile visibility when the form loads.
#Region "Imports"

Imports LM = frmRightsLimits.RightsLimitsLook

#End Region

Public Class frmRightsLimits
    Inherits GUI.cmpForm

#Region "Constructor"

    ''' <summary>
    ''' Constructor for the Rights Limits form
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Members"

    Private m_strName As String
    Private m_objListRightLimits As UserConfiguration.ListRightLimits

#End Region

#Region "Properties"

    Public Property GetCallerName() As String
        Get
            Return m_strName
        End Get
        Set(ByVal Value As String)
            m_strName = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the hosted control itself, so callers read and change its state directly rather than
    ''' through copies.
    ''' </summary>
    Public ReadOnly Property RightsLimits() As UserConfiguration.RightsLimits
        Get
            Return ctlRightsLimits
        End Get
    End Property

    ''' <summary>
    ''' The setter keeps the list and hands the same reference to the control at once, so it works
    ''' before or after Load.
    ''' </summary>
    Public WriteOnly Property ListRightsLimits() As UserConfiguration.ListRightLimits
        Set(ByVal value As UserConfiguration.ListRightLimits)
            m_objListRightLimits = value
            ctlRightsLimits.ListRightLimits = m_objListRightLimits
        End Set
    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The control gets its parent reference and settings only when the form loads, not in the
    ''' constructor.
    ''' </summary>
    Private Sub frmRightsLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlRightsLimits.GetParentForm = Me
        ctlRightsLimits.IsMdiChild = True
        ctlRightsLimits.ProfileVisible = LM.UserConfiguration
        LM.frmVisibleStatus(Me, 8.25D)

    End Sub

    ''' <summary>
    ''' Lets an owning form close this one through the normal Close path.
    ''' </summary>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

#End Region

    Private Sub UserConfigurationRightsLimits1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlRightsLimits.Load

    End Sub
End Class
