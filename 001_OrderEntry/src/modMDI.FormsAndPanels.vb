' Shared helpers for the MDI main window. They copy fit-to-column flags from a SQLite or a SQL
' settings store into globals, reset session globals, size and place the scrip-add bar under the
' menu host, translate WPF key events into Windows Forms ones, dock themed panels through a
' Crownwood DockingManager, and look up or create MDI child forms. The scrip-add routines share
' state across calls through gfrmScripAdd or gfrmScripAddNew, intNoOfLegs and
' gblnIsMenuHeightExtended, so each call's sizing depends on the one before.
' SetGlobalValuesToDefault disposes the SQLite screen-fields connection and leaves it Nothing;
' that is the same global the SQLite settings readers pass to UserSettings.
Imports SQLite
Imports SignalRBuySell.SocketIO.socket_io
Imports System.Data.OleDb
Imports SignalRBuySell.HTTPRequestHelper
Imports GUI
Imports System.Web
Imports SocketConnection
Imports System.Security.Cryptography
Imports Infrastructure
Imports Constants.General

Partial Module modMDI

    ''' <summary>
    ''' Loads the per-user fit-to-column and fit-to-header flags from the SQLite store through
    ''' gobjSQLLiteUserScreenFieldsCon, passing False as the third argument and converting each
    ''' stored value with CBool. clkgblnSizeToFit is set only after both reads succeed. If the
    ''' second read throws, the exception is logged, the flag keeps its old value and
    ''' gblnFitToColumn may already hold the new one.
    ''' </summary>
    Public Sub getMarginSizeToFitSettings()
        Try
            ' CBool throws InvalidCastException on text that is neither True/False nor numeric,
            ' and that lands in the Catch below.
            gblnFitToColumn = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToColumn, (False)))
            gblnFitToHeaderData = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToHeaderData, (False)))
            clkgblnSizeToFit = True
        Catch ex As Exception
            logger.WriteLog("Error in getMarginSizeToFitSettings : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same reads as getMarginSizeToFitSettings, but against the SQL store through UserSettingsSQL
    ''' and gobjUserScreenFieldsConn. The caller picks whichever of the two matches the active
    ''' store.
    ''' </summary>
    Public Sub getMarginSizeToFitSettingsSQL()
        Try
            gblnFitToColumn = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToColumn, (False)))
            gblnFitToHeaderData = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToHeaderData, (False)))
            clkgblnSizeToFit = True
        Catch ex As Exception
            logger.WriteLog("Error in getMarginSizeToFitSettingsSQL : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the "All" variants of the two fit flags from SQLite. A failure updates them partially
    ''' in the same way: clkgblnSizeToFitAll stays unchanged unless both conversions succeed.
    ''' </summary>
    Public Sub getSizeToFitSettingsAll()
        Try
            gblnFitToColumnAll = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToColumnAll, (False)))
            gblnFitToHeaderDataAll = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToHeaderDataAll, (False)))
            clkgblnSizeToFitAll = True
        Catch ex As Exception
            logger.WriteLog("Error in getSizeToFitSettingsAll : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' SQL-store counterpart of getSizeToFitSettingsAll, writing the same three globals.
    ''' </summary>
    Public Sub getSizeToFitSettingsAllSQL()
        Try
            gblnFitToColumnAll = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToColumnAll, (False)))
            gblnFitToHeaderDataAll = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToHeaderDataAll, (False)))
            clkgblnSizeToFitAll = True
        Catch ex As Exception
            logger.WriteLog("Error in getSizeToFitSettingsAllSQL : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Both parameters are ignored, and the answer depends only on gblnZALROROSelf.
    ''' </summary>
    Public Function FetchFromLocalDatabase(ByVal plngForUserId As Long, ByVal pstrForBackOfficeId As String) As Boolean
        Return gblnZALROROSelf
    End Function
    ''' <summary>
    ''' Resets session globals to defaults and releases the shared connections and cached form
    ''' references. The steps run in order inside one Try, so an exception at any step is logged and
    ''' every later reset is skipped.
    ''' </summary>
    Public Sub SetGlobalValuesToDefault()
        Try
            'timestamp
            gblnTimeInStatusStripDefault = True

            gblnSpeculative = False
            SocketCompressionType = SocketConnection.SocketHelper.Compression_Normal

            ' Both ticker objects are dereferenced without a Nothing check, so they must exist
            ' before this runs, or the connection cleanup below never happens.
            gobjTickerZALVITRO.Visible = False
            gobjTickerNSE.Visible = False
            gstrArbitrageOrderPriceType = ARBITRAGE_ORDERPRICE_TYPE_LTP
            gstrArbitrageOrderVolumeType = ARBITRAGE_ORDERVOLUME_TYPE_FIXED
            gstrArbitrageOrderVolumeValue = ""

            'To close the screen fileds db connection
            If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then
                ' State is a ConnectionState enum used here as a Boolean. Closed is 0, so any
                ' other state, such as Open, triggers Close before Dispose.
                If gobjSQLLiteUserScreenFieldsCon.State Then
                    gobjSQLLiteUserScreenFieldsCon.Close()
                End If
                gobjSQLLiteUserScreenFieldsCon.Dispose()
                ' With the global set to Nothing, the IsNot Nothing guard above skips this block
                ' on a repeated call, so a second reset never touches the disposed object.
                gobjSQLLiteUserScreenFieldsCon = Nothing
            End If

            If gobjTransactionConn IsNot Nothing Then
                If gobjTransactionConn.State Then
                    gobjTransactionConn.Close()
                End If
                gobjTransactionConn.Dispose()
                gobjTransactionConn = Nothing
            End If

            gblnShowDownloadScriptsWarningOnLogin = True

            ' Only references are cleared here. Any list forms that are still open are not closed
            ' or disposed.
            gobjKeyMapController = Nothing
            cmpForm.FormsHash = Nothing
            cmpForm.FormColumnHash = Nothing
            gfrmListNetPosition = Nothing
            gfrmListOrders = Nothing

            gOrderMap = Nothing
            gNetPosMap = Nothing

        Catch ex As Exception
            logger.WriteLog("Error in SetGlobalValuesToDefault : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the combo with the two end-of-day choices in fixed order and selects index 1, so
    ''' EOSESS is the default. The combo is cleared first, so repeated calls do not duplicate items.
    ''' </summary>
    Public Sub FillEOD(ByRef pcboEOD As cmpCombobox)
        pcboEOD.Items.Clear()
        pcboEOD.Items.Add(EOTODY)
        pcboEOD.Items.Add(EOSESS)
        pcboEOD.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Shows the single shared scrip-add bar with pintNoOfLegs rows of 23 pixels each, placed so
    ''' its Top sits at a fixed margin: 80 when the MDI form is at least 1600 wide, 77 otherwise.
    ''' With 3 legs on a wide form the host becomes 80 + 69 = 149, and the bar's Top is 149 - 69 =
    ''' 80.
    ''' </summary>
    Public Sub ShowScripAddControl(ByVal pintNoOfLegs As Short,
                                   ByVal pobjExchList As ArrayList,
                                   ByVal pobjMktList As ArrayList,
                                   ByVal pobjLegNames As ArrayList,
                                   ByVal plngMWID As Long, ByRef pfrmMW As frmMultiLegMW_1, ByVal pstrMkt As String)
        Try
            ' On first use the form is built with zero opacity and then shown and hidden. This
            ' creates its window handle and child controls without a visible flash before the
            ' close button is configured.
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmScripAdd.ShowInTaskbar = False
                gfrmScripAdd.Opacity = 0
                gfrmScripAdd.SendToBack()
                gfrmScripAdd.Show()
                gfrmScripAdd.Hide()
                gfrmScripAdd.ctlScriptAdd.setCloseButton(gblnIsFIXAddScrip)
            End If
            If Not gfrmScripAdd Is Nothing Then
                ' The owner is assigned only when missing, and an owned form stays above
                ' gfrmMDIMain.
                If gfrmScripAdd.Owner Is Nothing Then
                    gfrmScripAdd.Owner = gfrmMDIMain
                End If
                ' A repeat call with the same leg count while the bar is visible only focuses it
                ' and skips reinitialisation. Any other leg count, or a hidden bar, falls through
                ' and rebuilds the layout.
                If gfrmScripAdd.mintNumberOfLegs = pintNoOfLegs AndAlso gfrmScripAdd.Visible = True Then
                    gfrmScripAdd.Focus()
                    Exit Sub
                End If
            End If

            ' The target form and the leg description are pushed to the bar before sizing and
            ' before AddScript below.
            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)
            Try

                ' Layout is suspended while size, minimum and maximum change together. The
                ' matching ResumeLayout sits after the inner Try.
                gfrmScripAdd.SuspendLayout()


                'Fixed update margin for Hindi
                'Shall be moved in MW once moved over
                If pintNoOfLegs > 1 Then
                    If frmMDI.Width >= 1600 Then
                        frmMDI.ElementHost1.Height = 80 + (23 * pintNoOfLegs)
                    Else
                        frmMDI.ElementHost1.Height = 77 + (23 * pintNoOfLegs)
                    End If
                    gblnIsMenuHeightExtended = True
                    ' Top is the host height minus the bar height, so Top plus the bar height
                    ' equals the host height.
                    gfrmScripAdd.Top = frmMDI.ElementHost1.Height - (23 * pintNoOfLegs)
                    ' Minimum and maximum heights are both 23 times the leg count, which locks the
                    ' height while width may range from 1600 to the primary screen width. The form
                    ' is stretched to full screen width, but the inner control stays 1600 wide.
                    gfrmScripAdd.MinimumSize = New Drawing.Size(1600, (23 * pintNoOfLegs))
                    gfrmScripAdd.MaximumSize = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, (23 * pintNoOfLegs))
                    gfrmScripAdd.Size = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, (23 * pintNoOfLegs))
                    gfrmScripAdd.ctlScriptAdd.Size = New Drawing.Size(1600, (23 * pintNoOfLegs))
                Else

                    ' The height is set when not already extended, or when the last bar shown had
                    ' more than one leg, so a single-leg bar does not keep the taller host height.
                    If gblnIsMenuHeightExtended = False OrElse intNoOfLegs > 1 Then
                        If frmMDI.Width >= 1600 Then
                            ' The single-leg host height is 103 or 100. Subtracting the 23-pixel
                            ' row again leaves Top at 80 or 77, matching the multi-leg margins.
                            frmMDI.ElementHost1.Height = 103
                        Else
                            frmMDI.ElementHost1.Height = 100
                        End If
                        gblnIsMenuHeightExtended = True
                    End If
                    gfrmScripAdd.Top = frmMDI.ElementHost1.Height - 23
                    gfrmScripAdd.MinimumSize = New Drawing.Size(1600, 23)
                    gfrmScripAdd.MaximumSize = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, 23)
                    gfrmScripAdd.Size = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, 23)
                    gfrmScripAdd.ctlScriptAdd.Size = New Drawing.Size(1600, 23)
                End If
                ' Form.Opacity is a fraction and values above 1 are clamped, so 100 makes the bar
                ' fully opaque again after the zero set at creation.
                gfrmScripAdd.Opacity = 100
                gfrmScripAdd.Visible = True
                gfrmScripAdd.BringToFront()
                ' The leg count is stored in two places. On the form it feeds the early-exit test
                ' above; in intNoOfLegs it is read by the single-leg branch on the next call to
                ' decide whether to reset the host height.
                gfrmScripAdd.mintNumberOfLegs = pintNoOfLegs
                intNoOfLegs = pintNoOfLegs

                gfrmScripAdd.AddScript(pstrMkt)
                gfrmScripAdd.Activate()
                If gblnIsMenuHeightExtended = False Then
                    frmMDI.ElementHost1.Height = frmMDI.ElementHost1.Height + 23
                    gblnIsMenuHeightExtended = True
                End If
            Catch ex As Exception
                logger.WriteLog("Error in ShowScripAddControl:" & ex.StackTrace & ex.Message)
            End Try
            ' This sits outside the inner Try so layout resumes even when a step above throws.
            ' Inner exceptions are logged.
            gfrmScripAdd.ResumeLayout()
        Catch ex As Exception
            logger.WriteLog("Error in ShowScripAddControl:" & ex.StackTrace & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Variant for frmScripAddNew that takes the target as Object and does nothing unless
    ''' pblnFromActivated is True. It has no early exit for an already visible bar and ignores the
    ''' MDI width, always using a 77-pixel margin: 2 legs give a host of 77 + 46 = 123 and a Top of
    ''' 123 - 46 = 77. A call passing a frmMultiLegMW_1 binds to the first overload, whose parameter
    ''' type is more specific.
    ''' </summary>
    Public Sub ShowScripAddControl(ByVal pintNoOfLegs As Short,
                                   ByVal pobjExchList As ArrayList,
                                   ByVal pobjMktList As ArrayList,
                                   ByVal pobjLegNames As ArrayList,
                                   ByVal plngMWID As Long, ByRef pfrmMW As Object, ByVal pstrMkt As String, Optional ByVal pblnFromActivated As Boolean = True)
        Try
            If pblnFromActivated = True Then
                If gfrmScripAddNew Is Nothing Then
                    gfrmScripAddNew = New frmScripAddNew
                    gfrmScripAddNew.ShowInTaskbar = False
                    gfrmScripAddNew.Opacity = 0
                    gfrmScripAddNew.SendToBack()
                    gfrmScripAddNew.Show()
                    gfrmScripAddNew.Hide()
                    gfrmScripAddNew.ctlScriptAdd.setCloseButton(gblnIsFIXAddScrip)
                End If
                If Not gfrmScripAddNew Is Nothing Then
                    If gfrmScripAddNew.Owner Is Nothing Then
                        gfrmScripAddNew.Owner = gfrmMDIMain
                    End If
                End If

                gfrmScripAddNew.setActiveMW = pfrmMW
                gfrmScripAddNew.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)
                Try

                    gfrmScripAddNew.SuspendLayout()


                    'Fixed update margin for Hindi
                    'Shall be moved in MW once moved over
                    If pintNoOfLegs > 1 Then
                        frmMDI.ElementHost1.Height = 77 + (23 * pintNoOfLegs)
                        gblnIsMenuHeightExtended = True
                        gfrmScripAddNew.Top = frmMDI.ElementHost1.Height - (23 * pintNoOfLegs)
                        gfrmScripAddNew.MinimumSize = New Drawing.Size(1600, (23 * pintNoOfLegs))
                        gfrmScripAddNew.MaximumSize = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, (23 * pintNoOfLegs))
                        gfrmScripAddNew.Size = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, (23 * pintNoOfLegs))

                        ' Multi-leg rows size ctlScriptAddMulti, while the single-leg branch sizes
                        ' ctlScriptAdd, so each leg mode drives a different inner control.
                        gfrmScripAddNew.ctlScriptAddMulti.Size = New Drawing.Size(1600, (23 * pintNoOfLegs))
                    Else
                        'make it constant to fix screen issue

                        If gblnIsMenuHeightExtended = False Then
                            frmMDI.ElementHost1.Height = 100
                            gblnIsMenuHeightExtended = True
                        End If

                        ' For a single leg the host is forced to 100 whatever the flag said, so an
                        ' earlier multi-leg height never persists. Top then becomes 77.
                        frmMDI.ElementHost1.Height = 100

                        gfrmScripAddNew.Top = frmMDI.ElementHost1.Height - 23
                        gfrmScripAddNew.MinimumSize = New Drawing.Size(1600, 23)
                        gfrmScripAddNew.MaximumSize = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, 23)
                        gfrmScripAddNew.Size = New Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, 23)
                        gfrmScripAddNew.ctlScriptAdd.Size = New Drawing.Size(1600, 23)
                    End If
                    gfrmScripAddNew.Opacity = 100
                    gfrmScripAddNew.Visible = True
                    gfrmScripAddNew.BringToFront()
                    gfrmScripAddNew.mintNumberOfLegs = pintNoOfLegs
                    intNoOfLegs = pintNoOfLegs

                    gfrmScripAddNew.AddScript(pstrMkt)
                    gfrmScripAddNew.Activate()
                    If gblnIsMenuHeightExtended = False Then
                        frmMDI.ElementHost1.Height = frmMDI.ElementHost1.Height + 23
                        gblnIsMenuHeightExtended = True
                    End If
                Catch ex As Exception
                    logger.WriteLog("Error in ShowScripAddControl:" & ex.StackTrace & ex.Message)
                End Try
                gfrmScripAddNew.ResumeLayout()
            End If

        Catch ex As Exception
            logger.WriteLog("Error in ShowScripAddControl:" & ex.StackTrace & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Translates a WPF key event into a Windows Forms KeyEventArgs. KeyInterop gives the Win32
    ''' virtual-key code, which Forms.Keys uses as its key-code part, and the modifier bits are ORed
    ''' in above it. Ctrl+S becomes Keys.S (0x53) Or Keys.Control, giving KeyCode S with Control
    ''' True.
    ''' </summary>
    Public Function ConvertKeyEventArgs(ByVal wpfKeyArgs As System.Windows.Input.KeyEventArgs) As System.Windows.Forms.KeyEventArgs
        Dim key As System.Windows.Input.Key = wpfKeyArgs.Key
        Dim modifier As System.Windows.Input.ModifierKeys = wpfKeyArgs.KeyboardDevice.Modifiers
        Dim keys As System.Windows.Forms.Keys = CType(System.Windows.Input.KeyInterop.VirtualKeyFromKey(key), System.Windows.Forms.Keys)
        Dim forms As System.Windows.Forms.Keys = GetFormsModifiers(modifier)
        ' A new object is built, so setting Handled on the result has no effect on the original
        ' WPF event.
        Dim formsKeyArgs As System.Windows.Forms.KeyEventArgs = New System.Windows.Forms.KeyEventArgs(keys Or forms)

        Return formsKeyArgs
    End Function
    ''' <summary>
    ''' Maps the WPF modifier flags one by one onto Forms modifier bits, starting from Keys.None, so
    ''' no modifiers returns Keys.None.
    ''' </summary>
    Public Function GetFormsModifiers(ByVal modifiers As System.Windows.Input.ModifierKeys) As System.Windows.Forms.Keys

        Dim forms As System.Windows.Forms.Keys = System.Windows.Forms.Keys.None

        If ((modifiers And System.Windows.Input.ModifierKeys.Alt) = System.Windows.Input.ModifierKeys.Alt) Then forms = forms Or System.Windows.Forms.Keys.Alt
        If ((modifiers And System.Windows.Input.ModifierKeys.Control) = System.Windows.Input.ModifierKeys.Control) Then forms = forms Or System.Windows.Forms.Keys.Control
        If ((modifiers And System.Windows.Input.ModifierKeys.Shift) = System.Windows.Input.ModifierKeys.Shift) Then forms = forms Or System.Windows.Forms.Keys.Shift
        ' Forms.Keys has no modifier flag for the Windows key, so it adds no bits here.
        If ((modifiers And System.Windows.Input.ModifierKeys.Windows) = System.Windows.Input.ModifierKeys.Windows) Then forms = forms Or System.Windows.Forms.Keys.None

        Return forms
    End Function
    ''' <summary>
    ''' Fixed-size path for the shared frmScripAdd: a 1250 by 70 window whose equal minimum and
    ''' maximum sizes prevent resizing, owned by gfrmMDIMain from creation. It never touches the
    ''' menu host height or intNoOfLegs. Because it shares gfrmScripAdd with ShowScripAddControl,
    ''' each routine overwrites the size the other set.
    ''' </summary>
    Public Sub ShowScripAddControl_SLB(ByVal pintNoOfLegs As Short, _
                                   ByVal pobjExchList As ArrayList, _
                                   ByVal pobjMktList As ArrayList, _
                                   ByVal pobjLegNames As ArrayList, _
                                   ByVal plngMWID As Long, ByRef pfrmMW As frmMultiLegMW_1, ByVal pstrMkt As String)
        Try
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmMDIMain.AddOwnedForm(gfrmScripAdd)
            End If
            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)
            Try

                ' Hiding before resizing means the new size is in place before Show makes the form
                ' visible.
                gfrmScripAdd.Visible = False
                gfrmScripAdd.SuspendLayout()

                gfrmScripAdd.MinimumSize = New Drawing.Size(1250, 70)
                gfrmScripAdd.MaximumSize = New Drawing.Size(1250, 70)
                gfrmScripAdd.Size = New Drawing.Size(1250, 70)
                gfrmScripAdd.Size = New Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MinimumSize = New Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MaximumSize = New Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New Drawing.Size(1250, 70)
                gfrmScripAdd.Show()
                gfrmScripAdd.AddScript(pstrMkt)
                gfrmScripAdd.Activate()
            Catch ex As Exception
                logger.WriteLog("Error in ShowScripAddControl_SLB:" & ex.StackTrace & ex.Message)
            End Try
            gfrmScripAdd.ResumeLayout()
        Catch ex As Exception
            logger.WriteLog("Error in ShowScripAddControl_SLB:" & ex.StackTrace & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps pobjControlOfInterest in a Crownwood Content, docks it in pobjdockmanger with the
    ''' state given by the integer dockstyle, and themes the manager and panels from the global
    ''' color components. Every byte conversion throws OverflowException for a value outside 0 to
    ''' 255; that exception is logged and leaves the panel partly configured.
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, _
                                  ByRef pobjControlOfInterest As cmpPanel, _
                                  ByVal pstrTitle As String, _
                                  ByVal dockstyle As Integer, _
                                  ByRef pobjInnerControl As Control, _
                                  ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)

        Try
            If Not pobjdockmanger Is Nothing Then
                If Not pobjInnerControl Is Nothing Then
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If
                ' The content is bound to this manager at construction, then added to Contents and
                ' placed in a window content. That window content is held in the module field wc,
                ' which is cleared again at the end.
                Dim lcontent As Crownwood.Magic.Docking.Content = New Crownwood.Magic.Docking.Content(pobjdockmanger)
                lcontent.Control = pobjControlOfInterest
                lcontent.Title = pstrTitle
                lcontent.FullTitle = pstrTitle
                lcontent.CloseButton = False
                lcontent.Control.BackColor = Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))
                lcontent.AutoHideSize = New System.Drawing.Size(CType(245, Integer), CType(100, Integer))
                lcontent.DisplaySize = New System.Drawing.Size(CType(245, Integer), CType(100, Integer))
                lcontent.FloatingSize = New System.Drawing.Size(CType(245, Integer), CType(450, Integer))
                lcontent.Docked = True
                pobjdockmanger.Contents.Add(lcontent)
                ' dockstyle is cast straight to Crownwood.Magic.Docking.State, so callers must
                ' pass that enum's integer values.
                wc = pobjdockmanger.AddContentWithState(lcontent, CType(dockstyle, Crownwood.Magic.Docking.State))
                pobjdockmanger.AddContentToWindowContent(lcontent, wc)
                ' Item(0) is the manager's first content, which is this panel only when the
                ' manager held no content before the call.
                pobjdockmanger.Contents.Item(0).Docked = True
                pobjdockmanger.BackColor = Color.FromArgb(CByte(gintMajorGrade1R), CByte(gintMajorGrade1G), CByte(gintMajorGrade1B))
                pobjdockmanger.InactiveTextColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.ActiveTextColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.Container.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.InnerControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                ' Both handlers are attached on every call, so calling this twice for the same
                ' manager makes each handler run twice per event.
                AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
                wc = Nothing
                lcontent = Nothing
            End If
        Catch ex As Exception
            logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Overload that calls with cmpForm and cmpPanel arguments resolve to. It also sets the wrapped
    ''' control's ForeColor from the font color globals; otherwise its steps and sizes match the
    ''' overload above.
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As cmpForm, _
                                  ByRef pobjControlOfInterest As cmpPanel, _
                                  ByVal pstrTitle As String, _
                                  ByVal dockstyle As Integer, _
                                  ByRef pobjInnerControl As cmpPanel, _
                                  ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)

        Try
            If Not pobjdockmanger Is Nothing Then
                If Not pobjInnerControl Is Nothing Then
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If
                Dim lcontent As Crownwood.Magic.Docking.Content = New Crownwood.Magic.Docking.Content(pobjdockmanger)
                lcontent.Control = pobjControlOfInterest
                lcontent.Control.ForeColor = Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                lcontent.Title = pstrTitle
                lcontent.FullTitle = pstrTitle
                lcontent.CloseButton = False
                lcontent.Control.BackColor = Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))
                lcontent.AutoHideSize = New System.Drawing.Size(CType(245, Integer), CType(100, Integer))
                lcontent.DisplaySize = New System.Drawing.Size(CType(245, Integer), CType(100, Integer))
                lcontent.FloatingSize = New System.Drawing.Size(CType(245, Integer), CType(450, Integer))
                lcontent.Docked = True
                pobjdockmanger.Contents.Add(lcontent)
                wc = pobjdockmanger.AddContentWithState(lcontent, CType(dockstyle, Crownwood.Magic.Docking.State))
                pobjdockmanger.AddContentToWindowContent(lcontent, wc)
                pobjdockmanger.Contents.Item(0).Docked = True
                pobjdockmanger.BackColor = Color.FromArgb(CByte(gintMajorGrade1R), CByte(gintMajorGrade1G), CByte(gintMajorGrade1B))
                pobjdockmanger.ActiveTextColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.InactiveTextColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.Container.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                pobjdockmanger.InnerControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
                AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
                wc = Nothing
                lcontent = Nothing
            End If
        Catch ex As Exception
            logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Vetoes hiding a panel when its container is a cmpForm whose SetMultiFrmOnwer is Nothing: it
    ''' applies a RestoreAutoHideState at DockLeft, marks the content docked and sets Cancel. If the
    ''' container is not a cmpForm, the cast throws, the empty Catch swallows it, Cancel stays False
    ''' and the hide goes ahead.
    ''' </summary>
    Private Sub OnDockPnlContentHiding(ByVal c As Crownwood.Magic.Docking.Content, _
                                     ByVal cea As System.ComponentModel.CancelEventArgs)
        Try
            If c.DockingManager.Container IsNot Nothing AndAlso CType(c.DockingManager.Container, cmpForm).SetMultiFrmOnwer Is Nothing Then
                Dim res As Crownwood.Magic.Docking.RestoreAutoHideState = New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, c)
                res.PerformRestore(c.DockingManager)
                c.Docked = True
                cea.Cancel = True
                res = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Setting Cancel on every request suppresses the docking manager's built-in context menu for
    ''' these panels.
    ''' </summary>
    Private Sub OnDockPnlContextMenu(ByVal pm As Crownwood.Magic.Menus.PopupMenu, _
                                     ByVal cea As System.ComponentModel.CancelEventArgs)
        cea.Cancel = True
    End Sub
    ''' <summary>
    ''' Toggles the manager's first content and reports the result through the ByRef flag. With no
    ''' AutoHidePanel, or with the flag True, it applies a RestoreAutoHideState at DockLeft and sets
    ''' the flag False. Otherwise it brings the content into view from its auto-hide panel, docks it
    ''' and sets the flag True. A manager with no contents makes Item(0) throw; that is logged and
    ''' the flag is left unchanged.
    ''' </summary>
    Public Sub ShowHideSearchPnl(ByVal pobjDockmgr As Crownwood.Magic.Docking.DockingManager, ByRef pblnDockpnlstate As Boolean)
        Try
            If pobjDockmgr.Contents.Item(0).AutoHidePanel Is Nothing OrElse pblnDockpnlstate Then
                Dim res As Crownwood.Magic.Docking.RestoreAutoHideState = New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, pobjDockmgr.Contents.Item(0))
                res.PerformRestore(pobjDockmgr)
                pblnDockpnlstate = False
            Else
                pobjDockmgr.Contents.Item(0).AutoHidePanel.BringContentIntoView(pobjDockmgr.Contents.Item(0))
                pobjDockmgr.Contents.Item(0).Docked = True
                pblnDockpnlstate = True
            End If
        Catch ex As Exception
            logger.WriteLog("Error in ShowHideSearchPnl : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first MDI child whose runtime type is exactly pobjType; subclasses do not match,
    ''' because Is compares Type objects. frmMultiLegMW_1 forms are skipped, so asking for that type
    ''' always returns Nothing.
    ''' </summary>
    Public Function GetHandleFormAlreadyOpen(ByVal pobjType As Type) As Form
        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is GetType(frmMultiLegMW_1) Then Continue For
            If objForm.GetType Is pobjType Then
                Return objForm
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Resolves the name in the executing assembly, so it must be namespace-qualified. An
    ''' unresolved name gives a Nothing type, no child matches, and the result is Nothing.
    ''' </summary>
    Public Function GetFormFromMdiChildrensByName(ByVal pstrFormTypeName As String) As Object
        Dim objType As Type
        objType = System.Reflection.Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)
        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is objType Then
                Return objForm
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns an open MDI child of the named type, or else creates a new instance through its
    ''' parameterless constructor without showing it. When gblnMDIChild is True, a form with
    ''' IS_MWLinked False becomes an MDI child, while a linked one is only owned by gfrmMDIMain and
    ''' floats outside the MDI client area.
    ''' </summary>
    Public Function GetFormFromString(ByVal pstrFormTypeName As String) As Object
        Dim objType As Type
        objType = System.Reflection.Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)
        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is objType Then
                Return objForm
            End If
        Next
        Dim objtypeInit As Object = Nothing
        Try
            ' An unresolved name makes CreateInstance throw on the Nothing type, so the method
            ' logs and returns Nothing. If the instance is not a cmpForm, the cast below throws
            ' after objtypeInit is set, so an unparented instance is returned.
            objtypeInit = Activator.CreateInstance(objType)
            If Not objtypeInit Is Nothing Then
                If gblnMDIChild = True Then
                    If CType(objtypeInit, cmpForm).IS_MWLinked = False Then
                        CType(objtypeInit, Form).MdiParent = gfrmMDIMain
                    Else
                        CType(objtypeInit, Form).Owner = gfrmMDIMain
                    End If
                End If

            End If
        Catch ex As Exception
            logger.WriteLog("Error in GetFormFromString : " & ex.Message)
        End Try
        Return objtypeInit

    End Function

    ''' <summary>
    ''' Collects every MDI child of exactly pobjType in MdiChildren order. The list is created only
    ''' on the first match, so callers get Nothing rather than an empty list when none are open.
    ''' </summary>
    Public Function GetHandleFormsAlreadyOpen(ByVal pobjType As Type) As ArrayList
        Dim arlOpenForms As ArrayList = Nothing
        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is pobjType Then
                If arlOpenForms Is Nothing Then
                    arlOpenForms = New ArrayList
                End If
                arlOpenForms.Add(objForm)
            End If
        Next
        Return arlOpenForms
    End Function
End Module
