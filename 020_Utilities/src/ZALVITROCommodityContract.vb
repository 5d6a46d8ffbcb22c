Imports Utilities.ConstantCollection

''' <summary>
''' ZALVITRO commodity contract. Its strike is held in hundredths, and ProductType decides whether it
''' is a spread.
''' </summary>
Public Class ZALVITROCommodityContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Properties"

    Public Property ScriptID As Long

    Public Property ProductType As String

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' Only positive strikes are scaled, so 250000 shows as 2500. Zero or negative
            ' strikes are returned unchanged.
            If (StrikePrice > 0) Then
                Return StrikePrice / 100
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

End Class ' End of ZALVITROCommodityContract
