''' <summary>
''' Texts, names and record layouts that the screens of this library read without naming a class
''' (RightsLimits imports this module by name). A layout is written the way its screen reads it
''' through RecordSplitter.RecordHelper: records end at "~", fields at "|", record 1 holds the
''' column names and record 5 the values.
''' </summary>
Public Module UserConfigurationHelper

#Region " List screens "
    Public Const STR_ADD As String = CommonDialog.MyMessage.BUTTON_ADD
    Public Const STR_ALL As String = "ALL"
    Public Const STR_OPEN As String = "OPEN"
    Public Const STR_CLIENT As String = "CLIENT"
    Public Const SPLIT_TEXT As String = ","
    Public Const STR_NO_RECORD_FOUND As String = "No Record Found"
    Public Const STR_CONFIRM_DELETE As String = "Delete the selected trading rights?"
    Public Const STR_LIMIT_EXCEEDED_DELETE As String = "At most 25 records can be deleted at once"
    Public Const STR_SELECT_ONE_TRADING_RIGHT_ID As String = "Select a trading right"
#End Region

#Region " Rights and limits "
    Public Const STR_EMPTY As String = ""
    Public Const AMT_TYPE_COMBO_DEFAULT_TEXT As String = "--Select--"
    ''' <summary>The stored values of a checked and an unchecked box.</summary>
    Public Const TAG_YES As String = "Y"
    Public Const TAG_NO As String = "N"
#End Region

#Region " Risk preferences "
    ''' <summary>The empty text the risk preferences screen starts its fields and titles with.</summary>
    Public Const SGT_ALL As String = ""
    Public Const SCRIPT_COLUMN_DELIMETER As String = "|"
    Public Const ERR_CAP_RISK_PRE As String = "Risk Preferences"
    Public Const ERR_EITHER_ID_OR_BACK_OFFICE_ID_MUST_BE_GIVEN As String = "Give both the login id and the back office id"
    Public Const ERR_OPEN_POSN_LIMIT_INVALID_COMBINATION As String = "Invalid combination for the open position limit"
    Public Const ERR_OPEN_POSN_LIMIT_INVALID_EQ As String = "The open position limit does not apply to equity"
    Public Const ERR_RP_SELECT_FLAG As String = "Select at least one preference"
    Public Const ERR_SELECT_EXCHANGE As String = "Select an exchange"
    Public Const ERR_SELECT_EXCHANGE_AND_SEGMENT As String = "Select an exchange and a segment"
    Public Const ERR_SELECT_PRODUCT As String = "Select a product"
    Public Const ERR_SELECT_SEGMENT As String = "Select a segment"
    Public Const ERR_SELECT_SEGMENT_AND_PRODUCT As String = "Select a segment and a product"
    Public Const SUCCSESS_ADD As String = "Risk preferences added"
    Public Const SUCCSESS_EDIT As String = "Risk preferences updated"
#End Region

#Region " User configuration details "
    ''' <summary>The empty text the user configuration screen starts its fields with.</summary>
    Public Const STR_SELECT As String = ""
    Public Const STR_SELECT_LOWER_CASED As String = ""
    Public Const STR_EMPTY_STRING As String = ""
    Public Const STR_CLOSE As String = "Close"
    Public Const LEVEL_USER As String = "User"
    Public Const LEVEL_PROFILE As String = "Profile"
    Public Const STR_USE_GLOBALSETTING As String = "Use global setting"
    Public Const STR_USE_LOCALSETTING As String = "Use local setting"
    Public Const STR_DO_NOT_USE_BROADCAST As String = "Do not use broadcast"
    Public Const CUSTOM_DATE_FORMAT As String = "dd/MM/yyyy"
    ''' <summary>
    ''' The empty record AutoFill builds: STR_UC (status record), the column names each followed
    ''' by STR_COMMA, STR_UF (records 2 to 4 empty), one empty value per column.
    ''' </summary>
    Public Const STR_UC As String = "0~"
    Public Const STR_UF As String = "~~~~"
    Public Const STR_COMMA As String = "|"
#End Region

End Module

''' <summary>Sets a date picker from a stored date text; text that is no date leaves it as it is.</summary>
Public NotInheritable Class CmpDateTimePicker
    Public Shared Sub SetDateTimePickerValue(ByVal pobjControl As Control, ByVal pstrValue As String)
        If IsDate(pstrValue) Then CType(pobjControl, DateTimePicker).Value = CDate(pstrValue)
    End Sub
End Class

''' <summary>The empty text the trading rights page clears its fields with.</summary>
Friend NotInheritable Class UtilitiesConstants
    Friend Const EMPTY_STRING As String = ""
End Class
