' Switches a ribbon user control between a full layout and a logged-out layout, and shows a title
' in its header. loadOriginalRibbon and loadLogOutRibbon follow the same path: every tab is shown
' or collapsed and each of its groups is emptied, then the application menu is walked three levels
' deep to set one Visibility value on every entry. Only loadOriginalRibbon also empties
' _ribbonTabs.
Imports System.Windows
Imports System.Windows.Controls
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
    ''' Write-only: the shown text carries the scrip suffix, so reading lblHeader.Content back would
    ''' not return the value passed in.
    ''' </summary>
    Public WriteOnly Property My_Title As String
        Set(value As String)
            lblHeader.Content = value & SharedMenuData.SCRIP_STR
        End Set
    End Property



#End Region

#Region "Ribbon Load"

    Public Sub loadOriginalRibbon()

        ' Emptied on each full load; loadLogOutRibbon leaves this collection alone.
        _ribbonTabs.Clear()
        For iCount As Integer = 0 To MyRibbon.Items.Count - 1
            ' CType throws InvalidCastException if a ribbon child is not a RibbonTab, or a tab
            ' child is not a RibbonGroup.
            Dim rt As RibbonTab = CType(MyRibbon.Items(iCount), RibbonTab)
            rt.Visibility = Visibility.Visible
            For iGroupCount As Integer = 0 To rt.Items.Count - 1
                Dim rg As RibbonGroup = CType(rt.Items(iGroupCount), RibbonGroup)
                ' Both methods empty every group, so after either call the groups hold no items
                ' until new ones are added.
                rg.Items.Clear()
            Next
        Next

        'rAppMenu
        For iVisCount As Integer = 0 To rAppMenu.Items.Count - 1
            ' Typed as Object, so Visibility and Items are resolved late-bound at run time; an
            ' entry without Items throws MissingMemberException.
            Dim rtsc As Object = rAppMenu.Items(iVisCount)
            rtsc.Visibility = Visibility.Visible
            ' A separator gets its visibility set first, then is skipped because it has no child
            ' items.
            If rtsc.GetType() Is GetType(RibbonSeparator) Then
                Continue For
            End If
            For iGroupCount As Integer = 0 To rtsc.Items.count - 1
                Dim rg As Object = rtsc.items(iGroupCount)
                rg.Visibility = Visibility.Visible
                If rg.GetType() Is GetType(RibbonSeparator) Then
                    Continue For
                End If
                For iItemCount As Integer = 0 To rg.Items.Count - 1
                    Dim rt_Btn As Object = rg.Items(iItemCount)
                    rt_Btn.Visibility = Visibility.Visible
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Mirrors loadOriginalRibbon but collapses the same tabs and menu entries.
    ''' </summary>
    Public Sub loadLogOutRibbon()
        For iCount As Integer = 0 To MyRibbon.Items.Count - 1
            Dim rt As RibbonTab = CType(MyRibbon.Items(iCount), RibbonTab)
            rt.Visibility = Visibility.Collapsed
            For iGroupCount As Integer = 0 To rt.Items.Count - 1
                Dim rg As RibbonGroup = CType(rt.Items(iGroupCount), RibbonGroup)
                rg.Items.Clear()
            Next
        Next

        For iVisCount As Integer = 0 To rAppMenu.Items.Count - 1
            Dim rtsc As Object = rAppMenu.Items(iVisCount)
            rtsc.Visibility = Visibility.Collapsed
            If rtsc.GetType() Is GetType(RibbonSeparator) Then
                Continue For
            End If
            For iGroupCount As Integer = 0 To rtsc.Items.count - 1
                Dim rg As Object = rtsc.items(iGroupCount)
                rg.Visibility = Visibility.Collapsed
                If rg.GetType() Is GetType(RibbonSeparator) Then
                    Continue For
                End If
                For iItemCount As Integer = 0 To rg.Items.Count - 1
                    Dim rt_Btn As Object = rg.Items(iItemCount)
                    rt_Btn.Visibility = Visibility.Collapsed
                Next
            Next
        Next
    End Sub

#End Region

#Region "Changed Events"
#End Region

End Class
