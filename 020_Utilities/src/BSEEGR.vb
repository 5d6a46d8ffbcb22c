''' <summary>
''' Security type that adds only a settable Group string to SecurityBase.
''' </summary>
Public Class BSEEGR
    Inherits SecurityBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region

#Region "Properties"

    Public Property Group() As String

#End Region

End Class
