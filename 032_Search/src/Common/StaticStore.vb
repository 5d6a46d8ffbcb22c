''' <summary>The fixed texts of the ZALVITRO contract screen.</summary>
Friend Module StaticStore
    Friend Const cstrEmpty As String = ""
    Friend Const cstrSpace As String = " "
    Friend Const cstrF As String = "F"
    Friend Const cstrONE As String = "1"
    Friend Const cstrZero As String = "0"
    Friend Const cstrEquals As String = "="
    Friend Const cstrComma As String = ","
    Friend Const cstrContract As String = "Contract"
    Friend Const cControlProperty As String = "Contracts"
End Module
