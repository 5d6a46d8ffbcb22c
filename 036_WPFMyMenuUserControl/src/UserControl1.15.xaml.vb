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
    Private _ribbonTabs As New List(Of Microsoft.Windows.Controls.Ribbon.RibbonTab)
    Private _outputFolder As String = String.Empty
    Private _outputSubfolder As String = String.Empty
    ''' <summary>
    ''' Model Context menu
    ''' </summary>
    ''' <remarks></remarks>
    Private _contextMenu As New RibbonContextMenu
    Private _menuItems As New ArrayList
    Private _selectedTabIndex As Integer = 35

    Friend WithEvents _mainRibbon As Microsoft.Windows.Controls.Ribbon.Ribbon
    Friend WithEvents _quickAccessToolBar As Microsoft.Windows.Controls.Ribbon.RibbonQuickAccessToolBar
    Friend WithEvents _headerLabel As System.Windows.Controls.Label
    Friend WithEvents _logoutQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _hideMenuButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _disconnectButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _reconnectQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _lockQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _applicationMenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenu
    Friend WithEvents _fileSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _fileLogoutMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileReconnectMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileLockMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileChangePasswordMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadMastersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadClientMasterMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileSyncToServerMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMessageLogMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileFreezeMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileExitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMyHomepageMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMultipleMarketWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadTouchLineScriptsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketEyeMarketWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketWatchProMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketWatchFormulaMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeActionWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeAuctionDetailsSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketEyeZalvitroAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeZalvitroEgrAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeNseAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeAuctionMbpMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _zalvitroEgrAuctionMbpMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketDepthMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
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
            For Each Findrr As Microsoft.Windows.Controls.Ribbon.RibbonTab In _mainRibbon.Items
                If Findrr.Visibility = System.Windows.Visibility.Visible Then
                    _ribbonTabs.Add(Findrr)
                End If
            Next
        End If
        Try
            ' A minimized ribbon is restored and everything is shown again; otherwise the ribbon
            ' is minimized and the application menu and the tabs are collapsed.
            If _mainRibbon.IsMinimized Then
                _hideMenuButton.SmallImageSource = New BitmapImage(New Uri(General_Constants.strPinImageString))
                _hideMenuButton.ToolTip = General_Constants.strPinMenu
                _mainRibbon.IsMinimized = False
                _mainRibbon.ApplicationMenu.Visibility = Windows.Visibility.Visible
                For Each Findrr As Microsoft.Windows.Controls.Ribbon.RibbonTab In _ribbonTabs
                    Findrr.Visibility = Windows.Visibility.Visible
                Next
                ' Raised after the tabs are visible again, so the host gets the height of the
                ' restored ribbon. CInt rounds the Double, and an unset Height is NaN, which makes
                ' CInt throw into the Catch below.
                RaiseEvent HideMenu_Click(CInt(_mainRibbon.Height))
                ' Restoring always leaves the Home tab selected, whatever tab was open before.
                Me.HomeTab.IsSelected = True
            Else
                _hideMenuButton.SmallImageSource = New BitmapImage(New Uri(General_Constants.strUnPinImageString))
                _hideMenuButton.ToolTip = General_Constants.strUnPinMenu
                _mainRibbon.IsMinimized = True
                _mainRibbon.ApplicationMenu.Visibility = Windows.Visibility.Collapsed
                For Each Findrr As Microsoft.Windows.Controls.Ribbon.RibbonTab In _ribbonTabs
                    Findrr.Visibility = Windows.Visibility.Collapsed
                Next
                ' When unpinned, the host is given the application menu height, not the ribbon
                ' height.
                RaiseEvent HideMenu_Click(CInt(_mainRibbon.ApplicationMenu.Height))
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
        RaiseEvent HandleUsefullMenuClicks(CType(sender, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString, CType(sender, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Tag.ToString)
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
        RaiseEvent HandleWindowActivate(CType(e, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.ToString, CType(e, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Tag.ToString)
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
        CType(e, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).IsChecked = True
        For ind1 As Integer = 0 To rbnappWindowList.Items.Count - 1
            ' Separators are skipped. Items are matched by Header, so an item whose Header equals
            ' the clicked one keeps its state. Any item that is neither a separator nor a
            ' RibbonApplicationMenuItem makes the cast throw.
            If rbnappWindowList.Items(ind1).GetType IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) AndAlso Not CType(rbnappWindowList.Items(ind1), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = CType(e, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header Then
                CType(rbnappWindowList.Items(ind1), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).IsChecked = False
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
            RbnbtnInfohub.Visibility = System.Windows.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' Calling Functions based on the parameters
    ''' </summary>
    ''' <param name="pobjDeniedHash">Denied dynamic menu hash</param>
    ''' <param name="pobjGrantHash">Granted dynamic menu hash</param>
    ''' <remarks></remarks>
    Public Sub DynamicMenu(ByVal pobjDeniedHash As System.Collections.ArrayList, ByVal pobjGrantHash As System.Collections.ArrayList)
        ' The denied list wins whenever it has entries, even when grants are also given. With both
        ' lists empty, the granted path runs with an empty list. Neither argument may be Nothing.
        If pobjGrantHash.Count = 0 AndAlso pobjDeniedHash.Count = 0 Then
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf pobjGrantHash.Count <> 0 AndAlso pobjDeniedHash.Count <> 0 Then
            CollapsedbasedonDynamic(pobjDeniedHash)
        ElseIf pobjGrantHash.Count <> 0 Then
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf pobjDeniedHash.Count <> 0 Then
            CollapsedbasedonDynamic(pobjDeniedHash)
        End If

    End Sub
    ''' <summary>
    ''' To set the focus to the ribbon
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocusToRibbon()
        _mainRibbon.Focus()
    End Sub
    ''' <summary>
    ''' To navigate the ribbon components using the shortcut keys
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub MyRibbon_KeyDown(e As System.Windows.Forms.KeyEventArgs)
        Dim breturn As Boolean = Me._mainRibbon.IsFocused
        ' The ribbon takes focus before any key is checked, so a key with no mapping still leaves
        ' focus on the ribbon.
        _mainRibbon.Focus()
        ' Only KeyCode is compared, so modifier keys are ignored; Ctrl+M acts like M. Windows
        ' Forms key arguments are taken so that a Windows Forms key handler can forward them.
        If e.KeyCode = Keys.M Then
            Keyboard.Focus(_mainRibbon)
            ' Setting the logical focus as well as the keyboard focus keeps the target focused
            ' when its focus scope is entered again.
            FocusManager.SetFocusedElement(_mainRibbon, _mainRibbon)
            _applicationMenu.BringIntoView()
        ElseIf e.KeyCode = Keys.Q Then
            Keyboard.Focus(QuickAccessToolbar)
            FocusManager.SetFocusedElement(QuickAccessToolbar, QuickAccessToolbar)
            QuickAccessToolbar.BringIntoView()
        ElseIf e.KeyCode = Keys.F Then
            Keyboard.Focus(FilterApp)
            FocusManager.SetFocusedElement(FilterApp, FilterApp)
            FilterApp.BringIntoView()
        ElseIf e.KeyCode = Keys.V Then
            Keyboard.Focus(ViewBtn)
            FocusManager.SetFocusedElement(ViewBtn, ViewBtn)
            ViewBtn.BringIntoView()
        ElseIf e.KeyCode = Keys.S Then
            Keyboard.Focus(SortTab)
            FocusManager.SetFocusedElement(SortTab, SortTab)
            SortTab.BringIntoView()
        ElseIf e.KeyCode = Keys.A Then
            Keyboard.Focus(AboutTab)
            FocusManager.SetFocusedElement(AboutTab, AboutTab)
            AboutTab.BringIntoView()
        ElseIf e.KeyCode = Keys.E Then
            Keyboard.Focus(ApplicationDescription)
            FocusManager.SetFocusedElement(ApplicationDescription, ApplicationDescription)
            ApplicationDescription.BringIntoView()
        ElseIf e.KeyCode = Keys.T Then
            Keyboard.Focus(TicketsTab)
            FocusManager.SetFocusedElement(TicketsTab, TicketsTab)
            TicketsTab.BringIntoView()
        End If
    End Sub
    ''' <summary>
    ''' Display the menu based on the parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Displaymenu()
    End Sub
    ''' <summary>
    ''' used to clear the filters
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Private Sub ClearFilters_onClicked(ByVal e As Object, ByVal eventargs As System.Windows.RoutedEventArgs)
        ClearAllFilters()
    End Sub
#End Region

End Class
