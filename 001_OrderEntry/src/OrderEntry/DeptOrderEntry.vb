' Holds the fields of a bond order on top of OrderInfo. Assigning DeptContract copies the
' contract's symbol, expiry date and segment onto this order's own properties.
Imports Utilities
Namespace OrderEntry
Public Class DeptOrderEntry : Inherits OrderInfo
    Public Sub New()

    End Sub
    Public Property ClientType As String
    Public Property SettlementType As Integer
    Public Property GoodTillDate As Long
    Public Property Value As Decimal
    Public Property DisclosedValue As Decimal

    Public Property AON As Boolean

    Public Property EstConsideration As Decimal
    Public Property EstYieldToMaturity As Decimal
    Private m_deptContract As BOND
    Public Property DeptContract As BOND
        Set(value As BOND)
            m_deptContract = value
            ' Assigning Nothing stores it but leaves Symbol, ExpiryDate and Segment holding their
            ' earlier values.
            If m_deptContract IsNot Nothing Then
                Me.Symbol = m_deptContract.Symbol
                Me.ExpiryDate = m_deptContract.ExpiryDate
                Me.Segment = m_deptContract.Segment
            End If
        End Set
        Get
            Return m_deptContract
        End Get
    End Property
    Public Property AdminUSID As Long
    ''' <summary>
    ''' This is a plain property, so writing it directly can make it differ from
    ''' DeptContract.Symbol.
    ''' </summary>
    Public Property Symbol As String
    Public Property ExpiryDate As String
    Public Property Segment As String
    Public Property NegotitatingClients As String

End Class
End Namespace
