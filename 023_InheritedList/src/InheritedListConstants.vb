''' <summary>
''' The texts, names, type codes and query pieces that the list controls and their local screen
''' settings use.
''' </summary>
Friend Module InheritedListConstants

#Region "Column type codes (record 2 of a reply: data type, alignment, visibility, e.g. ""SLAO"")"
    ''' <summary>
    ''' These compare against the first letter of record 2. ColumnDetail.SetType upper-cases the
    ''' code before splitting it, so a lower-case code from the server still matches.
    ''' </summary>
    Public Const TYPE_STRING As String = "S"
    Public Const TYPE_NUMERIC As String = "N"
    Public Const TYPE_CURRENCY As String = "C"
    Public Const TYPE_DATE As String = "D"
    ''' <summary>
    ''' CONST_LEFT and LEFT_CONSTANT_STRING hold the same "L", the second letter (alignment).
    ''' CONST_NO and NOT_REQUIRED_PROPERTY hold "N", the third letter (visibility). "N" is also
    ''' TYPE_NUMERIC, so a letter only means something when compared at its own position.
    ''' </summary>
    Public Const CONST_LEFT As String = "L"
    Public Const LEFT_CONSTANT_STRING As String = "L"
    Public Const CONST_NO As String = "N"
    Public Const NOT_REQUIRED_PROPERTY As String = "N"
    ''' <summary>
    ''' VB_SPACE_STRING is empty, not a space. SPACE below is the one-space text.
    ''' </summary>
    Public Const VB_SPACE_STRING As String = ""
    Public Const EMPTY_STRING As String = ""
    ' Upper-cased type names of the rows' fields, as SetModifiedValueToRecord converts to them:
    ' whole numbers (Long, from CLng), dates (from CDate) and fractional numbers (from CDbl).
    Public Const VB_SHORT_STRING As String = "SYSTEM.INT16"
    ''' <summary>
    ''' These are upper-case, so they only match a type name that has been upper-cased too. Their
    ''' contents do not follow their names: VB_INT_STRING holds the 64-bit type that a Visual Basic
    ''' Long is, and VB_LONG_STRING holds Decimal.
    ''' </summary>
    Public Const VB_INT_STRING As String = "SYSTEM.INT64"
    Public Const VB_DATE_STRING As String = "SYSTEM.DATE"
    Public Const VB_DATETIME_STRING As String = "SYSTEM.DATETIME"
    Public Const VB_LONG_STRING As String = "SYSTEM.DECIMAL"
    Public Const VB_DOUBLE_STRING As String = "SYSTEM.DOUBLE"
    Public Const CHECK_CONSTANT_STRING As String = "1"
#End Region

#Region "Rows of the fast list: the generated row type"
    ''' <summary>Field name prefix of the generated row type; column i reads field FORMAT_COLUMN &amp; i.</summary>
    Public Const FORMAT_COLUMN As String = "_VariableNameHere_"
    ''' <summary>
    ''' These two name the namespace and the class of the generated row type.
    ''' </summary>
    Public Const DYNAMIC_NAMESPACE As String = "InheritedList._DynamicClassList_"
    Public Const DYNAMIC_CLASS As String = "DynamicListRow"
#End Region

#Region "Separators and characters"
    ''' <summary>
    ''' These three constants each hold the same tab character (vbTab). Changing one does not change
    ''' the others.
    ''' </summary>
    Public Const DELIMITER_DEFAULT As String = vbTab
    Public Const CONST_TAB As String = vbTab
    Public Const MY_CHAR_VERT_TAB As String = vbTab
    ''' <summary>
    ''' vbCrLf is two characters, carriage return then line feed.
    ''' </summary>
    Public Const MY_CHAR_NEW_LINE As String = vbCrLf
    Public Const MY_CHAR_None As String = ""
    ''' <summary>
    ''' PIPE_SEPARATOR_STRING holds the same text as PIPE below.
    ''' </summary>
    Public Const PIPE_SEPARATOR_STRING As String = "|"
    ''' <summary>Separates the records of a server reply (status, names, types, widths, positions, rows).</summary>
    Public Const DESTKN As String = "~"
    ''' <summary>Separates the fields of a record.</summary>
    Public Const PIPE As String = "|"
    Public Const NULL_STRING As String = ""
    Public Const NULLSTRING As String = ""
    Public Const COMMA As String = ","
    Public Const SPACE As String = " "
    Public Const ZERO_STRING As String = "0"
    Public Const PARTIALSEP As String = "-"
    ''' <summary>
    ''' COL_WIDTH carries a space on each side of the colon.
    ''' </summary>
    Public Const COL_WIDTH As String = " : "
    Public Const ZERO_DOT_ZERO As String = "0.0"
    ''' <summary>
    ''' POPAREN carries a leading space, so it can be appended straight after a word. PCPAREN closes
    ''' it.
    ''' </summary>
    Public Const POPAREN As String = " ("
    Public Const PCPAREN As String = ")"
