''' <summary>
''' The texts of the search screens (control names and captions, delimiters of the replies they
''' read). The table's texts are not in the source, so each member returns a placeholder made from
''' its own name, the same on every call: a key written and read through one member still meets.
''' </summary>
Friend NotInheritable Class StringTable

    Friend Shared Function AdvSearchButtonName() As String
        Return "AdvSearchButtonName"
    End Function

    Friend Shared Function AdvSearchButtonText() As String
        Return "AdvSearchButtonText"
    End Function

    Friend Shared Function BBGCompanyPanelName() As String
        Return "BBGCompanyPanelName"
    End Function

    Friend Shared Function BoardlotComboName() As String
        Return "BoardlotComboName"
    End Function

    Friend Shared Function BoardLotLabelName() As String
        Return "BoardLotLabelName"
    End Function

    Friend Shared Function BoardLotLabelText() As String
        Return "BoardLotLabelText"
    End Function

    Friend Shared Function CC1PanelName() As String
        Return "CC1PanelName"
    End Function

    Friend Shared Function CC2PanelName() As String
        Return "CC2PanelName"
    End Function

    Friend Shared Function CC3PanelName() As String
        Return "CC3PanelName"
    End Function

    Friend Shared Function CurrencyLabelName() As String
        Return "CurrencyLabelName"
    End Function

    Friend Shared Function CurrencyLabelText() As String
        Return "CurrencyLabelText"
    End Function

    Friend Shared Function DefaultGroupComboName() As String
        Return "DefaultGroupComboName"
    End Function

    Friend Shared Function DefaultGroupLabelName() As String
        Return "DefaultGroupLabelName"
    End Function

    Friend Shared Function DefaultGroupLabelText() As String
        Return "DefaultGroupLabelText"
    End Function

    Friend Shared Function DefaultText() As String
        Return "DefaultText"
    End Function

    Friend Shared Function DefSearchButtonName() As String
        Return "DefSearchButtonName"
    End Function

    Friend Shared Function DefSearchButtonText() As String
        Return "DefSearchButtonText"
    End Function

    Friend Shared Function Ecode1PanelName() As String
        Return "Ecode1PanelName"
    End Function

    Friend Shared Function Ecode3PanelName() As String
        Return "Ecode3PanelName"
    End Function

    Friend Shared Function EcodeBoxName() As String
        Return "EcodeBoxName"
    End Function

    Friend Shared Function EcodeLabelName() As String
        Return "EcodeLabelName"
    End Function

    Friend Shared Function EcodeLabelText() As String
        Return "EcodeLabelText"
    End Function

    Friend Shared Function ExpDateComboName() As String
        Return "ExpDateComboName"
    End Function

    Friend Shared Function ExpiryControlName() As String
        Return "ExpiryControlName"
    End Function

    Friend Shared Function ExpiryLabelName() As String
        Return "ExpiryLabelName"
    End Function

    Friend Shared Function ExpiryLabelText() As String
        Return "ExpiryLabelText"
    End Function

    Friend Shared Function ExpiryPanelName() As String
        Return "ExpiryPanelName"
    End Function

    Friend Shared Function FontName() As String
        Return "FontName"
    End Function

    Friend Shared Function FormName() As String
        Return "FormName"
    End Function

    Friend Shared Function FormText() As String
        Return "FormText"
    End Function

    Friend Shared Function Industry1PanelName() As String
        Return "Industry1PanelName"
    End Function

    Friend Shared Function Industry3PanelName() As String
        Return "Industry3PanelName"
    End Function

    Friend Shared Function ListFontName() As String
        Return "ListFontName"
    End Function

    Friend Shared Function ListName() As String
        Return "ListName"
    End Function

    Friend Shared Function Market1ComboName() As String
        Return "Market1ComboName"
    End Function

    Friend Shared Function Market1FirstItem() As String
        Return "Market1FirstItem"
    End Function

    Friend Shared Function Market1LabelName() As String
        Return "Market1LabelName"
    End Function

    Friend Shared Function Market1LabelText() As String
        Return "Market1LabelText"
    End Function

    Friend Shared Function Market1SecondItem() As String
        Return "Market1SecondItem"
    End Function

    Friend Shared Function Market2PanelName() As String
        Return "Market2PanelName"
    End Function

    Friend Shared Function Market5ComboName() As String
        Return "Market5ComboName"
    End Function

    Friend Shared Function Market5LabelName() As String
        Return "Market5LabelName"
    End Function

    Friend Shared Function Market5LabelText() As String
        Return "Market5LabelText"
    End Function

    Friend Shared Function OptionTypeComboName() As String
        Return "OptionTypeComboName"
    End Function

    Friend Shared Function OptionTypeLabelName() As String
        Return "OptionTypeLabelName"
    End Function

    Friend Shared Function OptionTypeLabelText() As String
        Return "OptionTypeLabelText"
    End Function

    Friend Shared Function OrderMgmtPanelName() As String
        Return "OrderMgmtPanelName"
    End Function

    Friend Shared Function Panel1Name() As String
        Return "Panel1Name"
    End Function

    Friend Shared Function Panel2Name() As String
        Return "Panel2Name"
    End Function

    Friend Shared Function Panel4Name() As String
        Return "Panel4Name"
    End Function

    Friend Shared Function PriceFeedComboName() As String
        Return "PriceFeedComboName"
    End Function

    Friend Shared Function PriceFeedLabelName() As String
        Return "PriceFeedLabelName"
    End Function

    Friend Shared Function PriceFeedLabelText() As String
        Return "PriceFeedLabelText"
    End Function

    Friend Shared Function ProductGrpPanelName() As String
        Return "ProductGrpPanelName"
    End Function

    Friend Shared Function RefnoComboName() As String
        Return "RefnoComboName"
    End Function

    Friend Shared Function RefnoLabelName() As String
        Return "RefnoLabelName"
    End Function

    Friend Shared Function RefnoLabelText() As String
        Return "RefnoLabelText"
    End Function

    Friend Shared Function RepoSelectorName() As String
        Return "RepoSelectorName"
    End Function

    Friend Shared Function Reserved2LabelName() As String
        Return "Reserved2LabelName"
    End Function

    Friend Shared Function Reserved2LabelText() As String
        Return "Reserved2LabelText"
    End Function

    Friend Shared Function ResetButtonName() As String
        Return "ResetButtonName"
    End Function

    Friend Shared Function ResetButtonText() As String
        Return "ResetButtonText"
    End Function

    Friend Shared Function SearchButtonName() As String
        Return "SearchButtonName"
    End Function

    Friend Shared Function SearchButtonText() As String
        Return "SearchButtonText"
    End Function

    Friend Shared Function SelectAllButtonName() As String
        Return "SelectAllButtonName"
    End Function

    Friend Shared Function SelectAllButtonText() As String
        Return "SelectAllButtonText"
    End Function

    Friend Shared Function StrategyIDComboName() As String
        Return "StrategyIDComboName"
    End Function

    Friend Shared Function StrikePriceBoxName() As String
        Return "StrikePriceBoxName"
    End Function

    Friend Shared Function SymbolBoxName() As String
        Return "SymbolBoxName"
    End Function

    Friend Shared Function SymbolGrpPanelName() As String
        Return "SymbolGrpPanelName"
    End Function

    Friend Shared Function SymbolLabelName() As String
        Return "SymbolLabelName"
    End Function

    Friend Shared Function SymbolLabelText() As String
        Return "SymbolLabelText"
    End Function

    Friend Shared Function SymbolTypeComboName() As String
        Return "SymbolTypeComboName"
    End Function

    Friend Shared Function SymbolTypeLabelName() As String
        Return "SymbolTypeLabelName"
    End Function

    Friend Shared Function SymbolTypeLabelText() As String
        Return "SymbolTypeLabelText"
    End Function

    Friend Shared Function TableLayoutPanelName() As String
        Return "TableLayoutPanelName"
    End Function

    Friend Shared Function TokenLabelName() As String
        Return "TokenLabelName"
    End Function

    Friend Shared Function TokenLabelText() As String
        Return "TokenLabelText"
    End Function

    Friend Shared Function TradeCcyComboName() As String
        Return "TradeCcyComboName"
    End Function

End Class
