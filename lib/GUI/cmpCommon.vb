Namespace GUI

    ''' <summary>
    ''' Names, texts and codes that the CP code screen (035 CPCode) reads. The exchange-market
    ''' pairs are an exchange id followed by a market id (the ids of Constants.General), as CPCode compares them; the pairs of
    ''' exchanges that this program has no id for keep their own names, so they never match.
    ''' </summary>
    Public Module cmpCommon
        Public Const CLASS_NAME As String = "CPCode: "
        Public Const NULL_STRING As String = ""
        Public Const DOUBLE_HIPEN As String = "--"
        Public Const RECORD_SEPARATOR As String = "|"
        Public Const DEFAULT_CPCODE As String = "Y"
        Public Const EMPTY_CPCODE_DEFINITION As String = "--"
        Public Const INVALID_EXCHANGE_MARKET As String = "Invalid exchange and market combination"
        Public Const LIST_BOX_TYPES As String = "ListBoxTypes"
        Public Const CPCODES As String = "CPCodes"
        Public Const NOT_AUTH As String = "Not authorised"
        Public Const STR_INFORMATION As String = "Information"
        Public Const STR_CONFIRMATION As String = "Confirmation"
        Public Const BACKOFFICEID_MISSING As String = "Back office id missing"
        Public Const CPCODE_EXCHANGE_DESCRIPTION As String = "Select an exchange"
        Public Const CPCODE_MARKET_DESCRIPTION As String = "Select a market"
        Public Const CPCODE_EM_MISSING As String = "Select an exchange and a market"
        Public Const CPCODE_DOESNOT_EXISTS As String = "CP code does not exist"
        Public Const SELECT_CPCODE As String = "Select a CP code"
        Public Const SELECT_DEFAULTCPCODE As String = "Select a default CP code"
        Public Const STRING_CPTYPE_NOTREMOVE As String = "This CP code cannot be removed"
        Public Const USD_NCDX As String = "34"
        Public Const INR_NCDX As String = "33"
        Public Const INR_MCDX As String = "52"
        Public Const INR_MCX As String = "53"
        Public Const INR_NSE As String = "24"
        Public Const INR_NMCE As String = "43"
        Public Const INR_MCXSX As String = "54"
        Public Const USD_CME As String = "USD_CME"
        Public Const USD_NYMEX As String = "USD_NYMEX"
        Public Const USD_CBOT As String = "USD_CBOT"
        Public Const USD_ICE As String = "USD_ICE"
        Public Const USD_CDEA As String = "USD_CDEA"
        Public Const AUD_ASEX As String = "AUD_ASEX"
        Public Const AUD_ASXW As String = "AUD_ASXW"
        Public Const GBP_SBF As String = "GBP_SBF"
    End Module

End Namespace
