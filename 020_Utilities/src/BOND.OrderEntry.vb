''' <summary>
''' The bond details that the debt order entry computes with: the accrued interest of one unit,
''' the maturity as the exchange's number of minutes, the yield standard and the interest
''' payment period in months.
''' </summary>
Partial Public Class BOND

    Public Property Accrued_Interest As Decimal
    Public Property LongExpiryDate As Long
    Public Property Standard As String = String.Empty
    Public Property IP_Period As String = String.Empty

End Class
