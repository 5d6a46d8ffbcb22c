Imports System.Drawing

Namespace MyToolTip
    ''' <summary>
    ''' The settings of one tooltip, from which ToolTipController builds the native tooltip window:
    ''' its title and text, icon (ToolTipController.TipIconEnum) and style (TipStylesEnum), width,
    ''' colours as Win32 colour values, font, the times in milliseconds, whether it pops up only on
    ''' demand, and its help key.
    ''' </summary>
    Public Class ToolTipData
        Public Property Title As String
        Public Property TipText As String
        Public Property IconType As Integer
        Public Property Style As Integer
        Public Property Centered As Boolean
        Public Property TooltipWidth As Integer
        Public Property ForeColor As Integer
        Public Property BackColor As Integer
        Public Property TipFont As Font
        Public Property VisibleTime As Integer
        Public Property DelayTime As Integer
        Public Property PopupOnDemand As Boolean
        Public Property HelpChar As Char
    End Class
End Namespace
