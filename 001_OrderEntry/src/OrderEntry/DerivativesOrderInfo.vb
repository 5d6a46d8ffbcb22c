' Holds the fields of a derivatives order on top of OrderInfo, normalising most text input,
' deriving the segment from the instrument type, checking the sign of the strike price, loading
' contract details and building a short status message. The segment field is written by two
' setters: InstrumentName writes it for recognised types and Segment writes it directly, so
' whichever runs last wins. StrikePrice reads NegativeFlag only while it is being set, so the flag
' must be assigned first. SetScriptInfoDetails and GetFakeMessage read ExchangeID, Token,
' MarketID, Exchange and Mode, which must be filled beforehand. Option Strict Off lets the
' implicit conversions in the StrikePrice and Segment setters compile.
Option Strict Off
Option Explicit On
Imports Constants
Imports Utilities

Namespace OrderEntry
''' <summary>
''' Order details for a derivatives contract. Most string setters turn Nothing into String.Empty and
''' trim the value, so those getters never return Nothing. NegativeFlag and RollOver store the value
''' as given.
''' </summary>
Public Class DerivativesOrderInfo
    Inherits OrderInfo

    ''' <summary>
    ''' Filled only by SetScriptInfoDetails or the ContractInfo setter, and stays Nothing until one
    ''' of them runs.
    ''' </summary>
    Private m_objContractInfo As ContractBase
    Private m_strSymbol As String = String.Empty
    Private m_strName As String = String.Empty
    ''' <summary>
    ''' Delivery and ProClientIndicator start as False until a caller sets them.
    ''' </summary>
    Private m_blnDeliveryContract As Boolean
    Private m_strInstrumentName As String = String.Empty
    Private m_strExpiryDate As String = String.Empty
    Private m_strStrikePrice As String = String.Empty
    Private m_strOptionType As String = String.Empty
    Private m_strGoodTillDate As String = String.Empty
    Private m_strGoodTillCancel As String = String.Empty
    ''' <summary>
    ''' Starts as String.Empty, so an order whose instrument type is never recognised and whose
    ''' Segment is never set reports an empty segment.
    ''' </summary>
    Private m_strSegment As String = String.Empty
    Private m_blnProIndicator As Boolean
    Private m_strParticipantCode As String = String.Empty
    Private m_strClientType As String = String.Empty
    Private m_strSettlor As String = String.Empty
    Private m_strUserRemarks As String = String.Empty
    ''' <summary>
    ''' RollOver and NegativeFlag bypass normalisation, so these two fields can hold Nothing or
    ''' untrimmed text despite starting as String.Empty.
    ''' </summary>
    Private m_strRollOverFlag As String = String.Empty
    Private m_strNegativeFlag As String = String.Empty

    Public Property ContractInfo() As ContractBase
        Get
            Return m_objContractInfo
        End Get
        Set(ByVal value As ContractBase)
            ' Assigning here bypasses the script lookup, so a caller can supply a contract without
            ' ExchangeID, Token or MarketID.
            m_objContractInfo = value
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return m_strSymbol
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            ' For example, "  ABC " is stored as "ABC", and Nothing is stored as an empty string.
            m_strSymbol = Value.Trim
        End Set
    End Property

    Public Property Delivery() As Boolean
        Get
            Return m_blnDeliveryContract
        End Get
        Set(ByVal Value As Boolean)
            m_blnDeliveryContract = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_strName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strName = Value.Trim
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return m_strInstrumentName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strInstrumentName = Value.Trim

            ' The segment is derived from the instrument type. Matching uses Value as passed, not
            ' the trimmed copy. An unrecognised type leaves any earlier Segment unchanged. Setting
            ' InstrumentName after Segment overwrites Segment, so the assignment order matters.
            If Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INDEX Or _
                Value = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Or _
                Value = Constants.General.INSTRUMENT_TYPE_FUTURE_INT Then
                ' The index, stock and INSTRUMENT_TYPE_FUTURE_INT future types all share the
                ' futures segment.
                Me.m_strSegment = Constants.General.SGT_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_OPTION_INDEX Or _
                Value = Constants.General.INSTRUMENT_TYPE_OPTION_STOCK Then
                Me.m_strSegment = Constants.General.SGT_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_CASH Then
                Me.m_strSegment = Constants.General.SGT_COMM_CASH
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE Then
                Me.m_strSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMMODITY_OPTION Then
                Me.m_strSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_BLN Then
                ' The commodity future subtypes BLN, BAS, MET and ENR collapse to the same segment
                ' as INSTRUMENT_TYPE_COMMODITY_FUTURE; for example INSTRUMENT_TYPE_COMM_FUT_MET
                ' yields SGT_COMM_FUTURES.
                Me.m_strSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_BAS Then
                Me.m_strSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_MET Then
                Me.m_strSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_FUT_ENR Then
                Me.m_strSegment = Constants.General.SGT_COMM_FUTURES
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_BLN Then
                ' Likewise the BLN, MET and ENR option subtypes map to the commodity options
                ' segment, the same as INSTRUMENT_TYPE_COMMODITY_OPTION.
                Me.m_strSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_MET Then
                Me.m_strSegment = Constants.General.SGT_COMM_OPTIONS
            ElseIf Value = Constants.General.INSTRUMENT_TYPE_COMM_OPT_ENR Then
                Me.m_strSegment = Constants.General.SGT_COMM_OPTIONS
            End If
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return m_strExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strExpiryDate = Value.Trim
        End Set
    End Property

    Public Property NegativeFlag() As String
        Get
            Return m_strNegativeFlag
        End Get
        Set(ByVal Value As String)
            ' Changing this flag later does not revalidate a strike already stored, because
            ' StrikePrice consults the flag only inside its own setter.
            m_strNegativeFlag = Value
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return m_strStrikePrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            ' CDbl raises an exception on non-empty text that is not a number. A negative strike
            ' is kept only when NegativeFlag equals Support.NEGATIVE_FLAG, so set NegativeFlag
            ' first. For example, "-5" with any other flag is stored as
            ' Support.INCORRECT_STRIKE_PRICE.
            If Value.Trim.Length > 0 AndAlso CDbl(Value) < 0 Then
                ' VB compares a Nothing string as empty, so an unset NegativeFlag rejects negative
                ' strikes.
                If Me.NegativeFlag <> Support.NEGATIVE_FLAG Then
                    Value = Support.INCORRECT_STRIKE_PRICE
                End If

            End If
            ' Trimming happens last, so both an accepted value and the replacement are trimmed.
            ' Traces: "12" stays "12"; an empty string skips CDbl because AndAlso short-circuits
            ' and is stored empty; "-5" with NegativeFlag equal to Support.NEGATIVE_FLAG is stored
            ' as "-5".
            m_strStrikePrice = Value.Trim
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return m_strOptionType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strOptionType = Value.Trim
        End Set
    End Property

    Public Property GoodTillDate() As String
        Get
            Return m_strGoodTillDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strGoodTillDate = Value.Trim
        End Set
    End Property

    Public Property GoodTillCancel() As String
        Get
            Return m_strGoodTillCancel
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strGoodTillCancel = Value.Trim
        End Set
    End Property

    Public Property Segment() As String
        Get
            Return m_strSegment
        End Get
        Set(ByVal Value As String)
            ' A numeric value is mapped through BOLT.GetSegmentId. Any other text is stored
            ' untrimmed. Nothing is stored as String.Empty.
            If Not Value Is Nothing AndAlso IsNumeric(Value) Then
                ' Whatever GetSegmentId returns goes into the string field, and with Option Strict
                ' Off a non-String result is converted implicitly. A Nothing value never reaches
                ' IsNumeric because the Nothing test comes first in the AndAlso.
                m_strSegment = BOLT.GetSegmentId(Value)
            Else
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                m_strSegment = Value
            End If
        End Set
    End Property

    Public Property ProClientIndicator() As Boolean
        Get
            Return m_blnProIndicator
        End Get
        Set(ByVal Value As Boolean)
            m_blnProIndicator = Value
        End Set
    End Property

    Public Property ParticipantCode() As String
        Get
            Return m_strParticipantCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strParticipantCode = Value.Trim
        End Set
    End Property

    Public Property ClientType() As String
        Get
            Return m_strClientType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strClientType = Value.Trim
        End Set
    End Property

    Public Property Settlor() As String
        Get
            Return m_strSettlor
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strSettlor = Value.Trim
        End Set
    End Property

    Public Property UserRemarks() As String
        Get
            Return m_strUserRemarks
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = String.Empty
            End If
            m_strUserRemarks = Value.Trim
        End Set
    End Property

    Public Property RollOver() As String
        Get
            Return m_strRollOverFlag
        End Get
        Set(ByVal Value As String)
            m_strRollOverFlag = Value
        End Set
    End Property

    ''' <summary>Loads the contract of the token, exchange and market held.</summary>
    Public Sub SetScriptInfoDetails()
        ' ExchangeID, Token and MarketID are read at call time, so they must be set before
        ' calling. The earlier ContractInfo is always replaced, even by Nothing when the lookup
        ' result is not a ContractBase, because TryCast returns Nothing instead of throwing.
        ContractInfo = TryCast(UtilitiesHelper.UtilityScript.GetInstance.GetScript(ExchangeID, Token, MarketID), ContractBase)
    End Sub

    ''' <summary>
    ''' Builds the exchange, a record delimiter, and an insert or amend status. SHADOW is treated
    ''' like NEW_. For any other mode the text ends at the delimiter.
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim sb As New System.Text.StringBuilder
        sb.Append(Me.Exchange)
        ' The delimiter is appended in every mode, so the output always has the exchange followed
        ' by the delimiter.
        sb.Append(Support.RECORD_DELIMITER)

        ' Example: with Mode AMEND the result is Exchange, then Support.RECORD_DELIMITER, then
        ' Support.FAKE_MESSAGE_STATUS_AMEND; with SHADOW it ends in
        ' Support.FAKE_MESSAGE_STATUS_INSERT instead.
        If Me.Mode = Constants.OrderMode.NEW_ OrElse Me.Mode = Constants.OrderMode.SHADOW Then
            sb.Append(Support.FAKE_MESSAGE_STATUS_INSERT)
        ElseIf Me.Mode = Constants.OrderMode.AMEND Then
            sb.Append(Support.FAKE_MESSAGE_STATUS_AMEND)
        End If

        Return sb.ToString
    End Function

End Class
End Namespace
