''' <summary>
''' Members that the files of ScripAddMultiLeggedDummy use and no file declares.
''' </summary>
Partial Class ScripAddMultiLeggedDummy

    Friend Const cLMN As String = "cLMN"

    Friend Const DEFAULT_EXCHANGE As String = "DEFAULT_EXCHANGE"

    Friend enmField As Object

    Friend gblnSkipEquitySymbolChange As Boolean

    Friend gintScripAddMode As Integer

    Friend gThrdObject As Object

    Friend modGlobal As Object

    Friend Const SERIES_VALUE As String = "SERIES_VALUE"

End Class
