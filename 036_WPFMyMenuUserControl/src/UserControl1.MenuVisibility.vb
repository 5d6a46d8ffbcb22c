' Hides one ribbon menu entry by name inside one of several menu containers held by this partial
' UserControl1. Each update_visibility method walks the Items of one fixed container and builds a
' target name from the identifier of a BTN_NAV_TABLES member plus the trimmed second element of
' the string array it receives. It compares that name, ignoring case, with each item's name and
' then with the nested entries of items that are not exactly RibbonApplicationMenuItem. The first
' match is set to Collapsed and the search stops, and when nothing matches nothing changes. The
' methods differ only in container, prefix identifier and whether RibbonSeparator items are kept
' out of the nested lookup.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports Microsoft.Windows.Controls.Ribbon
Imports Utilities
Imports WPFMyMenuUserControl.Constants.Main

Partial Public Class UserControl1
    Inherits UserControl
    Implements IComponentConnector

    ''' <summary>
    ''' Collapses the first item in sqlsvr_objs whose name equals "BTN_NAV_TABLES" followed by e(1).
    ''' e must have at least two elements and e(1) must not be Nothing, because e(1).Trim runs for
    ''' every item examined. e(0) is never read. For example, e(1) = " orders " gives the target
    ''' "BTN_NAV_TABLESORDERS", which matches an item named "btn_nav_tablesOrders". With an empty
    ''' Items collection the body never runs and e is not touched.
    ''' </summary>
    Private Sub update_visibility(ByVal e() As String)

        ' The bound is Count - 1 and is evaluated once at loop entry. An empty collection gives 0
        ' To -1, so the loop runs no times.
        For inxA As Integer = 0 To DirectCast(sqlsvr_objs, ItemsControl).Items.Count - 1
            ' Declared as Object so the nested lookup below can use late binding. The item's
            ' runtime type decides which branch runs.
            Dim ribbonControl As Object = DirectCast(sqlsvr_objs, ItemsControl).Items(inxA)
            ' This is an exact type test. A subclass of RibbonApplicationMenuItem fails it and
            ' goes to the Else branch, where its nested entries are also searched.
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                ' nameof yields the identifier text, not the member's value, so renaming
                ' BTN_NAV_TABLES changes the names this method can match. Both sides are trimmed
                ' and upper-cased, which makes the comparison case-insensitive under the current
                ' culture's casing rules.
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    ' Nothing follows the loop, so leaving it ends the method and only the first
                    ' matching item is collapsed.
                    Exit For
                End If
            Else
                ' Items of any other type are cast to Control before their Name is read, so each
                ' item in the container must derive from Control or the cast throws
                ' InvalidCastException.
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' The member RibbonApplicationMenuItem is resolved at run time against the item
                ' itself. The item must therefore expose a member by that name that has a Count
                ' and an integer indexer.
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    ' Each nested entry is assigned to a typed variable, so a nested element that
                    ' is not a RibbonApplicationMenuItem fails the conversion at run time.
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    ' The target name is the same as in the top-level checks. Items are scanned in
                    ' order, and for each one its own name is tested before its nested entries.
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        ' Exit Sub is used here because Exit For would leave only the inner loop
                        ' and the outer scan would go on to later items.
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over srv_acss_dsn with BTN_NAV_TABLES1 as the prefix identifier.
    ''' RibbonSeparator items are kept out of the nested lookup. For example, e(1) = "Sales" targets
    ''' "BTN_NAV_TABLES1SALES".
    ''' </summary>
    Private Sub update_visibility1(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(srv_acss_dsn, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(srv_acss_dsn, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES1).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES1).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' A RibbonSeparator still gets the name check above but never reaches the
                ' late-bound lookup. The test is exact, so subclasses of RibbonSeparator are not
                ' excluded.
                If Not ribbonControl.GetType Is GetType(RibbonSeparator) Then
                    For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                        Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                        If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES1).ToUpper}{e(1).Trim.ToUpper}" Then
                            rtn.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over sqlsvr_compact_dts with BTN_NAV_TABLES2 as the prefix identifier.
    ''' Separators are not excluded, so every item that is not exactly a RibbonApplicationMenuItem
    ''' goes through the late-bound nested lookup.
    ''' </summary>
    Private Sub update_visibility2(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(sqlsvr_compact_dts, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(sqlsvr_compact_dts, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES2).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES2).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' Like the other late-bound loops, this needs the item to expose a
                ' RibbonApplicationMenuItem member with Count and an indexer.
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES2).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over sqlsvr_syncr with BTN_NAV_TABLES4 as the prefix identifier and no
    ''' separator exclusion.
    ''' </summary>
    Private Sub update_visibility4(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(sqlsvr_syncr, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(sqlsvr_syncr, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES4).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES4).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES4).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub


    ''' <summary>
    ''' Runs the same search over acss_sqlsvr_syncr. The prefix identifier is BTN_NAV_TABLES3, so
    ''' the method's suffix and the identifier's suffix differ: e(1) = "x" targets
    ''' "BTN_NAV_TABLES3X". Separators are not excluded.
    ''' </summary>
    Private Sub update_visibility5(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(acss_sqlsvr_syncr, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(acss_sqlsvr_syncr, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES3).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES3).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES3).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over sqlsvr_acss_syncr with BTN_NAV_TABLES5 as the prefix identifier
    ''' and no separator exclusion.
    ''' </summary>
    Private Sub update_visibility6(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(sqlsvr_acss_syncr, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(sqlsvr_acss_syncr, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                ' The suffix digit in the target comes from the identifier, not from the method
                ' name, so a call here matches names such as "BTN_NAV_TABLES5..." only.
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES5).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES5).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES5).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over acss_sqlsvr_dts with BTN_NAV_TABLES6 as the prefix identifier.
    ''' RibbonSeparator items are kept out of the nested lookup.
    ''' </summary>
    Private Sub update_visibility7(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(acss_sqlsvr_dts, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(acss_sqlsvr_dts, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES6).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES6).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' Separators are still checked by name above. Only the nested loop is skipped for
                ' them.
                If Not ribbonControl.GetType Is GetType(RibbonSeparator) Then
                    For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                        Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                        If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES6).ToUpper}{e(1).Trim.ToUpper}" Then
                            rtn.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over sqlsvr_acss_dts with BTN_NAV_TABLES7 as the prefix identifier.
    ''' RibbonSeparator items are kept out of the nested lookup.
    ''' </summary>
    Private Sub update_visibility8(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(sqlsvr_acss_dts, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(sqlsvr_acss_dts, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES7).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES7).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' The exact-type separator test keeps separators out of the late-bound lookup,
                ' while other non-menu-item entries still reach it.
                If Not ribbonControl.GetType Is GetType(RibbonSeparator) Then
                    For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                        Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                        If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES7).ToUpper}{e(1).Trim.ToUpper}" Then
                            rtn.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same search over srv_acss_dts with BTN_NAV_TABLES8 as the prefix identifier.
    ''' Separators are not excluded, so every item that is not exactly a RibbonApplicationMenuItem
    ''' is searched through late binding.
    ''' </summary>
    Private Sub update_visibility9(ByVal e() As String)

        For inxA As Integer = 0 To DirectCast(srv_acss_dts, ItemsControl).Items.Count - 1
            Dim ribbonControl As Object = DirectCast(srv_acss_dts, ItemsControl).Items(inxA)
            If ribbonControl.GetType Is GetType(RibbonApplicationMenuItem) Then
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES8).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If DirectCast(ribbonControl, Control).Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES8).ToUpper}{e(1).Trim.ToUpper}" Then
                    DirectCast(ribbonControl, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' Exit Sub below stops both loops at the first nested match, so a later item with
                ' the same name stays visible.
                For inm As Integer = 0 To ribbonControl.RibbonApplicationMenuItem.Count - 1
                    Dim rtn As RibbonApplicationMenuItem = ribbonControl.RibbonApplicationMenuItem(inm)
                    If rtn.Name.Trim.ToUpper = $"{nameof(BTN_NAV_TABLES8).ToUpper}{e(1).Trim.ToUpper}" Then
                        rtn.Visibility = Visibility.Collapsed
                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

End Class
