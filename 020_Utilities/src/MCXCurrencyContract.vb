''' <summary>
''' Contract type whose display strike uses four decimal places and which is never a spread.
''' </summary>
Public Class MCXCurrencyContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Overrides"

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' Positive strikes divide by 10000, so 745025 shows as 74.5025; others are returned
            ' unchanged.
            If (StrikePrice > 0) Then
                Return StrikePrice / 10000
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