#End Region

#Region "Comparisons of the colour rules"
    ''' <summary>
    ''' These are matched as whole strings, since "&gt;=" and "&lt;=" begin with the one-character
    ''' operators.
    ''' </summary>
    Public Const COMPARE_EQUAL As String = "="
    Public Const COMPARE_GREATER_THAN As String = ">"
    Public Const COMPARE_LESSER_THAN As String = "<"
    Public Const COMPARE_GREATER_EQUAL_THAN As String = ">="
    Public Const COMPARE_LESSER_EQUAL_THAN As String = "<="
#End Region

#Region "Menu texts and names"
    ''' <summary>
    ''' Most of these are captions, but SIZE_TO_FIT and FIT_TO_Header hold item names.
    ''' SELECT_ALL_STRING and X0066_S_SelectAllCheckbox share the text "Select All".
    ''' </summary>
    Public Const COPY_AS_LIST As String = "Copy"
    Public Const SAVE_COLUMNS_SETTINGS_STRING As String = "Save"
    Public Const SELECT_COLUMNS_STRING As String = "Choose Columns"
    Public Const GET_COLUMNS_WIDTH As String = "Receive Column Width"
    Public Const SAVE_TO_TEXT_FILE As String = "Export To Text File"
    Public Const SIZE_TO_FIT As String = "mntSizeToFit"
    Public Const RESET_COLUMNS As String = "Fit To All"
    Public Const FIT_TO_Header As String = "mntFitToHeader"
    Public Const FIT_HEADER_DATA As String = "Fit To Header"
    Public Const SELECT_ALL_STRING As String = "Select All"
    Public Const DESELECT_ALL_STRING As String = "DeSelect All"
    Public Const SHOW_CHECK_BOX As String = "Show Checkbox"
    Public Const HIDE_CHECK_BOX As String = "Hide Checkbox"
    Public Const X0066_S_SelectAllCheckbox As String = "Select All"
    Public Const X0067_S_SelectAllSymbol As String = "Select All Symbols"
    Public Const SAVE_SETTINGS_COLUMN As String = "Save Settings"
    Public Const MSG_SELECTED_COLUMN As String = "Save the new column widths?"
    Public Const RESIZE As String = "Resize"
#End Region

