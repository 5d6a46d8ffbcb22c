Imports System.Configuration
Imports System.Windows.Forms

Namespace GUI

    ''' <summary>
    ''' The font that the designer files of the forms name for their controls.
    ''' </summary>
    Public Module GUIFonts
        Public FONTNAME As String = "Microsoft Sans Serif"
    End Module

    Public Class Top_Panel_Panels
        Public Const FONT_MICROSOFT_SANS_SERIF As String = "Microsoft Sans Serif"
    End Class

    ''' <summary>
    ''' Screen id of a list that has no screen of its own (its column layout is not stored).
    ''' </summary>
    Public Class ScreenId
        Public Const NONE As String = Nothing
    End Class

    Public Class ButtonText
        Public Const CONTRACT_DETAILS As String = "Contract Details"
    End Class

    ''' <summary>
    ''' Texts and settings shared by the forms. The web links and the registration number are the
    ''' service provider's: they are read from the program's config file (appSettings, under the
    ''' constant's own name) and are empty when it has none, which the forms report.
    ''' </summary>
    Public Class Constants
        Public Shared ReadOnly MY_TITLE As String = Application.ProductName
        Public Shared ReadOnly MY_CAPTION As String = Application.ProductName
        Public Const MY_FONT As String = "Microsoft Sans Serif"
        Public Const COLUMN_SEPERATOR As String = vbTab
        Public Const ROW_TERMINATOR As String = vbCrLf
        Public Const ALL As String = "ALL"
        Public Const OK As String = "OK"
        Public Const COMMAND As String = "Command"
        Public Const MSG_HEADER_TITLE As String = "Search"
        Public Const MSG_SEARCH_SELECTION_REQUIRED As String = "Please select a contract."
        Public Const MSG_SEARCH_SELECTION_NOT_MADE As String = "No contract has been selected."
        Public Const MSG_RESPONSE As String = "Error in response: "
        Public Const MSG_CALLBACK As String = "Error in callback: "

        ''' <summary>The user's setting: True opens the forms as tabs of the main window.</summary>
        Public Shared gblnOpenInTab As Boolean

        Public Shared ReadOnly WEB_SITE As String = Setting("WEB_SITE")
        Public Shared ReadOnly WEB_SITE_LINK_NAME As String = Setting("WEB_SITE_LINK_NAME")
        Public Shared ReadOnly WEB_ELRANIX_STOCKS As String = Setting("WEB_ELRANIX_STOCKS")
        Public Shared ReadOnly WEB_SINGLE_SIGN_ON_LINK As String = Setting("WEB_SINGLE_SIGN_ON_LINK")
        Public Shared ReadOnly WEB_SINGLE_SIGN_ON_CLIENTCODE As String = Setting("WEB_SINGLE_SIGN_ON_CLIENTCODE")
        Public Shared ReadOnly WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR As String = Setting("WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR")
        Public Shared ReadOnly WEB_SINGLE_SIGN_ON_PARAM As String = Setting("WEB_SINGLE_SIGN_ON_PARAM")
        Public Shared ReadOnly WEB_DP_TRANSFER As String = Setting("WEB_DP_TRANSFER")
        Public Shared ReadOnly WEB_DP_TRANSFER_PARAM1 As String = Setting("WEB_DP_TRANSFER_PARAM1")
        Public Shared ReadOnly WEB_DP_TRANSFER_PARAM2 As String = Setting("WEB_DP_TRANSFER_PARAM2")
        Public Shared ReadOnly WEB_DP_TRANSFER_PARAM3 As String = Setting("WEB_DP_TRANSFER_PARAM3")
        Public Shared ReadOnly WEB_DP_TRANSFER_PARAM4 As String = Setting("WEB_DP_TRANSFER_PARAM4")
        Public Shared ReadOnly IA_USER As String = Setting("IA_USER")
        Public Shared ReadOnly SEBI_REG_NO As String = Setting("SEBI_REG_NO")

        Private Shared Function Setting(ByVal pstrName As String) As String
            Return If(ConfigurationManager.AppSettings(pstrName), String.Empty)
        End Function

        ''' <summary>
        ''' Field ids of the trade messages that the trade ticker reads: the ticker's stands for its
        ''' own name; the acknowledgement's is read as a number, the transaction code of a trade
        ''' confirmation (008's StockConstants.TRADE_CONFIRMATION).
        ''' </summary>
        Public Class FilterConstants
            Public Const TICKER_FID As String = "TICKER_FID"
            Public Const ORDER_ACK_FIELD_ID As String = "2222"
            Public Const INT_ONE As Integer = 1
        End Class
    End Class

End Namespace
