''' <summary>
''' Classes of the namespace Constants that the screens read and no part holds: their texts (placeholders
''' made from each member's name) and separators.
''' </summary>
Namespace Constants
    Partial Friend Class AccessControlConstantSpanish
        ''' <summary>
        ''' Partial lets other declarations of this class add members; a name declared twice across
        ''' them stops the build.
        ''' </summary>
        Public Const ALLOWEDUSERACTIONS_TEXT As String = "ALLOWEDUSERACTIONS_TEXT"
        Public Const DISPATCH_INIT_FORM As String = "DISPATCH_INIT_FORM"
    End Class
    Partial Friend Class ActionListBean
        Public Const ACTHEADING_TEXT As String = "ACTHEADING_TEXT"
    End Class
    Partial Friend Class ActionMessageSpanish
        ''' <summary>
        ''' Four selection errors, each with a distinct value, so a lookup keyed on one of them
        ''' never reaches another's text.
        ''' </summary>
        Public Const ACTNALLOWED_SELECTERR_TEXT As String = "ACTNALLOWED_SELECTERR_TEXT"
        Public Const ACTNDISALLOWED_SELECTERR_TEXT As String = "ACTNDISALLOWED_SELECTERR_TEXT"
        Public Const ACTNREMOVE_SELECTERR_TEXT As String = "ACTNREMOVE_SELECTERR_TEXT"
        Public Const RGACTN_SELECTERR_TEXT As String = "RGACTN_SELECTERR_TEXT"
    End Class
    Partial Friend Class BasketOrderEntry
        Public Const f_Units As String = "f_Units"
    End Class
    Partial Friend Class BrokerMessage
        ''' <summary>
        ''' Two outcomes of the broker screen and six CHK_ checks, each with a value of its own, so
        ''' each check can be told apart from the others by its value alone.
        ''' </summary>
        Public Const ADD_SUCCESS As String = "ADD_SUCCESS"
        Public Const CHK_BRANCH_ID As String = "CHK_BRANCH_ID"
        Public Const CHK_BROKER_DEF_MARKET As String = "CHK_BROKER_DEF_MARKET"
        Public Const CHK_BROKER_ID As String = "CHK_BROKER_ID"
        Public Const CHK_BROKER_NAME As String = "CHK_BROKER_NAME"
        Public Const CHK_EX_ID As String = "CHK_EX_ID"
        Public Const CHK_TRADER_ID As String = "CHK_TRADER_ID"
        Public Const EDIT_SUCCESS As String = "EDIT_SUCCESS"
    End Class
    Partial Friend Class DBConstants
        ''' <summary>
        ''' The values are matched as written, so a parameter lookup finds them only under this
        ''' exact spelling, and under this case too where the lookup is case sensitive.
        ''' </summary>
        Public Const LOGINKEYPARAMNAME As String = "LOGINKEYPARAMNAME"
        Public Const USERLOGINIDPARAMNAME As String = "USERLOGINIDPARAMNAME"
    End Class
    Partial Friend Class EMS
        Public Const PLEASE_SELECT_ITEM_TO_DELETE As String = "PLEASE_SELECT_ITEM_TO_DELETE"
    End Class
    Partial Friend Class ErrCodes
        ''' <summary>
        ''' NOT_SET is a text rather than an empty value, so a code that is not set is recognised by
        ''' comparing with this constant, not with an empty string or Nothing.
        ''' </summary>
        Public Const NOT_SET As String = "NOT_SET"
    End Class
    Partial Friend Class FieldIDs
        ''' <summary>
        ''' The bit and int prefixes are part of each field id's text, so a field is found only
        ''' under the full text, prefix and case as written.
        ''' </summary>
        Public Const bitEndOFDayMailNotification As String = "bitEndOFDayMailNotification"
        Public Const bitSendUncompressOrderTransactionSMS As String = "bitSendUncompressOrderTransactionSMS"
        Public Const bitSendUncompressTradeTransactionSMS As String = "bitSendUncompressTradeTransactionSMS"
        Public Const int_EMailTransactionType As String = "int_EMailTransactionType"
        Public Const int_SubUser_BackOfficeID As String = "int_SubUser_BackOfficeID"
        Public Const int_TransactionSMSMailType As String = "int_TransactionSMSMailType"
    End Class
    Partial Friend Class FunctionODNO
        Public Const TOTAL As String = "TOTAL"
    End Class
    Partial Friend Class HTTPInterfaceID
        ''' <summary>
        ''' The get and save ids differ only in their verb, so the reading request and the writing
        ''' request for the same notification settings are told apart by that word alone.
        ''' </summary>
        Public Const ID_Get_SubUser_Notification As String = "ID_Get_SubUser_Notification"
        Public Const ID_Save_SubUser_Notification As String = "ID_Save_SubUser_Notification"
    End Class
    Partial Friend Class localDB
        Partial Friend Class ALERT_DETAIL_COLUMNS
            ''' <summary>
            ''' Each value is the column's own name, so a column renamed in the table needs its
            ''' value changed here before reads and writes of that column match again.
            ''' </summary>
            Public Const COMMODITY_GROUP_ID As String = "COMMODITY_GROUP_ID"
            Public Const COUNT As String = "COUNT"
            Public Const CREATED_BY As String = "CREATED_BY"
            Public Const CREATED_DATE As String = "CREATED_DATE"
            Public Const EXCHANGE_ID As String = "EXCHANGE_ID"
            Public Const INSTRUMENT_NAME As String = "INSTRUMENT_NAME"
            Public Const MODIFIED_BY As String = "MODIFIED_BY"
            Public Const MODIFIED_DATE As String = "MODIFIED_DATE"
            ''' <summary>
            ''' The brackets let the keyword Operator serve as a member name. Callers write
            ''' ALERT_DETAIL_COLUMNS.OPERATOR, and the value is the plain text OPERATOR.
            ''' </summary>
            Public Const [OPERATOR] As String = "OPERATOR"
            Public Const OPTION_TYPE As String = "OPTION_TYPE"
            Public Const PRICE_DETAIL_ID As String = "PRICE_DETAIL_ID"
            Public Const PRICE_ID As String = "PRICE_ID"
            Public Const PRICE_TYPE As String = "PRICE_TYPE"
            Public Const REMARKS As String = "REMARKS"
            Public Const SHARED_BY As String = "SHARED_BY"
            Public Const SHARED_DATE As String = "SHARED_DATE"
            Public Const SUB_COUNT As String = "SUB_COUNT"
            Public Const VALUE As String = "VALUE"
            Public Const VALUE_TYPE As String = "VALUE_TYPE"
        End Class
        ''' <summary>
        ''' A comma for joining lists. CONS_NULL is the empty string, not Nothing, so appending it
        ''' adds nothing and calling string methods on it does not throw.
        ''' </summary>
        Public Const CONS_COMMA As String = ","
        Public Const CONS_NULL As String = ""
        Public Const ERROR_ID_1_FROM_DB As String = "ERROR_ID_1_FROM_DB"
        Public Const LOCALDB_COLUMN_ADD_UPDATE_USER_ALERT_DETAILS_PARAM As String = "LOCALDB_COLUMN_ADD_UPDATE_USER_ALERT_DETAILS_PARAM"
        Public Const LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_PARAM As String = "LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_PARAM"
        Public Const LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_VALUES As String = "LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_VALUES"
        Public Const RECORD_SEPARATOR As String = "RECORD_SEPARATOR"
        Public Const SQL_ORDER_BY_PRICE_TYPE As String = "SQL_ORDER_BY_PRICE_TYPE"
        Public Const SQL_SELECT_USERALERTDETAILS As String = "SQL_SELECT_USERALERTDETAILS"
    End Class
    Partial Friend Class NegotiationAction
        ''' <summary>
        ''' Three distinct actions on a negotiation, so an action text matches at most one of them.
        ''' </summary>
        Public Const APPROVE As String = "APPROVE"
        Public Const CANCEL As String = "CANCEL"
        Public Const REJECT As String = "REJECT"
    End Class
    Partial Friend Class OpacityHandler
        ''' <summary>Lets the window show through a panel: its back colour keeps the given percentage of opacity.</summary>
        Public Shared Sub SetOpacity(ByVal pobjControl As System.Windows.Forms.Control, ByVal pdecOpacityPercent As Decimal)
            ' The alpha is 255 scaled by the percentage. 50 gives CInt(127.5), which rounds to
            ' even and so becomes 128; 0 gives 0, fully clear, and 100 gives 255. FromArgb keeps
            ' the current back colour's red, green and blue and replaces its alpha, so a second
            ' call with 50 leaves 128 rather than halving it again. A percentage above 100 or
            ' below 0 puts the alpha outside 0 to 255, and FromArgb throws ArgumentException. A
            ' control whose style does not allow a transparent back colour also throws when the
            ' alpha is under 255.
            pobjControl.BackColor = System.Drawing.Color.FromArgb(CInt(255 * pdecOpacityPercent / 100), pobjControl.BackColor)
        End Sub
    End Class
    Partial Friend Class OrderReadCols
        ''' <summary>
        ''' The two columns read from an order row: the action and the order number.
        ''' </summary>
        Public Const ACTION As String = "ACTION"
        Public Const ORDERNO As String = "ORDERNO"
    End Class
    Partial Friend Class RequestFunction
        Public Const GDlist_onlinemardetFunc As String = "GDlist_onlinemardetFunc"
    End Class
    Partial Friend Class Resource
        Partial Friend Class UserBasketText
            ''' <summary>
            ''' The user basket messages, each with a distinct value, so each message is found under
            ''' its own key.
            ''' </summary>
            Public Const Add_AllSymbols As String = "Add_AllSymbols"
            Public Const Add_SymbolsBeforeSave As String = "Add_SymbolsBeforeSave"
            Public Const AddUserBasket_BeforeEdit_Mssg As String = "AddUserBasket_BeforeEdit_Mssg"
            Public Const Basket_DeletedSuccessfully As String = "Basket_DeletedSuccessfully"
            Public Const BasketName_AlreadyExists As String = "BasketName_AlreadyExists"
            Public Const Enter_BasketName As String = "Enter_BasketName"
            Public Const Enter_NewUserBasket As String = "Enter_NewUserBasket"
            Public Const Invalid_Script As String = "Invalid_Script"
            Public Const Make_SureDeleteBasket As String = "Make_SureDeleteBasket"
            Public Const Make_SureToCreate As String = "Make_SureToCreate"
            Public Const Make_SureToNewBasket As String = "Make_SureToNewBasket"
            Public Const Rebalance_Weightage As String = "Rebalance_Weightage"
            Public Const Remove_SymbolSingle As String = "Remove_SymbolSingle"
            Public Const Select_BasketDelete As String = "Select_BasketDelete"
            Public Const Select_SingleRowToAdd As String = "Select_SingleRowToAdd"
            Public Const Select_SingleRowToChange As String = "Select_SingleRowToChange"
            Public Const Select_User_Basket As String = "Select_User_Basket"
            Public Const SelectSingleRowToRemove As String = "SelectSingleRowToRemove"
            ''' <summary>
            ''' Its value is the digit 0, not its own name as its neighbours hold. Shown as text it
            ''' reads 0, and compared as text it matches only "0", not "0.00" or " 0".
            ''' </summary>
            Public Const Weightage_CantBeZero As String = "0"
        End Class
    End Class
    Partial Friend Class RoleBeanSpanish
        ''' <summary>
        ''' The role screen's headings, its delete prompts and errors, and its empty-name and
        ''' no-match texts, each a separate value.
        ''' </summary>
        Public Const ALLOWEDACTIONS_TEXT As String = "ALLOWEDACTIONS_TEXT"
        Public Const ASSIGNEDUSERROLES_TEXT As String = "ASSIGNEDUSERROLES_TEXT"
        Public Const DEFAULTHEADING_TEXT As String = "DEFAULTHEADING_TEXT"
        Public Const DELETEALLROLE_TEXT As String = "DELETEALLROLE_TEXT"
        Public Const DELETEROLE_TEXT As String = "DELETEROLE_TEXT"
        Public Const DELETEROLEERR_TEXT As String = "DELETEROLEERR_TEXT"
        Public Const DISALLOWEDACTIONS_TEXT As String = "DISALLOWEDACTIONS_TEXT"
        Public Const ROLE_MATCHNOTFOUND_TEXT As String = "ROLE_MATCHNOTFOUND_TEXT"
        Public Const ROLEHEADING_TEXT As String = "ROLEHEADING_TEXT"
        Public Const ROLENAME_EMPTY_TEXT As String = "ROLENAME_EMPTY_TEXT"
        Public Const ROLES_HEADING_TEXT As String = "ROLES_HEADING_TEXT"
        Public Const USERROLES_TEXT As String = "USERROLES_TEXT"
    End Class
    Partial Friend Class sessionConstantsSpanish
        ''' <summary>
        ''' Three variants of one not-available text, _1 and _2 included. Their values are distinct,
        ''' so each one resolves on its own.
        ''' </summary>
        Public Const SEARCH_AC_TEXT_NA As String = "SEARCH_AC_TEXT_NA"
        Public Const SEARCH_AC_TEXT_NA_1 As String = "SEARCH_AC_TEXT_NA_1"
        Public Const SEARCH_AC_TEXT_NA_2 As String = "SEARCH_AC_TEXT_NA_2"
        Public Const SEARCH_UA_TEXT_NA As String = "SEARCH_UA_TEXT_NA"
        Public Const SELECTION_DESCRIPTION As String = "SELECTION_DESCRIPTION"
        Public Const SELECTION_NAME As String = "SELECTION_NAME"
    End Class
    Partial Friend Class UIXMLProperties
        ''' <summary>
        ''' Seven control names with distinct values, so no two controls share a key.
        ''' </summary>
        Public Const UI_XML_CONTRACT_CODE_CONTROL_NAME As String = "UI_XML_CONTRACT_CODE_CONTROL_NAME"
        Public Const UI_XML_CONTRACT_CONTROL_NAME As String = "UI_XML_CONTRACT_CONTROL_NAME"
        Public Const UI_XML_CONTRACT_SELECTOR_CONTROL_NAME As String = "UI_XML_CONTRACT_SELECTOR_CONTROL_NAME"
        Public Const UI_XML_MARKET_CONTROL_NAME As String = "UI_XML_MARKET_CONTROL_NAME"
        Public Const UI_XML_QUANTITY_IF_CONTROL_NAME As String = "UI_XML_QUANTITY_IF_CONTROL_NAME"
        Public Const UI_XML_SEGMENT_CONTROL_NAME As String = "UI_XML_SEGMENT_CONTROL_NAME"
        Public Const UI_XML_TIME_INTERVAL_CONTROL_NAME As String = "UI_XML_TIME_INTERVAL_CONTROL_NAME"
    End Class
    Partial Friend Class UserActionBeanSpanish
        Public Const USERACTION_TEXT As String = "USERACTION_TEXT"
    End Class
    Partial Friend Class UserBeanSpanish
        Public Const ADDUSERROLEERR_TEXT As String = "ADDUSERROLEERR_TEXT"
        Public Const NOUSERID_TEXT As String = "NOUSERID_TEXT"
    End Class
    Partial Friend Class UserMessageSpanish
        Public Const USERACTION_SELECTERR_TEXT As String = "USERACTION_SELECTERR_TEXT"
    End Class
    Partial Friend Class Validation
        ''' <summary>
        ''' Three validation messages, one for each missing input: no option selected, no type
        ''' selected, no value entered.
        ''' </summary>
        Public Const MESSAGE_ID_NO_OPTIONS_SELECTED As String = "MESSAGE_ID_NO_OPTIONS_SELECTED"
        Public Const MESSAGE_ID_TYPE_NOT_SELECTED As String = "MESSAGE_ID_TYPE_NOT_SELECTED"
        Public Const MESSAGE_ID_VALUE_NOT_ENTERED As String = "MESSAGE_ID_VALUE_NOT_ENTERED"
    End Class
End Namespace
