''' <summary>
''' These are Shared ReadOnly fields rather than Const, so callers read the values at run time
''' instead of compiling them in.
''' </summary>
Public Class ScreensConstants

    Public Class DisplayColumnNamesConstants

        'variables used for display column properties
        Public Shared ReadOnly loginName As String = KeyMapStrConst.loginName 'ENM0029
        Public Shared ReadOnly password As String = KeyMapStrConst.password 'ENM0496

        Public Shared ReadOnly recordDelimiter As String = KeyMapStrConst.Slash 'DEV2965

        Public Shared ReadOnly rowDelimiter As String = KeyMapStrConst.RowDelimiter 'ENM4286

        Public Shared ReadOnly dateFormat As String = KeyMapStrConst.gDateFormat 'ENM2359
        Public Shared ReadOnly numberFormat As String = KeyMapStrConst.gNumberFormat 'ENM2359

        ''' <summary>
        ''' hiddenBit and rightBit hold one value; the position in the type string decides which it
        ''' means.
        ''' </summary>
        Public Shared ReadOnly hiddenBit As String = KeyMapStrConst.gTrue 'ENM3728
        Public Shared ReadOnly rightBit As String = KeyMapStrConst.gTrue 'ENM3728

        Public Shared ReadOnly appendDate As String = KeyMapStrConst.d 'ENM3728
        Public Shared ReadOnly appendNumber As String = KeyMapStrConst.n 'ENM3728
        Public Shared ReadOnly appendAlphaNumeric As String = KeyMapStrConst.a 'ENM3728

        Public Shared ReadOnly hiddenField As String = KeyMapStrConst.hidden 'ENM3728
        Public Shared ReadOnly showField As String = KeyMapStrConst.show 'ENM3728

        Public Shared ReadOnly rightAlignment As String = KeyMapStrConst.RightAlignment 'ENM3728
        Public Shared ReadOnly leftAlignment As String = KeyMapStrConst.LeftAlignment 'ENM3728

        ''' <summary>
        ''' Shares its value with appendNumber, so a flag read alone cannot tell an exchange from a
        ''' number type.
        ''' </summary>
        Public Shared ReadOnly NSEConstants As String = KeyMapStrConst.n 'ENM3898
        Public Shared ReadOnly ZALVITROConstants As String = KeyMapStrConst.b 'ENM3898

        Public Shared ReadOnly ANY_EXCHANGE As String = KeyMapStrConst.ALL 'DEV2965

        ''' <summary>
        ''' Same value as ANY_EXCHANGE, and failConstants matches hiddenBit and rightBit, so the
        ''' meaning comes from which field is being checked.
        ''' </summary>
        Public Shared ReadOnly successConstants As String = KeyMapStrConst.ALL 'DEV2965
        Public Shared ReadOnly failConstants As String = KeyMapStrConst.gTrue 'DEV2965

        Public Shared ReadOnly DataTypeCode As Integer = 6
    End Class

    Public Class DataType 'ENM3786
        ''' <summary>
        ''' Each code must stay distinct; 7 to 9 are the pure variants of 4 to 6.
        ''' </summary>
        Public Shared ReadOnly DATA_TYPE_STRING As Integer = 1 'ENM3786
        Public Shared ReadOnly DATA_TYPE_INTEGER As Integer = 2 'ENM3786
        Public Shared ReadOnly DATA_TYPE_DOUBLE As Integer = 3 'ENM3786
        Public Shared ReadOnly DATA_TYPE_DATE As Integer = 4 'ENM3786
        Public Shared ReadOnly DATA_TYPE_DATE_TIME As Integer = 5 'ENM3786
        Public Shared ReadOnly DATA_TYPE_TIME As Integer = 6 'ENM3786
        ' This is used to display only date in Key Maps (return data when send)
        Public Shared ReadOnly DATA_TYPE_PURE_DATE As Integer = 7 'ENM3786
        ' This is used to display date and date in Key Maps (both return data when send)
        Public Shared ReadOnly DATA_TYPE_PURE_DATE_TIME As Integer = 8 'ENM3786
        ' This is used to display time in Key Maps (both return data when send)
        Public Shared ReadOnly DATA_TYPE_PURE_TIME As Integer = 9 'ENM3786
        Public Shared ReadOnly DATA_TYPE_EXPIRY_DATE As Integer = 10 'ENM4721
        Public Shared ReadOnly DATA_TYPE_BOOLEAN As Integer = 11

    End Class

    'We are using this class for display column name for string format  'ENM060
    Public Class SFName
        Public Shared ReadOnly USER_NAME As String = KeyMapStrConst.UserName 'ENM3946
        Public Shared ReadOnly BROKER_NAME As String = KeyMapStrConst.BrokerName ' (MFT/0023)
        Public Shared ReadOnly SYMBOL_NAME As String = KeyMapStrConst.SymbolName
        Public Shared ReadOnly SERIES_NAME As String = KeyMapStrConst.SeriesName
        Public Shared ReadOnly INSTRUMENT_NAME As String = KeyMapStrConst.InstrumentName 'ENM060
        Public Shared ReadOnly DERIVATIVE_SYMBOL_NAME As String = KeyMapStrConst.DerivativeSymbolName 'ENM2413
        Public Shared ReadOnly EXPIRY_DATE As String = KeyMapStrConst.ExpiryDate
        Public Shared ReadOnly STRIKE_PRICE As String = KeyMapStrConst.StrikePrice
        Public Shared ReadOnly OPTION_TYPE As String = KeyMapStrConst.CallPut 'ENM060
        Public Shared ReadOnly LOGIN_ID As String = KeyMapStrConst.LoginID 'ENM5440
        Public Shared ReadOnly BACKOFFICE_ID As String = KeyMapStrConst.BackOfficeID 'ENM5440
        Public Shared ReadOnly EXCHANGE As String = KeyMapStrConst.Exchange 'ENM5486
        Public Shared ReadOnly MARKET As String = KeyMapStrConst.Market 'New String Format 20/Dec/2013
        Public Shared ReadOnly SEGMENT As String = KeyMapStrConst.Segment
        '(#2065) Added new String Format 'IDENTIFIER' 
        Public Shared ReadOnly IDENTIFIER As String = KeyMapStrConst.Identifier
        Public Shared ReadOnly YEARLYHIGH As String = KeyMapStrConst.AnnualHigh 'Need to 2 letter small bcoz In-Balance was Taking the Value as "All" so that is no need to do Change with others
        Public Shared ReadOnly YEARLYLOW As String = KeyMapStrConst.AnnualLow ' changes 'm' to 'M'
    End Class

    ''' <summary>
    ''' Gives zero-based character indexes into the column type-format string, counted back from its
    ''' end.
    ''' </summary>
    Public Class SFTypePosition 'ENM4339
        ' 'This_is_Alphaprovision' 'ENM060
        'Mandatory Position 'ENM060
        Public Shared ReadOnly FORMAT_FOR_TYPE_STRING As String = KeyMapStrConst.FullFormatString 'ENM060
        ''' <summary>
        ''' Shared fields initialize in textual order, so FORMAT_FOR_TYPE_STRING must stay declared
        ''' above this line or Length is read on Nothing.
        ''' </summary>
        Public Shared ReadOnly TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length 'ENM060
        ''' <summary>
        ''' For a 10-character format string the default flag sits at 9, removable at 8, hidden at
        ''' 7, alignment at 6 and exchange at 5. These are stored as String and turned back into
        ''' numbers by implicit conversion.
        ''' </summary>
        Public Shared ReadOnly DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1 'ENM060
        Public Shared ReadOnly REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2 'ENM060
        Public Shared ReadOnly HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3 'ENM060
        Public Shared ReadOnly ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4 'ENM5342
        Public Shared ReadOnly EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5 'ENM4339
    End Class

End Class
