''' <summary>
''' Holds one scheme's SIP settings with no logic of its own: the scheme code, frequency and dates
''' as text, plus installment amount limits, installment count limits and a multiplier amount as
''' Long values.
''' </summary>
Public Class SchemeDetail
    Public Property SIP_SCHEMECODE As String
    Public Property SIP_FREQUENCY As String
    Public Property SIP_DATES As String
    Public Property SIP_MINIMUM_INSTALLMENT_AMOUNT As Long
    Public Property SIP_MAXIMUM_INSTALLMENT_AMOUNT As Long
    Public Property SIP_MINIMUM_INSTALLMENT_NUMBERS As Long
    Public Property SIP_MAXIMUM_INSTALLMENT_NUMBERS As Long
    Public Property SIP_MULTIPLIER_AMOUNT As Long
End Class
