''' <summary>
''' The texts of the search screens (control names and captions, delimiters of the replies they
''' read). The table's texts are not in the source, so each member returns a placeholder made from
''' its own name, the same on every call: a key written and read through one member still meets.
''' </summary>
Friend Class StringTable

    ''' <summary>
    ''' Shared, so callers need no instance; written as
    ''' My.Resources.StringTable.AdvSearchButtonName() it runs this same function, which the derived
    ''' class inherits.
    ''' </summary>
    Friend Shared Function AdvSearchButtonName() As String
        Return "AdvSearchButtonName"
    End Function

    ''' <summary>
    ''' A Name function and its Text partner return different strings, so a control given both ends
    ''' up with a name unlike its caption.
    ''' </summary>
    Friend Shared Function AdvSearchButtonText() As String
        Return "AdvSearchButtonText"
    End Function

    ''' <summary>
    ''' Every function here returns a string literal, and .NET interns equal literals, so repeated
    ''' calls return the same string instance.
    ''' </summary>
    Friend Shared Function AssignControlsText() As String
        Return "AssignControlsText"
    End Function

    ''' <summary>
    ''' The panel names are distinct. Visual Basic member names must differ ignoring case, so the
    ''' returned names differ ignoring case too. That matters because the Controls collection finds
    ''' a key without regard to case.
    ''' </summary>
    Friend Shared Function BBGCompanyPanelName() As String
        Return "BBGCompanyPanelName"
    End Function

    ''' <summary>
    ''' BoardlotComboName and BoardLotLabelName differ in the case of L as well as in their ending;
    ''' only the ending keeps them apart under a case-insensitive lookup.
    ''' </summary>
    Friend Shared Function BoardlotComboName() As String
        Return "BoardlotComboName"
    End Function

    Friend Shared Function BoardLotLabelName() As String
        Return "BoardLotLabelName"
    End Function

    Friend Shared Function BoardLotLabelText() As String
        Return "BoardLotLabelText"
    End Function

    ''' <summary>
    ''' BtnClearAllName and BtnClearAllText form one button's pair; the same Name/Text pattern runs
    ''' through BtnFind and BtnGetSelectedContract below.
    ''' </summary>
    Friend Shared Function BtnClearAllName() As String
        Return "BtnClearAllName"
    End Function

    Friend Shared Function BtnClearAllText() As String
        Return "BtnClearAllText"
    End Function

    Friend Shared Function BtnFindName() As String
        Return "BtnFindName"
    End Function

    Friend Shared Function BtnFindText() As String
        Return "BtnFindText"
    End Function

    Friend Shared Function BtnGetSelectedContractName() As String
        Return "BtnGetSelectedContractName"
    End Function

    Friend Shared Function BtnGetSelectedContractText() As String
        Return "BtnGetSelectedContractText"
    End Function

    ''' <summary>
    ''' CC1, CC2 and CC3 panel names differ only in their digit, which a case-insensitive key lookup
    ''' still tells apart.
    ''' </summary>
    Friend Shared Function CC1PanelName() As String
        Return "CC1PanelName"
    End Function

    Friend Shared Function CC2PanelName() As String
        Return "CC2PanelName"
    End Function

    Friend Shared Function CC3PanelName() As String
        Return "CC3PanelName"
    End Function

    Friend Shared Function CmpLabel1Name() As String
        Return "CmpLabel1Name"
    End Function

    Friend Shared Function CmpLabel1Text() As String
        Return "CmpLabel1Text"
    End Function

    ''' <summary>
    ''' The six Column*Header texts are all different, so list columns titled from them can be found
    ''' by header text without clashing.
    ''' </summary>
    Friend Shared Function ColumnExpiryHeader() As String
        Return "ColumnExpiryHeader"
    End Function

    Friend Shared Function ColumnIdHeader() As String
        Return "ColumnIdHeader"
    End Function

    Friend Shared Function ColumnInstrumentHeader() As String
        Return "ColumnInstrumentHeader"
    End Function

    Friend Shared Function ColumnOptionHeader() As String
        Return "ColumnOptionHeader"
    End Function

    Friend Shared Function ColumnPriceHeader() As String
        Return "ColumnPriceHeader"
    End Function

    Friend Shared Function ColumnTokenHeader() As String
        Return "ColumnTokenHeader"
    End Function

    Friend Shared Function ContractDetailsText() As String
        Return "ContractDetailsText"
    End Function

    ''' <summary>
    ''' CtlExpiryDateName, ExpDateComboName, ExpiryControlName, ExpiryPanelName and
    ''' LblExpiryDateName are five separate names, so each expiry-related control keeps its own key.
    ''' </summary>
    Friend Shared Function CtlExpiryDateName() As String
        Return "CtlExpiryDateName"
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

    ''' <summary>
    ''' Returns the same text as ML.Res.DefaultText; the two compare equal with =.
    ''' </summary>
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

    ''' <summary>
    ''' Equal to ML.Res.ErrorPrefix, so either source yields the same prefix text.
    ''' </summary>
    Friend Shared Function ErrorPrefix() As String
        Return "ErrorPrefix"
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

    ''' <summary>
    ''' FontName and ListFontName return different texts, the first equal to ML.Res.FontName.
    ''' </summary>
    Friend Shared Function FontName() As String
        Return "FontName"
    End Function

    ''' <summary>
    ''' FormName equals ML.Res.FormName, while FormText is a separate caption text, so a form's Name
    ''' and Text set from these two differ.
    ''' </summary>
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

    ''' <summary>
    ''' InsertedHeader shares the Header ending with the Column* texts but not their Column prefix,
    ''' so a StartsWith test for Column leaves it out.
    ''' </summary>
    Friend Shared Function InsertedHeader() As String
        Return "InsertedHeader"
    End Function

    Friend Shared Function InstrumentName2Name() As String
        Return "InstrumentName2Name"
    End Function

    Friend Shared Function InstrumentName2Text() As String
        Return "InstrumentName2Text"
    End Function

    Friend Shared Function LblExpiryDateName() As String
        Return "LblExpiryDateName"
    End Function

    Friend Shared Function LblExpiryDateText() As String
        Return "LblExpiryDateText"
    End Function

    Friend Shared Function LblInstrumentName() As String
        Return "LblInstrumentName"
    End Function

    Friend Shared Function LblInstrumentText() As String
        Return "LblInstrumentText"
    End Function

    Friend Shared Function LblMandatoryName() As String
        Return "LblMandatoryName"
    End Function

    Friend Shared Function LblOptionTypeName() As String
        Return "LblOptionTypeName"
    End Function

    Friend Shared Function LblOptionTypeText() As String
        Return "LblOptionTypeText"
    End Function

    ''' <summary>
    ''' LblSymbolName, LblSymbolText and TxtSymbolName equal the ML.Res constants of the same names,
    ''' so controls named from both sources share these keys.
    ''' </summary>
    Friend Shared Function LblSymbolName() As String
        Return "LblSymbolName"
    End Function

    Friend Shared Function LblSymbolText() As String
        Return "LblSymbolText"
    End Function

    Friend Shared Function ListFontName() As String
        Return "ListFontName"
    End Function

    ''' <summary>
    ''' ListName equals ML.Res.ListName; LstContractName is a different key.
    ''' </summary>
    Friend Shared Function ListName() As String
        Return "ListName"
    End Function

    ''' <summary>
    ''' The Log* functions return their names as they stand; compared ordinally, LogFindContracts
    ''' and LogFindServer share only the LogFind start.
    ''' </summary>
    Friend Shared Function LogColumnClick() As String
        Return "LogColumnClick"
    End Function

    Friend Shared Function LogFillContractList() As String
        Return "LogFillContractList"
    End Function

    Friend Shared Function LogFindContracts() As String
        Return "LogFindContracts"
    End Function

    Friend Shared Function LogFindServer() As String
        Return "LogFindServer"
    End Function

    Friend Shared Function LogSearchSpdContracts() As String
        Return "LogSearchSpdContracts"
    End Function

    Friend Shared Function LogShowContracts() As String
        Return "LogShowContracts"
    End Function

    Friend Shared Function LstContractName() As String
        Return "LstContractName"
    End Function

    ''' <summary>
    ''' Market1LabelName and Market5LabelName differ in that digit only, as do Market1ComboName and
    ''' Market5ComboName.
    ''' </summary>
    Friend Shared Function Market1ComboName() As String
        Return "Market1ComboName"
    End Function

    ''' <summary>
    ''' Market1FirstItem and Market1SecondItem are two different entries, so a list filled with both
    ''' holds two items and an IndexOf by either text finds exactly one.
    ''' </summary>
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

    ''' <summary>
    ''' MsgSelectContract and MsgSymbolRequired differ from the My.Resources MSG_SELECT_CONTRACT and
    ''' MSG_INPUT_SYMBOL texts in spelling and case, so each source's messages are told apart.
    ''' </summary>
    Friend Shared Function MsgSelectContract() As String
        Return "MsgSelectContract"
    End Function

    Friend Shared Function MsgSymbolRequired() As String
        Return "MsgSymbolRequired"
    End Function

    ''' <summary>
    ''' The NCN* functions come in Name/Text pairs, many numbered 1 and 2; the digit alone separates
    ''' such pairs, e.g. NCNSpSeries1Name from NCNSpSeries2Name.
    ''' </summary>
    Friend Shared Function NCNInstrumentName1Name() As String
        Return "NCNInstrumentName1Name"
    End Function

    Friend Shared Function NCNInstrumentName1Text() As String
        Return "NCNInstrumentName1Text"
    End Function

    ''' <summary>
    ''' NCNIssueStartDate, NCNNormalStatus and NCNReAdmissionDate pairs carry no digit, unlike the
    ''' numbered NCN pairs.
    ''' </summary>
    Friend Shared Function NCNIssueStartDateName() As String
        Return "NCNIssueStartDateName"
    End Function

    Friend Shared Function NCNIssueStartDateText() As String
        Return "NCNIssueStartDateText"
    End Function

    Friend Shared Function NCNNormalStatusName() As String
        Return "NCNNormalStatusName"
    End Function

    Friend Shared Function NCNNormalStatusText() As String
        Return "NCNNormalStatusText"
    End Function

    Friend Shared Function NCNReAdmissionDateName() As String
        Return "NCNReAdmissionDateName"
    End Function

    Friend Shared Function NCNReAdmissionDateText() As String
        Return "NCNReAdmissionDateText"
    End Function

    ''' <summary>
    ''' NCNSPBOARDLOTQTY1Name and TxtNCNSPBOARDLOTQTY1Name differ by the Txt prefix, so the two
    ''' names for one field never clash.
    ''' </summary>
    Friend Shared Function NCNSPBOARDLOTQTY1Name() As String
        Return "NCNSPBOARDLOTQTY1Name"
    End Function

    Friend Shared Function NCNSPBOARDLOTQTY1Text() As String
        Return "NCNSPBOARDLOTQTY1Text"
    End Function

    Friend Shared Function NCNSPBOARDLOTQTY2Name() As String
        Return "NCNSPBOARDLOTQTY2Name"
    End Function

    Friend Shared Function NCNSPBOARDLOTQTY2Text() As String
        Return "NCNSPBOARDLOTQTY2Text"
    End Function

    Friend Shared Function NCNSPCALEVEL1Name() As String
        Return "NCNSPCALEVEL1Name"
    End Function

    Friend Shared Function NCNSPCALEVEL1Text() As String
        Return "NCNSPCALEVEL1Text"
    End Function

    Friend Shared Function NCNSPCALEVEL2Name() As String
        Return "NCNSPCALEVEL2Name"
    End Function

    Friend Shared Function NCNSPCALEVEL2Text() As String
        Return "NCNSPCALEVEL2Text"
    End Function

    ''' <summary>
    ''' The DAYHIGH and DAYLOW texts share everything but HIGH and LOW, so a substring test for
    ''' PRICEDIFFERENCERANGE matches both.
    ''' </summary>
    Friend Shared Function NCNSPDAYHIGHPRICEDIFFERENCERANGEName() As String
        Return "NCNSPDAYHIGHPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function NCNSPDAYHIGHPRICEDIFFERENCERANGEText() As String
        Return "NCNSPDAYHIGHPRICEDIFFERENCERANGEText"
    End Function

    Friend Shared Function NCNSPDAYLOWPRICEDIFFERENCERANGEName() As String
        Return "NCNSPDAYLOWPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function NCNSPDAYLOWPRICEDIFFERENCERANGEText() As String
        Return "NCNSPDAYLOWPRICEDIFFERENCERANGEText"
    End Function

    Friend Shared Function NCNSPEXPIRYDATE1Name() As String
        Return "NCNSPEXPIRYDATE1Name"
    End Function

    Friend Shared Function NCNSPEXPIRYDATE1Text() As String
        Return "NCNSPEXPIRYDATE1Text"
    End Function

    Friend Shared Function NCNSPEXPIRYDATE2Name() As String
        Return "NCNSPEXPIRYDATE2Name"
    End Function

    Friend Shared Function NCNSPEXPIRYDATE2Text() As String
        Return "NCNSPEXPIRYDATE2Text"
    End Function

    ''' <summary>
    ''' NCNSPNAMEName carries NAME twice as spelled; under case-insensitive lookup its prefix still
    ''' sets it apart from TxtNCNSPNAMEName.
    ''' </summary>
    Friend Shared Function NCNSPNAMEName() As String
        Return "NCNSPNAMEName"
    End Function

    Friend Shared Function NCNSPNAMEText() As String
        Return "NCNSPNAMEText"
    End Function

    ''' <summary>
    ''' NCNSpOptionType1 has a pair numbered 1 only, while the Txt names below include
    ''' TxtNCNSpOptionType2Name.
    ''' </summary>
    Friend Shared Function NCNSpOptionType1Name() As String
        Return "NCNSpOptionType1Name"
    End Function

    Friend Shared Function NCNSpOptionType1Text() As String
        Return "NCNSpOptionType1Text"
    End Function

    Friend Shared Function NCNSpSeries1Name() As String
        Return "NCNSpSeries1Name"
    End Function

    Friend Shared Function NCNSpSeries1Text() As String
        Return "NCNSpSeries1Text"
    End Function

    Friend Shared Function NCNSpSeries2Name() As String
        Return "NCNSpSeries2Name"
    End Function

    Friend Shared Function NCNSpSeries2Text() As String
        Return "NCNSpSeries2Text"
    End Function

    Friend Shared Function NCNSPSTRIKEPRICE1Name() As String
        Return "NCNSPSTRIKEPRICE1Name"
    End Function

    Friend Shared Function NCNSPSTRIKEPRICE1Text() As String
        Return "NCNSPSTRIKEPRICE1Text"
    End Function

    Friend Shared Function NCNSPSTRIKEPRICE2Name() As String
        Return "NCNSPSTRIKEPRICE2Name"
    End Function

    Friend Shared Function NCNSPSTRIKEPRICE2Text() As String
        Return "NCNSPSTRIKEPRICE2Text"
    End Function

    Friend Shared Function NCNSpSymbol1Name() As String
        Return "NCNSpSymbol1Name"
    End Function

    Friend Shared Function NCNSpSymbol1Text() As String
        Return "NCNSpSymbol1Text"
    End Function

    Friend Shared Function NCNSpSymbol2Name() As String
        Return "NCNSpSymbol2Name"
    End Function

    Friend Shared Function NCNSpSymbol2Text() As String
        Return "NCNSpSymbol2Text"
    End Function

    Friend Shared Function NCNSPTICKSIZE1Name() As String
        Return "NCNSPTICKSIZE1Name"
    End Function

    Friend Shared Function NCNSPTICKSIZE1Text() As String
        Return "NCNSPTICKSIZE1Text"
    End Function

    Friend Shared Function NCNSPTICKSIZE2Name() As String
        Return "NCNSPTICKSIZE2Name"
    End Function

    Friend Shared Function NCNSPTICKSIZE2Text() As String
        Return "NCNSPTICKSIZE2Text"
    End Function

    ''' <summary>
    ''' NCNToken1Name differs from TxtNCNSPTOKEN1Name by more than the Txt prefix: SP and the
    ''' capitals also change.
    ''' </summary>
    Friend Shared Function NCNToken1Name() As String
        Return "NCNToken1Name"
    End Function

    Friend Shared Function NCNToken1Text() As String
        Return "NCNToken1Text"
    End Function

    ''' <summary>
    ''' NoValue returns a non-empty word, so a caller testing for an empty string gets False for it.
    ''' </summary>
    Friend Shared Function NoValue() As String
        Return "NoValue"
    End Function

    ''' <summary>
    ''' OptionTypeComboName, OptionTypeLabelName and TxtOptionTypeName are three separate keys;
    ''' LblOptionTypeName earlier is a fourth.
    ''' </summary>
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

    ''' <summary>
    ''' Panel1Name, Panel2Name and Panel4Name differ only in their digit.
    ''' </summary>
    Friend Shared Function Panel1Name() As String
        Return "Panel1Name"
    End Function

    Friend Shared Function Panel2Name() As String
        Return "Panel2Name"
    End Function

    Friend Shared Function Panel4Name() As String
        Return "Panel4Name"
    End Function

    ''' <summary>
    ''' PnlFindName is not a prefix of PnlFindContractName, since the letter after PnlFind differs,
    ''' so prefix tests keep the two apart.
    ''' </summary>
    Friend Shared Function PnlAllControlsName() As String
        Return "PnlAllControlsName"
    End Function

    Friend Shared Function PnlFindContractName() As String
        Return "PnlFindContractName"
    End Function

    Friend Shared Function PnlFindName() As String
        Return "PnlFindName"
    End Function

    ''' <summary>
    ''' PriceFeedComboName, PriceFeedLabelName and PriceFeedLabelText give one field's combo and
    ''' label keys plus caption, in the same shape as the Refno, DefaultGroup and SymbolType sets.
    ''' </summary>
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

    ''' <summary>
    ''' As a delimiter this is the fifteen-character word RecordDelimiter, so a Split on it breaks a
    ''' reply only where that exact text appears.
    ''' </summary>
    Friend Shared Function RecordDelimiter() As String
        Return "RecordDelimiter"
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

    ''' <summary>
    ''' ResetButtonName and SearchButtonName, with AdvSearch, DefSearch and SelectAll, follow the
    ''' ButtonName/ButtonText pattern, each giving its own distinct text.
    ''' </summary>
    Friend Shared Function ResetButtonName() As String
        Return "ResetButtonName"
    End Function

    Friend Shared Function ResetButtonText() As String
        Return "ResetButtonText"
    End Function

    ''' <summary>
    ''' ResponseMarker is likewise a whole word; IndexOf on a reply returns -1 unless that exact
    ''' text is present.
    ''' </summary>
    Friend Shared Function ResponseMarker() As String
        Return "ResponseMarker"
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

    ''' <summary>
    ''' SplContract2Name, StrategyIDComboName, StrikePriceBoxName and SymbolBoxName are lone names
    ''' with no caption function beside them.
    ''' </summary>
    Friend Shared Function SplContract2Name() As String
        Return "SplContract2Name"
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

    ''' <summary>
    ''' SymbolGrpPanelName and ProductGrpPanelName share the GrpPanelName ending, so only their
    ''' starts tell them apart.
    ''' </summary>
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

    ''' <summary>
    ''' SymbolTypeLabelText and SymbolLabelText differ by Type, so neither contains the other.
    ''' </summary>
    Friend Shared Function SymbolTypeLabelText() As String
        Return "SymbolTypeLabelText"
    End Function

    ''' <summary>
    ''' TabContractName and TapNSEContractName differ at the third letter, b against p, as spelled.
    ''' </summary>
    Friend Shared Function TabContractName() As String
        Return "TabContractName"
    End Function

    Friend Shared Function TableLayoutPanelName() As String
        Return "TableLayoutPanelName"
    End Function

    Friend Shared Function TapNSEContractName() As String
        Return "TapNSEContractName"
    End Function

    Friend Shared Function TapNSEContractText() As String
        Return "TapNSEContractText"
    End Function

    Friend Shared Function TokenLabelName() As String
        Return "TokenLabelName"
    End Function

    Friend Shared Function TokenLabelText() As String
        Return "TokenLabelText"
    End Function

    ''' <summary>
    ''' TradeCcyComboName is the only Ccy key; CurrencyLabelName and CurrencyLabelText above use the
    ''' full word.
    ''' </summary>
    Friend Shared Function TradeCcyComboName() As String
        Return "TradeCcyComboName"
    End Function

    ''' <summary>
    ''' Each Txt* name differs from its partner without Txt by the prefix and often by capitals,
    ''' e.g. TxtNCNSpInstrumentName1Name against NCNInstrumentName1Name.
    ''' </summary>
    Friend Shared Function TxtInstrumentNameName() As String
        Return "TxtInstrumentNameName"
    End Function

    Friend Shared Function TxtNCNSPBOARDLOTQTY1Name() As String
        Return "TxtNCNSPBOARDLOTQTY1Name"
    End Function

    Friend Shared Function TxtNCNSPBOARDLOTQTY2Name() As String
        Return "TxtNCNSPBOARDLOTQTY2Name"
    End Function

    Friend Shared Function TxtNCNSPCALEVEL1Name() As String
        Return "TxtNCNSPCALEVEL1Name"
    End Function

    Friend Shared Function TxtNCNSPCALEVEL2Name() As String
        Return "TxtNCNSPCALEVEL2Name"
    End Function

    Friend Shared Function TxtNCNSPDAYHIGHPRICEDIFFERENCERANGEName() As String
        Return "TxtNCNSPDAYHIGHPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function TxtNCNSPDAYLOWPRICEDIFFERENCERANGEName() As String
        Return "TxtNCNSPDAYLOWPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function TxtNCNSPEXPIRYDATE1Name() As String
        Return "TxtNCNSPEXPIRYDATE1Name"
    End Function

    Friend Shared Function TxtNCNSPEXPIRYDATE2Name() As String
        Return "TxtNCNSPEXPIRYDATE2Name"
    End Function

    Friend Shared Function TxtNCNSpInstrumentName1Name() As String
        Return "TxtNCNSpInstrumentName1Name"
    End Function

    Friend Shared Function TxtNCNSpInstrumentName2Name() As String
        Return "TxtNCNSpInstrumentName2Name"
    End Function

    Friend Shared Function TxtNCNSPNAMEName() As String
        Return "TxtNCNSPNAMEName"
    End Function

    ''' <summary>
    ''' The OPHIGH and OPLOW range names appear here only as Txt names, unlike the DAYHIGH and
    ''' DAYLOW ranges, which also have Name/Text pairs.
    ''' </summary>
    Friend Shared Function TxtNCNSPOPHIGHPRICEDIFFERENCERANGEName() As String
        Return "TxtNCNSPOPHIGHPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function TxtNCNSPOPLOWPRICEDIFFERENCERANGEName() As String
        Return "TxtNCNSPOPLOWPRICEDIFFERENCERANGEName"
    End Function

    Friend Shared Function TxtNCNSpOptionType1Name() As String
        Return "TxtNCNSpOptionType1Name"
    End Function

    Friend Shared Function TxtNCNSpOptionType2Name() As String
        Return "TxtNCNSpOptionType2Name"
    End Function

    Friend Shared Function TxtNCNSpSeries1Name() As String
        Return "TxtNCNSpSeries1Name"
    End Function

    Friend Shared Function TxtNCNSpSeries2Name() As String
        Return "TxtNCNSpSeries2Name"
    End Function

    Friend Shared Function TxtNCNSPSTRIKEPRICE1Name() As String
        Return "TxtNCNSPSTRIKEPRICE1Name"
    End Function

    Friend Shared Function TxtNCNSPSTRIKEPRICE2Name() As String
        Return "TxtNCNSPSTRIKEPRICE2Name"
    End Function

    Friend Shared Function TxtNCNSpSymbol1Name() As String
        Return "TxtNCNSpSymbol1Name"
    End Function

    Friend Shared Function TxtNCNSpSymbol2Name() As String
        Return "TxtNCNSpSymbol2Name"
    End Function

    Friend Shared Function TxtNCNSPTICKSIZE1Name() As String
        Return "TxtNCNSPTICKSIZE1Name"
    End Function

    Friend Shared Function TxtNCNSPTICKSIZE2Name() As String
        Return "TxtNCNSPTICKSIZE2Name"
    End Function

    ''' <summary>
    ''' TxtNCNSPTOKEN1Name and TxtNCNSPTOKEN2Name use TOKEN in capitals while NCNToken1Name uses
    ''' Token; a case-insensitive lookup ignores that difference.
    ''' </summary>
    Friend Shared Function TxtNCNSPTOKEN1Name() As String
        Return "TxtNCNSPTOKEN1Name"
    End Function

    Friend Shared Function TxtNCNSPTOKEN2Name() As String
        Return "TxtNCNSPTOKEN2Name"
    End Function

    Friend Shared Function TxtOptionTypeName() As String
        Return "TxtOptionTypeName"
    End Function

    Friend Shared Function TxtSymbolName() As String
        Return "TxtSymbolName"
    End Function

    ''' <summary>
    ''' Last function of the class; TxtTokenName differs from TokenLabelName and from both NCN token
    ''' names, so each token control keeps its own key.
    ''' </summary>
    Friend Shared Function TxtTokenName() As String
        Return "TxtTokenName"
    End Function

End Class
