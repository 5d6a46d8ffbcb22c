' Stores a set of text values describing a contract (table name, symbol, expiry, strike, lot, tick
' and others) and files one set per exchange and market pair. MyContractFieldName holds the
' values, and most of its setters turn Nothing into an empty string and trim the input.
' MyContractFieldNameColl is a Hashtable that stores one MyContractFieldName per exchange and
' market pair under a composite text key. A caller fills a MyContractFieldName, adds it with two
' integer ids, and later reads it back with the same two ids.
Imports System
Imports System.Collections
Imports System.Runtime.Serialization

''' <summary>
''' Every field starts as Nothing, so each getter returns Nothing rather than an empty string until
''' its setter has run. Most setters map Nothing to "" and trim. StrikePrice maps Nothing to "" but
''' keeps surrounding spaces. Numerator and Denominator store the value exactly as given, Nothing
''' included.
''' </summary>
<System.Serializable()> Public Class MyContractFieldName
    ''' <summary>
    ''' Every value is held as text, including ids, quantities, prices and dates. This class does no
    ''' conversion or numeric check, so for example "abc" is accepted for TickSize and returned
    ''' unchanged.
    ''' </summary>
    Dim mstrTableName As String
    Dim mstrSequenceId As String
    Dim mstrId As String
    Dim mstrToken As String
    Dim mstrInstrumentName As String
    Dim mstrSymbol As String
    Dim mstrExpiryDate As String
    Dim mstrDisplayExpiryDate As String
    Dim mstrStrikePrice As String
    Dim mstrOptionType As String
    Dim mstrBoardLotQuantity As String
    Dim mstrTickSize As String
    Dim mstrName As String
    Dim mstrExerciseStartDate As String
    Dim mstrExerciseEndDate As String
    Dim mstrSecurityId As String
    Dim mstrPosition As String
    Dim mstrPQFactor As String
    Dim mstrTradingUnit As String
    Dim mstrSeries As String
    Dim mstrNumerator As String
    Dim mstrDenominator As String
    Dim mstrStandard As String

    ''' <summary>
    ''' The exchange and market ids are text here, while MyContractFieldNameColl keys its entries by
    ''' integer ids. Nothing in this class ties the two together, so a stored object's ExchangeId
    ''' need not match the pair it is filed under.
    ''' </summary>
    Dim mstrExchangeId As String
    Dim mstrMarketId As String

    Public Property TableName() As String
        Get
            Return mstrTableName
        End Get
        Set(ByVal Value As String)
            ' The Nothing check must come before Trim, because calling Trim on Nothing would
            ' throw. With it, Nothing is stored as "" and "  ABC " is stored as "ABC". The same
            ' pattern repeats in the setters below.
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrTableName = Value.Trim
        End Set
    End Property
    Public Property SequenceId() As String
        Get
            Return mstrSequenceId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrSequenceId = Value.Trim
        End Set
    End Property
    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrId = Value.Trim
        End Set
    End Property
    Public Property Token() As String
        Get
            Return mstrToken
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrToken = Value.Trim
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrSymbol = Value.Trim
        End Set
    End Property
    Public Property SecurityId() As String
        Get
            Return mstrSecurityId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrSecurityId = Value.Trim
        End Set
    End Property
    Public Property ExchangeId() As String
        Get
            Return mstrExchangeId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrExchangeId = Value.Trim
        End Set
    End Property
    Public Property MarketId() As String
        Get
            Return mstrMarketId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrMarketId = Value.Trim
        End Set
    End Property
    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrInstrumentName = Value.Trim
        End Set
    End Property
    Public Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrExpiryDate = Value.Trim
        End Set
    End Property
    Public Property DisplayExpiryDate() As String
        Get
            Return mstrDisplayExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrDisplayExpiryDate = Value.Trim
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrName = Value.Trim
        End Set
    End Property
    Public Property ExerciseStartDate() As String
        Get
            Return mstrExerciseStartDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrExerciseStartDate = Value.Trim
        End Set
    End Property
    Public Property ExerciseEndDate() As String
        Get
            Return mstrExerciseEndDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrExerciseEndDate = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' Unlike its neighbours, this setter calls no Trim, so an input of " 100 " is stored and
    ''' returned with its spaces. Nothing still becomes "".
    ''' </summary>
    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrStrikePrice = Value
        End Set
    End Property
    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrOptionType = Value.Trim
        End Set
    End Property
    Public Property BoardLotQuantity() As String
        Get
            Return mstrBoardLotQuantity
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrBoardLotQuantity = Value.Trim
        End Set
    End Property
    Public Property TickSize() As String
        Get
            Return mstrTickSize
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrTickSize = Value.Trim
        End Set
    End Property
    Public Property Position() As String
        Get
            Return mstrPosition
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrPosition = Value.Trim
        End Set
    End Property
    Public Property PQFactor() As String
        Get
            Return mstrPQFactor
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrPQFactor = Value.Trim
        End Set
    End Property
    Public Property TradingUnit() As String
        Get
            Return mstrTradingUnit
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrTradingUnit = Value.Trim
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrSeries = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' There is no Nothing guard and no Trim in this setter or in Denominator. Nothing can
    ''' therefore be stored, and callers reading these two values cannot rely on getting a
    ''' non-Nothing string after a set.
    ''' </summary>
    Public Property Numerator() As String
        Get
            Return mstrNumerator
        End Get
        Set(ByVal Value As String)
            mstrNumerator = Value
        End Set
    End Property
    Public Property Denominator() As String
        Get
            Return mstrDenominator
        End Get
        Set(ByVal Value As String)
            mstrDenominator = Value
        End Set
    End Property
    Public Property Standard() As String
        Get
            Return mstrStandard
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing = True Then
                Value = ""
            End If
            mstrStandard = Value.Trim
        End Set
    End Property
End Class
''' <summary>
''' Keys are strings made of the exchange id, a pipe and the market id. Exchange 1 with market 2 is
''' filed under "1|2", and with market -1 under "1|-1". The inherited Hashtable members remain
''' callable, and any lookup through them must use this same string form, because an integer key
''' will not match.
''' </summary>
<System.Serializable()> Public Class MyContractFieldNameColl
    Inherits Hashtable
    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' Hashtable implements ISerializable, so this constructor signature is needed for a
    ''' serializable subclass to be rebuilt from a serialized stream. It simply passes the data to
    ''' the base class.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    ''' <summary>
    ''' The first entry for a pair wins. If the pair is already present, the call returns without
    ''' error and keeps the earlier object, whereas assigning through Item replaces it.
    ''' </summary>
    Public Overloads Sub Add(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pobjMyContractFieldName As MyContractFieldName)
        If MyBase.Contains(pintExchangeId & "|" & pintMarketId) = False Then
            MyBase.Add(pintExchangeId & "|" & pintMarketId, pobjMyContractFieldName)
        End If
    End Sub
    ''' <summary>
    ''' Reading a pair that was never added returns Nothing instead of throwing, because Hashtable
    ''' yields Nothing for a missing key and the cast passes Nothing through. Assigning through this
    ''' property adds the pair when it is absent or replaces the stored object when it is present.
    ''' </summary>
    Default Public Property Item(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Get
            Return CType(MyBase.Item(pintExchangeId & "|" & pintMarketId), MyContractFieldName)
        End Get
        Set(ByVal Value As MyContractFieldName)
            MyBase.Item(pintExchangeId & "|" & pintMarketId) = Value
        End Set
    End Property
End Class
