''' <summary>
''' ZALVITRO contract whose private BanFlag decides IsInBannedPeroid.
''' </summary>
Public Class ZALVITROContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region ' End of Constructors

#Region "Properties"

    Public Property ScriptID As Long
    ''' <summary>The quantity above which the exchange freezes an order.</summary>
    Public Property FreezeQty As String

    Public Property ProductType As String
    ''' <summary>A free field of the contract that the order window's title shows after its name.</summary>
    Public Property Field3 As String = String.Empty

    Public Overrides ReadOnly Property DisplayStrikePrice As Double
        Get
            ' Positive strikes are in hundredths, so 12550 shows as 125.5. Zero or negative
            ' strikes are returned as they are.
            If (StrikePrice > 0) Then Return StrikePrice / 100
            Return StrikePrice
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract As Boolean
        Get
            ' ProductType is upper-cased before the comparison, and Nothing means not a
            ' spread.
            If Not ProductType Is Nothing AndAlso ProductType.ToUpper = ConstantCollection.ProductSpread Then Return True
            Return False
        End Get
    End Property

    Private Property BanFlag As String

#End Region ' End of Properties

#Region "Public property"

    Public ReadOnly Property IsInBannedPeroid() As Boolean
        Get
            ' Only YesBan counts as banned. Nothing or any other flag reads as not banned.
            If BanFlag = ConstantCollection.YesBan Then Return True
            Return False
        End Get
    End Property

#End Region ' End of Public property

End Class ' End of ZALVITROContract
