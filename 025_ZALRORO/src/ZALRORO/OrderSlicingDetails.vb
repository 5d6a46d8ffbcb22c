' Adds order-slicing data to a strategy record: order and price type, trigger and limit prices,
' executed and pending rounds and quantities, a start/end window, and a maximum quantity to slice.
Imports ZALRORO


Namespace ZALRORO
Public Class OrderSlicingDetails
    Inherits StrategyDetails
    Public Property OrderType As Short
    Public Property TriggerPrice As Double
    Public Property Price As Double
    Public Property ExecutedRounds As Integer
    Public Property PendingRounds As Integer
    Public Property ExecutedQty As Integer
    Public Property PendingQty As Integer
    Public Property PriceType As String
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    Public Property Max_Qty_To_Slice As Integer
End Class
End Namespace
