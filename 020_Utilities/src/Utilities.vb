' Defines exchange-specific contract and security classes on top of ContractBase and SecurityBase,
' plus internal helpers for codes, database providers and data requests. The contract classes
' differ only in how they scale a stored strike price for display (divided by 100, or by 10000 for
' the currency kinds) and whether they report themselves as spreads. DBProviderFactory scans the
' executing assembly once for IDBProvider implementations and builds a registry keyed by
' upper-cased type name. GetProvider then creates providers by name from that registry.
' DataRequest and MakeInstrumentKey build composite string keys joined by Constants.UI.
Imports Utilities
Imports System.Reflection
Imports Constants

#Region "Miscellaneous "
''' <summary>
''' This class represents the contract specifications of a Contract traded at NCDEX.
''' </summary>
''' <remarks></remarks>
Public Class NCDEXContract
    Inherits ContractBase

    ''' <summary>
    ''' The constructor is private, so outside code cannot create an instance with New; only members
    ''' of this class or reflection with non-public access can.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' A positive stored strike is in hundredths, so 250000 displays as 2500. Zero or
            ' negative values pass through unchanged. IIf evaluates both branches and returns
            ' Object, which is implicitly converted to Double.
            Return IIf(StrikePrice > 0, StrikePrice / 100, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' Reporting False marks this as a single-leg contract wherever the base type's
            ' IsSpreadContract is checked.
            Return False
        End Get
    End Property
End Class
''' <summary>
''' This class represents the contract specification of a contract traded at NMCE
''' </summary>
Public Class NMCEContract
    Inherits ContractBase
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Uses the same hundredths scaling as NCDEXContract.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return IIf(StrikePrice > 0, StrikePrice / 100, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
''' <summary>
''' This class represents the contract traded at NSE
''' </summary>
''' <remarks></remarks>
Public Class NSECommodityContract
    Inherits ContractBase

#Region "Private Constructors"
    Private Sub New()
        MyBase.New()
    End Sub

#End Region
    ''' <summary>
    ''' Uses the same hundredths scaling as NCDEXContract.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return IIf(StrikePrice > 0, StrikePrice / 100, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
''' <summary>
''' This class represents the contract traded at NSE
''' </summary>
Public Class NSECurrencyContract
    Inherits ContractBase

    Public Property Multiplier() As Long

#Region "Private Constructors"
    Private Sub New()
        MyBase.New()
    End Sub

#End Region
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' Currency strikes carry four implied decimals, so 825000 displays as 82.5. Zero or
            ' negative values are returned as stored.
            Return IIf(StrikePrice > 0, StrikePrice / 10000, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>
''' This class represents the Security specifications of a Security traded at ZALVITRO.
''' </summary>
''' <remarks></remarks>
Public Class ZALVITROSecurity
    Inherits SecurityBase

    Private Sub New()
        MyBase.New()
    End Sub

    Public Property Group As String
    Public Property BSCFIELD4 As String
    Public Property Message As String
End Class
''' <summary>
''' This class represents the security specifications of a Security traded at NSE.
''' </summary>
''' <remarks></remarks>
Public Class NSESecurity
    Inherits SecurityBase

    Private Sub New()
        MyBase.New()
    End Sub

    Public Property NSCIssueRate As String
    Public Property BSCFIELD4 As String
    Public Property Message As String
End Class

''' <summary>
''' This class represents the contract traded at NSE
''' </summary>
''' <remarks></remarks>
Public Class NSESpreadContract
    Inherits ContractBase

    Public Property ProductType() As String
    ''' <summary>
    ''' Both accessors are private, so the value can only be set from inside this class or through
    ''' reflection.
    ''' </summary>
    Private Property BanIndicator() As String
    ''' <summary>
    ''' Returns True only when BanIndicator equals Constants.IBAN. An unset indicator compares as an
    ''' empty string in Visual Basic.
    ''' </summary>
    Public ReadOnly Property IsInBannedPeroid() As Boolean
        Get
            If BanIndicator = Constants.IBAN Then
                Return True
            End If
            Return False
        End Get
    End Property
#Region "Private Constructors"
    Private Sub New()
        MyBase.New()
    End Sub

#End Region
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return IIf(StrikePrice > 0, StrikePrice / 100, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            ' True is the only difference in spread reporting from the single-leg contract
            ' classes.
            Return True
        End Get
    End Property
End Class
''' <summary>
''' This class represents the contract traded at NSE
''' </summary>
''' <remarks></remarks>
Public Class NSESpreadCurrency
    Inherits ContractBase

    Public Property ProductType() As String
    Private Property BanIndicator() As String
    Public ReadOnly Property IsInBannedPeroid() As Boolean
        Get
            ' Follows the same ban check as NSESpreadContract.
            If BanIndicator = Constants.IBAN Then
                Return True
            End If
            Return False
        End Get
    End Property
#Region "Private Constructors"
    Private Sub New()
        MyBase.New()
    End Sub

#End Region
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            ' Uses the four-decimal scaling of NSECurrencyContract.
            Return IIf(StrikePrice > 0, StrikePrice / 10000, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
''' <summary>
''' This class represents the contract specification of a SLB scrip traded at NSE
''' </summary>
Public Class SLBContract
    Inherits ContractBase

#Region "Private Constructors"
    Private Sub New()
        MyBase.New()
    End Sub

#End Region
    Public Overrides ReadOnly Property DisplayStrikePrice() As Double
        Get
            Return IIf(StrikePrice > 0, StrikePrice / 100, StrikePrice)
        End Get
    End Property

    Public Overrides ReadOnly Property IsSpreadContract() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Free-form text that no other member of this class reads.
    ''' </summary>
    Public Property RollOver As String
End Class

#End Region


#Region "Private"
#Region "Helpers"
Namespace Global.Helpers
    ''' <summary>
    ''' Holds upper-case copies of the Constants codes, computed once when the class is first used.
    ''' Callers can then compare upper-cased input against these without calling ToUpper on every
    ''' comparison.
    ''' </summary>
    Friend Class UpperCaseCodes
        Friend Shared CE As String = Constants.CE.ToUpper
        Friend Shared CI As String = Constants.CI.ToUpper
        Friend Shared DQ As String = Constants.DQ.ToUpper
        Friend Shared EQ As String = Constants.EQ.ToUpper
        Friend Shared RT As String = Constants.RT.ToUpper
        Friend Shared BC As String = Constants.BC.ToUpper
        Friend Shared SL As String = Constants.SL.ToUpper
        Friend Shared IB As String = Constants.IB.ToUpper
        Friend Shared EO As String = Constants.EO.ToUpper
        Friend Shared AB As String = Constants.AB.ToUpper
        Friend Shared [AS] As String = Constants.AS.ToUpper
        Friend Shared RL As String = Constants.RL.ToUpper
        Friend Shared BO As String = Constants.BO.ToUpper
        Friend Shared SO As String = Constants.SO.ToUpper
        Friend Shared BN As String = Constants.BN.ToUpper
        Friend Shared SN As String = Constants.SN.ToUpper
        Friend Shared RN As String = Constants.RN.ToUpper
        Friend Shared BP As String = Constants.BP.ToUpper
        Friend Shared SP As String = Constants.SP.ToUpper
        Friend Shared RP As String = Constants.RP.ToUpper
        Friend Shared RI As String = Constants.RI.ToUpper
        Friend Shared RA As String = Constants.RA.ToUpper
        Friend Shared CA As String = Constants.CA.ToUpper
        Friend Shared CC As String = Constants.CC.ToUpper
        Friend Shared DC As String = Constants.DC.ToUpper
        Friend Shared CT As String = Constants.CT.ToUpper
        Friend Shared BS As String = Constants.BS.ToUpper
        Friend Shared SS As String = Constants.SS.ToUpper
        Friend Shared BE As String = Constants.BE.ToUpper
        Friend Shared SE As String = Constants.SE.ToUpper
        Friend Shared RS As String = Constants.RS.ToUpper
        Friend Shared DB As String = Constants.DB.ToUpper
        Friend Shared DS As String = Constants.DS.ToUpper
        Friend Shared DR As String = Constants.DR.ToUpper
    End Class
    Friend Class DBProviderFactory
        ''' <summary>
        ''' Maps each upper-cased simple type name to its Type. It is filled once by the shared
        ''' constructor.
        ''' </summary>
        Private Shared providerTypes As Dictionary(Of String, Type) = New Dictionary(Of String, Type)
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The runtime runs this shared constructor before the first access to any shared member.
        ''' The registry is therefore always populated before GetProvider looks anything up.
        ''' </summary>
        Shared Sub New()
            LoadProviderTypes()
        End Sub
        Private Shared Sub LoadProviderTypes()
            Dim types() As Type = Assembly.GetExecutingAssembly.GetTypes
            Dim asmName As String = Assembly.GetExecutingAssembly.GetName.Name

            Dim count As Int32 = types.Length - 1
            For i As Int32 = 0 To count Step 1
                ' Matches types by the interface's full name. Two implementing types whose names
                ' differ only by namespace or case would collide in Add, and the exception would
                ' surface as a type-initialization failure.
                If types(i).GetInterface(GetType(Utilities.IDBProvider).ToString) IsNot Nothing Then
                    providerTypes.Add(types(i).Name.ToUpper, types(i))
                End If
            Next
        End Sub
        ''' <summary>
        ''' Lookup is case-insensitive because the registry keys and the argument are both
        ''' upper-cased. For example, the default "SQLiteDBProvider" becomes "SQLITEDBPROVIDER".
        ''' Passing Nothing makes ToUpper throw.
        ''' </summary>
        Public Shared Function GetProvider(Optional ByVal providerType As String = "SQLiteDBProvider") As Utilities.IDBProvider

            Dim type As Type = FindProviderType(providerType.ToUpper)
            ' An unknown name yields an UnknownDBProvider instead of Nothing, so callers always
            ' receive an object.
            If type Is Nothing Then
                Return New Utilities.UnknownDBProvider
            Else
                ' Passing True allows a private parameterless constructor to be used. TryCast
                ' returns Nothing rather than throwing if the instance is not an IDBProvider.
                Return TryCast(Activator.CreateInstance(type, True), Utilities.IDBProvider)
            End If
        End Function

        ''' <summary>
        ''' Returns Nothing when the name is absent; GetProvider turns that into an
        ''' UnknownDBProvider.
        ''' </summary>
        Private Shared Function FindProviderType(ByVal frameworkType As String) As Type
            If providerTypes.ContainsKey(frameworkType) Then
                Return providerTypes.Item(frameworkType)
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Carries one request's identity and the instrument and expiry it concerns, plus a mutable map
    ''' of named values.
    ''' </summary>
    Friend Class DataRequest
        Friend ReadOnly Key As String
        Friend ReadOnly RequestId As Int32
        Friend ReadOnly ProviderCode As Int32
        Friend ReadOnly Expiry As String
        Friend ReadOnly Instrument As String
        ''' <summary>
        ''' Values stays writable, unlike the other fields, so callers can add entries after
        ''' construction.
        ''' </summary>
        Friend Values As New Dictionary(Of String, String)
        Friend Sub New(ByVal requestId As Int32, ByVal providerCode As Int32, ByVal instrument As String, ByVal expiry As String)
            Me.RequestId = requestId
            Me.ProviderCode = providerCode
            ' The key joins the request and provider codes with Constants.UI. For example, request
            ' 12 and provider 3 give "12", then the separator, then "3".
            Key = Me.RequestId.ToString & Constants.UI & Me.ProviderCode.ToString
            Me.Instrument = instrument
            Me.Expiry = expiry
        End Sub

        ''' <summary>
        ''' Builds an instrument-and-expiry key with the same separator as Key. Because &amp; treats
        ''' Nothing as an empty string, a missing expiry still produces a key ending in the
        ''' separator.
        ''' </summary>
        Friend Shared Function MakeInstrumentKey(ByVal instrument As String, _
                                  ByVal expiry As String) As String
            Return instrument & Constants.UI & expiry
        End Function

    End Class
End Namespace

#End Region
#End Region
