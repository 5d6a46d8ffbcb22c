''' <summary>
''' The texts of the DGCX contract screen (control names and captions). The table's texts are not
''' in the source, so each member returns a placeholder made from its own name.
''' </summary>
Friend NotInheritable Class TextResources

    ''' <summary>
    ''' Returns the full member name, suffix included, so the value is "btn_ClearName" and not
    ''' "btn_Clear". Like every member in the class, it takes no argument and reads no field, so the
    ''' result never changes and calls may come in any order or from any thread. The value is a
    ''' string literal, which .NET interns, so repeated calls hand back the same string instance.
    ''' </summary>
    Friend Shared Function btn_ClearName() As String
        Return "btn_ClearName"
    End Function

    ''' <summary>
    ''' Where a control has both a Name and a Text member, the two values share the stem and differ
    ''' only in the suffix, e.g. "btn_ClearName" and "btn_ClearText". Each value is also distinct
    ''' from every other member's value, even under case-insensitive comparison, because Visual
    ''' Basic rejects two parameterless members whose names differ only in case.
    ''' </summary>
    Friend Shared Function btn_ClearText() As String
        Return "btn_ClearText"
    End Function

    ''' <summary>
    ''' "btn_search1Name" and "btn_searchName" are separate values even though one stem is a prefix
    ''' of the other. The "1" comes before "Name" in the sort order used throughout the class,
    ''' because '1' sorts ahead of letters.
    ''' </summary>
    Friend Shared Function btn_search1Name() As String
        Return "btn_search1Name"
    End Function

    Friend Shared Function btn_search1Text() As String
        Return "btn_search1Text"
    End Function

    ''' <summary>
    ''' Members are kept in alphabetical order, ignoring case. A new member should be inserted where
    ''' its name sorts, so that a stem's Name and Text members stay next to each other.
    ''' </summary>
    Friend Shared Function btn_searchName() As String
        Return "btn_searchName"
    End Function

    Friend Shared Function btn_searchText() As String
        Return "btn_searchText"
    End Function

    ''' <summary>
    ''' There is a Name member but no Text counterpart, so the class supplies no caption string for
    ''' this control. The same holds for the dtp_, lst_, pnl_, sbo_, tbctl_ and txt_ members and for
    ''' Splitter1Name.
    ''' </summary>
    Friend Shared Function cbo_ChoicesName() As String
        Return "cbo_ChoicesName"
    End Function

    Friend Shared Function chk_AutoReverseName() As String
        Return "chk_AutoReverseName"
    End Function

    Friend Shared Function chk_AutoReverseText() As String
        Return "chk_AutoReverseText"
    End Function

    Friend Shared Function cmp_SearchLabelName() As String
        Return "cmp_SearchLabelName"
    End Function

    Friend Shared Function cmp_SearchLabelText() As String
        Return "cmp_SearchLabelText"
    End Function

    ''' <summary>
    ''' The returned string is "dtp_MinExpiryName", spelled exactly as the member. It has no caption
    ''' partner, unlike the lbl_MinimumExpiry pair further down, whose stem is different.
    ''' </summary>
    Friend Shared Function dtp_MinExpiryName() As String
        Return "dtp_MinExpiryName"
    End Function

    ''' <summary>
    ''' Despite the name, the result is the nine-character literal "EmptyText" and not an empty
    ''' string. String.IsNullOrEmpty on it is False, so a caller that needs a real empty value
    ''' cannot get one here.
    ''' </summary>
    Friend Shared Function EmptyText() As String
        Return "EmptyText"
    End Function

    ''' <summary>
    ''' Returns the literal "FontName" rather than the name of any real font family. Nothing in the
    ''' class maps it to a font.
    ''' </summary>
    Friend Shared Function FontName() As String
        Return "FontName"
    End Function

    ''' <summary>
    ''' Form-level pair: "FormName" for the name and "FormText" for the caption. Unlike the control
    ''' members, these carry no prefix, so they sort among the other unprefixed members.
    ''' </summary>
    Friend Shared Function FormName() As String
        Return "FormName"
    End Function

    Friend Shared Function FormText() As String
        Return "FormText"
    End Function

    ''' <summary>
    ''' The lbl_ members come in Name/Text pairs, for example "lbl_AccountName" and
    ''' "lbl_AccountText". The txt_ member with the same stem returns "txt_AccountName", so label
    ''' and text box differ only in the prefix.
    ''' </summary>
    Friend Shared Function lbl_AccountName() As String
        Return "lbl_AccountName"
    End Function

    Friend Shared Function lbl_AccountText() As String
        Return "lbl_AccountText"
    End Function

    Friend Shared Function lbl_AccruedInterestName() As String
        Return "lbl_AccruedInterestName"
    End Function

    Friend Shared Function lbl_AccruedInterestText() As String
        Return "lbl_AccruedInterestText"
    End Function

    Friend Shared Function lbl_BrokeragePercentageName() As String
        Return "lbl_BrokeragePercentageName"
    End Function

    Friend Shared Function lbl_BrokeragePercentageText() As String
        Return "lbl_BrokeragePercentageText"
    End Function

    Friend Shared Function lbl_CMDName() As String
        Return "lbl_CMDName"
    End Function

    Friend Shared Function lbl_CMDText() As String
        Return "lbl_CMDText"
    End Function

    ''' <summary>
    ''' Three separate stems share the ContractRange root: "lbl_ContractRangeMax…",
    ''' "lbl_ContractRangeMin…" and "lbl_ContractRange…". Each returns its own distinct string.
    ''' "ContractRangeMaxName" sorts before "ContractRangeName" because 'M' sorts before 'N'.
    ''' </summary>
    Friend Shared Function lbl_ContractRangeMaxName() As String
        Return "lbl_ContractRangeMaxName"
    End Function

    Friend Shared Function lbl_ContractRangeMaxText() As String
        Return "lbl_ContractRangeMaxText"
    End Function

    Friend Shared Function lbl_ContractRangeMinName() As String
        Return "lbl_ContractRangeMinName"
    End Function

    Friend Shared Function lbl_ContractRangeMinText() As String
        Return "lbl_ContractRangeMinText"
    End Function

    Friend Shared Function lbl_ContractRangeName() As String
        Return "lbl_ContractRangeName"
    End Function

    Friend Shared Function lbl_ContractRangeText() As String
        Return "lbl_ContractRangeText"
    End Function

    Friend Shared Function lbl_ContraPairName() As String
        Return "lbl_ContraPairName"
    End Function

    Friend Shared Function lbl_ContraPairText() As String
        Return "lbl_ContraPairText"
    End Function

    Friend Shared Function lbl_CorporateName() As String
        Return "lbl_CorporateName"
    End Function

    Friend Shared Function lbl_CorporateText() As String
        Return "lbl_CorporateText"
    End Function

    Friend Shared Function lbl_CostofCarryName() As String
        Return "lbl_CostofCarryName"
    End Function

    Friend Shared Function lbl_CostofCarryText() As String
        Return "lbl_CostofCarryText"
    End Function

    Friend Shared Function lbl_CurrentLiquidityName() As String
        Return "lbl_CurrentLiquidityName"
    End Function

    Friend Shared Function lbl_CurrentLiquidityText() As String
        Return "lbl_CurrentLiquidityText"
    End Function

    Friend Shared Function lbl_DeliveryDateName() As String
        Return "lbl_DeliveryDateName"
    End Function

    Friend Shared Function lbl_DeliveryDateText() As String
        Return "lbl_DeliveryDateText"
    End Function

    Friend Shared Function lbl_DeliveryDetailName() As String
        Return "lbl_DeliveryDetailName"
    End Function

    Friend Shared Function lbl_DeliveryDetailText() As String
        Return "lbl_DeliveryDetailText"
    End Function

    ''' <summary>
    ''' The "2" is part of the returned string, giving "lbl_ExchangeDelivery2Name", which is
    ''' separate from "lbl_ExchangeDeliveryName". The same numbered-twin pattern appears for
    ''' FinalSettlement, OptionExpiry, Sector and TradeBreakdown.
    ''' </summary>
    Friend Shared Function lbl_ExchangeDelivery2Name() As String
        Return "lbl_ExchangeDelivery2Name"
    End Function

    Friend Shared Function lbl_ExchangeDelivery2Text() As String
        Return "lbl_ExchangeDelivery2Text"
    End Function

    Friend Shared Function lbl_ExchangeDeliveryName() As String
        Return "lbl_ExchangeDeliveryName"
    End Function

    Friend Shared Function lbl_ExchangeDeliveryText() As String
        Return "lbl_ExchangeDeliveryText"
    End Function

    Friend Shared Function lbl_ExchangeSettlementName() As String
        Return "lbl_ExchangeSettlementName"
    End Function

    Friend Shared Function lbl_ExchangeSettlementText() As String
        Return "lbl_ExchangeSettlementText"
    End Function

    Friend Shared Function lbl_FinalSettlement2Name() As String
        Return "lbl_FinalSettlement2Name"
    End Function

    Friend Shared Function lbl_FinalSettlement2Text() As String
        Return "lbl_FinalSettlement2Text"
    End Function

    Friend Shared Function lbl_FinalSettlementName() As String
        Return "lbl_FinalSettlementName"
    End Function

    Friend Shared Function lbl_FinalSettlementText() As String
        Return "lbl_FinalSettlementText"
    End Function

    Friend Shared Function lbl_FinalShareName() As String
        Return "lbl_FinalShareName"
    End Function

    Friend Shared Function lbl_FinalShareText() As String
        Return "lbl_FinalShareText"
    End Function

    Friend Shared Function lbl_FuturesDeliveryDateName() As String
        Return "lbl_FuturesDeliveryDateName"
    End Function

    Friend Shared Function lbl_FuturesDeliveryDateText() As String
        Return "lbl_FuturesDeliveryDateText"
    End Function

    Friend Shared Function lbl_IncludeName() As String
        Return "lbl_IncludeName"
    End Function

    Friend Shared Function lbl_IncludeText() As String
        Return "lbl_IncludeText"
    End Function

    ''' <summary>
    ''' The acronym stems (LCEP, LCET, LESP, LEST, PCEP, PCET, RCET, RECP, SECT, SESP) follow the
    ''' same pattern as the spelled-out ones. Each returns its own name verbatim, in the same letter
    ''' case as the member.
    ''' </summary>
    Friend Shared Function lbl_LCEPName() As String
        Return "lbl_LCEPName"
    End Function

    Friend Shared Function lbl_LCEPText() As String
        Return "lbl_LCEPText"
    End Function

    Friend Shared Function lbl_LCETName() As String
        Return "lbl_LCETName"
    End Function

    Friend Shared Function lbl_LCETText() As String
        Return "lbl_LCETText"
    End Function

    Friend Shared Function lbl_LESPName() As String
        Return "lbl_LESPName"
    End Function

    Friend Shared Function lbl_LESPText() As String
        Return "lbl_LESPText"
    End Function

    Friend Shared Function lbl_LESTName() As String
        Return "lbl_LESTName"
    End Function

    Friend Shared Function lbl_LESTText() As String
        Return "lbl_LESTText"
    End Function

    Friend Shared Function lbl_MaximumExpiryName() As String
        Return "lbl_MaximumExpiryName"
    End Function

    Friend Shared Function lbl_MaximumExpiryText() As String
        Return "lbl_MaximumExpiryText"
    End Function

    Friend Shared Function lbl_MinimumExpiryName() As String
        Return "lbl_MinimumExpiryName"
    End Function

    Friend Shared Function lbl_MinimumExpiryText() As String
        Return "lbl_MinimumExpiryText"
    End Function

    Friend Shared Function lbl_NumberName() As String
        Return "lbl_NumberName"
    End Function

    Friend Shared Function lbl_NumberText() As String
        Return "lbl_NumberText"
    End Function

    Friend Shared Function lbl_OptionExpiry2Name() As String
        Return "lbl_OptionExpiry2Name"
    End Function

    Friend Shared Function lbl_OptionExpiry2Text() As String
        Return "lbl_OptionExpiry2Text"
    End Function

    Friend Shared Function lbl_OptionExpiryName() As String
        Return "lbl_OptionExpiryName"
    End Function

    Friend Shared Function lbl_OptionExpiryText() As String
        Return "lbl_OptionExpiryText"
    End Function

    Friend Shared Function lbl_PCEPName() As String
        Return "lbl_PCEPName"
    End Function

    Friend Shared Function lbl_PCEPText() As String
        Return "lbl_PCEPText"
    End Function

    Friend Shared Function lbl_PCETName() As String
        Return "lbl_PCETName"
    End Function

    Friend Shared Function lbl_PCETText() As String
        Return "lbl_PCETText"
    End Function

    Friend Shared Function lbl_RCETName() As String
        Return "lbl_RCETName"
    End Function

    Friend Shared Function lbl_RCETText() As String
        Return "lbl_RCETText"
    End Function

    Friend Shared Function lbl_RECPName() As String
        Return "lbl_RECPName"
    End Function

    Friend Shared Function lbl_RECPText() As String
        Return "lbl_RECPText"
    End Function

    Friend Shared Function lbl_ReferenceName() As String
        Return "lbl_ReferenceName"
    End Function

    Friend Shared Function lbl_ReferenceText() As String
        Return "lbl_ReferenceText"
    End Function

    Friend Shared Function lbl_SearchByName() As String
        Return "lbl_SearchByName"
    End Function

    Friend Shared Function lbl_SearchByText() As String
        Return "lbl_SearchByText"
    End Function

    ''' <summary>
    ''' "lbl_SECTName" sits before "lbl_Sector2Name" because the order ignores case: "sectn" sorts
    ''' ahead of "secto". For the same reason, "lbl_SECTText" comes after "lbl_SectorText", so this
    ''' pair is split around the Sector members.
    ''' </summary>
    Friend Shared Function lbl_SECTName() As String
        Return "lbl_SECTName"
    End Function

    Friend Shared Function lbl_Sector2Name() As String
        Return "lbl_Sector2Name"
    End Function

    Friend Shared Function lbl_Sector2Text() As String
        Return "lbl_Sector2Text"
    End Function

    Friend Shared Function lbl_SectorName() As String
        Return "lbl_SectorName"
    End Function

    Friend Shared Function lbl_SectorText() As String
        Return "lbl_SectorText"
    End Function

    Friend Shared Function lbl_SECTText() As String
        Return "lbl_SECTText"
    End Function

    Friend Shared Function lbl_SESPName() As String
        Return "lbl_SESPName"
    End Function

    Friend Shared Function lbl_SESPText() As String
        Return "lbl_SESPText"
    End Function

    Friend Shared Function lbl_SettlementDetailName() As String
        Return "lbl_SettlementDetailName"
    End Function

    Friend Shared Function lbl_SettlementDetailText() As String
        Return "lbl_SettlementDetailText"
    End Function

    Friend Shared Function lbl_SetupDescriptionName() As String
        Return "lbl_SetupDescriptionName"
    End Function

    Friend Shared Function lbl_SetupDescriptionText() As String
        Return "lbl_SetupDescriptionText"
    End Function

    Friend Shared Function lbl_StrategyExpiryName() As String
        Return "lbl_StrategyExpiryName"
    End Function

    Friend Shared Function lbl_StrategyExpiryText() As String
        Return "lbl_StrategyExpiryText"
    End Function

    ''' <summary>
    ''' "lbl_StrategyName" comes before "lbl_StrategyNoName" because, comparing "strategyname" with
    ''' "strategynoname", 'a' sorts before 'o'. "lbl_StrategyText" therefore lands after the
    ''' StrategyNo pair.
    ''' </summary>
    Friend Shared Function lbl_StrategyName() As String
        Return "lbl_StrategyName"
    End Function

    Friend Shared Function lbl_StrategyNoName() As String
        Return "lbl_StrategyNoName"
    End Function

    Friend Shared Function lbl_StrategyNoText() As String
        Return "lbl_StrategyNoText"
    End Function

    Friend Shared Function lbl_StrategyText() As String
        Return "lbl_StrategyText"
    End Function

    Friend Shared Function lbl_StrategyTypeName() As String
        Return "lbl_StrategyTypeName"
    End Function

    Friend Shared Function lbl_StrategyTypeText() As String
        Return "lbl_StrategyTypeText"
    End Function

    Friend Shared Function lbl_TotalNetCashName() As String
        Return "lbl_TotalNetCashName"
    End Function

    Friend Shared Function lbl_TotalNetCashText() As String
        Return "lbl_TotalNetCashText"
    End Function

    Friend Shared Function lbl_TotalPremiumName() As String
        Return "lbl_TotalPremiumName"
    End Function

    Friend Shared Function lbl_TotalPremiumText() As String
        Return "lbl_TotalPremiumText"
    End Function

    Friend Shared Function lbl_TradeBreakdown2Name() As String
        Return "lbl_TradeBreakdown2Name"
    End Function

    Friend Shared Function lbl_TradeBreakdown2Text() As String
        Return "lbl_TradeBreakdown2Text"
    End Function

    Friend Shared Function lbl_TradeBreakdownName() As String
        Return "lbl_TradeBreakdownName"
    End Function

    Friend Shared Function lbl_TradeBreakdownText() As String
        Return "lbl_TradeBreakdownText"
    End Function

    Friend Shared Function lbl_TradeDetailName() As String
        Return "lbl_TradeDetailName"
    End Function

    Friend Shared Function lbl_TradeDetailText() As String
        Return "lbl_TradeDetailText"
    End Function

    Friend Shared Function lbl_UnderTakingName() As String
        Return "lbl_UnderTakingName"
    End Function

    Friend Shared Function lbl_UnderTakingText() As String
        Return "lbl_UnderTakingText"
    End Function

    ''' <summary>
    ''' Only a Name value exists for this control; the returned string is "lst_ManagerName".
    ''' </summary>
    Friend Shared Function lst_ManagerName() As String
        Return "lst_ManagerName"
    End Function

    ''' <summary>
    ''' The panel members (pnl_General, pnl_Grid and pnl_SearchList) each provide only a name
    ''' string. None of them has a caption member here.
    ''' </summary>
    Friend Shared Function pnl_GeneralName() As String
        Return "pnl_GeneralName"
    End Function

    Friend Shared Function pnl_GridName() As String
        Return "pnl_GridName"
    End Function

    Friend Shared Function pnl_SearchListName() As String
        Return "pnl_SearchListName"
    End Function

    Friend Shared Function sbo_LieuContractName() As String
        Return "sbo_LieuContractName"
    End Function

    ''' <summary>
    ''' "Splitter1Name" has no prefix and sorts with the capital-S members. Because ordering ignores
    ''' case, it lands after "sbo_LieuContractName".
    ''' </summary>
    Friend Shared Function Splitter1Name() As String
        Return "Splitter1Name"
    End Function

    ''' <summary>
    ''' Only the tab control has a Name member alone. The tab page below has both
    ''' "tbpg_SettingsName" and "tbpg_SettingsText".
    ''' </summary>
    Friend Shared Function tbctl_SettingsName() As String
        Return "tbctl_SettingsName"
    End Function

    Friend Shared Function tbpg_SettingsName() As String
        Return "tbpg_SettingsName"
    End Function

    Friend Shared Function tbpg_SettingsText() As String
        Return "tbpg_SettingsText"
    End Function

    ''' <summary>
    ''' Every txt_ member from here to the end of the class is Name-only; none of the text-box stems
    ''' has a Text member.
    ''' </summary>
    Friend Shared Function txt_AccountName() As String
        Return "txt_AccountName"
    End Function

    ''' <summary>
    ''' "txt_AccruedInterestAmountName" and "txt_AccruedInterestName" are separate values. The
    ''' Amount variant sorts first because 'A' sorts before 'N'.
    ''' </summary>
    Friend Shared Function txt_AccruedInterestAmountName() As String
        Return "txt_AccruedInterestAmountName"
    End Function

    Friend Shared Function txt_AccruedInterestName() As String
        Return "txt_AccruedInterestName"
    End Function

    Friend Shared Function txt_AnalysisName() As String
        Return "txt_AnalysisName"
    End Function

    ''' <summary>
    ''' "txt_BrokeragePercentage2Name" sorts before "txt_BrokeragePercentageName" because '2' sorts
    ''' ahead of 'N'. The label side has only the unnumbered lbl_BrokeragePercentage pair.
    ''' </summary>
    Friend Shared Function txt_BrokeragePercentage2Name() As String
        Return "txt_BrokeragePercentage2Name"
    End Function

    Friend Shared Function txt_BrokeragePercentageName() As String
        Return "txt_BrokeragePercentageName"
    End Function

    Friend Shared Function txt_CMDIncludeName() As String
        Return "txt_CMDIncludeName"
    End Function

    Friend Shared Function txt_CMDName() As String
        Return "txt_CMDName"
    End Function

    Friend Shared Function txt_ContractRangeMaxName() As String
        Return "txt_ContractRangeMaxName"
    End Function

    Friend Shared Function txt_ContractRangeMinName() As String
        Return "txt_ContractRangeMinName"
    End Function

    Friend Shared Function txt_ContractRangeName() As String
        Return "txt_ContractRangeName"
    End Function

    Friend Shared Function txt_ContractSpecificsMinExpiryName() As String
        Return "txt_ContractSpecificsMinExpiryName"
    End Function

    Friend Shared Function txt_ContraPairName() As String
        Return "txt_ContraPairName"
    End Function

    Friend Shared Function txt_CorporateName() As String
        Return "txt_CorporateName"
    End Function

    Friend Shared Function txt_CurrentLiquidityName() As String
        Return "txt_CurrentLiquidityName"
    End Function

    Friend Shared Function txt_CurrentPositionName() As String
        Return "txt_CurrentPositionName"
    End Function

    Friend Shared Function txt_CurrentValueofTradeName() As String
        Return "txt_CurrentValueofTradeName"
    End Function

    ''' <summary>
    ''' The returned string repeats the member name letter for letter, so it is "txt_DelieveryName".
    ''' Any lookup keyed on this value must use that exact spelling.
    ''' </summary>
    Friend Shared Function txt_DelieveryName() As String
        Return "txt_DelieveryName"
    End Function

    Friend Shared Function txt_DeliveryDetailName() As String
        Return "txt_DeliveryDetailName"
    End Function

    Friend Shared Function txt_EntryReasonName() As String
        Return "txt_EntryReasonName"
    End Function

    Friend Shared Function txt_ExchangeDeliveryName() As String
        Return "txt_ExchangeDeliveryName"
    End Function

    Friend Shared Function txt_ExitReasonName() As String
        Return "txt_ExitReasonName"
    End Function

    Friend Shared Function txt_FinalSettlementName() As String
        Return "txt_FinalSettlementName"
    End Function

    Friend Shared Function txt_FuturesDeliveryDateName() As String
        Return "txt_FuturesDeliveryDateName"
    End Function

    Friend Shared Function txt_LCEPName() As String
        Return "txt_LCEPName"
    End Function

    Friend Shared Function txt_LCETName() As String
        Return "txt_LCETName"
    End Function

    Friend Shared Function txt_LESPName() As String
        Return "txt_LESPName"
    End Function

    Friend Shared Function txt_LESTName() As String
        Return "txt_LESTName"
    End Function

    Friend Shared Function txt_LiveCMDName() As String
        Return "txt_LiveCMDName"
    End Function

    Friend Shared Function txt_MaximumExpiryName() As String
        Return "txt_MaximumExpiryName"
    End Function

    Friend Shared Function txt_NumberName() As String
        Return "txt_NumberName"
    End Function

    Friend Shared Function txt_OptionExpiryName() As String
        Return "txt_OptionExpiryName"
    End Function

    Friend Shared Function txt_PCEPName() As String
        Return "txt_PCEPName"
    End Function

    Friend Shared Function txt_PCETName() As String
        Return "txt_PCETName"
    End Function

    Friend Shared Function txt_PremiumBoughtName() As String
        Return "txt_PremiumBoughtName"
    End Function

    Friend Shared Function txt_PremiumSoldName() As String
        Return "txt_PremiumSoldName"
    End Function

    Friend Shared Function txt_RCETName() As String
        Return "txt_RCETName"
    End Function

    Friend Shared Function txt_RECPName() As String
        Return "txt_RECPName"
    End Function

    Friend Shared Function txt_ReferenceName() As String
        Return "txt_ReferenceName"
    End Function

    ''' <summary>
    ''' "txt_SECName" and "txt_SECTName" are distinct values; one stem is a prefix of the other, and
    ''' no member collapses them.
    ''' </summary>
    Friend Shared Function txt_SECName() As String
        Return "txt_SECName"
    End Function

    Friend Shared Function txt_SECTName() As String
        Return "txt_SECTName"
    End Function

    Friend Shared Function txt_Sector2Name() As String
        Return "txt_Sector2Name"
    End Function

    Friend Shared Function txt_SectorName() As String
        Return "txt_SectorName"
    End Function

    Friend Shared Function txt_SESPName() As String
        Return "txt_SESPName"
    End Function

    Friend Shared Function txt_SettlementDetailName() As String
        Return "txt_SettlementDetailName"
    End Function

    Friend Shared Function txt_SetupDescriptionName() As String
        Return "txt_SetupDescriptionName"
    End Function

    Friend Shared Function txt_StrategyExpiryName() As String
        Return "txt_StrategyExpiryName"
    End Function

    Friend Shared Function txt_StrategyNoName() As String
        Return "txt_StrategyNoName"
    End Function

    Friend Shared Function txt_StrategyTypeName() As String
        Return "txt_StrategyTypeName"
    End Function

    Friend Shared Function txt_TotalBrokerageAmountName() As String
        Return "txt_TotalBrokerageAmountName"
    End Function

    Friend Shared Function txt_TotalBrokerageName() As String
        Return "txt_TotalBrokerageName"
    End Function

    Friend Shared Function txt_TotalEquityName() As String
        Return "txt_TotalEquityName"
    End Function

    Friend Shared Function txt_TotalMarginName() As String
        Return "txt_TotalMarginName"
    End Function

    ''' <summary>
    ''' The numbered twin "txt_TotalNetCash2Name" sorts before "txt_TotalNetCashName". The label
    ''' side has only the unnumbered lbl_TotalNetCash pair.
    ''' </summary>
    Friend Shared Function txt_TotalNetCash2Name() As String
        Return "txt_TotalNetCash2Name"
    End Function

    Friend Shared Function txt_TotalNetCashName() As String
        Return "txt_TotalNetCashName"
    End Function

    ''' <summary>
    ''' "txt_TotalPremium2Name" is distinct from "txt_TotalPremiumName". As with TotalNetCash, only
    ''' the text-box side has a numbered twin.
    ''' </summary>
    Friend Shared Function txt_TotalPremium2Name() As String
        Return "txt_TotalPremium2Name"
    End Function

    Friend Shared Function txt_TotalPremiumName() As String
        Return "txt_TotalPremiumName"
    End Function

    Friend Shared Function txt_TradeBreakdownName() As String
        Return "txt_TradeBreakdownName"
    End Function

    Friend Shared Function txt_TradeImageName() As String
        Return "txt_TradeImageName"
    End Function

    Friend Shared Function txt_TradeMarginName() As String
        Return "txt_TradeMarginName"
    End Function

    ''' <summary>
    ''' Last member in the sort order. It returns "txt_UnderTakingName" and pairs by stem with the
    ''' lbl_UnderTaking Name/Text members.
    ''' </summary>
    Friend Shared Function txt_UnderTakingName() As String
        Return "txt_UnderTakingName"
    End Function

End Class
