''' <summary>
''' A list-view row that shows a role's name. The role id lives in the public field lstrRoleId,
''' which RoleId reads, so other code can change the id directly. The empty constructor leaves the
''' name and id unset. RowState and CreatedBy are plain strings stored exactly as given, with no
''' checks.
''' </summary>
Public Class Role
    Inherits ListViewItem

    Public lstrRoleId As String

    Private m_RowState As String
    Private m_CreatedBy As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal pRoleId As String, ByVal pRoleName As String)
        Me.Text = pRoleName
        lstrRoleId = pRoleId
    End Sub

#Region "Properties"
    Public ReadOnly Property RoleId() As String
        Get
            Return lstrRoleId
        End Get
    End Property

    Public Property RowState() As String
        Get
            Return m_RowState
        End Get
        Set(ByVal Value As String)
            m_RowState = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return m_CreatedBy
        End Get
        Set(ByVal Value As String)
            m_CreatedBy = Value
        End Set
    End Property
#End Region

End Class
