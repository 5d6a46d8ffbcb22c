''' <summary>
''' A bond of the debt market: a debt contract with its ISIN, face value, coupon, segment,
''' settlement type and tick size as the exchange states them.
''' </summary>
Public Class BOND
    Inherits DEBTContract

    Private Sub New()
    End Sub

    Public Property ISIN As String
    Public Property ActualTickSize As String
    Public Property FaceValue As String
    Public Property Coupon As String
    Public Property Segment As String
    Public Property SettlementType As String
End Class
