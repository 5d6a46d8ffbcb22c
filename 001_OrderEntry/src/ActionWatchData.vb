''' <summary>
''' Holds one watched instrument's text fields, with expiry and strike kept as strings, plus four
''' decimal high and low values; only the constructor sets anything.
''' </summary>
Public Class ActionWatchData
    Sub New()
        ' Strings start empty rather than Nothing, so callers can compare them without a null
        ' check.
        Key = String.Empty
        Symbol = String.Empty
        Exchange = String.Empty
        Market = String.Empty
        InstrumentName = String.Empty
        ExpiryDate = String.Empty
        StrikePrice = String.Empty
        OptionType = String.Empty
        ' All four bounds start at zero until a caller assigns them.
        ActualHigh = Decimal.Zero
        ActualLow = Decimal.Zero
        CurrentHigh = Decimal.Zero
        CurrentLow = Decimal.Zero
    End Sub
    Public Property Key As String
    Public Property Symbol As String
    Public Property Exchange As String
    Public Property Market As String
    Public Property InstrumentName As String
    Public Property ExpiryDate As String
    Public Property StrikePrice As String
    Public Property OptionType As String
    Public Property ActualHigh As Decimal
    Public Property ActualLow As Decimal
    Public Property CurrentHigh As Decimal
    Public Property CurrentLow As Decimal
End Class
