Public Class ComboBoxValues
    Private strName As String
    Public Property Name As String
        Get
            Return strName
        End Get
        Set(value As String)
            strName = value
        End Set
    End Property

    Private intID As Integer
    Public Property Id As Integer
        Get
            Return intID
        End Get
        Set(value As Integer)
            intID = value
        End Set
    End Property

    ''' <summary>
    ''' Fills both backing fields directly, with no checks, so a Nothing name or duplicate Id is
    ''' stored as given.
    ''' </summary>
    Public Sub New(ByVal pstrName As String, ByVal pintID As Integer)
        strName = pstrName
        intID = pintID
    End Sub

    ''' <summary>
    ''' Callers that show an item through ToString see only the name, never the Id.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return strName
    End Function
End Class
