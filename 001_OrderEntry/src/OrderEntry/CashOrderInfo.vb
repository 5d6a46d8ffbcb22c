' Holds the cash-segment fields of an order on top of the common OrderInfo data, and each text
' setter keeps its field non-null and trimmed. SetScriptInfoDetails looks up the security for the
' inherited exchange, token and market and stores it in SecurityInfo. The SegmentValue setter
' reads that security to normalise the segment, so the lookup has to run before the segment is
' assigned for the rule to apply. GetFakeMessage picks a fixed text by the inherited Mode, and
' text defaults come from enc slot numbers rather than literals.
Imports System.Text
Imports Utilities
Imports Constants.General

Namespace OrderEntry
#Region "FUTURE"
    Public Class CashOrderInfo
        Inherits OrderInfo

        ''' <summary>
        ''' Stays Nothing until SetScriptInfoDetails or the property sets it, and while it is
        ''' Nothing, SegmentValue stores any value unchanged.
        ''' </summary>
        Private _itsSecurityInfo As SecurityBase
        ''' <summary>
        ''' Each text field except the segment and Reason starts from the same enc(34) default that
        ''' its setter falls back to on Nothing, so an unset field and one set to Nothing read the
        ''' same.
        ''' </summary>
        Private _itsSymbol As String = enc(34)
        Private _itsSeries As String = enc(34)
        Private _itsDisclosedVolumeRemaining As String = enc(34)
        Private _itsDeliveryFlag As Boolean
        Private _itsAlphaChar As String = enc(34)
        Private _itsOrderBlockFlag As Boolean
        Private _itsActualApproverId As String = enc(34)
        Private _itsBatchOrderFlag As Boolean
        Private _itsProClientIndicator As Boolean
        Private _itsInstitutionalClient As String = enc(34)
        Private _itsParticipantCode As String = enc(34)
        Private _itsOrderPartCode As String = enc(34)
        ''' <summary>
        ''' The segment alone defaults to enc(0), the same value the setter forces for unrecognised
        ''' segments.
        ''' </summary>
        Private _itsSegmentValue As String = enc(0)
        Private _itsReserved As String = enc(34)

        Public Property SecurityInfo() As SecurityBase
            Get
                Return _itsSecurityInfo
            End Get
            Set(ByVal Value As SecurityBase)
                _itsSecurityInfo = Value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return _itsSymbol
            End Get
            Set(ByVal Value As String)
                ' Nothing is replaced before Trim, so the setter does not throw on null and the
                ' field never holds Nothing. Other values are stored without surrounding
                ' whitespace, and each text setter below repeats this pattern.
                If Value Is Nothing Then Value = enc(34)
                _itsSymbol = Value.Trim
            End Set
        End Property

        Public Property Series() As String
            Get
                Return _itsSeries
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsSeries = Value.Trim
            End Set
        End Property

        Public Property DisclosedVolumeRemaining() As String
            Get
                Return _itsDisclosedVolumeRemaining
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsDisclosedVolumeRemaining = Value.Trim
            End Set
        End Property

        Public Property Delivery() As Boolean
            Get
                Return _itsDeliveryFlag
            End Get
            Set(ByVal Value As Boolean)
                _itsDeliveryFlag = Value
            End Set
        End Property

        Public Property BlockDeal() As Boolean
            Get
                Return _itsOrderBlockFlag
            End Get
            Set(ByVal Value As Boolean)
                _itsOrderBlockFlag = Value
            End Set
        End Property

        Public Property AlphaChar() As String
            Get
                Return _itsAlphaChar
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsAlphaChar = Value.Trim
            End Set
        End Property

        Public Property ActualApproverId() As String
            Get
                Return _itsActualApproverId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsActualApproverId = Value.Trim
            End Set
        End Property

        Public Property BatchOrder() As Boolean
            Get
                Return _itsBatchOrderFlag
            End Get
            Set(ByVal Value As Boolean)
                _itsBatchOrderFlag = Value
            End Set
        End Property

        Public Property ProClientIndicator() As Boolean
            Get
                Return _itsProClientIndicator
            End Get
            Set(ByVal Value As Boolean)
                _itsProClientIndicator = Value
            End Set
        End Property

        Public Property InstitutionalClient() As String
            Get
                Return _itsInstitutionalClient
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsInstitutionalClient = Value.Trim
            End Set
        End Property

        Public Property ParticipantCode() As String
            Get
                Return _itsParticipantCode
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsParticipantCode = Value.Trim
            End Set
        End Property

        Public Property OrderPartCode() As String
            Get
                Return _itsOrderPartCode
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = enc(34)
                _itsOrderPartCode = Value.Trim
            End Set
        End Property

        Public Property SegmentValue() As String
            Get
                Return _itsSegmentValue
            End Get
            Set(ByVal Value As String)
                ' The segment rule depends on the loaded security, so assigning the same value can
                ' store different results before and after SetScriptInfoDetails.
                If SecurityInfo IsNot Nothing Then
                    ' For the MKT_EGR_VALUE market the caller's value is ignored and enc(1) is
                    ' stored.
                    If SecurityInfo.MarketId = MKT_EGR_VALUE Then
                        Value = enc(1)
                    Else
                        ' Otherwise only SGT_EQUITY_MTF or SGT_EQUITY_PTST is kept. For example,
                        ' an order assigned SGT_EQUITY_MTF keeps it, while any other text, or a
                        ' value that trims to the enc(34) default, becomes enc(0). The match
                        ' against the two constants uses the untrimmed value, so padding around a
                        ' segment code makes it fail the match.
                        If (Value.Trim = enc(34) OrElse Not (Value = SGT_EQUITY_MTF OrElse Value = SGT_EQUITY_PTST)) Then
                            Value = enc(0)
                        End If
                    End If
                Else
                    'If not equity then no segment
                End If
                ' Stored as it ends up after the rule above, without trimming.
                _itsSegmentValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other text fields, Reason has no default and no null or trim handling, so it
        ''' reads Nothing until it is set.
        ''' </summary>
        Private _itsReason As String
        Public Property Reason() As String
            Get
                Return _itsReason
            End Get
            Set(value As String)
                _itsReason = value
            End Set
        End Property

        ''' <summary>Loads the security of the token, exchange and market held.</summary>
        Public Sub SetScriptInfoDetails()
            ' Uses the ExchangeID, Token and MarketID inherited from OrderInfo, so they must be
            ' set first. TryCast leaves SecurityInfo as Nothing when the lookup result is not a
            ' SecurityBase, which also turns off the segment rule.
            SecurityInfo = TryCast(UtilitiesHelper.UtilityScript.GetInstance.GetScript(ExchangeID, Token, MarketID), SecurityBase)
        End Sub

        ''' <summary>
        ''' The hidden text table these defaults come from is not in the tree: each slot returns a
        ''' fixed placeholder made from its number.
        ''' </summary>
        Private Shared Function enc(ByVal pintSlot As Integer) As String
            ' Joins a fixed prefix and the slot number, so the same slot always gives an equal
            ' string, which the segment comparisons depend on.
            Return "enc" & pintSlot
        End Function
#Region "GetFakeMessage"
        Public Function GetFakeMessage() As String
            Dim Sb As New StringBuilder
            ' Modes 1 and 3 share one text and mode 2 gets another. Any other mode appends
            ' nothing, so the result is an empty string.
            If Mode = 1 OrElse _
                Mode = 3 Then
                Sb.Append(enc(17505))
            ElseIf Mode = 2 Then
                Sb.Append(enc(17572))
            End If
            Return Sb.ToString()
        End Function
#End Region
    End Class
#End Region

End Namespace
