''' <summary>
''' Contract type showing strikes in hundredths, with NegativeFlag deciding whether non-positive
''' strikes are also scaled; never a spread.
''' </summary>
Public Class MCXContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Overrides"

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' When NegativeFlag is 2, a strike of -500 becomes -5; otherwise only positive strikes
            ' are divided.
            If (StrikePrice > 0 OrElse (StrikePrice <= 0 AndAlso NegativeFlag = 2)) Then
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
