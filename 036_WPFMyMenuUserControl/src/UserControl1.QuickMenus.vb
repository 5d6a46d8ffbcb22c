' Saves and applies user customisations of the ribbon menus held by UserControl1.
' WriteQuickMenusInFile joins the names of the children of a fixed set of menu items into one
' comma-separated line and writes that line to a quick-access file whose name depends on the
' screen work-area width. Removemenusaspertextfile reads a comma-separated text file line by line
' and, for each line, either collapses whole menus or passes the line to a per-tab routine, such
' as sethomeribbon or setDock, that collapses one named entry. mnuRemoveQuickLinks removes the
' clicked quick link from its group and then calls WriteQuickMenusInFile to rewrite the file.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon
Imports Utilities


Partial Public Class UserControl1
    Inherits UserControl




    ''' <summary>
    ''' Walks thirteen menu items in a fixed order, from Home1MenuItem through SetupMenuItem, and
    ''' appends each child's Name followed by a comma, so the finished line always ends with a
    ''' trailing comma. Every child must be a Control, or the CType cast throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub WriteQuickMenusInFile()
        Dim strMenu As String = String.Empty

        For iCount As Integer = 0 To Home1MenuItem.Items.Count - 1
            Dim RBB As Object = Home1MenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next
        For iCount As Integer = 0 To HomeMenuItem.Items.Count - 1
            Dim RBB As Object = HomeMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next
        For iCount As Integer = 0 To ConnectMenuItem.Items.Count - 1
            Dim RBB As Object = ConnectMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To SharePointMenuItem.Items.Count - 1
            Dim RBB As Object = SharePointMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To VesselMenuItem.Items.Count - 1
            Dim RBB As Object = VesselMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To CustomistionMenuItem.Items.Count - 1
            Dim RBB As Object = CustomistionMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next
        For iCount As Integer = 0 To GeometryMenuItem.Items.Count - 1
            Dim RBB As Object = GeometryMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next
        For iCount As Integer = 0 To CorrosionMenuItem.Items.Count - 1
            Dim RBB As Object = CorrosionMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To CADMenuItem.Items.Count - 1
            Dim RBB As Object = CADMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next
        For iCount As Integer = 0 To MeshMenuItem.Items.Count - 1
            Dim RBB As Object = MeshMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To NetworkMenuItem.Items.Count - 1
            Dim RBB As Object = NetworkMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To DelimitationMenuItem.Items.Count - 1
            Dim RBB As Object = DelimitationMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        For iCount As Integer = 0 To SetupMenuItem.Items.Count - 1
            Dim RBB As Object = SetupMenuItem.Items.Item(iCount)
            strMenu = strMenu & CType(RBB, Control).Name & ","
        Next

        ' The prefix is removed wherever it occurs in the string, not only at the start of each
        ' name, so "RBMenu_Open,RBMenu_Save," becomes "Open,Save,".
        strMenu = strMenu.Replace("RBMenu_", "")

        ' WorkArea.Width is a Double, and assigning it to an Integer converts it with rounding, so
        ' a fractional width that rounds to k_WORKAREA_1024 still selects the low-resolution file.
        Dim intWidth As Integer = System.Windows.SystemParameters.WorkArea.Width
        ' Only an exact match selects the low-resolution file, whose name puts the width digits
        ' between k_QUICKACCESS_INI_LOWRES and k_INI_EXTENSION. Every other width shares the
        ' single k_QUICKACCESS_INI file.
        If intWidth = k_WORKAREA_1024 Then
            ' Deleting the existing file first means the file ends up holding only the single line
            ' written below.
            If IO.File.Exists(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI_LOWRES & intWidth.ToString() & k_INI_EXTENSION) = True Then
                IO.File.Delete(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI_LOWRES & intWidth.ToString() & k_INI_EXTENSION)
            End If

            Dim wrQuick As StreamWriter = New StreamWriter(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI_LOWRES & intWidth.ToString() & k_INI_EXTENSION)
            wrQuick.WriteLine(strMenu)
            wrQuick.Close()
        Else
            If IO.File.Exists(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI) = True Then
                IO.File.Delete(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI)
            End If

            Dim wrQuick As StreamWriter = New StreamWriter(_outputFolder & g_Configuration & _outputSubfolder & k_QUICKACCESS_INI)
            wrQuick.WriteLine(strMenu)
            wrQuick.Close()
        End If
    End Sub

    ''' <summary>
    ''' The argument is used as a full file path, and a missing file is ignored without error. Each
    ''' line is read as "menu" or "menu,entry": a menu name alone collapses whole menus, while a
    ''' menu name followed by an entry is passed to that menu's routine so it can collapse only the
    ''' matching entry.
    ''' </summary>
    Public Sub Removemenusaspertextfile(pstrMenuName As String)
        Dim stpath As String = pstrMenuName
        Dim item As String = Nothing
        Dim chr() As Char = New Char(0) {}

        If IO.File.Exists(stpath) = False Then
            Exit Sub
        End If
        ' The reader is opened before the Try, so the Finally closes it even when parsing or a
        ' per-tab routine throws part way through the file.
        Dim str As StreamReader = New StreamReader(stpath)
        Try
        item = str.ReadLine()


        Do While Not item Is Nothing
            chr(0) = ","

            ' Split always returns at least one element, so the length check passes for every
            ' line, including an empty one. The per-tab routines read only strs(1), so any fields
            ' after the second are ignored.
            Dim strs() As String = item.Split(chr)
            If strs.Length > 0 Then
                ' Both sides are upper-cased, so the menu name in the file matches regardless of
                ' its case. A first field that matches no constant leaves the line without effect.
                Select Case strs(0).ToUpper
                    Case k_Fibirdge_ElementMenu.ToUpper
                        If strs.Length > 1 Then
                            sethomeribbon(strs)
                        Else
                            ElementMenuItem.Visibility = Visibility.Collapsed
                            Home1MenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_DeckMenu.ToUpper
                        If strs.Length > 1 Then
                            setDock(strs)
                        Else
                            InsertMenuItem.Visibility = Visibility.Collapsed
                            ' Without an entry name, this menu is handled by collapsing
                            ' InsertMenuItem, the same menu that setDock searches.
                            InsertMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_ConnectionMenu.ToUpper
                        If strs.Length > 1 Then
                            setConnect(strs)
                        Else
                            ConnectMenuItem.Visibility = Visibility.Collapsed
                            DisplayLoadMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_VesselMenu.ToUpper
                        If strs.Length > 1 Then
                            setVesseltab(strs)
                        Else
                            VesselMenuItem.Visibility = Visibility.Collapsed
                            VesselDesignMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_GeometryMenu.ToUpper
                        If strs.Length > 1 Then
                            setGeotab(strs)
                        Else
                            GeometryMenuItem.Visibility = Visibility.Collapsed
                            GeometryCorrMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_OutputTextMenu.ToUpper
                        If strs.Length > 1 Then
                            setAnimationtab(strs)
                        Else
                            QUSMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_OutputReportMenu.ToUpper
                        If strs.Length > 1 Then
                            setoutreporttab(strs)
                        Else
                            QUSREMenuItem.Visibility = Visibility.Collapsed
                            OutputReportMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_StandardMenu.ToUpper
                        If strs.Length > 1 Then
                            Setstandardtab(strs)
                        Else
                            CADMenuItem.Visibility = Visibility.Collapsed
                        End If
                    Case k_CADMenu.ToUpper
                        If strs.Length > 1 Then
                            SetcdestTab(strs)
                        Else
                            CustomistionMenuItem.Visibility = Visibility.Collapsed
                            SetupMenuItem.Visibility = Visibility.Collapsed
                        End If
                    ' Entry lines for this menu go through the same SetcdestTab routine as
                    ' k_CADMenu lines.
                    Case k_MESHMenu.ToUpper
                        If strs.Length > 1 Then
                            SetcdestTab(strs)
                        Else
                            NetworkMenuItem.Visibility = Visibility.Collapsed

                        End If
                    Case k_DELMenu.ToUpper
                        If strs.Length > 1 Then
                            setDelTab(strs)
                        Else
                            DelimitationMenuItem.Visibility = Visibility.Collapsed

                        End If
                    Case k_SETTINGSMenu.ToUpper
                        If strs.Length > 1 Then
                            setsetupab(strs)
                        Else
                            SetupMenuItem.Visibility = Visibility.Collapsed

                        End If
                End Select

            End If
            ' The next line is read at the end of each pass, and Nothing at end of file ends the
            ' loop.
            item = str.ReadLine()
        Loop
        Finally
        str.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Collapses the entry in ElementMenuItem whose trimmed, upper-cased name equals
    ''' k_Fibirdge_ElementMenu in upper case followed by strs(1) trimmed and upper-cased. For strs =
    ''' {menu, " Beam "}, the target name is that prefix followed by "BEAM".
    ''' </summary>
    Private Sub sethomeribbon(strs() As String)

        For iCount As Integer = 0 To ElementMenuItem.Items.Count - 1
            Dim obj1 As Object = CType(ElementMenuItem.Items(iCount), Object)
            ' This is an exact type test, so derived types fall through to the late-bound
            ' branches. When this branch is taken but the name does not match, the item's children
            ' are not searched, because the ElseIf and Else are skipped.
            If obj1.GetType() Is GetType(RibbonApplicationMenuItem) Then
                Dim obj2 As RibbonApplicationMenuItem = CType(obj1, RibbonApplicationMenuItem)
                If obj2.Name.Trim.ToUpper = k_Fibirdge_ElementMenu.ToUpper & strs(1).Trim.ToUpper Then
                    obj2.Visibility = Visibility.Collapsed
                    Exit For
                End If
            ElseIf obj1.name.Trim.ToUpper = k_Fibirdge_ElementMenu.ToUpper & strs(1).Trim.ToUpper Then
                obj1.Visibility = Visibility.Collapsed
                Exit For
            Else
                ' Other containers are searched one level deep. Each child is cast to
                ' RibbonApplicationMenuItem, so a child of any other type throws
                ' InvalidCastException.
                For iCount1 As Integer = 0 To obj1.Items.count - 1
                    Dim obj2 As RibbonApplicationMenuItem = CType(obj1.Items(iCount1), RibbonApplicationMenuItem)
                    If obj2.Name.Trim.ToUpper = k_Fibirdge_ElementMenu.ToUpper & strs(1).Trim.ToUpper Then
                        obj2.Visibility = Visibility.Collapsed
                        ' This Exit For leaves only the inner loop, so the outer loop goes on
                        ' scanning the remaining top-level items and can collapse a second match.
                        Exit For
                    End If
                Next
            End If
        Next


    End Sub

    ''' <summary>
    ''' Runs the same one-level search as sethomeribbon, this time over InsertMenuItem and using the
    ''' k_DeckMenu prefix.
    ''' </summary>
    Private Sub setDock(strs() As String)

        For iCount As Integer = 0 To InsertMenuItem.Items.Count - 1
            Dim obj1 As Object = CType(InsertMenuItem.Items(iCount), Object)
            If obj1.GetType() Is GetType(RibbonApplicationMenuItem) Then
                Dim obj2 As RibbonApplicationMenuItem = CType(obj1, RibbonApplicationMenuItem)
                If obj2.Name.Trim.ToUpper = k_DeckMenu.ToUpper & strs(1).Trim.ToUpper Then
                    obj2.Visibility = Visibility.Collapsed
                    Exit For
                End If
            ElseIf obj1.name.Trim.ToUpper = k_DeckMenu.ToUpper & strs(1).Trim.ToUpper Then
                obj1.Visibility = Visibility.Collapsed
                Exit For
            Else
                ' A separator has no child Items, so skipping it stops the late-bound obj1.Items
                ' below from being evaluated on it.
                If obj1.GetType() Is GetType(RibbonSeparator) Then Continue For
                For iCount1 As Integer = 0 To obj1.Items.count - 1
                    Dim obj2 As RibbonApplicationMenuItem = CType(obj1.Items(iCount1), RibbonApplicationMenuItem)
                    If obj2.Name.Trim.ToUpper = k_DeckMenu.ToUpper & strs(1).Trim.ToUpper Then
                        obj2.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the menu item held in the shared _clickedItem field from the quick-link group whose
    ''' key appears in the item's Name. The handler does nothing when the field is Nothing.
    ''' </summary>
    Private Sub mnuRemoveQuickLinks(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim lobjMI As Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
        lobjMI = _clickedItem
        If lobjMI Is Nothing Then Return
        ' Keys are tested in this order, and the first key contained in the name decides the
        ' group. A name that contains none of the keys is left in place, but the file is still
        ' rewritten below.
        If lobjMI.Name.Contains(StringTable.StaticMenuLinkKey()) Then
            rmStaticMenu.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.PayOutLinkKey()) Then
            rmQuickLinksChildPayOut.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.InquiriesLinkKey()) Then
            rmQuickLinksChildInquiries.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.FrontOfficeLinkKey()) Then
            rmQuickLinksChildFrontOffice.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.RiskManLinkKey()) Then
            rmQuickLinksChildRiskMan.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.SecurityLinkKey()) Then
            rmQuickLinksChildSecurity.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.MisLinkKey()) Then
            rmQuickLinksChildMIS.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.ExeLinkKey()) Then
            rmQuickLinksChildExe.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.TraderLinkKey()) Then
            rmQuickLinksChildTrader.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.DocumentationLinkKey()) Then
            rmQuickLinksChildDocumentation.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.BackOfficeLinkKey()) Then
            rmQuickLinksChildBackOffice.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.ReportsLinkKey()) Then
            rmQuickLinksChildReports.Items.Remove(lobjMI)
        ElseIf lobjMI.Name.Contains(StringTable.SurveillanceLinkKey()) Then
            rmQuickLinksChildSurveillance.Items.Remove(lobjMI)
        End If
        lobjMI = Nothing

        ' Rewrites the quick-access file from the current children of the menus that
        ' WriteQuickMenusInFile walks.
        WriteQuickMenusInFile()

    End Sub

End Class
