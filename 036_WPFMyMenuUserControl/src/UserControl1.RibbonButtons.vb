Imports System.Collections
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media.Imaging
Imports System.Windows.Media.Media3D
Imports Microsoft.Windows.Controls.Ribbon
Imports Infrastructure
Imports Constants
Imports System.Windows.Forms

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Global Variables"
    ''' <summary>
    ''' Maintain the list for ribbon tab items
    ''' </summary>
    ''' <remarks></remarks>
    Private _ribbonTabs As New List(Of RibbonTab)
    Private _outputFolder As String = String.Empty
    Private _outputSubfolder As String = String.Empty
    ''' <summary>
    ''' Model Context menu
    ''' </summary>
    ''' <remarks></remarks>
    Private _contextMenu As New RibbonContextMenu
    Private _menuItems As New ArrayList
    Private _selectedTabIndex As Integer = 35
#End Region

#Region "Inizial UserControl Methods"
    '''<summary>
    ''' Handles click event for PinnedTabGroupContainer MinimizeRibbon/MaximizeRibbon  
    ''' Minimizes the Ribbon if the it is maximized and vice versa.
    ''' </summary>
    ''' <param name="sender">The control on which this click event is called</param>
    ''' <param name="e">System Argument</param>
    ''' <remarks></remarks>
    Public Sub HideMenu_onClicked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The list of tabs is filled only on the first call and only with tabs visible at that
        ' moment. Later calls reuse it, so a tab hidden before the first click is never shown
        ' again by pinning, and one hidden afterwards is shown again.
        If _ribbonTabs.Count = 0 Then
            ' Each item is cast to RibbonTab, so any other kind of item in the ribbon throws here.
            ' This loop is outside the Try, so that exception reaches the caller instead of the
            ' message box.
            For Each Findrr As RibbonTab In MyRibbon.Items
                If Findrr.Visibility = System.Windows.Visibility.Visible Then
                    _ribbonTabs.Add(Findrr)
                End If
            Next
        End If
        Try
            ' A minimized ribbon is restored and everything is shown again; otherwise the ribbon
            ' is minimized and the application menu and the tabs are collapsed.
            If MyRibbon.IsMinimized Then
                btnHideMenu.SmallImageSource = New BitmapImage(New Uri(General_Constants.strPinImageString))
                btnHideMenu.ToolTip = General_Constants.strPinMenu
                MyRibbon.IsMinimized = False
                MyRibbon.ApplicationMenu.Visibility = Windows.Visibility.Visible
                For Each Findrr As RibbonTab In _ribbonTabs
                    Findrr.Visibility = Windows.Visibility.Visible
                Next
                ' Raised after the tabs are visible again, so the host gets the height of the
                ' restored ribbon. CInt rounds the Double, and an unset Height is NaN, which makes
                ' CInt throw into the Catch below.
                RaiseEvent HideMenu_Click(CInt(MyRibbon.Height))
                ' Restoring always leaves the Home tab selected, whatever tab was open before.
                Me.tabQuickAccess.IsSelected = True
            Else
                btnHideMenu.SmallImageSource = New BitmapImage(New Uri(General_Constants.strUnPinImageString))
                btnHideMenu.ToolTip = General_Constants.strUnPinMenu
                MyRibbon.IsMinimized = True
                MyRibbon.ApplicationMenu.Visibility = Windows.Visibility.Collapsed
                For Each Findrr As RibbonTab In _ribbonTabs
                    Findrr.Visibility = Windows.Visibility.Collapsed
                Next
                ' When unpinned, the host is given the application menu height, not the ribbon
                ' height.
                RaiseEvent HideMenu_Click(CInt(MyRibbon.ApplicationMenu.Height))
            End If
        Catch ex As Exception
            ' Any failure while switching, such as a bad image URI in the constants, is shown to
            ' the user instead of being thrown, and the steps already done are not undone.
            System.Windows.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' used to raise the hanle usefull menu clicks event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub NewLink_onClicked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The sender must be a RibbonApplicationMenuItem with a non-null Header and Tag, or the
        ' cast or ToString throws.
        RaiseEvent HandleUsefullMenuClicks(CType(sender, RibbonApplicationMenuItem).Header.ToString, CType(sender, RibbonApplicationMenuItem).Tag.ToString)
    End Sub
    ''' <summary>
    ''' used to raise the handle window activate event
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Private Sub WindowActivateButton_onClicked(ByVal e As Object, ByVal eventargs As System.Windows.RoutedEventArgs)
        ' Unlike the other menu clicks, this passes the item's Name, not its Header, together with
        ' its Tag.
        RaiseEvent HandleWindowActivate(CType(e, RibbonApplicationMenuItem).Name.ToString, CType(e, RibbonApplicationMenuItem).Tag.ToString)
    End Sub
    ''' <summary>
    ''' Mark the Selected Window
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Private Sub ExpandSearchMenuDropDownButton_onClicked(ByVal e As Object, ByVal eventargs As System.Windows.RoutedEventArgs)
        ' The clicked item is checked first. The loop then unchecks every other item, so only one
        ' window stays marked.
        CType(e, RibbonApplicationMenuItem).IsChecked = True
        For ind1 As Integer = 0 To rbnappWindowList.Items.Count - 1
            ' Separators are skipped. Items are matched by Header, so an item whose Header equals
            ' the clicked one keeps its state. Any item that is neither a separator nor a
            ' RibbonApplicationMenuItem makes the cast throw.
            If rbnappWindowList.Items(ind1).GetType IsNot GetType(RibbonSeparator) AndAlso Not CType(rbnappWindowList.Items(ind1), RibbonApplicationMenuItem).Header = CType(e, RibbonApplicationMenuItem).Header Then
                CType(rbnappWindowList.Items(ind1), RibbonApplicationMenuItem).IsChecked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' To Show Hide the InfoHub Button
    ''' </summary>
    ''' <param name="pblnShow">Boolean to hide/show</param>
    ''' <remarks></remarks>
    Public Sub HideCorporateInfoAnalysis(ByVal pblnShow As Boolean)
        ' This only hides the button; passing True never shows it again.
        If Not pblnShow Then
            mntMarketReportCorporateInfoAnalysis.Visibility = System.Windows.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' To set the focus to the ribbon
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocusToRibbon()
        MyRibbon.Focus()
    End Sub
    ''' <summary>
    ''' Display the menu based on the parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Displaymenu()
    End Sub
#End Region

End Class
