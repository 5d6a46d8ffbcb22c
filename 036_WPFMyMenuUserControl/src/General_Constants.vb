''' <summary>
''' The pin button of the quick access toolbar: its two images and tooltips.
''' </summary>
Friend NotInheritable Class General_Constants

    Friend Const strPinImageString As String = "pack://application:,,,/WPFMyMenuUserControl;component/Images/Pin.png"
    Friend Const strUnPinImageString As String = "pack://application:,,,/WPFMyMenuUserControl;component/Images/UnPin.png"
    Friend Const strPinMenu As String = "Hide Menu"
    Friend Const strUnPinMenu As String = "Show Menu"

End Class
