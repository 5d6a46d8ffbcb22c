''' <summary>
''' All members in the nested classes are Public Shared fields that are not ReadOnly, so any
''' code can reassign them and every screen sees the change. Shared fields are not instance
''' state, so the Serializable attribute carries none of these values. The '|' and '~' held in
''' recordDelimiter and rowDelimiter are the same characters that UtilityKeyEvents blocks from
''' typing, so a change to either delimiter has to be made in both places. appendNumber and
''' showField both hold "N", and hiddenBit and rightBit both hold "0", so these values only mean
''' something alongside the field they are compared with.
''' </summary>
<Serializable()> _
Public Class ScreensConstants

    '<summary> 
    'This class inhibits the user to specify the Special Constants "~|" in Screen Display Names,
    'Filter By Records (Name & Value), Field Values through the UI (Field Value) and all 
    'the GUI Elements available in Utilities\Screens\Forms. Refer the class Utilities.UtilityKeyEvents for details
    '</summary>

#Region "CONSTANTS USED IN THE UI"

    ''' <summary> 
    ''' The following are the constants that can be used to set code dependent values for the UI
    ''' </summary>
    <Serializable()> _
    Public Class DisplayColumnNamesConstants
        ''' <summary> 
        ''' This holds the value of Login Name Field
        ''' </summary>
        REM ------------------------ Scribble Related Display Constants ----------------
        Public Shared loginName As String = "Login Name"

        ''' <summary> 
        ''' This holds the value of Password Field
        ''' </summary>
        Public Shared password As String = "Password"
        ''' <summary>
        '''This holds the value of field seperator
        ''' </summary>
        Public Shared recordDelimiter As String = "|"
        ''' <summary>
        ''' This holds the value of the record seperator
        ''' </summary>
        Public Shared rowDelimiter As String = "~"
        ''' <summary>
        ''' This holds the value of date format
        ''' </summary>
        Public Shared dateFormat As String = "DateFormat"
        ''' <summary>
        ''' This holds the value of number format
        ''' </summary>
        Public Shared numberFormat As String = "NumberFormat"
        ''' <summary>   
        ''' This holds the  bit sring for hiding the textbox in UI
        ''' </summary>
        Public Shared hiddenBit As String = "0"
        ''' <summary>
        '''This holds the bit string for Right Aligning the Numeric TextBox in UI
        ''' </summary>
        Public Shared rightBit As String = "0"
        ''' <summary>   
        ''' This holds the value of Display constant Date format append
        ''' </summary>
        Public Shared appendDate As String = "D"
        ''' <summary>    
        ''' This holds the value of Display constant Number format append
        ''' </summary>
        Public Shared appendNumber As String = "N"
        ''' <summary>   
        ''' This holds the value of Display constant AlphaNumeric format append
        ''' </summary>
        Public Shared appendAlphaNumeric As String = "A"
        ''' <summary>   
        ''' This holds the string for Numeric textbox as hidden   
        ''' </summary>
        Public Shared hiddenField As String = "H"
        ''' <summary>   
        ''' This holds the string for Numeric textbox as shown on UI 
        ''' </summary>
        Public Shared showField As String = "N"
        ''' <summary>  
        ''' This holds the string for Numeric textbox with right alignment
        ''' </summary>
        Public Shared rightAlignment As String = "R"

        ''' <summary> 
        ''' This holds the string for Numeric textbox with Left alignment 
        ''' </summary>
        Public Shared leftAlignment As String = "L"
        ''' <summary>  
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring
        ''' </summary>
        Public Shared NSEConstants As String = "NSE"
        ''' <summary> 
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring
        ''' </summary>
        Public Shared ZALVITROConstants As String = "ZALVITRO"
        ''' <summary> 
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring
        ''' </summary>
        Public Shared ANY_EXCHANGE As String = "*"
        ''' <summary>  
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring
        ''' </summary>
        Public Shared successConstants As String = "Y"
        ''' <summary>   
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring
        ''' </summary>
        Public Shared failConstants As String = "0"
        ''' <summary> 
        ''' This Constant is used in  Screens\Interface\ICriteria.vb only for declaring 
        ''' </summary>
        Public Shared DataTypeCode As Integer = 6
        ''' <summary>Starts the header record of a screen's data, before its row count.</summary>
        Public Shared Records_TAG As String = "0||"
        Public Shared fieldDelimiter As String = "|"
        Public Shared centerAlignment As String = "C"
    End Class

    ''' <summary>  
    ''' This holds all the datatype used in the forms tables and reports
    ''' </summary>
    <Serializable()> _
    Public Class DataType
        ''' <summary>
        '''This holds the value of string datatype 
        ''' </summary>
        Public Shared DATA_TYPE_STRING As Integer = 1
        ''' <summary>
        '''This holds the value of integer datatype 
        ''' </summary>
        Public Shared DATA_TYPE_INTEGER As Integer = 2
        ''' <summary>
        '''This holds the value of double datatype
        ''' </summary>
        Public Shared DATA_TYPE_DOUBLE As Integer = 3
        ''' <summary>
        '''This holds the value of date datatype
        ''' </summary>
        Public Shared DATA_TYPE_DATE As Integer = 4
        ''' <summary>
        '''This holds the value of date time datatype
        ''' </summary>
        Public Shared DATA_TYPE_DATE_TIME As Integer = 5
        ''' <summary>
        '''This holds the value of time datatype
        ''' </summary>
        Public Shared DATA_TYPE_TIME As Integer = 6
        ''' <summary>
        '''This holds the value of pure date datatype 
        ''' </summary>
        Public Shared DATA_TYPE_PURE_DATE As Integer = 7
        ''' <summary>
        '''This holds the value of pure datetime datatype 
        ''' </summary>
        Public Shared DATA_TYPE_PURE_DATE_TIME As Integer = 8
        ''' <summary>
        '''This holds the value of pure time datatype 
        ''' </summary>
        Public Shared DATA_TYPE_PURE_TIME As Integer = 9
        ''' <summary>
        '''This holds the value of expiry date datatype 
        ''' </summary>
        Public Shared DATA_TYPE_EXPIRY_DATE As Integer = 10
        ''' <summary>
        '''This holds the value of boolean datatype
        ''' </summary>
        Public Shared DATA_TYPE_BOOLEAN As Integer = 11
    End Class

    ''' <summary> 
    ''' This holds all the standard field names available in the system
    ''' </summary>
    <Serializable()> _
    Public Class SFName
        ''' <summary>
        '''This holds the value of user name
        ''' </summary>
        Public Shared USER_NAME As String = "User Name"
        ''' <summary>
        '''This holds the value of Broker name
        ''' </summary>
        Public Shared BROKER_NAME As String = "Broker Name"
        ''' <summary>
        '''This holds the value of symbol name
        ''' </summary>
        Public Shared SYMBOL_NAME As String = "Symbol"
        ''' <summary>
        '''This holds the value of Series name
        ''' </summary>
        Public Shared SERIES_NAME As String = "Series"
        ''' <summary>
        '''This holds the value of instrument name
        ''' </summary>
        Public Shared INSTRUMENT_NAME As String = "Instrument Name"
        ''' <summary>
        '''This holds the value of derivative symbol 
        ''' </summary>
        Public Shared DERIVATIVE_SYMBOL_NAME As String = "Derivatives Symbol"
        ''' <summary>
        '''This holds the value of expiry date
        ''' </summary>
        Public Shared EXPIRY_DATE As String = "Expiry Date"
        ''' <summary>
        '''This holds the value of strike price 
        ''' </summary>
        Public Shared STRIKE_PRICE As String = "Strike Price"
        ''' <summary>
        '''This holds the value of option type
        ''' </summary>
        Public Shared OPTION_TYPE As String = "Option Type"
        ''' <summary>
        '''This holds the value of UCC LOGIN ID
        ''' </summary>
        Public Shared LOGIN_ID As String = "Login ID"
        ''' <summary>
        '''This holds the value of UCC BACKOFFICE ID
        ''' </summary>
        Public Shared BACKOFFICE_ID As String = "BackOffice ID"
        ''' <summary>
        '''This holds the value of Exchange
        ''' </summary>
        Public Shared EXCHANGE As String = "Exchange"
        ''' <summary>
        '''This holds the value of Market
        ''' </summary>
        Public Shared MARKET As String = "Market"
        ''' <summary>
        '''This holds the value of Market Segment
        ''' </summary>
        Public Shared SEGMENT As String = "Segment"
        ''' <summary>
        '''This holds the value of unique identifier
        ''' </summary>
        Public Shared IDENTIFIER As String = "ID"
        ''' <summary> 
        ''' This holds the value of year high
        ''' </summary>
        Public Shared YEARLYHIGH As String = "Year High"
        ''' <summary>
        '''This holds the value of year low
        ''' </summary>
        Public Shared YEARLYLOW As String = "Year Low"
    End Class

    ''' <summary>
    ''' Positions of single flag characters inside a 16-character type string. They are counted
    ''' back from the end, so the rightmost character is the default flag and each following
    ''' flag sits one place further left.
    ''' </summary>
    <Serializable()> _
    Public Class SFTypePosition
        REM ---------------------------------- Standard Field Type Related Constants -----------------------
        Public Shared FORMAT_FOR_TYPE_STRING As String = "0000000000000000"
        ''' <summary>
        ''' Shared initializers run in the order they are written. FORMAT_FOR_TYPE_STRING must
        ''' stay above this line, or Length would be read from Nothing and the type initializer
        ''' would fail. The Integer 16 is stored as the string "16".
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        ''' <summary>
        ''' The string "16" is converted to a number for the subtraction and the result is
        ''' stored back as text. The value is "15", the last zero-based index of the format
        ''' string.
        ''' </summary>
        Public Shared DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1
        ''' <summary>
        ''' Evaluates to "14", the second character from the end.
        ''' </summary>
        Public Shared REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2
        ''' <summary>
        ''' Evaluates to "13", the third character from the end.
        ''' </summary>
        Public Shared HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3
        ''' <summary>
        ''' Evaluates to "12", the fourth character from the end.
        ''' </summary>
        Public Shared ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4
        ''' <summary>
        ''' Evaluates to "11", the fifth character from the end. These values are computed once,
        ''' so later changes to FORMAT_FOR_TYPE_STRING do not move any position.
        ''' </summary>
        Public Shared EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5
    End Class

#End Region
End Class
