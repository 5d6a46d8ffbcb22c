''' <summary>
''' Members that the files of frmUserPrefExch use and no file declares.
''' </summary>
Partial Public Class frmUserPrefExch

    Friend Shared BaseWebApplication As Object

    Friend Const EX_NSE As String = "EX_NSE"

    Friend Const EX_NSE_VALUE As String = "EX_NSE_VALUE"

    Friend Const EX_ZALVITRO As String = "EX_ZALVITRO"

    Friend Const EX_ZALVITRO_VALUE As String = "EX_ZALVITRO_VALUE"

    Friend Const MKT_CURRENCY_VALUE As String = "MKT_CURRENCY_VALUE"

    Friend Const MKT_DERIVATIVE_VALUE As String = "MKT_DERIVATIVE_VALUE"

    Friend Const MKT_EQUITY_VALUE As String = "MKT_EQUITY_VALUE"

    Friend NotInheritable Class ApplicationFontSettings
        Public Const WB_ENABLED As String = "WB_ENABLED"
    End Class

End Class
