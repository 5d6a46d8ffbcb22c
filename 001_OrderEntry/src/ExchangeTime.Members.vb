''' <summary>The parts of the elapsed time text: whole numbers joined by colons.</summary>
Partial Public Class ExchangeTime
    Private Const ZERO As Integer = 0
    Private Const COLON As String = ":"
End Class
