Imports Utilities.ConstantCollection

''' <summary>
''' ZALVITRO currency contract. Its strike uses four decimal places, not the hundredths of the other
''' ZALVITRO contracts.
''' </summary>
Public Class ZALVITROCurrencyContract
    Inherits ContractBase
    Private Sub New()
    End Sub

#Region "Properties"

    Public Property ScriptID As Long

    Public Property ProductType As String

    Public Property Multiplier As Long

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' 745000 shows as 74.5. Zero or negative strikes are returned unscaled.
            If (StrikePrice > 0) Then
                Return StrikePrice / 10000
            End If

            Return StrikePrice
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract As Boolean
        Get
            ' A Nothing ProductType is never a spread.
            If (Not ProductType Is Nothing AndAlso ProductType.ToUpper = ProductSpread) Then
                Return True
            End If

            Return False
        End Get
    End Property

#End Region ' End of Properties

End Class ' End of ZALVITROCurrencyContract 
