Imports Constants

Namespace SearchControl
    ''' <summary>
    ''' The values of the search control's own lists and filters: the "all" entry of its combos,
    ''' the buy/sell and validity entries it offers and the codes its Select* properties hand to
    ''' the screens, the option types of an instrument, and the colour of its labels.
    ''' </summary>
    Friend Module SearchControlConstants
        Public Const ALL_ENTRY As String = General.ALL

        Public ReadOnly BUY_SELL_VALUES As String() = {ALL_ENTRY, General.BUY, General.SELL}

        ' Validity as the combo shows it (upper case, as SelectDay compares it) and as it is sent.
        Public Const DAY_EMS As String = "DAY"
        Public Const IMMEDIATE_OR_CANCEL_VALUE_EMS As String = General.RETEN_IOC
        Public Const GTC_EMS As String = General.RETENTION_GTC
        Public Const GTD_EMS As String = General.RETENTION_GTD
        Public Const GTD_VALUE As String = "GOOD TILL DATE"
        Public Const EOS_DAY As String = General.RETEN_EOSSES
        Public Const DAY As String = General.RETENTION_GFD
        Public Const IMMEDIATE_OR_CANCEL_VALUE As String = General.RETEN_IOC_VALUE
        Public Const GTC_VALUE As String = General.RETENTION_GTC
        Public Const GOOD_TILL_DATE_VALUE As String = General.RETENTION_GTD
        Public ReadOnly ORDER_VALIDITY_VALUES_EMS As String() = {ALL_ENTRY, DAY_EMS, IMMEDIATE_OR_CANCEL_VALUE_EMS, GTC_EMS, GTD_EMS, EOS_DAY}

        Public Const GENERAL_TRUE As String = General.YES_VALUE
        Public Const GENERAL_FALSE As String = General.NO_VALUE

        ' Option types offered for an instrument name, by its first letter.
        Public Const CHAR_CALL As String = "C"
        Public Const CHAR_PUT As String = "P"
        Public Const CALL_VALUE As String = "CE"
        Public Const PUT As String = "PA"
        Public Const PUT_VALUE As String = "PE"
        Public Const NONE As String = "NONE"
        Public Const OPTION_NONE As String = NONE
        Public Const FUTURE As String = "FUT"
        Public Const FUTURES_VALUE As String = General.SGT_FUTURES

        ''' <summary>The method a search form is closed with once its choice has been taken.</summary>
        Public Const Search_Method As String = "Close"

        ' The fore colour of the labels.
        Public Const redLabel As Integer = 0
        Public Const greenLabel As Integer = 0
        Public Const blueLabel As Integer = 0
    End Module
End Namespace
