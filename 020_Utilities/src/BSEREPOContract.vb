''' <summary>
''' Contract type holding basket, security, settlement, tenure, issuer and lot-size details as plain
''' settable properties on top of ContractBase.
''' </summary>
<Serializable()> _
Public Class BSEREPOContract
    Inherits ContractBase

#Region "Constructors"

    Private Sub New()
    End Sub

#End Region

#Region "Public properties"

    Public Property BasketId() As String
    Public Property SecurityType() As String
    Public Property SettlementType() As String
    Public Property Transferable() As String
    Public Property RepoTenure() As String
    Public Property IssuerType() As String
    Public Property MultiplierLotSize() As Integer
    Public Property MaxOrderSize() As Integer
    Public Property DecimalLocator() As Integer
    Private _displayMaturityDate As String

    Public Property DisplayMaturityDate() As String
        Get
            Return _displayMaturityDate
        End Get
        Set(ByVal value As String)
            ' The setter stores the result of ContractBase.GetFormatedExpiryDate, so reading back
            ' returns the formatted text rather than the raw value assigned.
            _displayMaturityDate = ContractBase.GetFormatedExpiryDate(value)
        End Set
    End Property

#End Region

#Region "Overrides"

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' A fixed -1 is returned whatever StrikePrice holds.
            Return -1
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' Never reported as a spread.
            Return False
        End Get
    End Property

#End Region

End Class
