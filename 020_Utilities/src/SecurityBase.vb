''' <summary>
''' Base of the exchange security classes (NSESecurity, ZALVITROSecurity, BSEEGR): a Security with
''' the fields that the screens read from every equity script.
''' </summary>
<Serializable()> _
Public Class SecurityBase
    Inherits Security

    Protected Sub New()
    End Sub

    Public Property DisplayExpiryDate As String
    Public Property ExpiryDate As Long
    Public Property InstrumentName As String
    Public Property OptionType As String
    Public Property StrikePrice As Double
    Public Property NegativeFlag As String
    Public Property PQFactor As String
    Public Property TradingUnit As String

    Public ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return StrikePrice
        End Get
    End Property

End Class
