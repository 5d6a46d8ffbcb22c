''' <summary>
''' Members that the files of ScripAddMultiLeggedDummy use and no file declares.
''' </summary>
Partial Class ScripAddMultiLeggedDummy

    ''' <summary>Between the watch id and the leg in a row's key (the single-leg key is the id and "_0", frmScripAddNew).</summary>
    Friend Const cLMN As String = "_"

    Friend Const DEFAULT_EXCHANGE As String = "DEFAULT_EXCHANGE"

    ''' <summary>The fields of the status record of the server's reply: status, text, and the number of rows it added.</summary>
    Friend Enum enmField
        FLDResponseStatus
        MsgText
        MsgID
    End Enum

    Friend gblnSkipEquitySymbolChange As Boolean

    Friend gintScripAddMode As Integer

    Friend gThrdObject As Object

    Friend Const SERIES_VALUE As String = "SERIES_VALUE"

End Class
