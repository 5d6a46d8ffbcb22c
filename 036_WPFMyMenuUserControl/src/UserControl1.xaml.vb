Imports System.Windows.Controls.Ribbon
Imports System.Windows.Interop
Imports System.Windows.Threading
Imports RibbonControlsLibrary
Imports CloseConfirm
Imports FeedbackConfirm

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Helper class instances"
#End Region
#Region "Public Properties"
    ''' <summary>
    ''' Write-only: the shown text carries the scrip suffix, so reading XRH_Click.Content back would
    ''' not return the value passed in.
    ''' </summary>
    Public WriteOnly Property My_Title As String
        Set(value As String)
            ' The text is rebuilt from value on every set, so repeated sets never stack the
            ' suffix. A Nothing value joins as an empty string, leaving only the suffix.
            XRH_Click.Content = value & SharedMenuData.SCRIP_STR
        End Set
    End Property



#End Region

#Region "Changed Events"
#End Region

End Class
