' Implements the main MDI window's theme switch and a set of toolbar and menu handlers.
' ApplyTheme_Click saves the chosen theme name, reloads the theme colours, and recolours the
' shell's menus, toolbars, status strip and docking manager. It then closes and disposes the open
' child, order, quote and market-depth windows and creates fresh instances of several of them.
' After that it rewrites the grid settings files from the theme's ini file and puts the grid font
' into field 40 of the grid file. The remaining handlers forward button clicks to shared order,
' RMS, lock and reconnect routines with default arguments.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.ComponentModel
Imports Crownwood.Magic.Docking
Imports LoginBackOfficeIdControl
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Infrastructure.Events
Imports MiteVia
Imports MiteVia.Events
Imports KeyMaps
Imports CommonDialog

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Docking manager whose back colour, inactive text colour and container and inner-control fore
    ''' colours are reset on every theme change.
    ''' </summary>
    Private dckManagerMDI As Crownwood.Magic.Docking.DockingManager
    ''' <summary>
    ''' Multi-leg market watch window reference; a theme change drops it so it is not reused with
    ''' the old colours.
    ''' </summary>
    Private mfrmMultiLegMW As frmMultiLegMW_1

#Region "CSCS Events"
    ''' <summary>
    ''' Applies a theme in a fixed order: persist the name, reload colours, repaint the shell, tear
    ''' down and rebuild the child windows, then regenerate the grid files. A Nothing, empty or
    ''' whitespace name skips only the save, and every later step still runs.
    ''' </summary>
    Public Sub ApplyTheme_Click(ByVal lstrThemeName As System.String)

        Dim sWriter As System.IO.StreamWriter = Nothing
        Try

            '@ Theme changed
            If ((Not lstrThemeName Is Nothing) AndAlso (lstrThemeName.Trim.Length > 0)) Then
                ' The theme file sits under the application folder in USER_FILES_PATH; the same
                ' path is built three times below.
                Dim strThemeFileName As String = Constants.FilenameConstants.THEME
                If System.IO.File.Exists(Application.StartupPath & Constants.PathConstants.USER_FILES_PATH & strThemeFileName) Then
                    ' Resets the file's attributes to Normal so that a read-only theme file can
                    ' still be overwritten by the writer that follows.
                    System.IO.File.SetAttributes(Application.StartupPath & Constants.PathConstants.USER_FILES_PATH & strThemeFileName, IO.FileAttributes.Normal)
                End If
                sWriter = New System.IO.StreamWriter(Application.StartupPath & Constants.PathConstants.USER_FILES_PATH & strThemeFileName)
                sWriter.WriteLine(lstrThemeName, True)

            End If
        Catch ex As Exception
            ' A failed save is only logged, and the method goes on to reload and apply colours
            ' from whatever theme file is already there.
            Logger.WriteLog(Constants.Logs.ERROR_WHILE_WRITRING_DATA_INTO_THEME + ex.Message)
        Finally

            If (Not sWriter Is Nothing) Then
                sWriter.Close()
            End If
        End Try

        ' The colour fields read below (fromRGB, gradientfromRGB, fromFontRGB and their partners)
        ' are used after this reload, so the shell is painted from the freshly saved theme.
        LoadThemeColors()

        '@Setting the New Theme's BackColor for the form controls                

        Me.SubMainMenu.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.txtLTPExit.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.txtLTP.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.tlsMarketMovers.BackColor = Color.FromArgb(gradientfromRGB, gradienttoRGB, gradientsubjectRGB)
        Me.tlsWatchList.BackColor = Color.FromArgb(gradientfromRGB, gradienttoRGB, gradientsubjectRGB)
        Me.mntProductVersionServer.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.ToolBarStripPannelAction.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.ToolBarManage.BackColor = Color.FromArgb(gradientfromRGB, gradienttoRGB, gradientsubjectRGB)
        Me.StsStripMain.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        Me.dckManagerMDI.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)

        '@Setting the New Theme's ForeColor for the form controls

        Me.mntRefreshData.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.mnuMain.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripConnectionState.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripConnectionTime.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripPortfolioNetPnL.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripDateTime.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripPortfolioNetPnLPercent.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.StsStripUserName.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)

        Me.dckManagerMDI.InactiveTextColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.dckManagerMDI.Container.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)
        Me.dckManagerMDI.InnerControl.ForeColor = Color.FromArgb(fromFontRGB, toFontRGB, subjectFontRGB)

        ' Themes other than Light__ple get a fixed RGB link colour; Light__ple keeps standard blue
        ' so the link stays readable on a light background.
        If (mstrThemeName <> Constant.ThemeConst.Light__ple) Then
            mntProductVersionServer.LinkColor = Color.FromArgb(223, 230, 49)
        Else
            mntProductVersionServer.LinkColor = Color.Blue
        End If

        ' When the scrip toolbar is visible and marked floating, the main panel gives back the 23
        ' pixels reserved for it, and the flag is cleared so a second theme change does not shrink
        ' the panel again.
        If ((Not ToolBarAddScrip Is Nothing) AndAlso ToolBarAddScrip.Visible) And mblnToolBarAddScripIsFloating Then
            Me.pnlMain.Height -= 23
            mblnToolBarAddScripIsFloating = False
        End If
        Me.pnlHeader.SuspendLayout()
        Me.pnlHeader.BackColor = Color.FromArgb(gradientfromRGB, gradienttoRGB, gradientsubjectRGB)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.BackColor = Color.FromArgb(fromRGB, toRGB, subjectRGB)
        CommonDialog.Alert.AlertWindow.CloseAllForms()

        'CLOSE ALL THE FORMS which are present in the Collection as set IS_OpenInTab to False
        If (Me.MdiChildren.Length > 0) Then
            For Each objCurrentForm As Form In Me.MdiChildren
                If (objCurrentForm.IsDisposed <> True) Then
                    ' Each MDI child is cast to GUI.cmpForm, so every child is expected to derive
                    ' from it. Tabbed children go through CloseTabPage and all others are closed
                    ' and disposed directly.
                    If (CType(objCurrentForm, GUI.cmpForm).IS_OpenInTab = True) Then
                        Me.CloseTabPage(CType(objCurrentForm, GUI.cmpForm).tabPag, True)
                    Else
                        objCurrentForm.Close()
                        objCurrentForm.Dispose()
                    End If
                    Application.DoEvents()
                End If
                objCurrentForm = Nothing
            Next
            ' Every tab page is removed after the loop, which covers pages that no longer had a
            ' live form behind them.
            Me.DockManagerMDI.TabPages.Clear()
            Try
                ' Blanks entries up to the recorded multi-leg window count, bounded by the list's
                ' real length; any exception here is ignored so the rest of the teardown
                ' continues.
                For index As Integer = 0 To mintMultiLegWindowsCount - 1
                    If (mlstMultiLegWindows.Count > index) Then
                        mlstMultiLegWindows.Item(index) = Nothing
                    End If
                Next
            Catch ex As Exception

            End Try
        End If

        If (Not mfrmMultiLegMW Is Nothing) Then
            mfrmMultiLegMW = Nothing
        End If

        'Stop the Net Position auto update If Open
        If (BOLTDB.mShowSLMOpenOrders IsNot Nothing) AndAlso BOLTDB.mShowSLMOpenOrders.ContainsKey(Constants.General.NET_POSITION_BO_ID) Then
            ' The net position form's auto-update thread is told to stop before the loop below
            ' closes that form.
            Dim frmNetPosition As frmListNetPosition
            frmNetPosition = BOLTDB.mShowSLMOpenOrders(Constants.General.NET_POSITION_BO_ID)
            If Not frmNetPosition Is Nothing Then
                frmNetPosition.IsStopAutoupdateThread = True
            End If
        End If

        If (Not BOLTDB.mShowSLMOpenOrders Is Nothing) Then
            If BOLTDB.mShowSLMOpenOrders.Count > 0 Then
                For Each objKey As String In BOLTDB.mShowSLMOpenOrders.Keys
                    Try
                        ' Each form closes inside its own Try, so one failing close is logged with
                        ' its stack trace and the remaining forms are still closed before the
                        ' dictionary is cleared.
                        CType(BOLTDB.mShowSLMOpenOrders(objKey), GUI.cmpForm).Close()
                    Catch ex As Exception
                        Logger.WriteLog(Constants.Signout.ERROR_IN_CLOSING_ALL_OPENED_FORMS + ex.StackTrace)
                    End Try
                Next
                BOLTDB.mShowSLMOpenOrders.Clear()
            End If
        End If

        Dim activityLogForm As frmListActivityLog = Nothing
        Dim activityLogType As Type
        If (Application.OpenForms.Count > 0) Then
            activityLogType = GetType(frmListActivityLog)
            ' The loop exits as soon as it finds the activity log form, and the form is closed
            ' only after the loop. Closing it while enumerating Application.OpenForms would change
            ' the collection being enumerated.
            For Each frm As Form In Application.OpenForms
                If frm.GetType Is activityLogType Then
                    activityLogForm = CType(frm, frmListActivityLog)
                    Exit For
                End If
            Next frm
            If Not (activityLogForm Is Nothing) Then
                activityLogForm.Close()
                activityLogForm.Dispose()
            End If
        End If

        ' Resets the login type and the data-reload counter as part of the reset.
        strLoginType = Constants.General.EMPTY_STRING
        mintIsDataReload = 0

        If Not objfrmMarketByPrice Is Nothing Then
            objfrmMarketByPrice.Dispose()
            objfrmMarketByPrice = Nothing
        End If

        If objfrmMarketByPrice_Market IsNot Nothing Then
            objfrmMarketByPrice_Market.Dispose()
            objfrmMarketByPrice_Market = Nothing
        End If

        If objfrmMarketByPrice_Limit IsNot Nothing Then
            objfrmMarketByPrice_Limit.Dispose()
            objfrmMarketByPrice_Limit = Nothing
        End If

        If objfrmCombinedMBP IsNot Nothing Then
            objfrmCombinedMBP.Dispose()
            objfrmCombinedMBP = Nothing
        End If

        If Not ToolBarAddScrip Is Nothing Then
            If ToolBarAddScrip.Visible = True Then
                ToolBarAddScrip.Close()
            End If
            ToolBarAddScrip.Dispose()
            ToolBarAddScrip = Nothing
        End If
        If Not ToolBarAddScripNew Is Nothing Then
            If ToolBarAddScripNew.Visible = True Then
                ToolBarAddScripNew.Close()
            End If
            ToolBarAddScripNew.Dispose()
            ToolBarAddScripNew = Nothing
        End If

        ' The market-by-price, combined MBP and scrip-add windows are disposed above and rebuilt
        ' here, so later opens pick up the new theme.
        objfrmCombinedMBP = New frmCombinedMBP()
        objfrmMarketByPrice = New frmMarketByPrice()
        objfrmMarketByPrice_Market = New frmMarketByPrice()
        objfrmMarketByPrice_Limit = New frmMarketByPrice()

        ToolBarAddScrip = New frmScripAdd

        ToolBarAddScrip.ShowInTaskbar = False
        ToolBarAddScripNew = New frmScripAddNew

        ToolBarAddScripNew.ShowInTaskbar = False

        If (Not objNewOrder Is Nothing) Then
            objNewOrder.Close()
        End If

        If (Not objfrmOrders Is Nothing) Then
            objfrmOrders.SaveWinSizenLoc()
            objfrmOrders.Controls.Clear()
            objfrmOrders.Dispose()
            objfrmOrders = Nothing
        End If

        If (Not objfrmBugs Is Nothing) Then
            objfrmBugs.SaveWinSizenLoc()
            objfrmBugs.Controls.Clear()
            objfrmBugs.Dispose()
            objfrmBugs = Nothing
        End If

        If (Not objfrmBugsNew Is Nothing) Then
            objfrmBugsNew.SaveWinSizenLoc()
            objfrmBugsNew.Controls.Clear()
            objfrmBugsNew.Dispose()
            objfrmBugsNew = Nothing
        End If

        ' Both floating order windows were set to Nothing just above, so these blocks always
        ' create new ones. They differ only in SetMaxScreenBounds (800 versus 1060), and as owned
        ' forms of the MDI window they minimise and close with it.
        If (objfrmBugs Is Nothing) Then
            objfrmBugs = New frmFloatingOrder
            objfrmBugs.SetMaxScreenBounds = 800
            Me.AddOwnedForm(objfrmBugs)
        End If

        If (objfrmBugsNew Is Nothing) Then
            objfrmBugsNew = New frmFloatingOrder
            objfrmBugsNew.SetMaxScreenBounds = 1060
            Me.AddOwnedForm(objfrmBugsNew)
        End If

        If Not objfrmExeOrders Is Nothing Then
            objfrmExeOrders.SaveWinSizenLoc()
            objfrmExeOrders.Controls.Clear()
            objfrmExeOrders.Dispose()
            objfrmExeOrders = Nothing
        End If

        If (Not objStkExch Is Nothing) Then
            objStkExch.Close()
            objStkExch.Controls.Clear()
            objStkExch.Dispose()
            objStkExch = Nothing
        End If

        If Not objOrderBook Is Nothing Then
            objOrderBook.Close()
            objOrderBook.Controls.Clear()
            objOrderBook.Dispose()
            objOrderBook = Nothing
        End If

        ' The shared current-symbols LTP table is kept while a quote/MBP reload is in progress and
        ' emptied otherwise.
        If (mblnIsReloadingQuoteMBP = False) Then
            BOLTDB.RemoveAllCurrentSymbolsLTPTable()
        End If

        If (Not objSubSearch Is Nothing) Then
            objSubSearch.Close()
        End If

        If Not objSearch Is Nothing Then
            objSearch.Dispose()
        End If
        If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing Then
            ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.Clear()
        End If

        If Not objDownloadScripXMLWorldWide Is Nothing Then
            objDownloadScripXMLWorldWide.Dispose()
            objDownloadScripXMLWorldWide = Nothing
        End If

        If Not frmQuotes Is Nothing Then
            frmQuotes.Controls.Clear()
            frmQuotes.Dispose()
            frmQuotes = Nothing
        End If

        If (Not mSnapQuoteScreen Is Nothing) Then
            mSnapQuoteScreen.Controls.Clear()
            mSnapQuoteScreen.Dispose()
            mSnapQuoteScreen = Nothing
        End If

        ShowFloatingIndicesPnl(False, True)

        ' Without a grid file the method stops here, so the ini copy, the LTP label colours and
        ' the grid font update below are all skipped.
        If Not File.Exists(mstrGridFilePath) Then Return

        Dim objStreamReader As StreamReader = Nothing
        Dim strThemeName As String
        Dim gridFont As Font = Nothing

        Try
            objStreamReader = New StreamReader(mstrGridFilePath)
            ' The first line of the grid file is taken as a theme name and used only to obtain the
            ' grid font. A read error just shows a message and leaves gridFont as Nothing, which
            ' later skips the font update.
            strThemeName = objStreamReader.ReadLine()

            If Not strThemeName Is Nothing Then
                If strThemeName.Trim() <> Constants.General.EMPTY_STRING Then
                    Try
                        Dim r As MultiLegMW.clsReadColors = New MultiLegMW.clsReadColors(strThemeName)
                        gridFont = r.GridFont
                    Catch ex As Exception
                        CommonDialog.MyMessage.Show(Constants.Messages.FONT_READING_ERROR & ex.Message, str_MessageCaption, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    End Try
                End If
            End If

        Catch ex As System.Exception
        Finally
            If (Not objStreamReader Is Nothing) Then
                objStreamReader.Close()
            End If
        End Try

        Dim objSR As System.IO.StreamReader = Nothing
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            ' The theme ini path is the application folder, CONFIG_PATH, the current theme name in
            ' upper case, and INI_EXTENSION. If the ini file cannot be read, the exception fires
            ' before the grid file is opened for writing, so the grid file keeps its old content.
            Dim ThemeFilePathName As String = Application.StartupPath & Constants.PathConstants.CONFIG_PATH & mstrThemeName.ToUpper() & Constants.General.INI_EXTENSION
            objSR = New System.IO.StreamReader(ThemeFilePathName)
            strThemeName = objSR.ReadLine()
            objSR.Close()
            objWriter = New StreamWriter(mstrGridFilePath)
            ' An empty or missing first line in the ini falls back to the Light_Blue theme name,
            ' so the grid file never receives an empty line.
            If (strThemeName Is Nothing OrElse strThemeName.Trim() = Constants.General.EMPTY_STRING) Then
                strThemeName = Constant.ThemeConst.Light_Blue
            End If
            objWriter.WriteLine(strThemeName)
            objWriter.Flush()
            objWriter.Close()
            objWriter = Nothing
            ' The same line is written a second time to the grid file name under USER_FILES_PATH,
            ' keeping the two copies identical.
            objWriter = New StreamWriter(Application.StartupPath & Constants.PathConstants.USER_FILES_PATH & Constant.GridConstants.FILE_NAME)
            objWriter.WriteLine(strThemeName)
            objWriter.Flush()
            objWriter.Close()
            objWriter = Nothing
        Catch ex As System.Exception
            DisplayMessage(Me, ex.Message, str_MessageCaption, Me.Text, MessageBoxIcon.Warning)
        Finally
            If (objSR IsNot Nothing) Then
                objSR.Close()
            End If
            If (objWriter IsNot Nothing) Then
                objWriter.Close()
            End If
        End Try

        'Set the LTP color
        If (mstrThemeName = Constant.ThemeConst.Light__ple) Then
            ' The LTP labels are recoloured only while they still show the LTP caption text
            ' (compared in upper case); labels showing other text keep their colour.
            If UCase(Me.txtLTPExit.Text.Trim) = Constants.ScriptConstants.LTP_TEXT Then
                Me.txtLTPExit.ForeColor = Color.Green
            End If
            If UCase(Me.txtLTP.Text.Trim) = Constants.ScriptConstants.LTP_TEXT Then
                Me.txtLTP.ForeColor = Color.Green
            End If
        Else
            If UCase(Me.txtLTPExit.Text.Trim) = Constants.ScriptConstants.LTP_TEXT Then
                Me.txtLTPExit.ForeColor = Color.YellowGreen
            End If
            If UCase(Me.txtLTP.Text.Trim) = Constants.ScriptConstants.LTP_TEXT Then
                Me.txtLTP.ForeColor = Color.YellowGreen
            End If
        End If

        Dim sTemp As String = String.Empty

        ' Rereads the grid file, which at this point holds the line copied from the theme ini.
        If File.Exists(mstrGridFilePath) Then
            Dim objSR1 As System.IO.StreamReader = New StreamReader(mstrGridFilePath)
            sTemp = objSR1.ReadToEnd()
            objSR1.Close()
        End If

        ' An empty or whitespace-only grid file, or no grid font, ends here, so no font entry is written.
        If String.IsNullOrEmpty(sTemp.Trim) OrElse gridFont Is Nothing Then
            Return
        End If

        Dim ArrStr As String() = sTemp.Split("|"c)
        ' Field index 40 must exist, so the line needs at least 41 pipe-separated fields; shorter
        ' content is left as it is.
        If ArrStr.Length <= 40 Then
            Return
        End If
        ' Field 40 becomes name|size|bold|italic, with booleans converted by CInt (True is -1,
        ' False is 0). For example, Arial 9 bold not italic gives "Arial|9|-1|0", so a 41-field
        ' line grows to 44 fields after the join.
        ArrStr.SetValue(gridFont.Name & Constants.General.PIPE_SIGN & gridFont.Size & Constants.General.PIPE_SIGN & CInt(gridFont.Bold) & Constants.General.PIPE_SIGN & CInt(gridFont.Italic), 40)
        Dim FinalStr As String = String.Join(Constants.General.PIPE_SIGN, ArrStr)
        Dim SelectedTheme As String = Constants.General.EMPTY_STRING
        Dim sw As StreamWriter = Nothing

        Try
            ' Attributes are reset as for the theme file, so a read-only grid file can still be
            ' rewritten; a write failure closes the writer and shows a warning.
            If (File.Exists(mstrGridFilePath)) Then File.SetAttributes(mstrGridFilePath, IO.FileAttributes.Normal)
            sw = New System.IO.StreamWriter(mstrGridFilePath)
            sw.WriteLine(FinalStr)
            sw.Flush()
            sw.Close()
            sw = Nothing
        Catch ex As System.Exception
            If (Not sw Is Nothing) Then
                sw.Close()
            End If
            DisplayMessage(Me, ex.Message, str_MessageCaption, Me.Text, MessageBoxIcon.Warning)
        End Try


    End Sub
#End Region


#Region "MDI_Events_ButtonEvents"
    Private Sub mntRMS_Click()
        ' Passes a synthetic F10 key event so that OpenRMS runs the same path it takes for that
        ' key.
        OpenRMS(New KeyEventArgs(Keys.F10))
    End Sub
    Private Sub mntLockTerminal_Click()
        LockTerminal(True)
    End Sub

    Private Sub mntReConnect_Click()
        ' The menu handlers below pass Nothing where the shared routines accept an event argument,
        ' so those routines must handle a missing sender or event.
        ReConnectServer(Nothing)
    End Sub

    Private Sub mntMessages_Click()
        cntxMntMonitorActiviyLog_Click(Nothing)
    End Sub

    Public Sub mntUploadBulkOrder_Click()
        OpenUploadBulkOrders(Nothing)
    End Sub

    Private Sub mntSellEnlarged_Click()

        ' Places a sell order through the shared PlaceOrder routine, using the sell and
        ' market-equity constants converted to integers.
        PlaceOrder(CInt(Constants.General.SELL_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, True, False)

    End Sub

    Private Sub BtnBuyFNO_Click()
        FNOBuyOrder(Nothing)
    End Sub

    Private Sub BtnSellFNO_Click()
        FNOSellOrder(Nothing)
    End Sub


    Private Sub BtnFastBuy_Click()
        FastBuyOrder(Nothing)
    End Sub

    Private Sub BtnFastSell_Click()
        FastSellOrder(Nothing)
    End Sub

    Public Sub OpenMultiLegOrder()
        Try
            ' Calls the full overload with zero, an empty string and Nothing as defaults; any
            ' failure is written to the log and no message is shown to the user.
            OpenMultiLegOrder(0, Constants.General.EMPTY_STRING, Nothing)

        Catch ex As Exception
            Logger.WriteLog("Error on Multileg button click: " & ex.Message)
        End Try
    End Sub

#End Region

End Class
