''' <summary>
''' Contract type that adds a product type, a spread check, a banned-period check and a display
''' strike price scaled down from the inherited StrikePrice.
''' </summary>
Public Class NSEContract
    Inherits ContractBase


    ''' <summary>
    ''' Private constructor so that the default constructor is avoided
    ''' </summary>
    Private Sub New()
        'Nothing here
    End Sub

    Private _productType As String
    Public Property ProductType() As String
        Get
            Return _productType
        End Get
        Set(ByVal value As String)
            _productType = value
        End Set
    End Property


    ''' <summary>
    ''' Positive strikes are divided by 100, so 250000 gives 2500. Zero or negative values pass
    ''' through unscaled.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            If StrikePrice > 0 Then
                Return (StrikePrice / 100)
            Else
                Return StrikePrice
            End If
        End Get
    End Property

    ''' <summary>
    ''' This function specifies if it is a spread contract or not
    ''' </summary>
    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' Case-insensitive match on SPREAD; a Nothing ProductType yields False instead of
            ' throwing.
            If Not ProductType Is Nothing AndAlso ProductType.ToUpper = "SPREAD" Then
                Return True
            End If
            Return False
        End Get
    End Property


    Private _stockDescription As String
    Private Property StockDescription() As String
        Get
            Return _stockDescription
        End Get
        Set(ByVal Value As String)
            _stockDescription = Value
        End Set
    End Property

    Public ReadOnly Property IsInBannedPeroid() As Boolean
        Get
            ' Exact, case-sensitive match. StockDescription is private, so only code in this class
            ' can set it.
            If StockDescription = "BANNED PERIOD" Then
                Return True
            End If
            Return False
        End Get
    End Property

End Class
