''' <summary>
''' Contract type that divides positive strikes by 100 for display and never reports a spread.
''' </summary>
Public Class ITPContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Overrides"

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' A strike of 40000 reads as 400; zero and negatives are returned without scaling.
            If (StrikePrice > 0) Then
                Return StrikePrice / 100
            End If

            Return StrikePrice
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract As Boolean
        Get
            Return False
        End Get
    End Property

#End Region ' End of Overrides

End Class
