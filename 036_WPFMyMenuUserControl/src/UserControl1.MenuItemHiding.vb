' Hides one named menu entry in one of three ribbon tabs by setting its Visibility to Collapsed.
' Each method reads the entry name from index 1 of a string array and builds the target name from
' that tab's StringTable prefix plus the name. Both sides are upper-cased, and the name and e(1)
' are trimmed. Each top-level item is checked itself. Items that are not exactly
' RibbonApplicationMenuItem also have their child collection searched through late-bound access.
' Only the first match is collapsed, and nothing changes when no name matches.
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon
Imports StringResources

Partial Public Class UserControl1
    Inherits UserControl

    ''' <summary>
    ''' Index 0 of e is never read. An array with fewer than two elements throws
    ''' IndexOutOfRangeException once the first item is compared.
    ''' </summary>
    Private Sub HideThirdMenuItem(e As String())
        For itemIndex As Integer = 0 To ThirdMenuTab.Items.Count - 1
            Dim menuItem As Object = ThirdMenuTab.Items(itemIndex)
            ' The exact type comparison sends subclasses of RibbonApplicationMenuItem to the Else
            ' branch, where they are also searched as containers.
            If (menuItem.GetType() Is GetType(RibbonApplicationMenuItem)) Then
                ' For e(1) = " open ", an item matches when its trimmed, upper-cased name equals
                ' the upper-cased prefix followed by OPEN, so case and surrounding spaces in the
                ' name and in e(1) are ignored.
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.ThirdMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                ' An item that is not a Control throws InvalidCastException at this cast before
                ' its children are reached.
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.ThirdMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' The collection and its size are read by name through CallByName, so the item
                ' only needs those members at run time. A size of 0 gives -1, and the inner loop
                ' is skipped.
                Dim rgc As Integer = CInt(CallByName(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get), StringTable.CollectionSizeMemberName(), CallType.Get) - 1)
                For rgi As Integer = 0 To rgc
                    Dim rgam As RibbonApplicationMenuItem
                    ' Passing rgi makes this an indexed property get. A child that is not a
                    ' RibbonApplicationMenuItem throws InvalidCastException here.
                    rgam = CType(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get, rgi), RibbonApplicationMenuItem)
                    ' Exit Sub ends the whole search, which has the same effect as Exit For above
                    ' because nothing follows the outer loop.
                    If (rgam.Name.Trim().ToUpper() = (StringTable.ThirdMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then rgam.Visibility = Visibility.Collapsed : Exit Sub
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' This method runs the same search as HideThirdMenuItem, but against SecondMenuTab with
    ''' SecondMenuPrefix.
    ''' </summary>
    Private Sub HideSecondMenuItem(e As String())
        For itemIndex As Integer = 0 To SecondMenuTab.Items.Count - 1
            Dim menuItem As Object
            menuItem = SecondMenuTab.Items(itemIndex)
            ' 2군 : 아이템중에 앱플리케이션메뉴아이템이 있음.
            If (menuItem.GetType() Is GetType(RibbonApplicationMenuItem)) Then
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.SecondMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.SecondMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' 3군 : 아이템중에 리본그룹이 있는데 또 그 아이템중에 앱플리케이션메뉴아이템이 있음.
                Dim rgc As Integer = CInt(CallByName(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get), StringTable.CollectionSizeMemberName(), CallType.Get) - 1)
                For rgi As Integer = 0 To rgc
                    Dim rgam As RibbonApplicationMenuItem
                    rgam = CType(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get, rgi), RibbonApplicationMenuItem)
                    If (rgam.Name.Trim().ToUpper() = (StringTable.SecondMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then rgam.Visibility = Visibility.Collapsed : Exit Sub
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' This method runs the same search against FirstMenuTab with FirstMenuPrefix.
    ''' </summary>
    Private Sub HideFirstMenuItem(e As String())
        For itemIndex As Integer = 0 To FirstMenuTab.Items.Count - 1
            Dim menuItem As Object = FirstMenuTab.Items(itemIndex)
            ' 2군 : 아이템중에 앱플리케이션메뉴아이템이 있음.
            If (menuItem.GetType() Is GetType(RibbonApplicationMenuItem)) Then
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.FirstMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
            Else
                If (CType(menuItem, Control).Name.Trim().ToUpper() = (StringTable.FirstMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then
                    CType(menuItem, Control).Visibility = Visibility.Collapsed
                    Exit For
                End If
                ' 3군 : 아이템중에 리본그룹이 있는데 또 그 아이템중에 앱플리케이션메뉴아이템이 있음.
                Dim rgc As Integer = CInt(CallByName(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get), StringTable.CollectionSizeMemberName(), CallType.Get) - 1)
                For rgi As Integer = 0 To rgc
                    Dim rgam As RibbonApplicationMenuItem
                    rgam = CType(CallByName(menuItem, StringTable.CollectionMemberName(), CallType.Get, rgi), RibbonApplicationMenuItem)
                    If (rgam.Name.Trim().ToUpper() = (StringTable.FirstMenuPrefix().ToUpper() + e(1).Trim().ToUpper())) Then rgam.Visibility = Visibility.Collapsed : Exit Sub
                Next
            End If
        Next
    End Sub
End Class
