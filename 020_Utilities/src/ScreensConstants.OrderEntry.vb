''' <summary>
''' The names and texts that the order entry and auction screens of the main program read from
''' ScreensConstants; each text is a placeholder made from its own name.
''' </summary>
Partial Public Class ScreensConstants

    Public Const DefaultFontFamilyName As String = "Microsoft Sans Serif"
    Public Const ScreenListAuction As String = "ScreenListAuction"
    Public Const ComboBoxExchanges As String = "ComboBoxExchanges"
    Public Const ControlInheritedList As String = "ControlInheritedList"
    Public Const LabelSeries As String = "LabelSeries"
    Public Const LabelSymbol As String = "LabelSymbol"
    Public Const PanelSearch As String = "PanelSearch"
    Public Const TextBoxSeries As String = "TextBoxSeries"
    Public Const TextBoxSymbol As String = "TextBoxSymbol"
    Public Const TextBtnAuctionMBP As String = "TextBtnAuctionMBP"
    Public Const TextBtnCancel As String = "TextBtnCancel"
    Public Const TextBtnFind As String = "TextBtnFind"
    Public Const TextBtnModify As String = "TextBtnModify"

    Partial Public Class GeneralConstants
        Public Const YES As String = "YES"
        Public Const CAPTION_ENTRY As String = "CAPTION_ENTRY"
        Public Const ORDER_TYPE_LL As String = "ORDER_TYPE_LL"
        Public Const SCRIPEDFormatPrice As String = "SCRIPEDFormatPrice"
        Public Const SCRIPSDFormatPrice As String = "SCRIPSDFormatPrice"
        Public Const CurrencyFormatPrice As String = "CurrencyFormatPrice"
        Public Const CommodityFormatPrice As String = "CommodityFormatPrice"
    End Class

End Class
