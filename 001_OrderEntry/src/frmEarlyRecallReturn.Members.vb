''' <summary>
''' Members that the files of frmEarlyRecallReturn use and no file declares.
''' </summary>
Partial Class frmEarlyRecallReturn

    Friend NotInheritable Class GlobalVariables
        Public Const BLL As String = "BLL"
        Public Const ContractStore As String = "ContractStore"
        Public Const LoginUser As String = "LoginUser"
        Public Const LtpWatchMode As String = "LtpWatchMode"
        Public Shared MainForm As Object
        Public Const MarketHelper As String = "MarketHelper"
        Public Const ScripStore As String = "ScripStore"
    End Class

End Class
