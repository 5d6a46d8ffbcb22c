''' <summary>
''' Holds an ID and display text pair that is set once by the constructor and exposed only through
''' read-only properties.
''' </summary>
Public Class TRItem
#Region "وط½"
    Private m_strText As String
    Private m_strTR As String

#End Region

    ''' <summary>
    ''' The first argument becomes ID and the second becomes Text, stored without checks.
    ''' </summary>
    Public Sub New(ByVal pstrID As String, ByVal pstrName As String)
        m_strTR = pstrID
        m_strText = pstrName
    End Sub


    Public ReadOnly Property Text() As String
        Get
            Return m_strText
        End Get
    End Property

    Public ReadOnly Property ID() As String
        Get
            Return m_strTR
        End Get
    End Property
End Class
