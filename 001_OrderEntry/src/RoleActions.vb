''' <summary>
''' Links a role-action id to an action id and a row state. The constructor sets all three strings
''' once, with no checks, so Nothing is accepted. Afterwards they can only be read through the
''' properties.
''' </summary>
Public Class RoleActions
    Private m_RoleActionId As String
    Private m_RowState As String
    Private m_ActionId As String

    Public Sub New(ByVal pRoleActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        m_RoleActionId = pRoleActionId
        m_ActionId = pActionId
        m_RowState = pRowState
    End Sub

    Public ReadOnly Property RoleActionId() As String
        Get
            Return m_RoleActionId
        End Get
    End Property

    Public ReadOnly Property ActionId() As String
        Get
            Return m_ActionId
        End Get
    End Property

    Public ReadOnly Property RowState() As String
        Get
            Return m_RowState
        End Get
    End Property

End Class
