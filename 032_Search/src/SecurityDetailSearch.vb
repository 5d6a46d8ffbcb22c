''' <summary>
''' Two list view rows that carry record fields alongside their display text, so a list can show a
''' row and code can read the fields back from the selected item. SecurityGroup shows only its name.
''' SecurityContractItem builds padded, tab-separated text and sub-items in one of two layouts,
''' chosen by which constructor runs. Properties only read and write private fields, so the text and
''' sub-items are fixed when the item is built and are not updated by later property sets.
''' </summary>
Public Class SecurityGroup
    Inherits ListViewItem

    Private m_strSecurityGroupId As String
    Private m_strSecurityGroupname As String
    Private m_strSecurityGroupType As String
    Private m_strSGRowstate As String

    ''' <summary>
    ''' Leaves every field Nothing and the text at the ListViewItem default; any values must then be
    ''' set through the properties.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal pstrSecurityGroupId As String, ByVal pstrSecurityGroupname As String, ByVal pstrSecurityGroupType As String, ByVal pstrSGRowstate As String)

        m_strSecurityGroupId = pstrSecurityGroupId
        m_strSecurityGroupname = pstrSecurityGroupname
        m_strSecurityGroupType = pstrSecurityGroupType
        m_strSGRowstate = pstrSGRowstate

        ' Only the name is displayed. The id, type and row state are stored on the item but not
        ' added as sub-items.
        Text = pstrSecurityGroupname

    End Sub

    Public Property SecurityGroupId() As String
        Get
            Return m_strSecurityGroupId
        End Get
        Set(ByVal value As String)
            m_strSecurityGroupId = value
        End Set
    End Property

    Public Property SecurityGroupName() As String
        Get
            Return m_strSecurityGroupname
        End Get
        Set(ByVal value As String)
            m_strSecurityGroupname = value
        End Set
    End Property

    Public Property SecurityGroupType() As String
        Get
            Return m_strSecurityGroupType
        End Get
        Set(ByVal value As String)
            m_strSecurityGroupType = value
        End Set
    End Property

    Public Property Rowstate() As String
        Get
            Return m_strSGRowstate
        End Get
        Set(ByVal value As String)
            m_strSGRowstate = value
        End Set
    End Property

End Class


''' <summary>
''' Token and CompanyName are never set by either constructor. Other fields that the chosen
''' constructor skips also stay Nothing until a property sets them.
''' </summary>
Public Class SecurityContractItem
    Inherits ListViewItem

    Private m_strId As String
    Private m_strSymbol As String
    Private m_strInstrument As String
    Private m_strExpiryDate As String
    Private m_strStrikePrice As String
    Private m_strOptionType As String
    Private m_strToken As String
    Private m_strCompanyName As String
    Private m_strSeries As String
    Private m_strMarketId As String

    Public Property Id() As String
        Get
            Return m_strId
        End Get
        Set(ByVal value As String)
            m_strId = value
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return m_strSymbol
        End Get
        Set(ByVal value As String)
            m_strSymbol = value
        End Set
    End Property

    Public Property Series() As String
        Get
            Return m_strSeries
        End Get
        Set(ByVal value As String)
            m_strSeries = value
        End Set
    End Property

    Public Property Instrument() As String
        Get
            Return m_strInstrument
        End Get
        Set(ByVal value As String)
            m_strInstrument = value
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return m_strExpiryDate
        End Get
        Set(ByVal value As String)
            m_strExpiryDate = value
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return m_strStrikePrice
        End Get
        Set(ByVal value As String)
            m_strStrikePrice = value
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return m_strOptionType
        End Get
        Set(ByVal value As String)
            m_strOptionType = value
        End Set
    End Property

    Public Property Token() As String
        Get
            Return m_strToken
        End Get
        Set(ByVal value As String)
            m_strToken = value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            Return m_strCompanyName
        End Get
        Set(ByVal value As String)
            m_strCompanyName = value
        End Set
    End Property

    Public Property MarketId() As String
        Get
            Return m_strMarketId
        End Get
        Set(ByVal value As String)
            m_strMarketId = value
        End Set
    End Property


    ''' <summary>
    ''' Short layout with symbol and series. Instrument, expiry, strike and option type stay
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrseries As String, ByVal pstrMarketId As String)
        m_strId = pstrId
        m_strSymbol = pstrSymbol
        m_strSeries = pstrseries
        m_strMarketId = pstrMarketId

        ' PadRight pads but never truncates, so the columns line up only for symbols up to 30
        ' characters; "ABC" gets 27 trailing spaces before the tab. A Nothing symbol or series
        ' throws on ToString.
        Text = pstrSymbol.ToString.PadRight(30) & vbTab & pstrseries.ToString.PadRight(15)

        ' A ListViewItem's first sub-item is its own Text, so in details view these become columns
        ' 1 and 2 after the combined text.
        SubItems.Add(pstrSymbol)
        SubItems.Add(pstrseries)
    End Sub

    ''' <summary>
    ''' The instrument parameter comes before the symbol in the signature, but the symbol comes
    ''' first in the text, so callers must pass the arguments in this order.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrMarketId As String)
        m_strId = pstrId
        m_strSymbol = pstrSymbol
        m_strInstrument = pstrInstrument
        m_strExpiryDate = pstrExpiryDate
        m_strStrikePrice = pstrStrikePrice
        m_strOptionType = pstrOptionType
        m_strMarketId = pstrMarketId

        ' Only symbol and instrument are padded. Expiry, strike and option type are appended raw,
        ' and a Nothing among them concatenates as an empty string.
        Text = pstrSymbol.ToString.PadRight(30) & vbTab & pstrInstrument.ToString.PadRight(15) & vbTab & pstrExpiryDate & vbTab & pstrStrikePrice & vbTab & pstrOptionType

        ' Adds five sub-items after the text, filling columns 1 to 5 in details view. Series is
        ' left Nothing in this layout.
        SubItems.Add(pstrSymbol)
        SubItems.Add(pstrInstrument)
        SubItems.Add(pstrExpiryDate)
        SubItems.Add(pstrStrikePrice)
        SubItems.Add(pstrOptionType)
    End Sub

End Class
