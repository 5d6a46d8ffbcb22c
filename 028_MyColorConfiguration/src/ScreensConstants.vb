' Gathers shared names, delimiters, format strings and numeric codes for the screens into nested
' classes, mostly by copying values from the imported Constants module. Callers read the public
' shared fields directly; no methods are involved. SFTypePosition derives character positions from
' the length of one format string, so its fields depend on each other.
Imports Constants

Public Class ScreensConstants
    ''' <summary>
    ''' Each field is Shared but not ReadOnly, so an assignment anywhere changes the value every
    ''' later reader sees.
    ''' </summary>
    Public Class DisplayColumnNamesConstants
        ''Login screen display column names
        Public Shared loginName As String = strLoginName
        Public Shared password As String = strLoginPassWord

        Public Shared recordDelimiter As String = strPipe
        Public Shared rowDelimiter As String = strTilde

        Public Shared dateFormat As String = strDateFormat
        Public Shared numberFormat As String = strNumberFormat

        Public Shared hiddenBit As String = strHiddenbit
        Public Shared rightBit As String = strHiddenbit

        Public Shared appendDate As String = strDate
        Public Shared appendNumber As String = strAppendNumeric
        Public Shared appendAlphaNumeric As String = strAlphaNumeric

        Public Shared hiddenField As String = strHiddenField
        Public Shared showField As String = strShowField

        Public Shared rightAlignment As String = strAlignmentBit
        Public Shared leftAlignment As String = strAligmentBit

        Public Shared NSEConstants As String = "3"
        Public Shared ZALVITROConstants As String = strSTR_B

        Public Shared ANY_EXCHANGE As String = "~"

        ''' <summary>
        ''' Global. starts the name lookup at the root namespace, so Constants here cannot bind to a
        ''' nested member of the same name.
        ''' </summary>
        Public Shared successConstants As String = Global.Constants.SuccessConstants
        Public Shared failConstants As String = Global.Constants.FailConstants

        Public Shared DataTypeCode As Int32 = 6
    End Class

    ''' <summary>
    ''' Eleven distinct integer codes, 1 through 11, one per kind of column data.
    ''' </summary>
    Public Class DataType
        Public Shared DATA_TYPE_STRING As Integer = 1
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
        Public Shared USER_NAME As String = strLastTradedUser
        Public Shared BROKER_NAME As String = strBroker
        Public Shared SYMBOL_NAME As String = strSymbol
        Public Shared SERIES_NAME As String = strSeries
        Public Shared INSTRUMENT_NAME As String = strInstrumentName
        Public Shared DERIVATIVE_SYMBOL_NAME As String = strDerivativeSymbol
        Public Shared EXPIRY_DATE As String = strExpirydate_Display
        Public Shared STRIKE_PRICE As String = strStrikePrice
        Public Shared OPTION_TYPE As String = strOptionType
        Public Shared LOGIN_ID As String = strTraderId
        Public Shared BACKOFFICE_ID As String = strTradingSystemBackOffice
        Public Shared EXCHANGE As String = strExchange
        Public Shared MARKET As String = strMarket
        Public Shared SEGMENT As String = strSegment
        Public Shared IDENTIFIER As String = strOrderIdentifier
        Public Shared YEARLYHIGH As String = strYearlyHigh
        Public Shared YEARLYLOW As String = strYearlyLow

    End Class

    ''' <summary>
    ''' Shared initializers run in declaration order, so each field below must stay after the field
    ''' it reads.
    ''' </summary>
    Public Class SFTypePosition
        Public Shared FORMAT_FOR_TYPE_STRING As String = strTypeStringPositionName
        ''' <summary>
        ''' Length is an Integer that is implicitly converted to a String here, and it is converted
        ''' back to a number in the subtractions below.
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        ''' <summary>
        ''' Positions count back from the end of the format string: for a length of 5, default is
        ''' "4", removable "3", hidden "2", alignment "1" and exchange "0".
        ''' </summary>
        Public Shared DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1
        Public Shared REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2
        Public Shared HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3
        Public Shared ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4
        ''' <summary>
        ''' A format string shorter than five characters makes this position negative.
        ''' </summary>
        Public Shared EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5
    End Class
End Class
