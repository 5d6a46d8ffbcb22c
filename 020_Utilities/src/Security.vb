''' <summary>
''' Serializable holder for one security, with separate token, board lot and tick size fields
''' for NSE and ZALVITRO. Setters store values as given, with no trimming, Nothing checks or range
''' checks. String fields stay Nothing and numeric fields stay 0 until set.
''' </summary>
<Serializable()> _
Public Class Security
    Implements IScript

    Private _Id As Long
    ''' <summary>
    ''' Id, Symbol, Name, SequenceId, Token, ExchangeId and MarketId fulfil IScript members. Each
    ''' returns the last value set and has no link to the exchange-specific properties further down.
    ''' </summary>
    Public Property Id() As Long Implements IScript.Id
        Get
            Return _Id
        End Get
        Set(ByVal value As Long)
            _Id = value
        End Set
    End Property

    Private _Symbol As String
    Public Property Symbol() As String Implements IScript.Symbol
        Get
            Return _Symbol
        End Get
        Set(ByVal value As String)
            _Symbol = value
        End Set
    End Property

    Private _Name As String
    Public Property Name() As String Implements IScript.Name
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' This auto-implemented property behaves like the hand-written ones around it: it defaults to
    ''' 0 and accepts any Long without checks.
    ''' </summary>
    Public Property SequenceId As Long Implements IScript.SequenceId

    Private _Token As Long
    Public Property Token() As Long Implements IScript.Token
        Get
            Return _Token
        End Get
        Set(ByVal value As Long)
            _Token = value
        End Set
    End Property

    Private _ExchangeId As Integer
    Public Property ExchangeId() As Integer Implements IScript.ExchangeId
        Get
            Return _ExchangeId
        End Get
        Set(ByVal value As Integer)
            _ExchangeId = value
        End Set
    End Property

    Private _MarketId As Integer
    Public Property MarketId() As Integer Implements IScript.MarketId
        Get
            Return _MarketId
        End Get
        Set(ByVal value As Integer)
            _MarketId = value
        End Set
    End Property

    Private _NSEToken As Long
    ''' <summary>
    ''' NSEToken is kept apart from Token and ZALVITROToken. Setting any one of the three leaves the
    ''' others unchanged, so callers must fill every token they intend to read.
    ''' </summary>
    Public Property NSEToken() As Long
        Get
            Return _NSEToken
        End Get
        Set(ByVal value As Long)
            _NSEToken = value
        End Set
    End Property

    Private _ZALVITROToken As Long
    Public Property ZALVITROToken() As Long
        Get
            Return _ZALVITROToken
        End Get
        Set(ByVal value As Long)
            _ZALVITROToken = value
        End Set
    End Property

    Private _ISIN As String
    Public Property ISIN() As String
        Get
            Return _ISIN
        End Get
        Set(ByVal value As String)
            _ISIN = value
        End Set
    End Property

    Private _Series As String
    Public Property Series() As String
        Get
            Return _Series
        End Get
        Set(ByVal value As String)
            _Series = value
        End Set
    End Property

    Private _NSEBoardLotQuantity As Long
    ''' <summary>
    ''' There is one board lot quantity per venue. Neither this one nor ZALVITROBoardLotQuantity is
    ''' copied into or read from the IScript BoardLotQuantity property declared below.
    ''' </summary>
    Public Property NSEBoardLotQuantity() As Long
        Get
            Return _NSEBoardLotQuantity
        End Get
        Set(ByVal value As Long)
            _NSEBoardLotQuantity = value
        End Set
    End Property

    Private _ZALVITROBoardLotQuantity As Long
    Public Property ZALVITROBoardLotQuantity() As Long
        Get
            Return _ZALVITROBoardLotQuantity
        End Get
        Set(ByVal value As Long)
            _ZALVITROBoardLotQuantity = value
        End Set
    End Property

    ''' <summary>
    ''' Held as Long, so only whole numbers can be stored here. The same applies to ZALVITROTickSize.
    ''' </summary>
    Private _NSETickSize As Long
    Public Property NSETickSize() As Long
        Get
            Return _NSETickSize
        End Get
        Set(ByVal value As Long)
            _NSETickSize = value
        End Set
    End Property

    Private _ZALVITROTickSize As Long
    Public Property ZALVITROTickSize() As Long
        Get
            Return _ZALVITROTickSize
        End Get
        Set(ByVal value As Long)
            _ZALVITROTickSize = value
        End Set
    End Property

    Private _CompanyName As String
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal value As String)
            _CompanyName = value
        End Set
    End Property

    Private _ZALVITROScriptId As String  'Internal code for script in ZALVITRO.  this is alphabet string.
    Public Property ZALVITROScriptId() As String
        Get
            Return _ZALVITROScriptId
        End Get
        Set(ByVal value As String)
            _ZALVITROScriptId = value
        End Set
    End Property

    Private _ZALVITROScriptName As String
    Public Property ZALVITROScriptName() As String
        Get
            Return _ZALVITROScriptName
        End Get
        Set(ByVal value As String)
            _ZALVITROScriptName = value
        End Set
    End Property

    Private _ZALVITROGroupName As String
    Public Property ZALVITROGroupName() As String
        Get
            Return _ZALVITROGroupName
        End Get
        Set(ByVal value As String)
            _ZALVITROGroupName = value
        End Set
    End Property

    ''' <summary>
    ''' The value is held as a String even though its content is numeric, so no parsing happens here
    ''' and leading zeros are kept as given.
    ''' </summary>
    Private _ZALVITROScripCode As String 'Code for script in ZALVITRO formatter.This is numeric.
    Public Property ZALVITROScripCode() As String
        Get
            Return _ZALVITROScripCode
        End Get
        Set(ByVal value As String)
            _ZALVITROScripCode = value
        End Set
    End Property

    Private _ContractIds() As Long  'used for Security from Instrument/Contract collection only
    ''' <summary>
    ''' The getter returns the stored array itself, not a copy, so element changes a caller makes
    ''' through it appear in this object. The property returns Nothing until an array is assigned.
    ''' </summary>
    Public Property ContractIds() As Long()
        Get
            Return _ContractIds
        End Get
        Set(ByVal Value() As Long)
            _ContractIds = Value
        End Set
    End Property

    Private _Position As Integer        'For future use. i.e order of security
    Public Property Position() As Integer
        Get
            Return _Position
        End Get
        Set(ByVal value As Integer)
            _Position = value
        End Set
    End Property

    Private _defaultDQ As String       'to store default values
    ''' <summary>
    ''' The default order values are kept as strings and are not parsed or validated. Whether they
    ''' are meant to apply is recorded separately in IsDefaultOrdSettings, which nothing in this
    ''' class reads.
    ''' </summary>
    Public Property defaultDQ As String Implements IScript.defaultDQ
        Get
            Return _defaultDQ
        End Get
        Set(value As String)
            _defaultDQ = value
        End Set
    End Property

    Private _defaultQTY As String       'to store default values
    Public Property defaultQTY As String Implements IScript.defaultQTY
        Get
            Return _defaultQTY
        End Get
        Set(value As String)
            _defaultQTY = value
        End Set
    End Property

    Private _defaultPrice As String       'to store default values
    Public Property defaultPrice As String Implements IScript.defaultPrice
        Get
            Return _defaultPrice
        End Get
        Set(value As String)
            _defaultPrice = value
        End Set
    End Property

    Private _defaultProtPer As String       'to store default values
    Public Property defaultProtPer As String Implements IScript.defaultProtPer
        Get
            Return _defaultProtPer
        End Get
        Set(value As String)
            _defaultProtPer = value
        End Set
    End Property

    Private _IsDefaultOrdSettings As Boolean 'to store if default order settings are on
    Public Property IsDefaultOrdSettings As Boolean Implements IScript.IsDefaultOrdSettings
        Get
            Return _IsDefaultOrdSettings
        End Get
        Set(value As Boolean)
            _IsDefaultOrdSettings = value
        End Set
    End Property

    ''' <summary>
    ''' These are auto-implemented IScript members. TickSize and BoardLotQuantity here are separate
    ''' from the NSE and ZALVITRO variants above and are never derived from them.
    ''' </summary>
    Public Property Group As String Implements IScript.Group
    Public Property T1SettlementType As String Implements IScript.T1SettlementType
    Public Property TickSize As Long Implements IScript.TickSize
    Public Property BoardLotQuantity As Long Implements IScript.BoardLotQuantity
    Public Property State As Integer Implements IScript.State
    Public Property Stage As String Implements IScript.Stage
    Public Property DecimalLocator As Integer Implements IScript.DecimalLocator
    Public Property BCNID As Long Implements IScript.BCNID
    Public Property NCNID As Long Implements IScript.NCNID

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy. Value fields and string references are copied, but the
    ''' ContractIds array is shared, so changing an element through the clone also changes it for
    ''' the original. The result is typed as Object, so callers must cast it back to Security.
    ''' </summary>
    Public Function Clone() As Object Implements IScript.Clone
        Return Me.MemberwiseClone()
    End Function

End Class