#Region "Files"
    ''' <summary>
    ''' Extensions are held without the dot. DEFAULT_EXTENSION_TXT and FILE_TXT_STRING hold the same
    ''' "txt".
    ''' </summary>
    Public Const DEFAULT_EXTENSION_TXT As String = "txt"
    Public Const FILE_TXT_STRING As String = "txt"
    Public Const XLS_FILE_ROWTEXT As String = "xls"
    Public Const My_Char_XLS As String = "xls"
    ''' <summary>
    ''' These use the file-dialog Filter form of description|pattern pairs, and FilterIndex counts
    ''' the pairs from 1. Here 1 is text and 2 is Excel. In X0037_S_CSV_Extention, 1 is CSV, 2 is
    ''' Excel and 3 is text.
    ''' </summary>
    Public Const XLS_FILE_TEXT As String = "Text files (*.txt)|*.txt|Excel files (*.xls)|*.xls"
    Public Const X0049_S_CSV_Extention As String = "csv"
    Public Const X0037_S_CSV_Extention As String = "CSV files (*.csv)|*.csv|Excel files (*.xls)|*.xls|Text files (*.txt)|*.txt"
    Public Const X0035_S_CSV_Extention As String = "csv"
    ''' <summary>A file name holding this text is written through Excel.</summary>
    Public Const X0046_S_SavingLOG As String = "_Excel"
    ''' <summary>
    ''' The trailing space lets a file path be appended as the program's argument, as in "notepad "
    ''' &amp; path.
    ''' </summary>
    Public Const OPEN_TXT_FILE As String = "notepad "
    Public Const OPEN_XLS_FILE As String = "excel "
    Public Const My_Notpad_Command As String = "notepad "
    Public Const My_Excel_Command As String = "excel "
    Public Const RECORDS_WRITTEN_SUCCESSFULLY As String = "Records written to "
    Public Const X0041_S_SaveAs As String = "Saved as "
    Public Const X0044_S_SaveAs As String = "Saved as "
    Public Const UNABLE_TO_WRITE_FILE As String = "Unable to write the file: "
    ''' <summary>
    ''' Unlike the extensions above, DATABASE_SUFFIX includes the dot.
    ''' </summary>
    Public Const DATABASE_SUFFIX As String = ".db"
#End Region

#Region "Screens and forms"
    Public Const FORMSCREENSCREEN As String = "frmScreen"
    Public Const FORMSCREENEXTRACT As String = "frmScreenExtract"
    Public Const CONST_LVSORPOS As String = "lvSortPosition"
    Public Const CONST_LVSHSELT As String = "lvShowSelection"
    Public Const PORTFOLIO_GRID As String = "PortfolioGrid"
    Public Const NEW_MARKET_ORDER_SHEET As String = "NewMarketOrderSheet"
    Public Const NEW_BOOK_ORDER_SHEET As String = "NewBookOrderSheet"
    Public Const NEW_OPPOSITE_BOOK_ORDER_SHEET As String = "NewOppositeBookOrderSheet"
    Public Const SCREEN_CAPTION_SEARCH_SCREEN As String = "frmSearch"
    Public Const SearchScreen_Caption As String = "Search"
    Public Const INHERITED_LIST_FONT As String = "Tahoma"
    Public Const SAVE_SELECTION_BY As String = "SaveSelectionBy"
    Public Const PERSIST_CANCELLED As String = "Cancelled"
#End Region

#Region "Log texts"
    ''' <summary>
    ''' These prefixes end with a space so that the error text can be appended.
    ''' GETCOLHDR_NULL_DATASTR and GETCOLHDR_NULL_DATAOBJ are complete messages without one.
    ''' </summary>
    Public Const CONST_PROCESSDATA As String = "InheritedList: error while processing data "
    Public Const CONST_INHTLISTADDROW As String = "InheritedList: error while adding a row "
    Public Const CONST_INHT_TOTAL_COLUMN As String = "InheritedList: error in the totals column "
    Public Const CONST_INHT_COLUMNHDRCLK As String = "InheritedList: error on column click "
    Public Const CONST_INHT_ROWCOLOR As String = "InheritedList: error while colouring a row "
    Public Const CONST_INHT_SORTCLASS As String = "InheritedList: error while sorting "
    Public Const CONST_SIZEGRID As String = "InheritedList: error while sizing the grid "
    Public Const GETCOLHDR_NULL_DATASTR As String = "InheritedList: no header string"
    Public Const GETCOLHDR_NULL_DATAOBJ As String = "InheritedList: no header data"
    Public Const SAVE_TEXTFILE_ERROR As String = "InheritedList: error while saving the text file "
    Public Const MISSED_VALUE_FOR_KEY As String = "InheritedList: no value for SaveSelectionBy"
    Public Const RGVR_COLS_START As String = "Column widths:"
    Public Const ITEM_WIDTH_STARTS As String = "Item widths:"
    Public Const FIELD_NAME As String = " Field: "
    Public Const FIELD_TYPE As String = " Type: "
    Public Const FIELD_VALUE As String = " Value: "
    Public Const ERROR_IN_FIELD_NAME As String = "Error in field: "
    Public Const EXCEPTION_CAUSED As String = "Exception: "
    Public Const EXCEPTION_IN_SET_DATA_IN_COLUMNS_GET_GROUPINFO As String = "Exception while reading a row's group: "
    Public Const EXCEPTION_IN_SET_DATA_IN_COLUMNS_VB_UNKNOWN As String = "Exception while reading a row: "
    Public Const ERROR_IN_PASING As String = "Error while parsing the list data: "
    Public Const NAME_OF_FORM As String = "Form: "
    Public Const FORM_NAME_COULD_NOT_BE_OBTAINED As String = "Form name could not be obtained: "
    Public Const SIZE_TO_FIT_GRID As String = "Error while sizing the grid: "
    Public Const X0013_S_GetSaveFile As String = "Error while choosing the file: "
    Public Const X0043_S_RunTimeEror As String = "Run-time error: "
    Public Const X0045_S_ExcelError As String = "Excel error: "
    Public Const UPLOAD_USER_SCREEN_FIELDS As String = "Uploading the user screen fields"
    Public Const LOG_START As String = "Start"
    Public Const TABLE_CREATED_ON As String = "Table created on "
    Public Const TABLE_ENDED_ON As String = "Ended on "
    ''' <summary>
    ''' These are built around counts. For example, 12 &amp; TABLE_RECORDS_PROCESSED &amp; 3 &amp;
    ''' TABLE_RECORDS_NOT_PROCESSED gives "12 records processed, 3 records not processed".
    ''' </summary>
    Public Const TABLE_RECORDS_PROCESSED As String = " records processed, "
    Public Const TABLE_RECORDS_NOT_PROCESSED As String = " records not processed"
    Public Const NUMBER_OF_RECORDS As String = "Number of records: "
#End Region

End Module

''' <summary>The width options of the lists (SaveSelectionBy) and the widths they set.</summary>
Friend Class ComboValue
    Public Const ONE As Integer = 1
    Public Const TWO As Integer = 2
    Public Const THREE As Integer = 3
    ''' <summary>Column width that fits the contents.</summary>
    Public Const MINUS_ONE As Integer = -1
    ''' <summary>Column width that fits the header.</summary>
    Public Const MINUS_TWO As Integer = -2
