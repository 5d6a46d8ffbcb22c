''' <summary>
''' Holds shared values that the screens read: display-column texts, numeric codes for data types,
''' screen-field names and positions within a type string. Every member is a Public Shared field,
''' not a constant, so any code can reassign it at run time and all readers then see the new value.
''' Only SFTypePosition derives its values, from the length of FORMAT_FOR_TYPE_STRING, when that
''' class is first used.
''' </summary>
Public Class ScreensConstants
    Public Class DisplayColumnNamesConstants
        'INCLUCE THIS FOR TYPES
        Public Shared loginName As String = ""
        Public Shared password As String = ""
        Public Shared recordDelimiter As String = ""
        ''' <summary>
        ''' This is the only text field here that starts non-empty: rows end with a carriage return
        ''' and line feed.
        ''' </summary>
        Public Shared rowDelimiter As String = vbCrLf
        Public Shared dateFormat As String = ""
        Public Shared numberFormat As String = ""
        Public Shared hiddenBit As String = ""
        Public Shared rightBit As String = ""
        Public Shared appendDate As String = ""
        Public Shared appendNumber As String = ""
        Public Shared appendAlphaNumeric As String = ""
        Public Shared hiddenField As String = ""
        Public Shared showField As String = ""
        Public Shared rightAlignment As String = ""
        Public Shared leftAlignment As String = ""
        Public Shared NSEConstants As String = ""
        Public Shared ZALVITROConstants As String = ""
        Public Shared ANY_EXCHANGE As String = ""
        Public Shared successConstants As String = ""
        Public Shared failConstants As String = ""
        Public Shared DataTypeCode As Int32 = 6
    End Class

    ''' <summary>
    ''' Each kind has its own code, from 1 to 11.
    ''' </summary>
    Public Class DataType
        Public Shared DATA_TYPE_STRING As Int32 = 1
        Public Shared DATA_TYPE_INTEGER As Integer = 2
        Public Shared DATA_TYPE_DOUBLE As Integer = 3
        Public Shared DATA_TYPE_DATE As Integer = 4
        Public Shared DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared DATA_TYPE_TIME As Integer = 6
        Public Shared DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared DATA_TYPE_BOOLEAN As Integer = 11
    End Class

    Public Class SFName
        Public Shared USER_NAME As String = ""
        Public Shared BROKER_NAME As String = ""
        Public Shared SYMBOL_NAME As String = ""
        Public Shared SERIES_NAME As String = ""
        Public Shared INSTRUMENT_NAME As String = ""
        Public Shared DERIVATIVE_SYMBOL_NAME As String = ""
        Public Shared EXPIRY_DATE As String = ""
        Public Shared STRIKE_PRICE As String = ""
        Public Shared OPTION_TYPE As String = ""
        Public Shared LOGIN_ID As String = ""
        Public Shared BACKOFFICE_ID As String = ""
        Public Shared EXCHANGE As String = ""
        Public Shared MARKET As String = ""
        Public Shared SEGMENT As String = ""
        Public Shared IDENTIFIER As String = ""
        Public Shared YEARLYHIGH As String = ""
        Public Shared YEARLYLOW As String = ""

    End Class

    Public Class SFTypePosition
        Public Shared FORMAT_FOR_TYPE_STRING As String = ""
        ''' <summary>
        ''' Shared initializers run once, in declaration order, so FORMAT_FOR_TYPE_STRING must stay
        ''' first; setting it later leaves the derived fields unchanged. The numbers are kept as
        ''' their text.
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        ''' <summary>
        ''' Positions are counted back from the end of the type string. For a format of length 5,
        ''' DEFAULT is 4, REMOVABLE 3, HIDDEN 2, ALIGNMENT 1 and EXCHANGE 0, each a zero-based
        ''' index.
        ''' </summary>
        Public Shared DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1
        Public Shared REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2
        Public Shared HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3
        Public Shared ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4
        Public Shared EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5
    End Class
End Class
