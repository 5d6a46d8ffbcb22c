''' <summary>
''' Assigns implicit zero-based values to scheme contract fields, from UniqueNo at 0 through NAV at
''' 28, and the trailing comments mark positions 0, 10 and 20. Inserting or reordering members
''' shifts every later value.
''' </summary>
Public Enum StarmfContractPosition
    UniqueNo                             '0
    SchemeCode
    RTASchemeCode
    AMCSchemeCode
    ISIN
    AMCCode
    SchemeName
    PurchaseTransactionmode
    MinimumPurchaseAmount
    AdditionalPurchaseAmountMultiple
    MaximumPurchaseAmount            '10
    PurchaseAllowed
    PurchaseCutoffTime
    RedemptionTransactionMode
    MinimumRedemptionQty
    RedemptionQtyMultiplier
    MaximumRedemptionQty
    RedemptionAllowed
    RedemptionCutoffTime
    RTAAgentCode
    AMCActiveFlag                    '20
    DividendReinvestmentFlag
    SchemeType
    SIPFLAG
    STPFLAG
    SWPFLAG
    SETTLEMENTTYPE
    PurchaseAmountMultiplier
    NAV
End Enum
