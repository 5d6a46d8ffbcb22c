''' <summary>
''' Pairs a user-action id with an action id and a row state. The constructor sets all three strings
''' once without checks, so Nothing is accepted. The read-only properties only return them
''' afterwards.
''' </summary>
Public Class UserActions
    Private m_UserActionId As String
    Private m_ActionId As String
    Private m_RowState As String

    Public Sub New(ByVal pUserActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        m_UserActionId = pUserActionId
        m_ActionId = pActionId
        m_RowState = pRowState
    End Sub

    Public ReadOnly Property UserActionId() As String
        Get
            Return m_UserActionId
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
