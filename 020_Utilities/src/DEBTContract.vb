''' <summary>
''' Contract type that shows its strike in hundredths and never counts as a spread.
''' </summary>
Public Class DEBTContract
    Inherits ContractBase

#Region "Constructors"

    Protected Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Overrides"

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' Only positive strikes are scaled: 12550 shows as 125.5, while zero or negative
            ' values pass through unchanged.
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
