''' <summary>
''' Assigns implicit values 0 to 5 to SIP frequency, dates and installment limits.
''' </summary>
Public Enum SchemeDetailPosition
    SIP_FREQUENCY
    SIP_DATES
    SIP_MINIMUM_INSTALLMENT_AMOUNT
    SIP_MAXIMUM_INSTALLMENT_AMOUNT
    SIP_MINIMUM_INSTALLMENT_NUMBERS
    SIP_MAXIMUM_INSTALLMENT_NUMBERS
End Enum
