' Holds the module-wide state of an MDI trading client and the helpers that use it: form
' references, socket helpers, settings flags and the tab-cycling state kept in gobjTabFormsByName,
' gstrCurrentTabFormName and gintLastTabIndex. 퀀(True) writes each cycling form's position into
' its Tag. 퀈 and GetVisibleTabFormName then follow those tags to move focus to the next visible
' form, and FocusCurrentTabForm returns focus to the remembered form or a fallback. Other members
' frame and send outgoing text through the SocketHelper fields, open frmMultiLegMW windows, show
' message boxes that hand focus back, and run startup logging and single-instance checks. All of
' these share the public module fields, so 퀀(True) has to run before tab cycling can rely on Tag
' and gintLastTabIndex.
Imports System.Runtime.InteropServices
Imports GUI
Imports Infrastructure
Imports CommonDialog

Namespace 큕
Partial Module 퀭
#Region "DECLARATIONS"

    ''' <summary>
    ''' Supplies DefaultMWID to every window that OpenMultiLegMW creates.
    ''' </summary>
    Public gobjSessionLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Last fallback among owned forms in FocusCurrentTabForm. It is focused through FocusWindow.
    ''' </summary>
    Public gobjFloatingOrderForm As frmFloatingOrder
    ''' <summary>
    ''' Checked in FocusCurrentTabForm ahead of gobjFloatingOrderForm. It is focused through Focus()
    ''' rather than FocusWindow.
    ''' </summary>
    Public gobjFastOrderEntryPanel As frmFastOrderEntryPanel
    ''' <summary>
    ''' When True, SendTickRequest passes requests without one of the split prefixes to the 큕
    ''' overload instead of rebuilding them itself.
    ''' </summary>
    Public gblnMulticastSetting As Boolean

    ''' <summary>
    ''' SendTickRequest compares this with two a.fn values to decide whether 퀿퀦 may be used as a
    ''' fallback to 퀿큎.
    ''' </summary>
    Public gstrBroadcastModeSetting As String
    ''' <summary>
    ''' Receives eScriptWiseN in SendTickRequest, and only while ConnectedToServer is True.
    ''' </summary>
    Public 퀿퀍 As SocketConnection.SocketHelper
    ''' <summary>
    ''' Used by SendTickRequest only when 퀿큎 is Nothing and the broadcast mode is not one of its two
    ''' special values.
    ''' </summary>
    Public 퀿퀦 As SocketConnection.SocketHelper
    ''' <summary>
    ''' First choice for tick requests in SendTickRequest.
    ''' </summary>
    Public 퀿큎 As SocketConnection.SocketHelper
    ''' <summary>
    ''' SendPacket sends through this only when 퀿퀔 is True and the helper reports ConnectedToServer.
    ''' </summary>
    Public 퀿큆 As SocketConnection.SocketHelper



    ''' <summary>
    ''' Caption for the startup and error boxes shown through MyMessage.
    ''' </summary>
    Public gstrApplicationName As String
    ''' <summary>
    ''' When True, 퀈 leaves out the forms whose names are on its exclusion list when it cycles.
    ''' </summary>
    Public gblnFocusMWfrmBksSetting As Boolean
    ''' <summary>
    ''' OpenMultiLegMW appends to this list and ReloadMultiLegMWColors walks it. Entries may be
    ''' Nothing or disposed and are skipped.
    ''' </summary>
    Public gobjMultiLegMWForms As List(Of frmMultiLegMW)
    ''' <summary>
    ''' Number of live forms after which ReloadMultiLegMWColors stops reloading.
    ''' </summary>
    Public 퀚퀞 As Short
    #End Region
    ''' <summary>
    ''' FocusCurrentTabForm searches this list from its last entry back to its first.
    ''' </summary>
    Public gobjRecentForms As List(Of cmpForm)
    ''' <summary>
    ''' Maps form names to cmpForm instances, and each form's Tag holds its cycling position. A
    ''' Hashtable enumerates in hash order, not insertion order, so the positions 퀀 gives follow
    ''' that order.
    ''' </summary>
    Public gobjTabFormsByName As Hashtable
    ''' <summary>
    ''' Name of the tab form that last took focus. The a.fn.퀈() value marks that no form is current.
    ''' </summary>
    Public gstrCurrentTabFormName As String
    ''' <summary>
    ''' Highest Tag value that 퀀(True) assigned, and the point at which 퀈 wraps back to 1.
    ''' </summary>
    Public gintLastTabIndex As Integer
    ''' <summary>
    ''' OpenMultiLegMW passes the negation of this to ShowAddScrip.
    ''' </summary>
    Public gblnShowAddScripControlSetting As Boolean
    Public gintThemeMinorB As Integer
    ''' <summary>
    ''' Must be True before SendPacket will send anything.
    ''' </summary>
    Public 퀿퀔 As Boolean

    ''' <summary>
    ''' When True, SendTickRequest hands its text to 큓 instead of any socket helper.
    ''' </summary>
    Public 퀿큪 As Boolean
    ''' <summary>
    ''' SendPacket writes this before the padded header value.
    ''' </summary>
    Private 퀿큑 As String
    ''' <summary>
    ''' SendPacket writes this between the padded header value and the packet body.
    ''' </summary>
    Private 퀿퀩 As String

    ''' <summary>
    ''' Tries three sources in turn and stops at the first one that takes focus: the form named
    ''' gstrCurrentTabFormName in gobjRecentForms, then an owned form of gobjMDIWindow or one of the
    ''' two order windows, then the active MDI child or gobjMDIWindow itself.
    ''' </summary>
    Public Sub FocusCurrentTabForm(Optional ByVal bIsFromCollection As Boolean = False)
        Dim bFound As Boolean = False
        If gobjRecentForms IsNot Nothing Then
            Dim eIterator As New List(Of cmpForm)
            eIterator.AddRange(gobjRecentForms)
            eIterator.Reverse()
            ' The copy is reversed so the most recently added forms in gobjRecentForms are tried first without
            ' reordering gobjRecentForms itself.
            For Each item As cmpForm In eIterator
                If item.Name = gstrCurrentTabFormName Then
                    ' m_frmGrabAnalysis is never restored here, and neither is a form whose
                    ' ToString equals a.fn.큃큂().
                    If item IsNot My.Forms.m_frmGrabAnalysis Then
                        If item IsNot Nothing AndAlso item.ToString() <> a.fn.큃큂() AndAlso item.Visible AndAlso item.Handle <> IntPtr.Zero Then
                            FocusWindow(item.Handle)
                            bFound = True
                            gstrCurrentTabFormName = item.Name
                            Return
                        End If
                    End If
                End If
            Next
            ' Falls back to the owned forms. For the first owned form that passes the filters but
            ' is not in gobjRecentForms, the fast order panel gobjFastOrderEntryPanel takes priority over gobjFloatingOrderForm.
            If bFound = False Then
                Dim i As Short
                Dim iLast As Short = CShort(gobjMDIWindow.OwnedForms.Length - 1)
                ' With no owned forms iLast is -1, the loop body never runs, and the method clears
                ' the current name and moves on to the MDI fallback.
                For i = 0 To iLast
                    If gobjMDIWindow.OwnedForms(i) IsNot Nothing AndAlso gobjMDIWindow.OwnedForms(i).Visible AndAlso gobjMDIWindow.OwnedForms(i).Handle <> IntPtr.Zero Then
                        If gobjMDIWindow.OwnedForms(i).Text <> a.fn.퀽쿼() AndAlso gobjMDIWindow.OwnedForms(i).Text <> a.fn.퀽큵() Then
                            If gobjRecentForms IsNot Nothing Then
                                ' When gobjRecentForms is empty, no owned form or order window is
                                ' tried, so focus goes straight to the MDI fallback.
                                If gobjRecentForms.Count > 0 Then
                                    If gobjMDIWindow.OwnedForms(i).Name <> a.fn.퀽큃() AndAlso gobjMDIWindow.OwnedForms(i).Name <> a.fn.큃큂() AndAlso gobjMDIWindow.OwnedForms(i).Name <> a.fn.퀽퀵() Then
                                        ' The cast requires every owned form that reaches this
                                        ' check to be a cmpForm. Otherwise it throws, and this
                                        ' method has no handler.
                                        If gobjRecentForms.Contains(CType(gobjMDIWindow.OwnedForms(i), cmpForm)) Then
                                            FocusWindow(gobjMDIWindow.OwnedForms(i).Handle)
                                            bFound = True
                                            Return
                                        End If
                                    End If
                                    If gobjFastOrderEntryPanel IsNot Nothing Then
                                        If gobjFastOrderEntryPanel.Visible AndAlso gobjFastOrderEntryPanel.Handle <> IntPtr.Zero Then
                                            gobjFastOrderEntryPanel.Focus()
                                            Exit Sub
                                        End If
                                    End If
                                    If gobjFloatingOrderForm IsNot Nothing Then
                                        If gobjFloatingOrderForm.Visible AndAlso gobjFloatingOrderForm.Handle <> IntPtr.Zero Then
                                            FocusWindow(gobjFloatingOrderForm.Handle)
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Reached only when no candidate took focus, so no tab form is current from here
                ' on.
                gstrCurrentTabFormName = a.fn.퀈()
            End If
            ' Reached only when nothing above took the focus. When gobjRecentForms is Nothing the method does
            ' nothing at all.
            If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                Logger.WriteLog(a.fn.퀽퀏() & gobjMDIWindow.ActiveMdiChild.Name)
                FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                '' Focusing Datagrid of mwForm
                If gobjMDIWindow.ActiveMdiChild.Name = a.fn.큸퀝() Then
                    CType(gobjMDIWindow.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                End If
            Else
                Logger.WriteLog(a.fn.퀽퀐() & gobjMDIWindow.Name)
                FocusWindow(gobjMDIWindow.Handle)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With bNextExpectedForm False this targets Tag 1. With True it targets the Tag after the
    ''' current form's and wraps to 1 past gintLastTabIndex. A hidden form holding the target tag is
    ''' passed over through GetVisibleTabFormName. The result is bFound, which is True once the main
    ''' loop meets a visible eligible form or one is activated; that does not prove focus moved. An
    ''' empty or Nothing table gives False.
    ''' </summary>
    Public Function 퀈(Optional ByVal bNextExpectedForm As Boolean = False) As Boolean
        Try
            Dim bFound As Boolean = False
            Dim bActivated As Boolean = False
            Dim iTabIndex As Integer = 0
            Dim bHidden As Boolean = False
            If gobjTabFormsByName IsNot Nothing AndAlso gobjTabFormsByName.Count > 0 Then

                If bNextExpectedForm Then
                    If gstrCurrentTabFormName <> a.fn.퀈() Then
                        ' Tag holds the tab position assigned by 퀀, and the wanted form is the one
                        ' after the current. With no current form the search starts at gintLastTabIndex, the
                        ' last position.
                        iTabIndex = CInt(CType(gobjTabFormsByName(gstrCurrentTabFormName), cmpForm).Tag + 1)
                    Else
                        iTabIndex = gintLastTabIndex
                    End If
                    ' With gintLastTabIndex 3 and the current form at Tag 3, iTabIndex is 4. The
                    ' loop below finds no Tag 4 under 퀀's numbering, iTabIndex stays 4, and the
                    ' check at the end sets it to 1, so cycling wraps to the first form.
                    If iTabIndex > gintLastTabIndex Then
                        If gobjMDIWindow.ActiveMdiChild IsNot Nothing Then
                            For Each Formname As String In gobjTabFormsByName.Keys
                                ' Tag is an Object, so this comparison with an Integer is late
                                ' bound. 퀀 stores Short values there.
                                If CType(gobjTabFormsByName(Formname), cmpForm).Tag = iTabIndex Then
                                    If CType(gobjTabFormsByName(Formname), cmpForm).Visible Then
                                        gstrCurrentTabFormName = CType(gobjTabFormsByName(Formname), cmpForm).Name
                                        If gobjTabFormsByName(Formname) IsNot Nothing AndAlso CType(gobjTabFormsByName(Formname), cmpForm).Visible AndAlso CType(gobjTabFormsByName(Formname), cmpForm).Handle <> IntPtr.Zero Then
                                            FocusWindow(CType(gobjTabFormsByName(Formname), cmpForm).Handle)
                                            bHidden = False
                                        End If
                                    Else
                                        bHidden = True
                                    End If
                                End If
                            Next
                            ' With a single entry there is nothing to cycle to, so the current
                            ' name is cleared and the active MDI child or the main window takes
                            ' focus.
                            If gobjTabFormsByName.Count = 1 Then
                                gstrCurrentTabFormName = a.fn.퀈()
                                If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                                Else
                                    FocusWindow(gobjMDIWindow.Handle)
                                End If
                            End If
                            If Not bHidden AndAlso iTabIndex <= gintLastTabIndex Then
                                Return False
                            Else
                                iTabIndex = 1
                            End If
                        Else
                            iTabIndex = 1
                        End If
                    End If
                Else
                    iTabIndex = 1
                End If
                ' Tries to focus the visible eligible form whose Tag equals iTabIndex. When that
                ' form is hidden, it steps to the next visible tag instead.
                For Each Formname As String In gobjTabFormsByName.Keys
                    ' The name exclusions apply only while gblnFocusMWfrmBksSetting is True. Otherwise every entry in gobjTabFormsByName
                    ' takes part in cycling.
                    If Not ((Formname = a.fn.큃큂()) OrElse (Formname = a.fn.퀷퀊()) OrElse (Formname = a.fn.큰퀨()) OrElse (Formname = a.fn.큲큋()) OrElse (Formname = a.fn.큰퀥()) OrElse (Formname = a.fn.퀽큺()) OrElse (Formname = a.fn.퀽큲()) OrElse (Formname = a.fn.큰퀾())) OrElse Not gblnFocusMWfrmBksSetting Then
                        If CType(gobjTabFormsByName(Formname), cmpForm).Visible Then
                            bFound = True
                            ' In next mode the current form itself is never picked again, so focus
                            ' always moves on.
                            If CType(gobjTabFormsByName(Formname), cmpForm).Tag = iTabIndex AndAlso (Formname <> gstrCurrentTabFormName OrElse bNextExpectedForm = False) Then
                                'Show the form .
                                If CType(gobjTabFormsByName(Formname), cmpForm).Handle <> IntPtr.Zero Then
                                    FocusWindow(CType(gobjTabFormsByName(Formname), cmpForm).Handle)
                                    gstrCurrentTabFormName = Formname
                                    bActivated = True
                                    bFound = True
                                Else
                                    ' A zero handle means the form can't take focus, so the main
                                    ' window gets it and the second pass below may still activate
                                    ' a form.
                                    FocusWindow(gobjMDIWindow.Handle)
                                End If
                                Exit For
                            End If
                        ElseIf CType(gobjTabFormsByName(Formname), cmpForm).Tag = iTabIndex Then
                            iTabIndex += 1
                            Dim sNextForm As String = a.fn.퀈()
                            ' Example: with gintLastTabIndex 3 and the hidden form at Tag 3,
                            ' iTabIndex becomes 4 and wraps to 1, and the first visible form from
                            ' Tag 1 becomes current.
                            If iTabIndex > gintLastTabIndex Then
                                iTabIndex = 1
                                sNextForm = GetVisibleTabFormName(iTabIndex)
                                If sNextForm <> a.fn.퀈() Then
                                    gstrCurrentTabFormName = sNextForm
                                End If

                                If gobjTabFormsByName(gstrCurrentTabFormName) IsNot Nothing Then
                                    FocusWindow(CType(gobjTabFormsByName(gstrCurrentTabFormName), cmpForm).Handle)
                                Else
                                    If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                        FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                                    Else
                                        FocusWindow(gobjMDIWindow.Handle)
                                    End If
                                End If
                                Exit For
                            End If

                            sNextForm = GetVisibleTabFormName(iTabIndex)
                            If sNextForm <> a.fn.퀈() Then
                                gstrCurrentTabFormName = sNextForm
                            Else
                                ' No visible form from this tag onward, so the search restarts
                                ' from Tag 1 before giving up.
                                iTabIndex = 1
                                sNextForm = GetVisibleTabFormName(iTabIndex)

                                If sNextForm <> a.fn.퀈() Then
                                    FocusWindow(CType(gobjTabFormsByName(sNextForm), cmpForm).Handle)
                                    gstrCurrentTabFormName = sNextForm
                                    Exit For
                                End If
                            End If

                            If gobjTabFormsByName(gstrCurrentTabFormName) IsNot Nothing Then
                                FocusWindow(CType(gobjTabFormsByName(gstrCurrentTabFormName), cmpForm).Handle)
                            Else
                                If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                                Else
                                    FocusWindow(gobjMDIWindow.Handle)
                                End If
                            End If
                            Exit For
                        End If
                    End If
                Next
                ' Second pass for when the first loop focused nothing. It uses Activate instead of
                ' FocusWindow, then focuses the active MDI child without checking whether it is
                ' visible.
                If bActivated = False Then
                    For Each Formname As String In gobjTabFormsByName.Keys
                        If Not ((Formname = a.fn.큃큂()) OrElse (Formname = a.fn.퀷퀊()) OrElse (Formname = a.fn.큰퀨()) OrElse (Formname = a.fn.큲큋()) OrElse (Formname = a.fn.큰퀥()) OrElse (Formname = a.fn.퀽큺()) OrElse (Formname = a.fn.퀽큲()) OrElse (Formname = a.fn.큰퀾())) OrElse Not gblnFocusMWfrmBksSetting Then
                            If CType(gobjTabFormsByName(Formname), cmpForm).Visible Then
                                If CType(gobjTabFormsByName(Formname), cmpForm).Tag = iTabIndex _
                                    AndAlso (Formname <> gstrCurrentTabFormName OrElse bNextExpectedForm = False) Then
                                    CType(gobjTabFormsByName(Formname), cmpForm).Activate()
                                    gstrCurrentTabFormName = Formname
                                    bActivated = True
                                    bFound = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    If gobjMDIWindow.ActiveMdiChild IsNot Nothing Then FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                End If
                ' In first-form mode, a visible form that was found but not activated still gets
                ' activated through the stored current name.
                If bFound Then
                    If bActivated = False AndAlso bNextExpectedForm = False Then
                        If gstrCurrentTabFormName <> a.fn.퀈() Then
                            CType(gobjTabFormsByName(gstrCurrentTabFormName), cmpForm).Activate()
                            bActivated = True
                        End If
                    End If
                End If
            End If
            Return bFound
        Catch ex As Exception
            Logger.WriteLog(ex.Message & ex.StackTrace)
        End Try
        ' Any exception is logged and reported as False.
        Return False

    End Function
    ''' <summary>
    ''' Returns the key of the visible form whose Tag equals eTabIndex, stepping to the next tag
    ''' while matches are hidden. It returns the a.fn.퀈() value when no visible form is found. A
    ''' stepped tag only matches keys later in enumeration order, which is why a second pass runs.
    ''' gobjTabFormsByName must not be Nothing.
    ''' </summary>
    Public Function GetVisibleTabFormName(ByVal eTabIndex As Integer) As String
        Dim sFormName As String = a.fn.퀈()
        Dim bTabFound As Boolean = False
        For Each sKey As String In gobjTabFormsByName.Keys
            If CType(gobjTabFormsByName(sKey), cmpForm).Tag = eTabIndex Then
                bTabFound = True
                If CType(gobjTabFormsByName(sKey), cmpForm).Visible Then
                    sFormName = sKey
                    Return sFormName
                Else
                    ' Wraps against the table's Count, not gintLastTabIndex, so entries that got no tag widen
                    ' the range. With Count 5, index 3 moves to 4 and index 5 wraps to 1.
                    If gobjTabFormsByName.Count > eTabIndex Then
                        eTabIndex = eTabIndex + 1
                    Else
                        eTabIndex = 1
                    End If
                End If
            End If
        Next

        ' If no form had the tag at all, it is stepped once, with the same wrap, before the second
        ' pass.
        If sFormName = a.fn.퀈() Then
            If bTabFound = False Then
                If gobjTabFormsByName.Count > eTabIndex Then
                    eTabIndex = eTabIndex + 1
                Else
                    eTabIndex = 1
                End If
            End If
            For Each sKey As String In gobjTabFormsByName.Keys
                If CType(gobjTabFormsByName(sKey), cmpForm).Tag = eTabIndex Then
                    If CType(gobjTabFormsByName(sKey), cmpForm).Visible Then
                        sFormName = sKey
                        Return sFormName
                    Else
                        If gobjTabFormsByName.Count > eTabIndex Then
                            eTabIndex = eTabIndex + 1
                        Else
                            eTabIndex = 1
                        End If
                    End If
                End If
            Next
        End If


        Return sFormName
    End Function
    ''' <summary>
    ''' Checks owned forms first, then MDI children, then the MDI window itself, and returns the
    ''' first Name whose Handle matches. Otherwise it returns a.fn.퀽퀭().
    ''' </summary>
    Public Function GetFormNameByHandle(ByVal eHandle As IntPtr) As String
        If gobjMDIWindow IsNot Nothing Then
            For Each frmOwned As Form In gobjMDIWindow.OwnedForms
                If frmOwned.Handle = eHandle Then
                    Return frmOwned.Name
                End If
            Next
            For Each frmChild As Form In gobjMDIWindow.MdiChildren
                If frmChild.Handle = eHandle Then

                    Return frmChild.Name
                End If
            Next
            If gobjMDIWindow.Handle = eHandle Then
                Return gobjMDIWindow.Name
            End If
        End If
        ' Also returned when gobjMDIWindow is Nothing.
        Return a.fn.퀽퀭()
    End Function
    ''' <summary>
    ''' With bIsFromCollection, this renumbers Tag from 1 upward in Hashtable enumeration order over
    ''' the non-excluded forms, hidden ones included, and stores the top value in gintLastTabIndex. Three eligible
    ''' forms give tags 1, 2, 3 and gintLastTabIndex = 3. In that mode the result is always False. Without it, gintLastTabIndex
    ''' is left as is and True means some non-excluded form is visible.
    ''' </summary>
    Public Function 퀀(Optional ByVal bIsFromCollection As Boolean = False) As Boolean
        Dim bfound As Boolean = False
        Dim itabIndex As Short = 0
        If gobjTabFormsByName IsNot Nothing AndAlso gobjTabFormsByName.Count > 0 Then
            For Each Formname As String In gobjTabFormsByName.Keys
                ' This exclusion list is shorter than the one in 퀈 and does not depend on gblnFocusMWfrmBksSetting, so
                ' forms tagged here may still be skipped when cycling.
                If Not ((Formname = a.fn.퀷퀊()) OrElse (Formname = a.fn.큰퀨()) OrElse (Formname = a.fn.큲큋()) OrElse (Formname = a.fn.큰퀥()) OrElse (Formname = a.fn.퀽큺()) OrElse (Formname = a.fn.퀽큲())) Then
                    If CType(gobjTabFormsByName(Formname), cmpForm).Visible Then
                        ' In check mode the loop ends at the first visible eligible form, and no
                        ' tags are written.
                        If Not bIsFromCollection Then
                            bfound = True
                            Exit For
                        End If
                    End If
                    ' Hidden forms are numbered as well, so tags stay stable as forms are shown
                    ' and hidden.
                    If bIsFromCollection Then
                        itabIndex += 1
                        CType(gobjTabFormsByName(Formname), cmpForm).Tag = itabIndex
                    End If
                End If
            Next
        End If
        ' Only collection mode updates gintLastTabIndex. An empty table sets it to 0.
        If bIsFromCollection Then
            gintLastTabIndex = itabIndex
        End If
        Return bfound
    End Function
    ''' <summary>
    ''' Calls LoadUserSelectedColors on each live frmMultiLegMW in list order. The count check runs
    ''' after every item, so with 퀚퀞 at 2 the loop stops right after the second live form. Any
    ''' exception, including gobjMultiLegMWForms being Nothing, ends the reload without logging.
    ''' </summary>
    Public Sub ReloadMultiLegMWColors()
        Try
            Dim myMultiLegMW As frmMultiLegMW
            Dim i As Integer
            Dim iCount As Integer = 0

            For i = 0 To gobjMultiLegMWForms.Count - 1
                If gobjMultiLegMWForms.Item(i) IsNot Nothing Then
                    If Not gobjMultiLegMWForms.Item(i).IsDisposed Then
                        myMultiLegMW = gobjMultiLegMWForms.Item(i)
                        myMultiLegMW.LoadUserSelectedColors()
                        iCount += 1
                        myMultiLegMW = Nothing
                    End If
                End If
                If iCount = 퀚퀞 Then
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a borderless MDI child titled formName and shows it, then loads Token into it. Only
    ''' after that does it register the form in gobjMultiLegMWForms and set the add-scrip control
    ''' from gblnShowAddScripControlSetting. Any exception is logged and gives False.
    ''' </summary>
    Public Function OpenMultiLegMW(ByVal Token As Integer, ByVal formName As String) As Boolean

        Try
            Dim multilegForm As New frmMultiLegMW

            ' MdiParent must be set before Show so the window opens inside gobjMDIWindow.
            multilegForm.MdiParent = gobjMDIWindow
            multilegForm.MarketWatchId = gobjSessionLoginDetails.DefaultMWID
            multilegForm.FormBorderStyle = FormBorderStyle.None
            multilegForm.Text = formName
            ' Show comes before LoadMultiLegMW, so the form's handle and controls exist while the
            ' token loads.
            multilegForm.Show()
            multilegForm.LoadMultiLegMW(Token)
            gobjMultiLegMWForms.Add(multilegForm)
            multilegForm.ShowAddScrip((Not gblnShowAddScripControlSetting), False)
            Return True
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀲() & ex.StackTrace & ex.Message)
            Return False
        End Try
       
    End Function

    ''' <summary>
    ''' These shorter overloads fill in the a.fn.퀈() value as title and, where no buttons are given,
    ''' OK. They all end in the six-argument overload.
    ''' </summary>
    Public Function ShowMessageAndRefocus(ByVal eMain As Form, ByVal ePrompt As String, ByVal eCaption As String, ByVal eIcon As MessageBoxIcon) As DialogResult
        Return ShowMessageAndRefocus(eMain, ePrompt, eCaption, a.fn.퀈(), MessageBoxButtons.OK, eIcon)

    End Function
    Public Function ShowMessageAndRefocus(ByVal eMain As Form, ByVal ePrompt As String, ByVal eCaption As String, ByVal eTitle As String, ByVal eIcon As MessageBoxIcon) As DialogResult
        Return ShowMessageAndRefocus(eMain, ePrompt, eCaption, a.fn.퀈(), MessageBoxButtons.OK, eIcon)

    End Function
    Public Function ShowMessageAndRefocus(ByVal eMain As Form, ByVal ePrompt As String, ByVal eCaption As String, ByVal eButton As MessageBoxButtons, ByVal eIcon As MessageBoxIcon) As DialogResult
        Return ShowMessageAndRefocus(eMain, ePrompt, eCaption, a.fn.퀈(), eButton, eIcon)
    End Function
    ''' <summary>
    ''' The box is owned by gobjMDIWindow when it exists, not by eMain. Focus then goes back to eMain, which
    ''' must not be Nothing.
    ''' </summary>
    Public Function ShowMessageAndRefocus(ByVal eMain As Form, ByVal ePrompt As String, ByVal eCaption As String, ByVal eTitle As String, ByVal eButton As MessageBoxButtons, ByVal eIcon As MessageBoxIcon) As DialogResult
        Dim eResult As DialogResult
        If gobjMDIWindow IsNot Nothing Then
            eResult = System.Windows.Forms.MessageBox.Show(gobjMDIWindow, ePrompt, eCaption, eButton, eIcon)
        Else
            eResult = System.Windows.Forms.MessageBox.Show(ePrompt, eCaption, eButton, eIcon)
        End If
        eMain.Focus()
        Return eResult
    End Function

    ''' <summary>
    ''' Shows one message built from eMessage, eCaption and ex.Message joined by a.fn separators,
    ''' with an Exclamation icon. ex must not be Nothing.
    ''' </summary>
    Public Sub 큕(ByVal eMessage As String, ByVal eCaption As String, ByRef ex As Exception)
        MyMessage.Show(eMessage + a.fn.퀽퀷() + eCaption + a.fn.퀽큨() + ex.Message, a.fn.퀈(), a.fn.퀽큜(), CustomDialogIcons.Exclamation)
    End Sub


    ''' <summary>
    ''' Logging and the handlers for UI-thread and unhandled exceptions are set up first, so the
    ''' single-instance check that follows is itself logged. False means another process with the
    ''' same name is running. A failure during the check is logged and still gives True.
    ''' </summary>
    Public Function StartLoggingAndCheckSingleInstance() As Boolean
        Try
            StartTraceLogger()

            Dim eThreadExceptionEventHandler As New Threading.ThreadExceptionEventHandler(AddressOf LogThreadException)

            AddHandler Application.ThreadException, eThreadExceptionEventHandler
            AddHandler AppDomain.CurrentDomain.UnhandledException, New UnhandledExceptionEventHandler(AddressOf LogUnhandledException)
            Logger.WriteLog(a.fn.퀽퀰())
        Catch ex As Exception
            MyMessage.Show(a.fn.퀽큊() + ex.Message, gstrApplicationName, a.fn.퀎퀢(), CustomDialogIcons.Error)
        End Try

        Try
            ' The array includes this process, so one running copy plus this one gives two entries
            ' and UBound 1.
            If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
                MyMessage.Show(a.fn.퀽큰(), gstrApplicationName, a.fn.퀎퀢(), CustomDialogIcons.Error)

                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀯() & ex.Message & a.fn.퀽큸() & ex.StackTrace)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The TraceLogger and its file name must be assigned before StartLogger runs, so logging
    ''' starts against that file.
    ''' </summary>
    Private Sub StartTraceLogger()
        Dim eLogProcessor As LogProcessor = LogProcessor.GetInstance
        eLogProcessor.CurrentLogger = TraceLogger.GetInstance
        CType(eLogProcessor.CurrentLogger, TraceLogger).TRACE_FILE_NAME = a.fn.퀽큱()
        eLogProcessor.StartLogger(False)
    End Sub

    ''' <summary>
    ''' Builds the frame as 퀿큑, then the result of the 큕 overload on the trimmed ePacket.큕() value
    ''' with 10, then 퀿퀩, then ePacket.ToString(). It returns True only when the frame was handed to
    ''' 퀿큆. Exceptions are logged and give False.
    ''' </summary>
    Public Function SendPacket(ByRef ePacket As 퀭.ep) As Boolean
        Try
            Dim sbPacket As New System.Text.StringBuilder
            sbPacket.Append(퀿큑)
            sbPacket.Append(큕(ePacket.큕().Trim(), 10))
            sbPacket.Append(퀿퀩)
            sbPacket.Append(ePacket.ToString())
            If Not 퀿큆 Is Nothing AndAlso 퀿퀔 = True AndAlso 퀿큆.ConnectedToServer = True Then
                퀿큆.send(sbPacket.ToString, True)
                sbPacket.Length = 0
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀟() & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' If the file named by a.fn.퀽큶() is missing under the startup folder but a.fn.퀽퀹() exists,
    ''' that program runs and Shell waits for it. The process then ends after a message either way.
    ''' Otherwise the method subscribes 큵 to ForceDoEvent and raises the process priority to High.
    ''' </summary>
    Public Sub 퀓()
        Try

            If IO.File.Exists(Application.StartupPath & a.fn.퀽큶()) = False Then
                If IO.File.Exists(a.fn.퀽퀹()) Then
                    Shell(a.fn.퀽퀹(), AppWinStyle.NormalFocus, True)
                    If IO.File.Exists(Application.StartupPath & a.fn.퀽큶()) = False Then
                        MyMessage.Show(a.fn.퀽퀌(), gstrApplicationName, a.fn.퀽퀍(), CustomDialogIcons.Information)
                        End
                    Else
                        MyMessage.Show(a.fn.퀽퀦(), gstrApplicationName, a.fn.퀽큎(), CustomDialogIcons.Information)
                        End
                    End If
                End If
            End If

            AddHandler DataForStocks.GetDataForStocks.ForceDoEvent, AddressOf 큵


            System.Diagnostics.Process.GetCurrentProcess.PriorityClass = System.Diagnostics.ProcessPriorityClass.High
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀓() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' eTickData is ByRef and may come back rewritten by the split path. Blank input sends nothing.
    ''' </summary>
    Public Sub SendTickRequest(ByRef eTickData As String)
        If Not String.IsNullOrWhiteSpace(eTickData) Then
            Try

                Dim eScriptWiseN As String = a.fn.퀈()
                Dim eScriptWise As Boolean = False

                Dim EncloseRequired As Boolean
                Dim IsThisMarketWatchScript As Boolean
                Dim StartsAsMarketWatch As Boolean

                ' This prefix decides IsThisMarketWatchScript only on the split path, where the
                ' assignment further down copies it.
                If eTickData.StartsWith(a.fn.큞퀬()) Then
                    StartsAsMarketWatch = True
                End If


                ' Requests with these prefixes always take the split path below, even when gblnMulticastSetting is
                ' set.
                If eTickData.StartsWith(a.fn.퀽퀆()) OrElse eTickData.StartsWith(a.fn.큪큠()) OrElse eTickData.StartsWith(a.fn.큨큡()) OrElse eTickData.StartsWith(a.fn.큨큳()) Then
                    eScriptWise = True
                End If

                If gblnMulticastSetting AndAlso Not eScriptWise Then
                    큕(eTickData, eScriptWiseN, EncloseRequired, IsThisMarketWatchScript)

                Else
                    ' The split path needs at least four '|' fields for the two prefixes handled
                    ' first. Fewer fields throw, and the Catch logs it.
                    Dim iArr() As String = eTickData.Split(New Char() {"|"c})
                    Dim LocaleTickData As New System.Text.StringBuilder

                    If iArr(0).Trim().ToUpper = a.fn.퀽큠() OrElse iArr(0).Trim().ToUpper = a.fn.퀽쿾() Then

                        LocaleTickData.Append(iArr(0))
                        LocaleTickData.Append(a.fn.큄())
                        LocaleTickData.Append(iArr(1))
                        LocaleTickData.Append(a.fn.큄())
                        LocaleTickData.Append(iArr(2))
                        LocaleTickData.Append(a.fn.큄())

                        Dim iScripArr() As String

                        If IsThisMarketWatchScript Then
                            iScripArr = iArr(4).Split(New Char() {"~"c})
                        Else
                            iScripArr = iArr(3).Split(New Char() {"~"c})

                        End If


                        ' Keeps the part before '^' of each non-blank '~' entry, each followed by
                        ' a.fn.퀫퀕(). Example: field "101^N~202^B" adds 101 and 202.
                        For i As Integer = 0 To iScripArr.Length - 1
                            If Not String.IsNullOrWhiteSpace(iScripArr(i)) Then
                                Dim iTempArr() As String = iScripArr(i).Split(New Char() {"^"c})
                                LocaleTickData.Append(iTempArr(0))
                                LocaleTickData.Append(a.fn.퀫퀕())
                            End If
                        Next

                        eTickData = LocaleTickData.ToString
                    ElseIf iArr(0).Trim().ToUpper = a.fn.퀽퀔() OrElse iArr(0).Trim().ToUpper = a.fn.퀽퀚() Then
                        ' Cuts the text at the first a.fn.퀫퀕(). Without that separator IndexOf
                        ' gives -1, Substring throws, and the request is only logged.
                        eTickData = eTickData.Substring(0, eTickData.IndexOf(a.fn.퀫퀕()))
                    End If

                    IsThisMarketWatchScript = StartsAsMarketWatch

                End If

                ' The text goes out when it is not blank or when EncloseRequired is False.
                If Not EncloseRequired OrElse Not String.IsNullOrWhiteSpace(eTickData) Then
                    If 퀿큪 Then
                        큓(eTickData)
                    Else
                        ' For these two gstrBroadcastModeSetting values only 퀿큎 is used. Otherwise 퀿퀦 is the fallback
                        ' when 퀿큎 is Nothing. These sends do not check ConnectedToServer.
                        If gstrBroadcastModeSetting = a.fn.퀫퀬() Or gstrBroadcastModeSetting = a.fn.퀘쿾() Then
                            If 퀿큎 IsNot Nothing Then
                                퀿큎.send(eTickData, False)
                                If IsThisMarketWatchScript Then
                                    퀿큎.MarketWatchSent = True
                                End If
                            End If
                        Else
                            If 퀿큎 IsNot Nothing Then
                                퀿큎.send(eTickData, False)
                                If IsThisMarketWatchScript Then
                                    퀿큎.MarketWatchSent = True
                                End If
                            ElseIf 퀿퀦 IsNot Nothing Then
                                퀿퀦.send(eTickData, False)
                                If IsThisMarketWatchScript Then
                                    퀿퀦.MarketWatchSent = True
                                End If
                            End If
                        End If
                    End If
                End If

                ' 퀿퀍 is used in addition to the paths above. On the split path eScriptWiseN keeps
                ' its initial a.fn.퀈() value.
                If 퀿퀍 IsNot Nothing AndAlso 퀿퀍.ConnectedToServer = True Then
                    If Not String.IsNullOrWhiteSpace(eScriptWiseN) Then
                        퀿퀍.send(eScriptWiseN, False)
                    End If
                    If IsThisMarketWatchScript Then 퀿퀍.MarketWatchSent = True
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀽퀎() & ex.Message)
            End Try
        End If
    End Sub

End Module
End Namespace
