''' <summary>
''' What every script (a contract or a security of the masters) offers: the members that
''' IScripFactory's TempScript, ScriptCollection and the parts read through an IScript.
''' </summary>
Public Interface IScript
    Property Id As Long
    Property ExchangeId As Integer
    Property MarketId As Integer
    Property Name As String
    Property SequenceId As Long
    Property Symbol As String
    Property Token As Long
    Property Group As String
    Property T1SettlementType As String
    Property TickSize As Long
    Property BoardLotQuantity As Long
    Property State As Integer
    Property Stage As String
    Property defaultDQ As String
    Property defaultQTY As String
    Property defaultPrice As String
    Property defaultProtPer As String
    Property IsDefaultOrdSettings As Boolean
    Property DecimalLocator As Integer
    Property BCNID As Long
    Property NCNID As Long
    Function Clone() As Object
End Interface
