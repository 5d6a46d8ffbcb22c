''' <summary>
''' Base of the exchange contract classes (NSEContract, MCXContract, BSEREPOContract ...): the
''' fields of a Contract, the spread legs' fields, and the strike and expiry formatting that the
''' contract classes and the screens share. Each exchange class gives its own strike scaling.
''' </summary>
<Serializable()> _
Public MustInherit Class ContractBase
    Inherits Contract

    Protected Sub New()
    End Sub

    Public MustOverride Shadows ReadOnly Property DisplayStrikePrice() As Double
    Public MustOverride Shadows ReadOnly Property IsSpreadContract() As Boolean

    Public Property CompanyName As String

    ''' <summary>The contract's kind as the order book reads it: "C/E" for an option (one with an option type), else "FUT".</summary>
    Public ReadOnly Property FutOpt As String
        Get
            Return If(String.IsNullOrWhiteSpace(OptionType), "FUT", "C/E")
        End Get
    End Property
    Public Property Series As String
    Public Property NegativeFlag As String
    Public Property SCFIELD3 As String
    Public Property SPTICKSIZE1 As Long
    ' Second leg of a spread contract.
    Public Property Symbol1 As String
    Public Property Symbol2 As String
    Public Property Token2 As Long
    Public Property NCNSPNCNID1 As Long
    Public Property NCNSPNCNID2 As Long
    Public Property ExpiryDate2 As Long
    Public Property DisplayExpiryDate2 As String

    ''' <summary>
    ''' An expiry or maturity date as the screens show it: a date text or a count of seconds from
    ''' 1980-01-01 comes back in the expiry date format; any other text comes back unchanged.
    ''' </summary>
    Public Shared Function GetFormatedExpiryDate(ByVal pstrDate As String) As String
        If String.IsNullOrEmpty(pstrDate) Then Return String.Empty
        Dim ldblSeconds As Double
        If Double.TryParse(pstrDate.Trim, ldblSeconds) Then
            If ldblSeconds <= 0 Then Return String.Empty
            Return New Date(1980, 1, 1).AddSeconds(ldblSeconds).ToString(Constants.General.EXPIRY_DATE_FORMAT)
        End If
        Dim ldatDate As Date
        If Date.TryParse(pstrDate.Trim, ldatDate) Then Return ldatDate.ToString(Constants.General.EXPIRY_DATE_FORMAT)
        Return pstrDate
    End Function

    ''' <summary>
    ''' The strike price of a market as shown: the stored strike divided by the market's divisor
    ''' (the currency divisor for the currency market, else 100). A text that is no number (such as
    ''' the "all" entry of a list) comes back unchanged.
    ''' </summary>
    Public Shared Function GetDisplayStrikePrice(ByVal pstrMarketId As String, ByVal pstrStrikePrice As String) As String
        Dim ldblStrike As Double
        If pstrStrikePrice Is Nothing OrElse Not Double.TryParse(pstrStrikePrice.Trim, ldblStrike) OrElse ldblStrike <= 0 Then Return pstrStrikePrice
        If CInt(Val(pstrMarketId)) = Constants.General.MKT_CURRENCY_VALUE Then Return CStr(ldblStrike / Constants.General.Currency_Divisor)
        Return CStr(ldblStrike / 100)
    End Function

End Class
