''' <summary>Screens whose list layout is not kept in the screens database.</summary>
Partial Public Class ScreenIds
    Public Const ExchangeErrorMessages As String = GUI.ScreenId.NONE
End Class
