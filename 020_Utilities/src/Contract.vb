' Holds one contract's reference data and default order settings as an IScript implementation,
' mostly as plain get/set properties over private fields. Two read-only properties derive values
' from the stored ones: DisplayStrikePrice scales the raw strike by market, and IsSpreadContract
' classifies the contract from its exchange, market and trading unit. Both are recomputed on every
' read, so setting MarketId, ExchangeId or TradingUnit changes their results at once, and no call
' order is needed. Clone returns a shallow memberwise copy.
#Region "Imports"

Imports System
Imports System.Data.SQLite
Imports SQLite.NET

Imports Constants

#End Region

''' <summary>
''' Serializable puts every instance field into binary serialization, including the hidden backing
''' fields of the auto-properties below, so any new field must be of a serializable type too.
''' </summary>
<Serializable()> _
Public Class Contract
    Implements IScript

    Private _Id As Long
    Private _Token As Long
    Private _Symbol As String
    ''' <summary>
    ''' Backs the SequenceId property; this class has no property named SecurityId, so SequenceId
    ''' reads and writes go to this field.
    ''' </summary>
    Private _SecurityId As Long
    Private _ExchangeId As Int32
    Private _MarketId As Int32
    Private _InstrumentName As String
    ''' <summary>
    ''' ExpiryDate and DisplayExpiryDate are set on their own, and nothing in this class keeps them
    ''' consistent with each other.
    ''' </summary>
    Private _ExpiryDate As Int64
    Private _DisplayExpiryDate As String
    Private _Name As String
    Private _ExerciseStartDate As String
    Private _ExerciseEndDate As String
    ''' <summary>
    ''' Holds the raw, unscaled strike; DisplayStrikePrice derives the readable value from it on
    ''' each read.
    ''' </summary>
    Private _StrikePrice As Double
    Private _OptionType As String
    Private _BoardLotQuantity As Int64
    Private _TickSize As Int64
    Private _Position As Int32
    Private _PQFactor As String
    Private _TradingUnit As String
    Private _Numerator As Int64
    Private _Denominator As Int64

    ''' <summary>
    ''' The default order settings are kept as strings with no parsing or validation here, alongside
    ''' the IsDefaultOrdSettings flag.
    ''' </summary>
    Private _defaultDQ As String
    Private _defaultQTY As String
    Private _defaultPrice As String
    Private _defaultProtPer As String
    Private _IsDefaultOrdSettings As Boolean

    Property Id() As Int64 Implements IScript.Id
        Get
            Return _Id
        End Get
        Set(ByVal Value As Int64)
            _Id = Value
        End Set
    End Property

    Property Token() As Int64 Implements IScript.Token
        Get
            Return _Token
        End Get
        Set(ByVal Value As Int64)
            _Token = Value
        End Set
    End Property

    Property Symbol() As String Implements IScript.Symbol
        Get
            Return _Symbol
        End Get
        Set(ByVal Value As String)
            _Symbol = Value
        End Set
    End Property

    ''' <summary>
    ''' SequenceId is stored in _SecurityId, so the IScript sequence value and that field are one
    ''' and the same.
    ''' </summary>
    Property SequenceId() As Int64 Implements IScript.SequenceId
        Get
            Return _SecurityId
        End Get
        Set(ByVal Value As Int64)
            _SecurityId = Value
        End Set
    End Property

    Property ExchangeId() As Int32 Implements IScript.ExchangeId
        Get
            Return _ExchangeId
        End Get
        Set(ByVal Value As Int32)
            _ExchangeId = Value
        End Set
    End Property

    Property MarketId() As Int32 Implements IScript.MarketId
        Get
            Return _MarketId
        End Get
        Set(ByVal Value As Int32)
            _MarketId = Value
        End Set
    End Property

    ''' <summary>
    ''' InstrumentName and the other members without an Implements clause are not part of IScript,
    ''' so code holding only an IScript reference cannot reach them.
    ''' </summary>
    Property InstrumentName() As String
        Get
            Return _InstrumentName
        End Get
        Set(ByVal Value As String)
            _InstrumentName = Value
        End Set
    End Property

    Property ExpiryDate() As Int64
        Get
            Return _ExpiryDate
        End Get
        Set(ByVal Value As Int64)
            _ExpiryDate = Value
        End Set
    End Property

    Property DisplayExpiryDate() As String
        Get
            Return _DisplayExpiryDate
        End Get
        Set(ByVal Value As String)
            _DisplayExpiryDate = Value
        End Set
    End Property

    Property Name() As String Implements IScript.Name
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Property ExerciseStartDate() As String
        Get
            Return _ExerciseStartDate
        End Get
        Set(ByVal Value As String)
            _ExerciseStartDate = Value
        End Set
    End Property

    Property ExerciseEndDate() As String
        Get
            Return _ExerciseEndDate
        End Get
        Set(ByVal Value As String)
            _ExerciseEndDate = Value
        End Set
    End Property

    Property StrikePrice() As Double
        Get
            Return _StrikePrice
        End Get
        Set(ByVal Value As Double)
            _StrikePrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is cached, so the result always follows the current StrikePrice and MarketId.
    ''' </summary>
    ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' A strike of zero or less is returned unchanged with no division, so a contract with
            ' strike 0 shows 0.
            If StrikePrice > 0 Then

                Dim iStrikePrice As Double = 0.0

                ' The currency market divides by Currency_Divisor, and every other market,
                ' derivatives included, divides by 100. For example, StrikePrice 250000 on a
                ' non-currency market gives 2500.0. StrikePrice is a Double, so the division keeps
                ' fractions instead of truncating.
                If MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    iStrikePrice = StrikePrice / Constants.General.Currency_Divisor
                Else
                    iStrikePrice = StrikePrice / 100
                End If
                Return iStrikePrice
            Else
                Return StrikePrice
            End If
        End Get
    End Property

    Property OptionType() As String
        Get
            Return _OptionType
        End Get
        Set(ByVal Value As String)
            _OptionType = Value
        End Set
    End Property

    Property BoardLotQuantity() As Int64 Implements IScript.BoardLotQuantity
        Get
            Return _BoardLotQuantity
        End Get
        Set(ByVal Value As Int64)
            _BoardLotQuantity = Value
        End Set
    End Property

    Property TickSize() As Int64 Implements IScript.TickSize
        Get
            Return _TickSize
        End Get
        Set(ByVal Value As Int64)
            _TickSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Position is a plain stored value with no effect on any other property of this class.
    ''' </summary>
    Property Position() As Int32
        Get
            Return _Position
        End Get
        Set(ByVal Value As Int32)
            _Position = Value
        End Set
    End Property
    Property PQFactor() As String
        Get
            Return _PQFactor
        End Get
        Set(ByVal Value As String)
            _PQFactor = Value
        End Set
    End Property

    Property TradingUnit() As String
        Get
            Return _TradingUnit
        End Get
        Set(ByVal Value As String)
            _TradingUnit = Value
        End Set
    End Property

    ''' <summary>
    ''' Numerator and Denominator are only stored; nothing here divides one by the other, so a
    ''' Denominator of 0 raises no error in this class.
    ''' </summary>
    Property Numerator() As Int64
        Get
            Return _Numerator
        End Get
        Set(ByVal Value As Int64)
            _Numerator = Value
        End Set
    End Property

    Property Denominator() As Int64
        Get
            Return _Denominator
        End Get
        Set(ByVal Value As Int64)
            _Denominator = Value
        End Set
    End Property

    ''' <summary>
    ''' True only when all three hold: the EX_ZALVITRO_VALUE exchange, a derivative or currency market,
    ''' and a trading unit of "S" in either case.
    ''' </summary>
    ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' The nested Ifs stop at the first failing test, so for any other exchange the market
            ' and trading unit are never read.
            If Me.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                If Me.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse Me.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    ' Testing for Nothing first, with AndAlso, keeps ToUpper from throwing a
                    ' NullReferenceException when TradingUnit was never set.
                    If Not Me.TradingUnit Is Nothing AndAlso Me.TradingUnit.ToUpper = "S" Then
                        Return True
                    End If
                End If
            End If
            Return False
        End Get
    End Property

    Property defaultDQ() As String Implements IScript.defaultDQ
        Get
            Return _defaultDQ
        End Get
        Set(ByVal Value As String)
            _defaultDQ = Value
        End Set
    End Property

    Property defaultQTY() As String Implements IScript.defaultQTY
        Get
            Return _defaultQTY
        End Get
        Set(ByVal Value As String)
            _defaultQTY = Value
        End Set
    End Property

    Property defaultPrice() As String Implements IScript.defaultPrice
        Get
            Return _defaultPrice
        End Get
        Set(ByVal Value As String)
            _defaultPrice = Value
        End Set
    End Property


    Property defaultProtPer() As String Implements IScript.defaultProtPer
        Get
            Return _defaultProtPer
        End Get
        Set(ByVal Value As String)
            _defaultProtPer = Value
        End Set
    End Property


    Property IsDefaultOrdSettings() As Boolean Implements IScript.IsDefaultOrdSettings
        Get
            Return _IsDefaultOrdSettings
        End Get
        Set(ByVal value As Boolean)
            _IsDefaultOrdSettings = value
        End Set
    End Property

    ''' <summary>
    ''' These auto-properties start as Nothing or 0 until a caller sets them, and they are still
    ''' copied by Clone.
    ''' </summary>
    Public Property Group As String Implements IScript.Group
    Public Property T1SettlementType As String Implements IScript.T1SettlementType
    Public Property State As Integer Implements IScript.State
    Public Property Stage As String Implements IScript.Stage
    Public Property DecimalLocator As Integer Implements IScript.DecimalLocator
    Public Property BCNID As Long Implements IScript.BCNID
    Public Property NCNID As Long Implements IScript.NCNID

    ''' <summary>
    ''' MemberwiseClone copies each field into a new Contract. Every field is a value type or an
    ''' immutable string, so setting a property on the copy leaves the original unchanged. The
    ''' result is typed Object, so callers must cast it back.
    ''' </summary>
    Public Function Clone() As Object Implements IScript.Clone
        Return Me.MemberwiseClone()
    End Function

End Class
