''' <summary>
''' Holds an item's code and name, set once by the constructor and afterwards only readable through
''' properties.
''' </summary>
Public Class DCItem

    ''' <summary>
    ''' The first argument becomes ID and the second becomes Text, stored as given without any
    ''' checks.
    ''' </summary>
    Public Sub New(ByVal pstrID As String, ByVal pstrName As String)
        Me._id = pstrID
        Me._text = pstrName
    End Sub


    '아이템의 이름
    Private _text As String
    Public ReadOnly Property Text() As String
        Get
            Return Me._text
        End Get
    End Property

    '아이템의 코드
    Private _id As String
    Public ReadOnly Property ID() As String
        Get
            Return Me._id
        End Get
    End Property

End Class
