' Switches the items of a ribbon-style menu control between Visible and Collapsed using a list of
' integer IDs. Each item's Uid is matched against the list. When a navigation-menu button changes
' state, a ribbon item in a matching panel takes the same state. That ribbon item is found by
' rewriting the button's Name with a suffix from MainString. DynamicMenu chooses between a grant
' list and a deny list and passes one of them on. The remaining members move keyboard focus to
' named ribbon parts for single-letter keys and forward the clear-filters button click.
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Shapes
Imports RibbonControlsLibrary
Imports Infrastructure
Imports Constants


Partial Public Class UserControl1
    Inherits UserControl

    ''' <summary>
    ''' Walks a fixed series of navigation-button panels in order. For each item, a numeric Uid
    ''' found in pstrid makes the item Visible, and anything else makes it Collapsed. Most panels
    ''' then mirror that state onto the first same-named item of a paired ribbon panel. Items are
    ''' not reset beforehand, so the result depends only on this call's list.
    ''' </summary>
    Public Sub VisiblebasedonDynamic(ByVal pstrid As ArrayList)
        ' Sort reorders the caller's own ArrayList, because ByVal passes only the reference.
        ' Contains below scans linearly, so the order does not change which items match. Sort
        ' throws if the list mixes element types that cannot be compared with each other.
        pstrid.Sort()
        ' Reused by every loop to hold the partner name derived from the current button, then
        ' searched for in that loop's ribbon panel.
        Dim strParentName As String
        ' This first pass differs from the ones that follow in three ways. The partner suffix is
        ' HORIZONTALMENUSUFFIX rather than HORIZONTALMENUSUFFIXEDIT. The name match ignores case.
        ' Collapsing is skipped when the derived name is blank.
        For index = 0 To CType(LayerModeStackPanel_NavMenuButton, ItemsControl).Items.Count - 1
            ' Every item in these panels is cast to Control, so any item that is not a Control
            ' makes the cast throw and stops the method partway through.
            Dim obj = CType(LayerModeStackPanel_NavMenuButton, ItemsControl).Items.Item(index)
            ' AndAlso stops a blank Uid from reaching the Integer conversion, so such items go to
            ' the collapse branch. A non-numeric Uid such as "abc" makes the conversion throw.
            ' Contains compares with Equals, so the list must hold boxed Integer values. For
            ' example, Uid "12" matches an Integer 12 in the list but not a String "12" or a Long
            ' 12.
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                ' Replace swaps every occurrence of the OG suffix in the button's Name. If the
                ' Name has no such suffix, the partner name is the button's own Name unchanged.
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIX)
                For index2 = 0 To CType(LayerModeStackPanel_Homeribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Homeribbon, ItemsControl).Items.Item(index2)
                    ' Both sides are upper-cased, so "Abc_X" and "ABC_x" count as the same name
                    ' here. The later loops compare exactly, with case significant.
                    If CType(obj2, Control).Name.ToUpper = strParentName.ToUpper Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        ' Only the first ribbon item with the derived name is changed. Any later
                        ' duplicate in the same panel keeps its current visibility.
                        Exit For
                    End If
                Next

            Else
                ' Recomputed in the else branch because strParentName still holds the value from a
                ' previous item.
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIX)
                ' A button whose derived name is empty or only spaces is left untouched, neither
                ' collapsed nor made visible. It keeps whatever visibility it had before this
                ' call.
                If Not String.IsNullOrEmpty(strParentName.Trim) Then
                    ' Collapsed, not Hidden, so the button gives up its layout space and the panel
                    ' closes the gap.
                    CType(obj, Control).Visibility = Visibility.Collapsed
                    For index2 = 0 To CType(LayerModeStackPanel_Homeribbon, ItemsControl).Items.Count - 1
                        Dim obj2 = CType(LayerModeStackPanel_Homeribbon, ItemsControl).Items.Item(index2)
                        If CType(obj2, Control).Name.ToUpper = strParentName.ToUpper Then
                            CType(obj2, Control).Visibility = Visibility.Collapsed
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        'Fill Edit
        For index = 0 To CType(HorizontalMenuStackPanel_NavMenuButton, ItemsControl).Items.Count - 1
            ' From this loop on, partner names use HORIZONTALMENUSUFFIXEDIT and are compared
            ' exactly. Every non-matching button is collapsed, with no blank-name check.
            Dim obj = CType(HorizontalMenuStackPanel_NavMenuButton, ItemsControl).Items.Item(index)
            ' Same membership test as the first pass: the Uid must be non-blank and numeric, and
            ' present in pstrid as an Integer.
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                ' The partner search goes to HorizonMenuStackPanel_classicEditribbon. The Edit2
                ' and Edit3 loops later search the same panel, so a partner reached again by those
                ' loops ends with their state.
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    ' Plain = on Strings is an ordinal, case-sensitive comparison, unlike the
                    ' upper-cased match in the first pass.
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                ' Collapsed before the partner search, so the button is hidden even if no ribbon
                ' item carries the derived name.
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Insert
        For index = 0 To CType(HorizontalMenuStackPanelInsert_NavMenuButton, ItemsControl).Items.Count - 1
            ' Insert buttons pair with items of LayerModeStackPanel_Insertribbon, a panel no other
            ' loop in this method touches.
            Dim obj = CType(HorizontalMenuStackPanelInsert_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                ' Also uses HORIZONTALMENUSUFFIXEDIT, so Insert partner names follow the same
                ' naming rule as the Edit buttons.
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Insertribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Insertribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Insertribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Insertribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Character
        For index = 0 To CType(HorizontalMenuStackPanelFirstCharacter_NavMenuButton, ItemsControl).Items.Count - 1
            ' The FirstCharacter2 and FirstCharacter3 loops also pair with
            ' LayerModeStackPanel_FirstCharacterribbon. A partner reached from several of these
            ' panels ends with the state set by the last of them.
            Dim obj = CType(HorizontalMenuStackPanelFirstCharacter_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Direct
        For index = 0 To CType(HorizontalMenuStackPanelDirect_NavMenuButton, ItemsControl).Items.Count - 1
            ' Direct buttons share LayerModeStackPanel_Directribbon with the Direct2 loop further
            ' down. The Direct2 loop runs later and so has the final say on any partner both
            ' reach.
            Dim obj = CType(HorizontalMenuStackPanelDirect_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Second panel that writes into HorizonMenuStackPanel_classicEditribbon. A partner name
        ' produced here and in the Edit pass takes this loop's result, since it runs later.
        For index = 0 To CType(HorizontalMenuStackPanelEdit2_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelEdit2_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If

                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If

                Next
            End If
        Next
        ' Mirrors onto LayerModeStackPanel_Directribbon again, after the Direct loop, under the
        ' same matching rules.
        For index = 0 To CType(HorizontalMenuStackPanelDirect2_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelDirect2_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Directribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill  Strokes
        For index = 0 To CType(HorizontalMenuStackPanelStrokes_NavMenuButton, ItemsControl).Items.Count - 1
            ' Strokes buttons pair with LayerModeStackPanel_Storkesribbon, the panel name as
            ' declared in the markup.
            Dim obj = CType(HorizontalMenuStackPanelStrokes_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Storkesribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Storkesribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If

                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Storkesribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Storkesribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Second pass over first-character buttons, again targeting
        ' LayerModeStackPanel_FirstCharacterribbon.
        For index = 0 To CType(HorizontalMenuStackPanelFirstCharacter2_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelFirstCharacter2_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If

                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Color
        For index = 0 To CType(HorizontalMenuStackPanelColors_NavMenuButton, ItemsControl).Items.Count - 1
            ' Color buttons pair only with LayerModeStackPanel_Colorsribbon.
            Dim obj = CType(HorizontalMenuStackPanelColors_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Colorsribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Colorsribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Colorsribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Colorsribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Background
        For index = 0 To CType(HorizontalMenuStackPanelBackground_NavMenuButton, ItemsControl).Items.Count - 1
            ' Background buttons pair only with LayerModeStackPanel_Backgroundribbon.
            Dim obj = CType(HorizontalMenuStackPanelBackground_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Backgroundribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Backgroundribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Backgroundribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Backgroundribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill layout
        For index = 0 To CType(HorizontalMenuStackPanelLayout_NavMenuButton, ItemsControl).Items.Count - 1
            ' First of three consecutive loops that mirror into LayerModeStackPanel_Layoutribbon.
            ' The ShapeSpecificPanel and Layout2 loops follow and search the same panel.
            Dim obj = CType(HorizontalMenuStackPanelLayout_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Shape Specific Panels
        For index = 0 To CType(HorizontalMenuStackPanel_ShapeSpecificPanel_NavMenuButton, ItemsControl).Items.Count - 1
            ' Shape-specific buttons have no ribbon panel of their own. Their partners are
            ' searched for in LayerModeStackPanel_Layoutribbon.
            Dim obj = CType(HorizontalMenuStackPanel_ShapeSpecificPanel_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            End If
        Next
        ' Last loop writing to LayerModeStackPanel_Layoutribbon, so its result holds for any
        ' partner name it shares with the two earlier layout loops.
        For index = 0 To CType(HorizontalMenuStackPanelLayout2_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelLayout2_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Layoutribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Symbol
        For index = 0 To CType(HorizontalMenuStackPanelSymbol_NavMenuButton, ItemsControl).Items.Count - 1
            ' Symbol buttons pair only with LayerModeStackPanel_Symbolribbon.
            Dim obj = CType(HorizontalMenuStackPanelSymbol_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Symbolribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Symbolribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If

                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Symbolribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Symbolribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If

                Next
            End If
        Next
        'Fill Combination
        For index = 0 To CType(HorizontalMenuStackPanelCombination_NavMenuButton, ItemsControl).Items.Count - 1
            ' Combination buttons pair only with LayerModeStackPanel_Combinationribbon.
            Dim obj = CType(HorizontalMenuStackPanelCombination_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Combinationribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Combinationribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Combinationribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Combinationribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        'Fill Filter
        For index = 0 To CType(HorizontalMenuStackPanelFilter_NavMenuButton, ItemsControl).Items.Count - 1
            ' Filter buttons pair only with LayerModeStackPanel_Filterribbon.
            Dim obj = CType(HorizontalMenuStackPanelFilter_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Filterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Filterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If

                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_Filterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_Filterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Third and final pass that sets visibility inside
        ' HorizonMenuStackPanel_classicEditribbon.
        For index = 0 To CType(HorizontalMenuStackPanelEdit3_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelEdit3_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(HorizonMenuStackPanel_classicEditribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Third and final pass over first-character buttons. It decides the end state of any
        ' LayerModeStackPanel_FirstCharacterribbon item it reaches.
        For index = 0 To CType(HorizontalMenuStackPanelFirstCharacter3_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanelFirstCharacter3_NavMenuButton, ItemsControl).Items.Item(index)
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                CType(obj, Control).Visibility = Visibility.Collapsed
                strParentName = CType(obj, Control).Name.Replace(MainString.HORIZONTALMENUSUFFIXOG, MainString.HORIZONTALMENUSUFFIXEDIT)
                For index2 = 0 To CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Count - 1
                    Dim obj2 = CType(LayerModeStackPanel_FirstCharacterribbon, ItemsControl).Items.Item(index2)
                    If CType(obj2, Control).Name = strParentName Then
                        CType(obj2, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' The dynamic panel has no paired ribbon, so only its own buttons are switched.
        For index = 0 To CType(HorizontalMenuStackPanel_Dynamic_NavMenuButton, ItemsControl).Items.Count - 1
            Dim obj = CType(HorizontalMenuStackPanel_Dynamic_NavMenuButton, ItemsControl).Items.Item(index)
            ' Same Uid rule as every other loop. For example, with pstrid = {3, 7}, a button with
            ' Uid "7" is shown, and buttons with Uid "5" or an empty Uid are collapsed.
            If Not String.IsNullOrWhiteSpace(CType(obj, Control).Uid) AndAlso pstrid.Contains(CType(CType(obj, Control).Uid, Integer)) Then
                CType(obj, Control).Visibility = Visibility.Visible
            Else
                ' With an empty pstrid every button here is collapsed, and so is every button in
                ' the earlier loops, apart from first-pass buttons whose derived name is blank.
                CType(obj, Control).Visibility = Visibility.Collapsed
            End If
        Next
    End Sub
    ''' <summary>
    ''' Calling Functions based on the parameters
    ''' </summary>
    ''' <param name="pobjDeniedHash">Denied dynamic menu hash</param>
    ''' <param name="pobjGrantHash">Granted dynamic menu hash</param>
    ''' <remarks></remarks>
    Public Sub DynamicMenu(ByVal pobjDeniedHash As System.Collections.ArrayList, ByVal pobjGrantHash As System.Collections.ArrayList)
        ' Both lists must be non-null, because Count is read on each before any branch runs. With
        ' both empty, VisiblebasedonDynamic receives an empty list, so Contains never succeeds and
        ' the buttons are collapsed rather than shown.
        If pobjGrantHash.Count = 0 AndAlso pobjDeniedHash.Count = 0 Then
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf pobjGrantHash.Count <> 0 AndAlso pobjDeniedHash.Count <> 0 Then
            ' When both lists have entries, only the denied list is passed on and the granted list
            ' plays no part in this call.
            CollapsedbasedonDynamic(pobjDeniedHash)
        ElseIf pobjGrantHash.Count <> 0 Then
            ' Reached only when the granted list has entries and the denied list is empty. Only
            ' buttons whose Uid is in the granted list remain visible.
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf pobjDeniedHash.Count <> 0 Then
            ' Reached only when the denied list has entries and the granted list is empty. That
            ' list goes to CollapsedbasedonDynamic.
            CollapsedbasedonDynamic(pobjDeniedHash)
        End If

    End Sub
    ''' <summary>
    ''' To navigate the ribbon components using the shortcut keys
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub MyRibbon_KeyDown(e As System.Windows.Forms.KeyEventArgs)
        ' IsFocused is read before the Focus call below, so it records whether the ribbon already
        ' had focus when the key arrived.
        Dim breturn As Boolean = Me._mainRibbon.IsFocused
        ' Runs for every key, including keys with no branch below, so any key routed here moves
        ' focus to the ribbon first.
        _mainRibbon.Focus()
        ' The argument is a Windows Forms KeyEventArgs, not a WPF one, so a caller must pass it
        ' in. The branches compare only KeyCode, so modifier keys held with the letter do not
        ' change which branch runs.
        If e.KeyCode = Keys.M Then
            ' For M, keyboard focus stays on the ribbon. The application menu is only scrolled
            ' into view, not opened.
            Keyboard.Focus(_mainRibbon)
            FocusManager.SetFocusedElement(_mainRibbon, _mainRibbon)
            _applicationMenu.BringIntoView()
        ElseIf e.KeyCode = Keys.Q Then
            ' Each branch follows the same three steps. Keyboard.Focus moves keyboard focus to the
            ' target. SetFocusedElement records the target as the logical focus inside its own
            ' focus scope. BringIntoView asks any scrolling parent to make the target visible.
            Keyboard.Focus(QuickAccessToolbar)
            FocusManager.SetFocusedElement(QuickAccessToolbar, QuickAccessToolbar)
            QuickAccessToolbar.BringIntoView()
        ElseIf e.KeyCode = Keys.F Then
            ' F targets FilterApp. If that element cannot take focus, Keyboard.Focus leaves focus
            ' on the ribbon set above.
            Keyboard.Focus(FilterApp)
            FocusManager.SetFocusedElement(FilterApp, FilterApp)
            FilterApp.BringIntoView()
        ElseIf e.KeyCode = Keys.V Then
            ' V moves focus to ViewBtn and scrolls it into view.
            Keyboard.Focus(ViewBtn)
            FocusManager.SetFocusedElement(ViewBtn, ViewBtn)
            ViewBtn.BringIntoView()
        ElseIf e.KeyCode = Keys.S Then
            ' S moves focus to SortTab.
            Keyboard.Focus(SortTab)
            FocusManager.SetFocusedElement(SortTab, SortTab)
            SortTab.BringIntoView()
        ElseIf e.KeyCode = Keys.A Then
            ' A moves focus to AboutTab.
            Keyboard.Focus(AboutTab)
            FocusManager.SetFocusedElement(AboutTab, AboutTab)
            AboutTab.BringIntoView()
        ElseIf e.KeyCode = Keys.E Then
            ' E moves focus to ApplicationDescription.
            Keyboard.Focus(ApplicationDescription)
            FocusManager.SetFocusedElement(ApplicationDescription, ApplicationDescription)
            ApplicationDescription.BringIntoView()
        ElseIf e.KeyCode = Keys.T Then
            ' T moves focus to TicketsTab. Keys other than the eight letters handled here end with
            ' focus on the ribbon only.
            Keyboard.Focus(TicketsTab)
            FocusManager.SetFocusedElement(TicketsTab, TicketsTab)
            TicketsTab.BringIntoView()
        End If
    End Sub
    ''' <summary>
    ''' used to clear the filters
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Private Sub ClearFilters_onClicked(ByVal e As Object, ByVal eventargs As System.Windows.RoutedEventArgs)
        ' The signature matches a WPF RoutedEventHandler, so this can be wired to a Click event in
        ' markup. All of the work is left to ClearAllFilters.
        ClearAllFilters()
    End Sub

End Class
