Namespace Constants
    ''' <summary>The marks that the screens join texts with.</summary>
    Friend NotInheritable Class Symbols
        Public Const Empty_string As String = ""
        Public Const HYPHEN As String = "-"
    End Class

    ''' <summary>The values of a yes/no flag as the server keeps it.</summary>
    Friend NotInheritable Class Flag
        Public Const Y As String = "Y"
        Public Const N As String = "N"
    End Class

    ''' <summary>The font of the certificate window.</summary>
    Friend NotInheritable Class cTradeFonts
        Public Const Font As String = "Tahoma"
    End Class

    ''' <summary>The DP transfer window: its name and title, the address of the depository's page on
    ''' the application server, and the setting that opens it in the system's browser.</summary>
    Partial Friend Class Values
        Public Const frmDPTransfer_Name As String = "frmDPTransfer"
        Public Const frmDPTransfer_Text As String = "DP Transfer"
        Public Const frmDPTransfer_ctlWebBrowser_OcxState As String = "ctlWebBrowser.OcxState"
        Public Const Setting_Key_IsReportInExternalBrowser As String = "IsReportInExternalBrowser"
        Public Const LinkHttp As String = "http://"
        Public Const LinkHttps As String = "https://"
        Public Const LinkCustom As String = "/"
    End Class
End Namespace
