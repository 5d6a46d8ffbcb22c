''' <summary>
''' Texts that UtilityEMS and the expiry date lists of UtilitiesHelper share: the "all" entry of the
''' exchange, market and segment lists, the delivery flags, and the keys of the expiry tables.
''' </summary>
Friend Module UtilitiesConstant
    Friend Const strAll As String = "All"
    Friend Const strAllText As String = "All"
    ' A category entry that the combo validations treat as "all".
    Friend Const MarketNameFO As String = "F&O"
    Friend Const strYES As String = "Y"
    Friend Const strNO As String = "N"
    Friend Const strMTF_INTRADAY_DELIVERY_FLAG As String = "M"
    Friend Const strPT_INTRADAY_DELIVERY_FLAG As String = "P"
    Friend Const strClose As String = "Close"
    Friend Const strInvalidInput As String = "Invalid Input"

    Friend Const gcstrALL_INDICES As String = "ALL"
    Friend Const gcstrOPTION_SEPERATOR As String = "|"
    Friend Const gcstrEMPTY As String = ""
    Friend Const gcstrZERO As String = "0"
End Module

''' <summary>Values that the contract classes compare their product type and ban flag with.</summary>
Friend NotInheritable Class ConstantCollection
    Friend Const ProductSpread As String = "SPREAD"
    Friend Const YesBan As String = "Y"
End Class

Namespace Global.Constants
    ''' <summary>
    ''' Codes and markers that Utilities reads as Constants.X: the order and request type codes,
    ''' the ban indicator of a spread contract, and the defaults and key separator of an index.
    ''' </summary>
    Friend Module UtilitiesCodes
        Friend Const CE As String = "CE", CI As String = "CI", DQ As String = "DQ", EQ As String = "EQ"
        Friend Const RT As String = "RT", BC As String = "BC", SL As String = "SL", IB As String = "IB"
        Friend Const EO As String = "EO", AB As String = "AB", [AS] As String = "AS", RL As String = "RL"
        Friend Const BO As String = "BO", SO As String = "SO", BN As String = "BN", SN As String = "SN"
        Friend Const RN As String = "RN", BP As String = "BP", SP As String = "SP", RP As String = "RP"
        Friend Const RI As String = "RI", RA As String = "RA", CA As String = "CA", CC As String = "CC"
        Friend Const DC As String = "DC", CT As String = "CT", BS As String = "BS", SS As String = "SS"
        Friend Const BE As String = "BE", SE As String = "SE", RS As String = "RS", DB As String = "DB"
        Friend Const DS As String = "DS", DR As String = "DR"
        Friend Const IBAN As String = "Y"
        Friend Const NA As String = "NA"
        Friend Const REQUEST As String = "REQUEST"
        Friend Const UI As String = "_"
        Friend Const KeySeparator As String = "|"
    End Module
End Namespace
