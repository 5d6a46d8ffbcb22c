''' <summary>
''' Holds shared read-only strings that other code uses as column and field names, so every lookup
''' uses one spelling. The class has no methods, and each value is read directly through its shared
''' field.
''' </summary>
Public Class KeyMapConstants
    ''' <summary>
    ''' These are Shared ReadOnly rather than Const, so code in other assemblies reads each value at
    ''' run time instead of copying it in at compile time.
    ''' </summary>
    Public Shared ReadOnly TOKEN As String = "Token"
    Public Shared ReadOnly EXCHANGE As String = "Exchange"
    Public Shared ReadOnly MARKET As String = "Market"
    Public Shared ReadOnly SEGMENT As String = "Segment"
    Public Shared ReadOnly INSTRUMENT As String = "Instrument"
    Public Shared ReadOnly ORDERNUMBER As String = "OrderNumber"
    Public Shared ReadOnly TRADENUMBER As String = "TradeNumber"
    Public Shared ReadOnly ID As String = "Id"
    Public Shared ReadOnly KEY As String = "Key"
    Public Shared ReadOnly DELINTRA As String = "DelIntra"
    Public Shared ReadOnly USERID As String = "UserID"
    Public Shared ReadOnly MPID As String = "MPID"
    Public Shared ReadOnly BQTY As String = "BQty"
    Public Shared ReadOnly BVAL As String = "BVal"
    Public Shared ReadOnly SQTY As String = "SQty"
    Public Shared ReadOnly SVAL As String = "SVal"
    ''' <summary>
    ''' From here the string differs from the field name; for example, CFQTY holds "CmpCFQty".
    ''' Lookups match on the string, so renaming a field changes nothing, but editing a value
    ''' changes which column is found.
    ''' </summary>
    Public Shared ReadOnly CFQTY As String = "CmpCFQty"
    Public Shared ReadOnly CFVAL As String = "CmpCFVal"
    Public Shared ReadOnly CFAVPR As String = "CmpCFAVPR"
    Public Shared ReadOnly BFVAL As String = "BroughtForwardValue"
    Public Shared ReadOnly BFQTY As String = "BroughtForwardQty"
    Public Shared ReadOnly BFAVPR As String = "BroughtForwardAvPr"
    Public Shared ReadOnly CMP As String = "CF AvPr"
    ''' <summary>
    ''' M2M and MTMPL differ only by the ampersand, "MTM P&amp;L" against "MTM PL", so they name two
    ''' separate columns.
    ''' </summary>
    Public Shared ReadOnly M2M As String = "MTM P&L"
    Public Shared ReadOnly PROFITLOSS As String = "PL"
    Public Shared ReadOnly MTMPL As String = "MTM PL"
    Public Shared ReadOnly DEALER As String = "Dealer"
    Public Shared ReadOnly TOTALQTY As String = "Total Qty"
    Public Shared ReadOnly TOTALPENDINGQTY As String = "Total Pending Qty"
    Public Shared ReadOnly TOTALVALUE As String = "Total Value"
    Public Shared ReadOnly TOTALPRICE As String = "Total Price"
    Public Shared ReadOnly MARKETLOT As String = "Lot"
    Public Shared ReadOnly DealerID As String = "DealerId"
    Public Shared ReadOnly UniqueIdentifier As String = "UniqueIdentifier"
    ''' <summary>
    ''' CMPIndentifier has this spelling in both the field and the value, so any code that matches
    ''' on it must use the same letters.
    ''' </summary>
    Public Shared ReadOnly CMPIndentifier As String = "CMPIndentifier"
    Public Shared ReadOnly LTREPORATE As String = "LTReportABLE Rate"
    ''' <summary>
    ''' Each _NSE entry is its base string with "_NSE" appended. For example, CMP "CF AvPr" becomes
    ''' "CF AvPr_NSE", so both sets of columns can exist side by side.
    ''' </summary>
    Public Shared ReadOnly CMP_NSE As String = "CF AvPr_NSE"
    Public Shared ReadOnly M2M_NSE As String = "MTM P&L_NSE"
    Public Shared ReadOnly MTMPL_NSE As String = "MTM PL_NSE"
    Public Shared ReadOnly CMPIndentifier_NSE As String = "CMPIndentifier_NSE"
    Public Shared ReadOnly BSETOKEN As String = "ZALVITROToken"
    Public Shared ReadOnly NSETOKEN As String = "NSEToken"
    Public Shared ReadOnly ISIN As String = "ISIN"
    Public Shared ReadOnly DayQty As String = "DayQty"
    Public Shared ReadOnly DayAvPr As String = "DayAvPr"
    Public Shared ReadOnly DayVal As String = "DayVal"
    Public Shared ReadOnly DayM2M As String = "DayM2M"
    Public Shared ReadOnly DayPL As String = "DayPL"
    Public Shared ReadOnly DayM2M_NSE As String = "DayM2M_NSE"
    ''' <summary>Column names the lists are read by, and the kind of a modifying request.</summary>
    Public Shared ReadOnly SYMBOL As String = "Symbol"
    Public Shared ReadOnly SIDE As String = "Side"
    Public Shared ReadOnly SERIES As String = "Series"
    Public Shared ReadOnly INSTRUMENT_NAME As String = "Instrument Name"
    Public Shared ReadOnly INSTRUMENT_TYPE As String = "Instrument Type"
    Public Shared ReadOnly MODIFICATION As String = "Modification"
    Public Shared ReadOnly EMPTY_STRING As String = ""

End Class
