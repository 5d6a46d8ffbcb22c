''' <summary>
''' The colour of the screens' option labels (red, green and blue parts): navy.
''' </summary>
Public Module LabelColors
    Public Const LabelForeColorRed As Byte = 0
    Public Const LabelForeColorGreen As Byte = 0
    Public Const LabelForeColorBlue As Byte = 128
End Module

''' <summary>
''' How often the two-factor screen has asked the server for a new one-time password in this login;
''' it allows five.
''' </summary>
Public Module OTPState
    Public OTPResendCount As Integer
End Module