End Class

Friend Class ActionConstants
    ''' <summary>A menu item with this text is drawn as a separator.</summary>
    Public Const FILE_MENU_SEPERATOR As String = "-"
End Class

''' <summary>
''' Enum values default from zero, so OK is 0 and NOK is 1.
''' </summary>
Friend Enum RetCode
    OK
    NOK
End Enum

''' <summary>Pieces of the SQL that the local screen settings are read and written with.</summary>
Friend Class LocalDbQueryBuilder
    ''' <summary>
    ''' Each phrase carries its own spaces, so pieces are joined directly. For example,
    ''' SELECT_ALL_PHRASE &amp; "T" &amp; WHERE_PHRASE &amp; "A=1" &amp; AND_PHRASE &amp; "B=2"
    ''' gives "SELECT * FROM T WHERE A=1 AND B=2". No quoting of values is added by these pieces.
    ''' </summary>
    Public Const SELECT_PHRASE As String = "SELECT "
    Public Const SELECT_ALL_PHRASE As String = "SELECT * FROM "
    Public Const SELECT_COUNT_PHRASE As String = "SELECT COUNT(*) FROM "
    Public Const FROM_PHRASE As String = " FROM "
    Public Const WHERE_PHRASE As String = " WHERE "
    Public Const AND_PHRASE As String = " AND "
    Public Const ORDER_BY_PHRASE As String = " ORDER BY "
    Public Const DELETE_PHRASE As String = "DELETE FROM "
    Public Const INSERT_PHRASE As String = "INSERT INTO "
    ''' <summary>
    ''' VALUES_PHRASE opens the bracket that VALUES_TERMINATOR closes. INSERT_PHRASE &amp; "T" &amp;
    ''' VALUES_PHRASE &amp; "1" &amp; COLUMN_VALUE_SEPARATOR &amp; "'x'" &amp; VALUES_TERMINATOR
    ''' gives "INSERT INTO T VALUES (1, 'x')".
    ''' </summary>
    Public Const VALUES_PHRASE As String = " VALUES ("
    Public Const COLUMN_VALUE_SEPARATOR As String = ", "
    Public Const VALUES_TERMINATOR As String = ")"
End Class

Friend Class CmdStr
    ''' <summary>
    ''' INSERT_INTO holds the same text as LocalDbQueryBuilder.INSERT_PHRASE.
    ''' </summary>
    Public Const CREATE_TABLE As String = "CREATE TABLE "
    Public Const DROP_TABLE As String = "DROP TABLE "
    Public Const INSERT_INTO As String = "INSERT INTO "
End Class

