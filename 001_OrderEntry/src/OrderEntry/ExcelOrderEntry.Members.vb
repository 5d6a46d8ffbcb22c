' Adds to the partial class ExcelOrderEntry the Friend fields, text constants, nested constant
' class and routines that its other files refer to, all reachable from any code in the assembly.
' Each constant except MINUS_ONE and EXCEL_FOREX_SCRIPT_NULL holds exactly its own name as text,
' so a message or comparison built on one yields that name. The Object-typed fields stay Nothing
' until other code assigns them, and members used through them are bound at run time.
Namespace OrderEntry

''' <summary>
''' Members that the files of ExcelOrderEntry use and no file declares.
''' </summary>
Partial Class ExcelOrderEntry

    ''' <summary>
    ''' The four Boolean flags start False on each new instance.
    ''' </summary>
    Friend blnIsInteractiveOrderEntry As Boolean

    Friend blnIsLessConnection As Boolean

    Friend blnIsMCXOrderEntry As Boolean

    Friend blnIsMIMROrderEntry As Boolean

    Friend CDSEQMasterCollection As Object

    Friend Const EXCEL_CANCEL_ORDER_EXCEPTION As String = "EXCEL_CANCEL_ORDER_EXCEPTION"

    Friend Const EXCEL_ERROR_INVALID_BACKOFFICE_ID As String = "EXCEL_ERROR_INVALID_BACKOFFICE_ID"

    Friend Const EXCEL_ERROR_INVALID_EXCHANGE As String = "EXCEL_ERROR_INVALID_EXCHANGE"

    Friend Const EXCEL_ERROR_INVALID_EXPIRY_DATE As String = "EXCEL_ERROR_INVALID_EXPIRY_DATE"

    Friend Const EXCEL_ERROR_INVALID_GOOD_TILL_DATE As String = "EXCEL_ERROR_INVALID_GOOD_TILL_DATE"

    Friend Const EXCEL_ERROR_INVALID_INSTRUMENT_NAME As String = "EXCEL_ERROR_INVALID_INSTRUMENT_NAME"

    Friend Const EXCEL_ERROR_INVALID_MARKET As String = "EXCEL_ERROR_INVALID_MARKET"

    Friend Const EXCEL_ERROR_INVALID_PRO As String = "EXCEL_ERROR_INVALID_PRO"

    Friend Const EXCEL_ERROR_INVALID_SCRIPT_SELECTED As String = "EXCEL_ERROR_INVALID_SCRIPT_SELECTED"

    Friend Const EXCEL_ERROR_INVALID_SERIES As String = "EXCEL_ERROR_INVALID_SERIES"

    Friend Const EXCEL_ERROR_INVALID_STRIKE_PRICE As String = "EXCEL_ERROR_INVALID_STRIKE_PRICE"

    Friend Const EXCEL_ERROR_INVALID_SYMBOL As String = "EXCEL_ERROR_INVALID_SYMBOL"

    Friend Const EXCEL_ERROR_PRO_INVALID As String = "EXCEL_ERROR_PRO_INVALID"

    Friend Const EXCEL_FOREX_SCRIPT_NULL As String = ""

    Friend Const EXCEL_MODIFY_ORDER_EXCEPTION As String = "EXCEL_MODIFY_ORDER_EXCEPTION"

    Friend Const EXCEL_MODIFY_ORDER_NOT_FOUND As String = "EXCEL_MODIFY_ORDER_NOT_FOUND"

    Friend Const EXCEL_NEW_ORDER_EXCEPTION As String = "EXCEL_NEW_ORDER_EXCEPTION"

    Friend Const EXCEL_ORDER_ENTRY_FROM_VOICE_ONLY As String = "EXCEL_ORDER_ENTRY_FROM_VOICE_ONLY"

    Friend Const EXCEL_ORDER_RETENTION_IOC As String = "EXCEL_ORDER_RETENTION_IOC"

    Friend Const EXCEL_YES As String = "EXCEL_YES"

    ''' <summary>
    ''' Nested, so its texts are read as ExcelOrderEntry.ExcelDefaultValues.ENTER_ORDER and so on;
    ''' it holds only constants and needs no instance.
    ''' </summary>
    Friend NotInheritable Class ExcelDefaultValues
        Public Const CANCEL_ORDER As String = "CANCEL_ORDER"
        Public Const ENTER_ORDER As String = "ENTER_ORDER"
        Public Const MODIFY_ORDER As String = "MODIFY_ORDER"
    End Class

    Friend ExchangeCollection As Object

    Friend Const INVALID_GOOD_TILL_DATE_ERROR As String = "INVALID_GOOD_TILL_DATE_ERROR"

    Friend Const INVALID_PRO_ERROR As String = "INVALID_PRO_ERROR"

    ''' <summary>
    ''' Both parameters are optional Objects, so it can be called bare or with one or two values of
    ''' any type.
    ''' </summary>
    Friend Function IsZALROROEnabled(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Boolean
        Return Nothing
    End Function

    Friend MasterCollection As Object

    ''' <summary>
    ''' Holds the one-character text "-", not the number -1: "5" &amp; MINUS_ONE gives "5-", and
    ''' CInt(MINUS_ONE) throws InvalidCastException.
    ''' </summary>
    Friend Const MINUS_ONE As String = "-"

    Friend oBusinessLogicOrderEntry As Object

    Friend Const OE_TC_MODIFY As String = "OE_TC_MODIFY"

    Friend oparentFormReference As Object

    Friend oprefClientOrderEntrySupport As Object

    Friend OrderMessageBoardRef As Object

    ''' <summary>The scrips already looked up, by token, exchange and market.</summary>
    Friend oscriptCache As New Dictionary(Of String, Object)

    Friend oZALROROOrder As Object

    Friend Const PRICE_PERIOD As String = "PRICE_PERIOD"

    Friend Const PRO_TRADER_ID As String = "PRO_TRADER_ID"

    ''' <summary>
    ''' Seven optional Object parameters let callers pass any of the arguments, by position or by
    ''' name as p1 to p7.
    ''' </summary>
    Friend Function SendRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Takes the same seven optional parameters as SendRequest but is a Sub, so a call to it yields
    ''' no value.
    ''' </summary>
    Friend Sub SendRequestTimeOut(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing)
    End Sub

    Friend Const SERIES_END As String = "SERIES_END"

    Friend Const SERIES_START As String = "SERIES_START"

    Friend Const STRING_ORDER_ENTRY As String = "STRING_ORDER_ENTRY"

    ''' <summary>
    ''' The separator is the whole constant name, not one character, so a key joined with it can be
    ''' split again only with this same constant.
    ''' </summary>
    Friend Const TOKEN_MKTEXCHKEY_SEPERATOR As String = "TOKEN_MKTEXCHKEY_SEPERATOR"

    Friend ZALROROData As Object

End Class

End Namespace
