''' <summary>
''' Holds one field's display settings for an exchange and market: its broadcast and actual
''' positions, label text, label and control sizes, visibility, and a current value with a default.
''' The constructor fills every field but keeps the blank initial values when the display value or
''' default is passed as Nothing. The value changes only through DisplayValue or
''' ResetValueToDefault, and both raise ValueChanged so that listeners can refresh.
''' </summary>
Public Class MBPFieldData

#Region "Members"

    Private _strDisplayValue As String = SharedConstants.STR_blank
    Public DefaultDisplayValue As String = SharedConstants.STR_blank

#End Region

#Region "Constructor"

    Public Sub New(ByVal pintBroadcastPosition As Integer, _
                   ByVal pstrDisplayText As String, _
                   ByVal pstrDisplayValue As String, _
                   ByVal pstrDefaultDisplayValue As String, _
                   ByVal pintExchangeId As Integer, _
                   ByVal pintMarketId As Integer, _
                   ByVal pintActualPosition As Integer, _
                   ByVal pobjLabelSize As Size, _
                   ByVal pobjControlSize As Size, _
                   ByVal pblnVisible As Boolean)

        BroadcastPosition = pintBroadcastPosition
        DisplayText = pstrDisplayText

        ' Skipping Nothing keeps the blank initializer, so the value and the default never start
        ' as Nothing.
        If Not pstrDisplayValue Is Nothing Then _strDisplayValue = pstrDisplayValue
        If Not pstrDefaultDisplayValue Is Nothing Then DefaultDisplayValue = pstrDefaultDisplayValue

        ExchangeId = pintExchangeId
        MarketId = pintMarketId
        ActualPosition = pintActualPosition
        LabelSize = pobjLabelSize
        ControlSize = pobjControlSize
        Visible = pblnVisible
    End Sub

#End Region

#Region "Properties"

    Public BroadcastPosition As Integer
    Public DisplayText As String

    Public Property DisplayValue() As String
        Get
            Return _strDisplayValue
        End Get
        Set(ByVal Value As String)
            ' Nothing, empty or whitespace-only input is ignored and raises no event. For example,
            ' setting "  " keeps the old value.
            If Not Value Is Nothing AndAlso Value.Trim.Length > 0 Then
                _strDisplayValue = Value
                RaiseEvent ValueChanged()
            End If
        End Set
    End Property

    Public ExchangeId As Integer
    Public MarketId As Integer
    Public ActualPosition As Integer
    Public LabelSize As Size
    Public ControlSize As Size
    Public Visible As Boolean

#End Region

#Region "Events"

    Public Event ValueChanged()

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Unlike the DisplayValue setter, this assigns without any blank check and always raises
    ''' ValueChanged, even if the value already equals the default.
    ''' </summary>
    Public Sub ResetValueToDefault()
        _strDisplayValue = DefaultDisplayValue
        RaiseEvent ValueChanged()
    End Sub

#End Region

End Class