''' <summary>Names of the lists that SetMessage fills in their own way, and its texts.</summary>
Friend NotInheritable Class CommonConstants
    Public Const VOLPROFILE As String = "VOLPROFILE"
    Public Const VOLPROFILEALL As String = "VOLPROFILEALL"
    Public Const SECTORLIST As String = "SECTORLIST"
    Public Const OHLC As String = "OHLC"
    ''' <summary>First field of the totals row that ends an OHLC reply.</summary>
    Public Const OHLC_TOTAL As String = "TOTAL"
    Public Const DOUBLEHYPHEN As String = "--"
    Public Const EXCEPTION As String = "InheritedVirtualListfast: "
    Public Const THETOPIC_LSTVIEWRET As String = "InheritedVirtualListfast: the list's form could not be joined: "
    Public Const MAXMSG_LITSBKDEL As String = "Order book: more than 200 dropped remarks, the oldest forgotten; last: "
    Public Const MSGREMBK_LISTBKDEL As String = "Order book: row dropped for its remark: "
    ''' <summary>The Visual Basic type names the rows' fields are declared with.</summary>
    Public Const [STRING] As String = "String"
    Public Const [DATE] As String = "Date"
    Public Const [LONG] As String = "Long"
    Public Const [DOUBLE] As String = "Double"
End Class

''' <summary>The log texts of the local screen settings.</summary>
Friend NotInheritable Class StockMessages
    Public Const EXCEPTION_AT_GET_SCREENFIELDS As String = "Screen: error while reading the screen fields: "
    Public Const EXCEPTION_AT_GET_USERSCREENFIELDS As String = "Screen: error while reading the user's screen fields: "
    Public Const EXCEPTION_GENERATING_SUMMARY_DATA As String = "Screen: error while making the data: "
    Public Const EXCEPTION_GET_SELECT_QUERY As String = "Screen: error while making the query: "
    Public Const EXCEPTION_IN_EXECUTING_QUERY As String = "Screen: error while running the query: "
    Public Const EXCEPTION_IN_GENERATING_SUM_VALUES As String = "Screen: error while making the totals: "
    Public Const EXCEPTION_IN_PROCESSING_SCREEN_FIELDS As String = "Screen: error while processing the screen fields: "
    Public Const EXCEPTION_IN_REFERENCED_SCREEN_FIELDS As String = "Screen: error while copying the default fields: "
    Public Const EXCEPTION_IN_SETTING_DATA_AT_GETPOSTEDITUSERSCREENFIELDS As String = "Screen: error while reading the fields to edit: "
    Public Const EXCEPTION_IN_SETTING_DATA_AT_GETSUMMARYSCREENID As String = "Screen: error while reading the screen: "
    Public Const EXCEPTION_IN_SETTING_DATA_FOR_COLUMNS As String = "Screen: error while setting the columns: "
    Public Const EXCEPTION_IN_SETTING_DATA_FOR_SCREENFIELDS As String = "Screen: error while setting the screen fields: "
    Public Const SELECT_QUERY As String = "Screen: query: "
    Public Const SELECT_QUERY_TOGET_SUM_VALUE As String = "Screen: the totals query failed"
End Class

''' <summary>The lists' font and the field name prefix of their generated row type.</summary>
Friend NotInheritable Class MyColorConfig
    ''' <summary>
    ''' FontName takes its value from INHERITED_LIST_FONT, so changing that constant changes both.
    ''' </summary>
    Public Const FontName As String = INHERITED_LIST_FONT
    ''' <summary>Row field i is named Fieldmessage &amp; i, the aspect name of column i.</summary>
    Public Const Fieldmessage As String = FORMAT_COLUMN
End Class

Friend NotInheritable Class XCProjectStringResource
    ''' <summary>
    ''' This text differs from MSG_SELECTED_COLUMN, which asks only about saving.
    ''' </summary>
    Public Const R_ResizeColumnMessage As String = "Columns fitted to their headers. Save the new column widths?"
End Class

Namespace Global.Constants
    ''' <summary>Texts the fast list reads under the Constants namespace.</summary>
    Friend Module InheritedListTexts
        ''' <summary>
        ''' Global.Constants puts this module in the root namespace Constants, whatever the
        ''' project's root namespace is, so Imports Constants finds it. HYPHEN_ONE holds the same
        ''' "-" as PARTIALSEP and the menu separator text.
        ''' </summary>
        Friend Const HYPHEN_ONE As String = "-"
        ''' <summary>Header of the code column whose value a checked row gives.</summary>
        Friend Const XAC_CODE_HDR As String = "XAC CODE"
        ''' <summary>
        ''' This is one caption that includes the state word "-On".
        ''' </summary>
        Friend Const CHECK_BOX_ON_NAME As String = "Check Box Display -On"
    End Module
End Namespace
