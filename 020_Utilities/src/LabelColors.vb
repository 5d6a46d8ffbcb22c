''' <summary>
''' The colour of the screens' option labels (red, green and blue parts): navy.
''' </summary>
Public Module LabelColors
    Public Const LabelForeColorRed As Byte = 0
    Public Const LabelForeColorGreen As Byte = 0
    Public Const LabelForeColorBlue As Byte = 128
End Module
