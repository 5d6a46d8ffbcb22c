' Loads the fit-to-column flags from the user settings stores into globals, and resets per-session
' globals by closing and disposing connections and clearing caches. It also places the shared
' add-script bar forms (gobjScripAddForm, gobjScripAddNewForm) against frmMDI.ElementHost1, with
' the host height and bar size computed from the leg count. Docked panels are built through a
' Crownwood DockingManager with theme colours and with handlers that block its context menu and
' stop content from hiding. MDI children of gobjMDIWindow can be found or created by type or type
' name. Small helpers convert WPF key events to Windows Forms ones, parse comma-separated scrip
' lists, make text boxes read-only with tooltips, open an indices window and reset contract
' selectors.
Imports a

Namespace 큕
Partial Module 퀭


    Public Sub ReadFitToColumnSettingsFromSql()
        ' gblnFitToColumnSettingsRead is set only after both values are read and converted. A stored value that CBool
        ' cannot parse throws after gblnFitToColumnSetting may already have been updated, and the error is logged.
        Try
            gblnFitToColumnSetting = CBool(Global.UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, Global.UserSettingsSQL.FitToColumn, CStr(False)))
            gblnFitToHeaderDataSetting = CBool(Global.UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, Global.UserSettingsSQL.FitToHeaderData, CStr(False)))
            gblnFitToColumnSettingsRead = True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.퀽큭() & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' This matches ReadFitToColumnAllSettingsFromSql but reads through UserSettings with gobjUserSettingsSQLiteConn instead of UserSettingsSQL. ResetSessionState closes,
    ''' disposes and clears gobjUserSettingsSQLiteConn.
    ''' </summary>
    Public Sub ReadFitToColumnAllSettingsFromSQLite()
        Try
            gblnFitToColumnAllSetting = CBool(Global.UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, Global.UserSettings.FitToColumnAll, CStr(False)))
            gblnFitToHeaderDataAllSetting = CBool(Global.UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, Global.UserSettings.FitToHeaderDataAll, CStr(False)))
            gblnFitToColumnAllSettingsRead = True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈큕() & ex.Message)
        End Try
    End Sub
    Public Sub ReadFitToColumnAllSettingsFromSql()
        Try
            gblnFitToColumnAllSetting = CBool(Global.UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, Global.UserSettingsSQL.FitToColumnAll, CStr(False)))
            gblnFitToHeaderDataAllSetting = CBool(Global.UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, Global.UserSettingsSQL.FitToHeaderDataAll, CStr(False)))
            ' Set last, so a True flag means both All values were converted; a failed CBool on the
            ' second key leaves the first one updated and this flag unchanged.
            gblnFitToColumnAllSettingsRead = True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈퀫() & ex.Message)
        End Try
    End Sub
    Public Function 큕(ByVal value As Long, ByVal text As String) As Boolean
        Return 퀎퀌
    End Function

    ''' <summary>
    ''' Puts the session globals back to their starting values and releases session resources. One
    ''' Try covers every step, so an exception in an early step skips all later resets and is only
    ''' logged.
    ''' </summary>
    Public Sub ResetSessionState()
        Try
            gblnTimeInStatusStripDefaultSetting = True
            퀚퀙 = False
            퀀(SocketConnection.SocketHelper.Compression_Normal)
            퀚큱.퀖큅 = False
            퀚큸.퀖큅 = False
            gstrArbitrageOrderPriceTypeSetting = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP
            gstrArbitrageOrderVolumeTypeSetting = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED
            gstrArbitrageOrderVolumeValueSetting = fn.퀈()
            ' Close runs only on a connection that is not already closed, then Dispose, then the
            ' field is set to Nothing so later code sees no connection. The next session must
            ' assign a new connection before the SQLite settings readers can use it.
            If gobjUserSettingsSQLiteConn IsNot Nothing Then
                If gobjUserSettingsSQLiteConn.State <> ConnectionState.Closed Then
                    gobjUserSettingsSQLiteConn.Close()
                End If
                gobjUserSettingsSQLiteConn.Dispose()
                gobjUserSettingsSQLiteConn = Nothing
            End If

            ' 퀚퀍 is torn down with the same close, dispose and clear sequence as the SQLite
            ' connection.
            If 퀚퀍 IsNot Nothing Then
                If 퀚퀍.State <> ConnectionState.Closed Then
                    퀚퀍.Close()
                End If
                퀚퀍.Dispose()
                퀚퀍 = Nothing
            End If
            gblnShowDownloadScriptsWarningOnLoginSetting = True
            퀚퀧 = Nothing


            ' Clearing these hashes drops what cmpForm stored for the previous session; whatever
            ' reads them next has to handle Nothing.
            GUI.cmpForm.FormsHash = Nothing
            GUI.cmpForm.FormColumnHash = Nothing

            퀚퀡 = Nothing
            퀚큘 = Nothing
            퀚퀈 = Nothing
            gobjNetPositionCache = Nothing
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈퀘() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing first means repeated calls on the same combo never add duplicate entries.
    ''' SelectedIndex 1 selects EOSESS, the second item added.
    ''' </summary>
    Public Sub 큕(ByRef combo As GUI.cmpCombobox)
        combo.Items.Clear()
        combo.Items.Add(Constants.General.EOTODY)
        combo.Items.Add(Constants.General.EOSESS)
        combo.SelectedIndex = 1
    End Sub

#Region "CustomizeMW"

    ''' <summary>
    ''' Shows the frmScripAdd bar for a multi-leg market watch window, sized to one 23-pixel row per
    ''' leg, then hands it the script to add. Any exception, including one from creating the form,
    ''' is swallowed with no log.
    ''' </summary>
    Public Sub 큕(ByVal legCount As Short, ByVal firstList As ArrayList, ByVal secondList As ArrayList, ByVal thirdList As ArrayList, ByVal marketWatchId As Long, ByRef lobj As frmMultiLegMW_1, ByVal script As String)
        Try
            ' On first use, the form is shown at Opacity 0 and hidden at once, so its window is
            ' created without a visible flash before it is sized and positioned below.
            If gobjScripAddForm Is Nothing Then
                gobjScripAddForm = New frmScripAdd
                gobjScripAddForm.ShowInTaskbar = False
                gobjScripAddForm.Opacity = 0
                gobjScripAddForm.SendToBack()
                gobjScripAddForm.Show()
                gobjScripAddForm.Hide()
                gobjScripAddForm.큕.setCloseButton(gblnShowAddScripControlSetting)
            End If
            If Not gobjScripAddForm Is Nothing Then
                If gobjScripAddForm.Owner Is Nothing Then
                    gobjScripAddForm.Owner = gobjMDIWindow
                End If
                ' With the same leg count already visible, the bar only takes focus. setActiveMW,
                ' setInitialInfo and AddScript are not called, so the script passed in is not
                ' added on this path.
                If gobjScripAddForm.mintNumberOfLegs = legCount Then
                    If gobjScripAddForm.Visible Then
                        gobjScripAddForm.Focus()
                        Exit Sub
                    End If
                End If
            End If
            gobjScripAddForm.setActiveMW = lobj
            gobjScripAddForm.setInitialInfo(legCount, firstList, secondList, thirdList, marketWatchId)
            Try
                gobjScripAddForm.SuspendLayout()
                ' Multi-leg layout: the host grows by 23 per leg on a base of 80, or 77 when
                ' frmMDI is narrower than 1600. The bar's top is the host height minus its own
                ' height. For example, 3 legs on a wide window give 80 + 69 = 149, and Top = 149 -
                ' 69 = 80.
                If legCount > 1 Then
                    If My.Forms.frmMDI.Width >= 1600 Then
                        My.Forms.frmMDI.ElementHost1.Height = 80 + (23 * legCount)
                    Else
                        My.Forms.frmMDI.ElementHost1.Height = 77 + (23 * legCount)
                    End If

                    gblnScripAddBarHeightSet = True
                    ' Top depends on the ElementHost1.Height set just above, so the height must be
                    ' assigned first.
                    gobjScripAddForm.Top = My.Forms.frmMDI.ElementHost1.Height - (23 * legCount)
                    ' The minimum width is 1600 and the maximum is the primary screen width; the
                    ' bar is sized to the full screen width, and only its height changes with
                    ' legCount.
                    gobjScripAddForm.MinimumSize = New Size(1600, 23 * legCount)
                    gobjScripAddForm.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, 23 * legCount)
                    gobjScripAddForm.Size = New Size(Screen.PrimaryScreen.Bounds.Width, 23 * legCount)
                    gobjScripAddForm.큕.Size = New Size(1600, 23 * legCount)
                Else
                    ' While gblnScripAddBarHeightSet is True, single-leg calls leave the panel height as it is.
                    If Not gblnScripAddBarHeightSet Then
                        ' A single leg gives a host height of 103, or 100 below 1600 width, which
                        ' is the multi-leg formula with legCount = 1 (80 + 23 or 77 + 23).
                        If My.Forms.frmMDI.Width >= 1600 Then
                            My.Forms.frmMDI.ElementHost1.Height = 103
                        Else
                            My.Forms.frmMDI.ElementHost1.Height = 100
                        End If
                        gblnScripAddBarHeightSet = True
                    End If
                    gobjScripAddForm.Top = My.Forms.frmMDI.ElementHost1.Height - 23
                    gobjScripAddForm.MinimumSize = New Size(1600, 23)
                    gobjScripAddForm.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, 23)
                    gobjScripAddForm.Size = New Size(Screen.PrimaryScreen.Bounds.Width, 23)
                    gobjScripAddForm.큕.Size = New Size(1600, 23)
                End If
                ' Undoes the Opacity 0 set at creation, so the bar is opaque when made visible.
                gobjScripAddForm.Opacity = 100
                gobjScripAddForm.Visible = True
                gobjScripAddForm.BringToFront()
                ' The form's mintNumberOfLegs is recorded here; the early exit above compares
                ' against it on the next call. gintScripAddLegCount keeps the same count globally.
                gobjScripAddForm.mintNumberOfLegs = legCount
                gintScripAddLegCount = legCount
                gobjScripAddForm.AddScript(script)
                gobjScripAddForm.Activate()
                If Not gblnScripAddBarHeightSet Then
                    My.Forms.frmMDI.ElementHost1.Height = My.Forms.frmMDI.ElementHost1.Height + 23
                    gblnScripAddBarHeightSet = True
                End If
                If Not gblnShowAddScripControlSetting Then
                End If
            Catch ex As Exception

            End Try
            ' ResumeLayout runs outside the inner Try, so layout is resumed even when a step
            ' between SuspendLayout and here throws.
            gobjScripAddForm.ResumeLayout()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same job as the frmMultiLegMW_1 overload, but for frmScripAddNew and frmMultiLegMW.
    ''' Here the host base is always 77, whatever the frmMDI width, and there is no early exit when
    ''' a bar with the same leg count is already visible. When showBar is False the whole body is
    ''' skipped and the call has no effect.
    ''' </summary>
    Public Sub 큕(ByVal legCount As Short, ByVal firstList As ArrayList, ByVal secondList As ArrayList, ByVal thirdList As ArrayList, ByVal marketWatchId As Long, ByRef lobj As frmMultiLegMW, ByVal script As String, Optional ByVal showBar As Boolean = True)
        Try
            If showBar Then
                If gobjScripAddNewForm Is Nothing Then
                    gobjScripAddNewForm = New frmScripAddNew
                    gobjScripAddNewForm.ShowInTaskbar = False
                    gobjScripAddNewForm.Opacity = 0
                    gobjScripAddNewForm.SendToBack()
                    gobjScripAddNewForm.Show()
                    gobjScripAddNewForm.Hide()
                    gobjScripAddNewForm.큕.setCloseButton(gblnShowAddScripControlSetting)
                End If
                If Not gobjScripAddNewForm Is Nothing Then
                    If gobjScripAddNewForm.Owner Is Nothing Then
                        gobjScripAddNewForm.Owner = gobjMDIWindow
                    End If
                End If

                gobjScripAddNewForm.setActiveMW = lobj
                gobjScripAddNewForm.setInitialInfo(legCount, firstList, secondList, thirdList, marketWatchId)
                Try
                    gobjScripAddNewForm.SuspendLayout()
                    If legCount > 1 Then
                        ' For example, 2 legs give a height of 77 + 46 = 123 and a bar Top of 123
                        ' - 46 = 77.
                        My.Forms.frmMDI.ElementHost1.Height = 77 + (23 * legCount)
                        gblnScripAddBarHeightSet = True
                        gobjScripAddNewForm.Top = My.Forms.frmMDI.ElementHost1.Height - (23 * legCount)
                        gobjScripAddNewForm.MinimumSize = New Size(1600, 23 * legCount)
                        gobjScripAddNewForm.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, 23 * legCount)
                        gobjScripAddNewForm.Size = New Size(Screen.PrimaryScreen.Bounds.Width, 23 * legCount)
                        gobjScripAddNewForm.퀫.Size = New Size(1600, 23 * legCount)
                    Else
                        If Not gblnScripAddBarHeightSet Then
                            My.Forms.frmMDI.ElementHost1.Height = 100
                            gblnScripAddBarHeightSet = True
                        End If
                        ' The single-leg path always ends with ElementHost1.Height at 100, whether
                        ' or not the flag was already set, so Top comes out as 100 - 23 = 77.
                        My.Forms.frmMDI.ElementHost1.Height = 100
                        gobjScripAddNewForm.Top = My.Forms.frmMDI.ElementHost1.Height - 23
                        gobjScripAddNewForm.MinimumSize = New Size(1600, 23)
                        gobjScripAddNewForm.MaximumSize = New Size(Screen.PrimaryScreen.Bounds.Width, 23)
                        gobjScripAddNewForm.Size = New Size(Screen.PrimaryScreen.Bounds.Width, 23)
                        gobjScripAddNewForm.큕.Size = New Size(1600, 23)
                    End If
                    gobjScripAddNewForm.Opacity = 100
                    gobjScripAddNewForm.Visible = True
                    gobjScripAddNewForm.BringToFront()
                    gobjScripAddNewForm.mintNumberOfLegs = legCount
                    gintScripAddLegCount = legCount
                    gobjScripAddNewForm.AddScript(script)
                    gobjScripAddNewForm.Activate()
                    If Not gblnScripAddBarHeightSet Then
                        My.Forms.frmMDI.ElementHost1.Height = My.Forms.frmMDI.ElementHost1.Height + 23
                        gblnScripAddBarHeightSet = True
                    End If
                    If Not gblnShowAddScripControlSetting Then
                    End If
                Catch ex As Exception

                End Try
                gobjScripAddNewForm.ResumeLayout()
            End If

        Catch ex As Exception
            ' Only the outer Catch logs, with the stack trace before the message; failures inside
            ' the layout block are swallowed by the inner Catch.
            Infrastructure.Logger.WriteLog(fn.큈퀈() & ex.StackTrace & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a Windows Forms KeyEventArgs from a WPF key event so that Forms key-handling code can
    ''' take WPF input. The modifiers are read from the keyboard device, not from the event's key.
    ''' </summary>
    Public Function ToFormsKeyEventArgs(ByVal keyData As Windows.Input.KeyEventArgs) As Windows.Forms.KeyEventArgs

        Dim key As Windows.Input.Key = keyData.Key
        Dim modifiers As Windows.Input.ModifierKeys = keyData.KeyboardDevice.Modifiers

        ' KeyInterop.VirtualKeyFromKey gives the Win32 virtual-key code, and Windows.Forms.Keys
        ' values are those same codes, so a direct cast is enough.
        Dim formsKey As Windows.Forms.Keys = CType(Windows.Input.KeyInterop.VirtualKeyFromKey(key), Windows.Forms.Keys)
        Dim formsModifiers As Windows.Forms.Keys = ToFormsModifiers(modifiers)

        ' Key and modifiers are OR-ed into one KeyData value. For example, Ctrl+Shift+A gives
        ' Keys.A Or Keys.Control Or Keys.Shift, which Forms splits back into KeyCode and
        ' Modifiers.
        Dim formsKeyEventArgs As New Windows.Forms.KeyEventArgs(formsKey Or formsModifiers)
        Return formsKeyEventArgs
    End Function

    ''' <summary>
    ''' Maps each WPF modifier flag on its own, so any combination carries over. With no modifiers
    ''' the result is Keys.None.
    ''' </summary>
    Public Function ToFormsModifiers(ByVal wpfModifiers As Windows.Input.ModifierKeys) As Windows.Forms.Keys

        Dim formsModifiers As Windows.Forms.Keys = Windows.Forms.Keys.None
        If (wpfModifiers And Windows.Input.ModifierKeys.Alt) = Windows.Input.ModifierKeys.Alt Then
            formsModifiers = formsModifiers Or Windows.Forms.Keys.Alt
        End If

        If (wpfModifiers And Windows.Input.ModifierKeys.Control) = Windows.Input.ModifierKeys.Control Then
            formsModifiers = formsModifiers Or Windows.Forms.Keys.Control
        End If

        If (wpfModifiers And Windows.Input.ModifierKeys.Shift) = Windows.Input.ModifierKeys.Shift Then
            formsModifiers = formsModifiers Or Windows.Forms.Keys.Shift
        End If

        ' WPF has a single Windows modifier while Forms separates left and right, so it is always
        ' mapped to LWin.
        If (wpfModifiers And Windows.Input.ModifierKeys.Windows) = Windows.Input.ModifierKeys.Windows Then
            formsModifiers = formsModifiers Or Windows.Forms.Keys.LWin
        End If
        Return formsModifiers
    End Function

    ''' <summary>
    ''' Shows frmScripAdd at a fixed 1250 by 70 size instead of the leg-based docked layout. It
    ''' hides the form while the size is applied, then shows it and adds the script; errors are
    ''' swallowed.
    ''' </summary>
    Public Sub 퀫(ByVal legCount As Short, ByVal firstList As ArrayList, ByVal secondList As ArrayList, ByVal thirdList As ArrayList, ByVal marketWatchId As Long, ByRef lobj As frmMultiLegMW_1, ByVal script As String)
        Try
            If gobjScripAddForm Is Nothing Then
                gobjScripAddForm = New frmScripAdd
                ' A new form becomes an owned form of gobjMDIWindow, so it stays above the main
                ' window and is minimized and closed with it.
                gobjMDIWindow.AddOwnedForm(gobjScripAddForm)
            End If
            gobjScripAddForm.setActiveMW = CType(lobj, frmMultiLegMW_1)
            gobjScripAddForm.setInitialInfo(legCount, firstList, secondList, thirdList, marketWatchId)
            Try
                gobjScripAddForm.Visible = False
                gobjScripAddForm.SuspendLayout()
                ' Minimum and maximum equal to the size lock both the form and its inner control
                ' at 1250 by 70, so the user cannot resize it.
                gobjScripAddForm.MinimumSize = New Size(1250, 70)
                gobjScripAddForm.MaximumSize = New Size(1250, 70)
                gobjScripAddForm.Size = New Size(1250, 70)
                gobjScripAddForm.Size = New Size(1250, 70)
                gobjScripAddForm.큕.MinimumSize = New Size(1250, 70)
                gobjScripAddForm.큕.MaximumSize = New Size(1250, 70)
                gobjScripAddForm.큕.Size = New Size(1250, 70)
                gobjScripAddForm.큕.Size = New Size(1250, 70)
                gobjScripAddForm.Show()
                gobjScripAddForm.AddScript(script)
                gobjScripAddForm.Activate()
            Catch ex As Exception

            End Try
            gobjScripAddForm.ResumeLayout()
        Catch ex As Exception
        End Try
    End Sub
#Region "Add Panel To Docking Manager"

    ''' <summary>
    ''' Wraps panel in a Crownwood Content titled with title, docks it in dockManager using state
    ''' cast to a Crownwood State value, and applies the theme colours. When innerControl is
    ''' Nothing, the manager's existing InnerControl is kept and then recoloured. Nothing happens
    ''' when dockManager is Nothing.
    ''' </summary>
    Public Sub 큕(ByRef container As ContainerControl, ByRef panel As GUI.cmpPanel, ByVal title As String, ByVal state As Integer, ByRef innerControl As Control, ByRef dockManager As Crownwood.Magic.Docking.DockingManager)
        Try
            If dockManager IsNot Nothing Then
                If innerControl IsNot Nothing Then
                    dockManager.InnerControl = innerControl
                End If
                Dim content As New Crownwood.Magic.Docking.Content(dockManager)
                content.Control = panel
                content.Title = title
                content.FullTitle = title
                content.CloseButton = False
                content.Control.BackColor = (System.Drawing.Color.FromArgb(gintThemeMinorR, gintThemeMinorG, gintThemeMinorB))
                content.AutoHideSize = New System.Drawing.Size(245, 100)
                content.DisplaySize = New System.Drawing.Size(245, 100)
                content.FloatingSize = New System.Drawing.Size(245, 450)
                content.Docked = True

                dockManager.Contents.Add(content)
                ' AddContentWithState returns the window that holds the content; it is kept in
                ' gobjDockedWindowContent only long enough to pass to AddContentToWindowContent
                ' and is cleared below.
                gobjDockedWindowContent = dockManager.AddContentWithState(content, CType(state, Crownwood.Magic.Docking.State))
                dockManager.AddContentToWindowContent(content, gobjDockedWindowContent)
                ' Sets Docked on the first content in the manager, which is the new one only when
                ' this is the manager's first content.
                dockManager.Contents(0).Docked = True
                dockManager.BackColor = (System.Drawing.Color.FromArgb(gintThemeMajorGrade1R, gintThemeMajorGrade1G, gintThemeMajorGrade1B))
                dockManager.InactiveTextColor = (System.Drawing.Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))

                dockManager.ActiveTextColor = (System.Drawing.Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                dockManager.Container.ForeColor = (Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                dockManager.InnerControl.ForeColor = (Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))

                ' Each call adds these handlers again, so calling twice on the same manager runs
                ' each handler twice per event.
                AddHandler dockManager.ContextMenu, AddressOf OnDockingContextMenu
                AddHandler dockManager.ContentHiding, AddressOf OnContentHiding
                gobjDockedWindowContent = Nothing

                content = Nothing
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈퀀() & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the ContainerControl overload, except that innerPanel takes the cmpPanel type
    ''' and the panel's ForeColor is also set to the theme font colour.
    ''' </summary>
    Public Sub 큕(ByRef form As GUI.cmpForm, ByRef panel As GUI.cmpPanel, ByVal title As String, ByVal state As Integer, ByRef innerPanel As GUI.cmpPanel, ByRef dockManager As Crownwood.Magic.Docking.DockingManager)
        Try
            If dockManager IsNot Nothing Then
                If innerPanel IsNot Nothing Then
                    dockManager.InnerControl = innerPanel
                End If
                Dim content As New Crownwood.Magic.Docking.Content(dockManager)
                content.Control = panel
                content.Control.ForeColor = (Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                content.Title = title
                content.FullTitle = title
                content.CloseButton = False
                content.Control.BackColor = (System.Drawing.Color.FromArgb(gintThemeMinorR, gintThemeMinorG, gintThemeMinorB))
                content.AutoHideSize = New System.Drawing.Size(245, 100)
                content.DisplaySize = New System.Drawing.Size(245, 100)
                content.FloatingSize = New System.Drawing.Size(245, 450)
                content.Docked = True
                dockManager.Contents.Add(content)
                gobjDockedWindowContent = dockManager.AddContentWithState(content, CType(state, Crownwood.Magic.Docking.State))
                dockManager.AddContentToWindowContent(content, gobjDockedWindowContent)
                dockManager.Contents(0).Docked = True
                dockManager.BackColor = (System.Drawing.Color.FromArgb(gintThemeMajorGrade1R, gintThemeMajorGrade1G, gintThemeMajorGrade1B))
                dockManager.ActiveTextColor = (System.Drawing.Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                dockManager.InactiveTextColor = (System.Drawing.Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                dockManager.Container.ForeColor = (Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                dockManager.InnerControl.ForeColor = (Color.FromArgb(gintThemeFontR, gintThemeFontG, gintThemeFontB))
                AddHandler dockManager.ContextMenu, AddressOf OnDockingContextMenu
                AddHandler dockManager.ContentHiding, AddressOf OnContentHiding
                gobjDockedWindowContent = Nothing
                content = Nothing
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈퀀() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps docked content from being hidden when the manager's container is a cmpForm whose
    ''' SetMultiFrmOnwer is Nothing. The content is restored to DockLeft and the hide is cancelled.
    ''' For other cmpForm containers the hide goes ahead. A container that is not a cmpForm makes
    ''' DirectCast throw, and the exception is swallowed.
    ''' </summary>
    Private Sub OnContentHiding(ByVal content As Crownwood.Magic.Docking.Content, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            If content.DockingManager.Container IsNot Nothing Then
                If DirectCast(content.DockingManager.Container, GUI.cmpForm).SetMultiFrmOnwer Is Nothing Then
                    Dim restoreState As New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, content)
                    restoreState.PerformRestore(content.DockingManager)
                    content.Docked = True
                    e.Cancel = True
                    restoreState = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Cancelling every time means the docking manager's context menu is never shown.
    ''' </summary>
    Private Sub OnDockingContextMenu(ByVal popup As Crownwood.Magic.Menus.PopupMenu, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Toggles the first content of dockManager between docked and auto-hidden view, and writes the
    ''' new state back through the ByRef isPinned. If the content has no AutoHidePanel, or isPinned
    ''' is True on entry, it is restored to DockLeft and isPinned becomes False. Otherwise the
    ''' auto-hide panel brings it into view and isPinned becomes True. An empty Contents throws, and
    ''' the error is logged.
    ''' </summary>
    Public Sub ToggleDockPin(ByVal dockManager As Crownwood.Magic.Docking.DockingManager, ByRef isPinned As Boolean)
        Try
            If dockManager.Contents(0).AutoHidePanel Is Nothing OrElse isPinned Then
                Dim restoreState As New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, dockManager.Contents(0))
                restoreState.PerformRestore(dockManager)
                isPinned = False
            Else
                dockManager.Contents(0).AutoHidePanel.BringContentIntoView(dockManager.Contents(0))
                dockManager.Contents(0).Docked = True
                isPinned = True
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큈큓() & ex.Message)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Returns the first MDI child whose exact type is formType, with no match for subclasses.
    ''' Children of type frmMultiLegMW_1 are always skipped, so asking for that type returns
    ''' Nothing.
    ''' </summary>
    Public Function FindMdiChildOfType(ByVal formType As Type) As System.Windows.Forms.Form

        For Each child As System.Windows.Forms.Form In gobjMDIWindow.MdiChildren
            If child.GetType Is GetType(frmMultiLegMW_1) Then
            Else
                If child.GetType Is formType Then
                    Return child
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Assembly.GetType needs a namespace-qualified name from the executing assembly. An unknown
    ''' name gives Nothing, no child matches it, and the function returns Nothing.
    ''' </summary>
    Public Function FindMdiChildByTypeName(ByVal typeName As String) As Object
        Dim formType As Type
        Dim child As System.Windows.Forms.Form

        formType = System.Reflection.Assembly.GetExecutingAssembly.GetType(typeName)
        For Each child In gobjMDIWindow.MdiChildren
            If child.GetType Is formType Then Return child
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns an existing MDI child of the named type if one is open; otherwise it creates a new
    ''' instance of that type.
    ''' </summary>
    Public Function GetOrCreateMdiChildByTypeName(ByVal typeName As String) As Object
        Dim formType As Type
        Dim newForm As Object
        Dim child As System.Windows.Forms.Form

        formType = System.Reflection.Assembly.GetExecutingAssembly.GetType(typeName)
        For Each child In gobjMDIWindow.MdiChildren
            If child.GetType Is formType Then Return child
        Next
        newForm = Nothing
        Try
            ' An unknown type name makes CreateInstance throw; the error is logged and Nothing is
            ' returned. The new form is not shown, and it is attached to gobjMDIWindow only when 쿾퀨 is True.
            ' If it is not a cmpForm, the cast throws after creation, so the form is returned with
            ' no parent or owner.
            newForm = Activator.CreateInstance(formType)
            ' When 쿾퀨 is True, a form whose IS_MWLinked is False becomes an MDI child. A form with
            ' IS_MWLinked True is only owned by gobjMDIWindow, so it floats outside the MDI client
            ' area.
            If newForm IsNot Nothing Then
                If 쿾퀨 Then
                    If CType(newForm, GUI.cmpForm).IS_MWLinked = False Then
                        CType(newForm, System.Windows.Forms.Form).MdiParent = gobjMDIWindow
                    Else
                        CType(newForm, System.Windows.Forms.Form).Owner = gobjMDIWindow

                    End If

                End If
            End If
        Catch ex As System.Exception
            Infrastructure.Logger.WriteLog(fn.큈퀂() & ex.Message)
        End Try

        Return newForm
    End Function
    ''' <summary>
    ''' Collects every MDI child whose exact type is formType, in MdiChildren order. When none
    ''' match, the result is Nothing rather than an empty list, so callers must check for Nothing
    ''' before using Count or For Each.
    ''' </summary>
    Public Function FindMdiChildrenOfType(ByVal formType As Type) As System.Collections.ArrayList

        Dim child As System.Windows.Forms.Form
        Dim forms As ArrayList = Nothing

        For Each child In gobjMDIWindow.MdiChildren
            If child.GetType Is formType Then
                If forms Is Nothing Then
                    forms = New ArrayList
                End If
                forms.Add(child)
            End If
        Next

        Return forms

    End Function
    ''' <summary>
    ''' Takes a comma-separated list of prefix:name pairs and joins the part after the first colon
    ''' of each pair with fn.퀘큱. For example, "A:X,B:Y" gives X, then fn.퀘큱, then Y.
    ''' </summary>
    Public Function 큕(ByVal scripList As String, ByVal defaultValue As String) As String

        Dim result As String
        Dim Scripname As String
        Dim Scripsname() As String
        Dim index As Integer
        Try

            Scripname = scripList
            Scripsname = Scripname.Split(","c)
            For index = 0 To Scripsname.Length - 1
                If Not result Is Nothing Then
                    result = result & fn.퀘큱
                End If
                ' An entry with no colon makes index (1) throw IndexOutOfRange, and a Nothing
                ' scripList fails at Split. Both end in the Catch, which returns fn.퀈 rather than
                ' defaultValue.
                result = result & Scripsname(index).Split(":"c)(1)
            Next
            If result Is Nothing Then
                Return defaultValue
            End If
            ' The trimmed result is compared, but the untrimmed result is the one returned.
            If result.Trim = fn.퀈 Then Return defaultValue

            Return result
        Catch
            Return fn.퀈
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Splits the executing assembly's full path on backslashes and returns the last segment, so
    ''' "C:\dir\app.exe" gives "app.exe".
    ''' </summary>
    Public Function GetExecutableFileName() As String
        Dim location As String

        location = System.Reflection.Assembly.GetExecutingAssembly.Location
        Dim parts() As String = location.Split("\"c)
        Return parts(parts.Length - 1).ToString
    End Function

#Region "Show Tool Tip"
    ''' <summary>
    ''' Walks the control tree depth-first. Every TextBox at any depth is made enabled but
    ''' read-only, so its text can be selected but not edited, and gets a tooltip of its trimmed
    ''' text at the time of the call. Later changes to the text do not update the tooltip. Each
    ''' recursive call creates its own ToolTip instance.
    ''' </summary>
    Public Sub SetTextBoxesReadOnlyWithToolTips(ByVal controls As Control.ControlCollection)
        Dim toolTip As New ToolTip
        Try
            Dim index As Integer
            Dim ctrl As System.Windows.Forms.Control

            For index = 0 To controls.Count - 1
                ctrl = controls.Item(index)
                If TypeOf ctrl Is TextBox Then
                    With CType(ctrl, TextBox)
                        .Enabled = True
                        .ReadOnly = True
                        toolTip.SetToolTip(CType(ctrl, Control), .Text.Trim)
                    End With
                End If
                If ctrl.Controls.Count > 0 Then
                    SetTextBoxesReadOnlyWithToolTips(ctrl.Controls)
                End If
            Next
        Catch ex As Exception
            ' Errors are shown to the user in a message box rather than logged, and they stop the
            ' walk at the control that failed.
            CommonDialog.MyMessage.Show(ex.Message.ToString, fn.큈클(), 0)
        End Try

    End Sub
#End Region

#Region "Show Quick Quote"

    ''' <summary>
    ''' Resolves an exchange id and then opens a new indices window for it. A non-empty exchange is
    ''' looked up through gobjSessionEMS. If that gives 0, the trimmed, upper-cased indexName is
    ''' looked up in gobjIndicesByName and its Source is used. When both give 0, including for a
    ''' blank name, the method returns without showing anything.
    ''' </summary>
    Public Sub ShowIndicesWindow(ByVal indexName As String, Optional ByVal exchange As String = "")
        Dim indice As Utilities.UtilitiesHelper.Indices
        Dim found As Boolean = False
        Dim exchangeId As Integer = 0
        ' Exceptions from GetExchangeId or from the CInt conversion are outside the Try and reach
        ' the caller.
        If Not exchange Is Nothing AndAlso exchange.Length > 0 Then
            exchangeId = CInt(gobjSessionEMS.GetExchangeId(exchange))
        End If

        If exchangeId = 0 Then
            If indexName Is Nothing OrElse indexName.Trim = fn.퀈() Then
                Exit Sub
            Else
                If gobjSessionScript.gobjIndicesByName IsNot Nothing Then
                    indice = CType(gobjSessionScript.gobjIndicesByName(indexName.Trim().ToUpper), Utilities.UtilitiesHelper.Indices)

                    If indice IsNot Nothing Then
                        exchangeId = CInt(indice.Source)
                    End If
                End If

            End If
        End If

        If exchangeId = 0 Then Exit Sub

        Try
            If gobjIndicesForm IsNot Nothing Then
                gobjIndicesForm = Nothing
            End If
            ' A new frmIndices is created on every call; Source and Segment must be set before
            ' SetFormDetails.
            gobjIndicesForm = New frmIndices
            CType(gobjIndicesForm, System.Windows.Forms.Form).ShowInTaskbar = False
            gobjIndicesForm.WindowState = FormWindowState.Normal
            gobjIndicesForm.Indice.Source = CStr(exchangeId)
            gobjIndicesForm.Indice.Segment = CStr(1)
            gobjIndicesForm.SetFormDetails()

            CType(gobjIndicesForm, Control).Show()
            ' The sortable column is looked up by name after Show, and the grid is then sorted on
            ' it.
            gobjIndicesForm.퀀().mintSortableColumn = CShort(gobjIndicesForm.퀀().GetColumnIndexFromName(fn.큈큞()))
            gobjIndicesForm.퀀().AutoShort()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.큨큪() & ex.Message)
            Infrastructure.Logger.WriteLog(fn.큨큪() & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Options Symbol Selector"


    ''' <summary>
    ''' Resets the selector's Symbol through fn.퀈() with DoNotFireAnyEvents set. The flag is then
    ''' cleared, so later user changes raise events again.
    ''' </summary>
    Public Sub ClearContractSelector(ByRef selector As ContractSelector.EQContractSelector)
        selector.DoNotFireAnyEvents = True
        selector.Symbol = fn.퀈()
        selector.DoNotFireAnyEvents = False
    End Sub

#End Region

#Region "Futures and OPtions Symbol Selector"

    ''' <summary>
    ''' Resets all five selection fields, instrument through option type, with DoNotFireAnyEvents
    ''' set, then clears the flag.
    ''' </summary>
    Public Sub ClearContractSelector(ByRef selector As ContractSelector.ContractSelector)
        selector.DoNotFireAnyEvents = True
        selector.InstrumentName = fn.퀈()
        selector.Symbol = fn.퀈()
        selector.ExpiryDate = fn.퀈()
        selector.DisplayStrikePrice = fn.퀈()
        selector.OptionType = fn.퀈()
        selector.DoNotFireAnyEvents = False
    End Sub

#End Region

    ''' <summary>
    ''' Same reset as the ContractSelector overload, for ContractSelectorNew.
    ''' </summary>
    Public Sub ClearContractSelector(ByRef selector As ContractSelector.ContractSelectorNew)
        selector.DoNotFireAnyEvents = True
        selector.InstrumentName = fn.퀈()
        selector.Symbol = fn.퀈()
        selector.ExpiryDate = fn.퀈()
        selector.DisplayStrikePrice = fn.퀈()
        selector.OptionType = fn.퀈()
        selector.DoNotFireAnyEvents = False
    End Sub
End Module
End Namespace
