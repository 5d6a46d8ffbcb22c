' Moves focus between the main MDI window's pop-up windows, opens and recolors market-watch child
' windows, shows message boxes owned by the main window, runs start-up checks and sends outgoing
' requests. Pop-up cycling uses shared state: gfrmPopupWinColl is keyed by form name, each form's
' integer Tag is its place in the cycle, gstrActivePopUpTabIndex holds the highest Tag, and
' gstrActivePopupWin names the current pop-up. isTopmostFormVisible with reset renumbers the Tags
' and sets the highest Tag, and ShiftBetweenPopupWindows and GetFormNameFromTag rely on that
' numbering to pick the next pop-up and to wrap around. SendMessagesOverSocket reshapes some
' requests and then chooses among HTTP, the HB socket, the receive socket and the direct-broadcast
' socket.
Imports System
Imports System.Windows.Forms

Imports CommonDialog
Imports CommonDialog.MyMessage
Imports GUI
Imports SocketConnection
Imports System.Drawing
Imports System.ComponentModel
Imports System.Threading
Imports Constants
Imports Infrastructure
Imports System.Security

Partial Module modMDI


    ''' <summary>
    ''' Focuses the next pop-up in Tag order and returns whether any visible pop-up was met during
    ''' the scan. When called from a pop-up it starts one Tag past the current pop-up; otherwise it
    ''' starts at Tag 1. Any exception is swallowed and the result is False.
    ''' </summary>
    Public Function ShiftBetweenPopupWindows(Optional ByVal pblnCalledFrmPOPUP As Boolean = False) As Boolean
        Try
            Dim lblnFormisVisible As Boolean = False
            Dim lblnControlSetFocus As Boolean = False
            Dim lintTagIndexToBeSelected As Integer = 0
            Dim lblnAnyOtherFrmVisible As Boolean = False

            ' With no pop-ups registered, the function leaves here and returns the default False.
            If ((gfrmPopupWinColl Is Nothing) OrElse (gfrmPopupWinColl.Count <= 0)) Then Exit Function

            ' Example with Tags 1 to 3 and a highest Tag of 3: if the current pop-up has Tag 2,
            ' the target is 3 and the main scan below handles it; if it has Tag 3, the target is 4
            ' and the wrap-around block runs.
            If pblnCalledFrmPOPUP = True Then
                If gstrActivePopupWin <> "" Then
                    ' The next pop-up in the cycle is the one whose Tag is one past the current
                    ' pop-up's Tag. With no current pop-up, the start is one past the highest Tag, so
                    ' the step below wraps to the first pop-up.
                    lintTagIndexToBeSelected = DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), cmpForm).Tag + 1
                Else : lintTagIndexToBeSelected = gstrActivePopUpTabIndex + 1
                End If

                '================================
                If lintTagIndexToBeSelected > gstrActivePopUpTabIndex Then

                    ' With no active MDI child there is nothing to return to, so the cycle
                    ' restarts at Tag 1.
                    If gfrmMDIMain.ActiveMdiChild Is Nothing Then
                        lintTagIndexToBeSelected = 1
                    Else
                        ' Focuses a visible form whose Tag equals the target. A form that carries
                        ' that Tag but is hidden sets lblnAnyOtherFrmVisible, which affects the
                        ' check that follows.
                        For Each lstrKey As String In gfrmPopupWinColl.Keys
                            If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = lintTagIndexToBeSelected Then

                                If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True Then
                                    gstrActivePopupWin = DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Name

                                    If (Not gfrmPopupWinColl.Item(lstrKey) Is Nothing) AndAlso _
                                   CType(gfrmPopupWinColl.Item(lstrKey), System.Windows.Forms.Form).Visible = True AndAlso _
                                    CType(gfrmPopupWinColl.Item(lstrKey), System.Windows.Forms.Form).Handle <> IntPtr.Zero Then
                                        Putfocus(CType(gfrmPopupWinColl.Item(lstrKey), System.Windows.Forms.Form).Handle)
                                        lblnAnyOtherFrmVisible = False
                                    End If

                                Else
                                    lblnAnyOtherFrmVisible = True
                                End If
                            End If
                        Next

                        ' With only one pop-up there is nothing to cycle to, so the active name is
                        ' cleared and focus goes back to the active MDI child, or to the main
                        ' window if that child cannot take focus.
                        If gfrmPopupWinColl.Count = 1 Then
                            gstrActivePopupWin = ""
                            If (Not gfrmMDIMain.ActiveMdiChild Is Nothing) AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                            Else : Putfocus(gfrmMDIMain.Handle)
                            End If
                        End If

                        ' Returns False only when no hidden match was found and the target is back
                        ' within range. Otherwise the scan restarts at Tag 1, which completes the
                        ' wrap.
                        If lblnAnyOtherFrmVisible = False AndAlso lintTagIndexToBeSelected <= gstrActivePopUpTabIndex Then
                            Return False
                        Else
                            lintTagIndexToBeSelected = 1
                        End If
                    End If
                End If
            Else
                ' A call from outside a pop-up always begins the cycle at the first Tag.
                lintTagIndexToBeSelected = 1
            End If

            ' Main scan for the target Tag. Order matters here: a hidden form holding the target
            ' moves the target on, and every exit path leaves focus on some window.
            For Each lstrKey As String In gfrmPopupWinColl.Keys

                ' When gblnFocusMWfrmBks is set, these listed book and market-view windows are
                ' left out of the cycle.
                If lstrKey = "frmExchangeTime" OrElse lstrKey = "frmGrabAnalysis" OrElse lstrKey = "frmListOrders" OrElse lstrKey = "frmListTrades" OrElse lstrKey = "frmListNetPosition" OrElse lstrKey = "frmMarketByPrice" OrElse lstrKey = "frmCombinedMBP" OrElse lstrKey = "frmListNetPosition_TradeWise" Then
                    If gblnFocusMWfrmBks Then GoTo lblnSkip
                End If

                If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True Then
                    lblnFormisVisible = True

                    If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = lintTagIndexToBeSelected Then
                        ' When stepping from a pop-up, the pop-up that is already active is
                        ' skipped so that focus actually moves.
                        If lstrKey = gstrActivePopupWin And pblnCalledFrmPOPUP = True Then
                            GoTo lblnSkip
                        End If

                        ' A zero handle cannot take focus, so focus falls back to the main window
                        ' and the active name stays unchanged.
                        If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Handle <> IntPtr.Zero Then
                            Putfocus(DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Handle)
                            gstrActivePopupWin = lstrKey
                            lblnControlSetFocus = True
                            lblnFormisVisible = True
                        Else
                            Putfocus(gfrmMDIMain.Handle)
                        End If

                        Exit For
                    End If
                Else
                    ' The target form is hidden, so the target moves to the next Tag and
                    ' GetFormNameFromTag looks for a visible form from that point on.
                    If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = lintTagIndexToBeSelected Then
                        lintTagIndexToBeSelected = lintTagIndexToBeSelected + 1
                        Dim lstrNameOfForm As String = ""

                        ' Going past the highest Tag wraps to 1. Focus goes to the visible form
                        ' found from there, or else to the active MDI child, or else to the main
                        ' window.
                        If lintTagIndexToBeSelected > gstrActivePopUpTabIndex Then
                            lintTagIndexToBeSelected = 1
                            lstrNameOfForm = GetFormNameFromTag(lintTagIndexToBeSelected)
                            If lstrNameOfForm <> "" Then gstrActivePopupWin = lstrNameOfForm

                            If Not gfrmPopupWinColl.Item(gstrActivePopupWin) Is Nothing Then
                                Putfocus(DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), cmpForm).Handle)
                            Else
                                If (Not gfrmMDIMain.ActiveMdiChild Is Nothing) AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                Else : Putfocus(gfrmMDIMain.Handle)
                                End If
                            End If
                            Exit For
                        End If

                        ' If no visible form is found for the new Tag, the lookup is tried again
                        ' from Tag 1. It focuses and exits only when that second lookup succeeds.
                        lstrNameOfForm = GetFormNameFromTag(lintTagIndexToBeSelected)
                        If lstrNameOfForm <> "" Then
                            gstrActivePopupWin = lstrNameOfForm

                        Else
                            lintTagIndexToBeSelected = 1
                            lstrNameOfForm = GetFormNameFromTag(lintTagIndexToBeSelected)
                            If lstrNameOfForm <> "" Then
                                Putfocus(DirectCast(gfrmPopupWinColl.Item(lstrNameOfForm), cmpForm).Handle)
                                gstrActivePopupWin = lstrNameOfForm

                                Exit For
                            End If
                        End If

                        ' Focuses the recorded active pop-up when it is still in the collection,
                        ' and otherwise falls back to the MDI child or the main window.
                        If Not gfrmPopupWinColl.Item(gstrActivePopupWin) Is Nothing Then
                            Putfocus(DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), cmpForm).Handle)
                        Else
                            If (Not gfrmMDIMain.ActiveMdiChild Is Nothing) AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                            Else : Putfocus(gfrmMDIMain.Handle)
                            End If
                        End If

                        Exit For
                    End If
                End If
lblnSkip:
            Next

            ' Second pass when the first one set no focus: it activates the first visible form
            ' that holds the target Tag, skipping the current pop-up when called from one. It uses
            ' the same exclusion list.
            If lblnControlSetFocus = False Then
                For Each lstrKey As String In gfrmPopupWinColl.Keys

                    If lstrKey = "frmExchangeTime" OrElse lstrKey = "frmGrabAnalysis" OrElse lstrKey = "frmListOrders" OrElse lstrKey = "frmListTrades" OrElse lstrKey = "frmListNetPosition" OrElse lstrKey = "frmMarketByPrice" OrElse lstrKey = "frmCombinedMBP" OrElse lstrKey = "frmListNetPosition_TradeWise" Then
                        If gblnFocusMWfrmBks Then GoTo lblnSkip1
                    End If

                    If (DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True) AndAlso _
                        DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = lintTagIndexToBeSelected AndAlso _
                        (lstrKey <> gstrActivePopupWin OrElse pblnCalledFrmPOPUP = False) Then
                        DirectCast(gfrmPopupWinColl.Item(lstrKey), System.Windows.Forms.Form).Activate()
                        gstrActivePopupWin = lstrKey
                        lblnControlSetFocus = True
                        lblnFormisVisible = True

                        Exit For
                    End If
lblnSkip1:
                Next

                ' After this pass, a handle-level focus call is still sent to the active MDI child
                ' whenever one exists.
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                End If
            End If

            ' A visible pop-up was seen but none was focused. For calls from outside a pop-up, the
            ' last recorded active pop-up is activated.
            If lblnFormisVisible = True Then
                If lblnControlSetFocus = False AndAlso pblnCalledFrmPOPUP = False AndAlso gstrActivePopupWin <> "" Then
                    DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), System.Windows.Forms.Form).Activate()
                    lblnControlSetFocus = True
                End If
            End If

            ' The result reports visibility, not whether focus changed, so callers can get True
            ' even when no focus call succeeded.
            Return lblnFormisVisible

        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns the name of a visible pop-up, starting at pintTag and moving forward through Tags
    ''' when matching forms are hidden, or an empty string if none is found. The wrap-around limit
    ''' is the collection's Count, not the highest Tag.
    ''' </summary>
    Public Function GetFormNameFromTag(ByVal pintTag As Integer) As String

        GetFormNameFromTag = ""

        Dim lblnFormFound As Boolean = False

        ' A hidden match advances pintTag while the loop continues, so later keys are checked
        ' against the new Tag. Keys already passed are not checked again in this pass.
        For Each lstrKey As String In gfrmPopupWinColl.Keys
            If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = pintTag Then
                lblnFormFound = True
                If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True Then
                    GetFormNameFromTag = lstrKey
                    Exit Function
                Else
                    ' Example with Count 3: a hidden form with Tag 3 gives 3 <= 3, so pintTag
                    ' becomes 1; a hidden form with Tag 2 would make it 3.
                    If gfrmPopupWinColl.Count <= pintTag Then
                        pintTag = 1
                    Else : pintTag = pintTag + 1
                    End If
                End If

            Else
            End If
        Next

        ' The second pass rescans from the first key using the possibly advanced Tag. If no form
        ' held the requested Tag at all, the Tag is advanced once before the second pass.
        If GetFormNameFromTag = "" Then
            If Not lblnFormFound Then
                If gfrmPopupWinColl.Count <= pintTag Then
                    pintTag = 1
                Else : pintTag = pintTag + 1
                End If
            End If

            For Each lstrKey As String In gfrmPopupWinColl.Keys
                If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = pintTag Then
                    If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True Then
                        GetFormNameFromTag = lstrKey
                        Exit Function
                    Else
                        If gfrmPopupWinColl.Count <= pintTag Then
                            pintTag = 1
                        Else : pintTag = pintTag + 1
                        End If
                    End If
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Looks for the handle among forms owned by the main window, then its MDI children, then the
    ''' main window itself. It returns "Unknown" when nothing matches or when the main window does
    ''' not exist.
    ''' </summary>
    Public Function GetControlNameFromHandle(ByVal plngHandler As IntPtr) As String

        If gfrmMDIMain IsNot Nothing Then
            For Each lobjForm As Form In gfrmMDIMain.OwnedForms
                If lobjForm.Handle = plngHandler Then
                    Return lobjForm.Name
                End If
            Next lobjForm

            For Each lobjForm As Form In gfrmMDIMain.MdiChildren
                If lobjForm.Handle = plngHandler Then
                    Return lobjForm.Name
                End If
            Next lobjForm

            If gfrmMDIMain.Handle = plngHandler Then
                Return gfrmMDIMain.Name
            End If
        End If

        Return "Unknown"
    End Function

    ''' <summary>
    ''' Has two modes. Without reset, it returns True as soon as it finds a visible pop-up outside
    ''' the excluded keys. With reset, it renumbers the Tags and always returns False.
    ''' </summary>
    Public Function isTopmostFormVisible(Optional ByVal pblnResetTags As Boolean = False) As Boolean

        isTopmostFormVisible = False
        Dim lintTopmostNewTag As Short = 0

        If (gfrmPopupWinColl IsNot Nothing) AndAlso (gfrmPopupWinColl.Count > 0) Then

            For Each lstrKey As String In gfrmPopupWinColl.Keys
                ' This exclusion list is shorter than the one in ShiftBetweenPopupWindows.
                ' Excluded forms keep whatever Tag they already had and are never counted.
                If lstrKey = "frmGrabAnalysis" OrElse lstrKey = "frmListOrders" OrElse lstrKey = "frmListTrades" OrElse lstrKey = "frmListNetPosition" OrElse lstrKey = "frmMarketByPrice" OrElse lstrKey = "frmCombinedMBP" Then
                    GoTo lblnLoop
                End If

                If DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Visible = True Then
                    If pblnResetTags = False Then
                        isTopmostFormVisible = True
                        Exit For
                    End If
                End If

                ' Tags are numbered 1..n in key enumeration order, whether or not each form is
                ' visible. Example: keys A, frmListOrders, B give A Tag 1 and B Tag 2.
                If pblnResetTags Then
                    lintTopmostNewTag = lintTopmostNewTag + 1
                    DirectCast(gfrmPopupWinColl.Item(lstrKey), cmpForm).Tag = lintTopmostNewTag
                End If
lblnLoop:
            Next

        End If

        ' The highest new Tag becomes the cycle's upper bound. It is 0 when the collection is
        ' missing or empty.
        If pblnResetTags Then gstrActivePopUpTabIndex = lintTopmostNewTag


    End Function

    ''' <summary>
    ''' Reapplies the user's chosen colors to each market-watch window that is still alive. The
    ''' first exception stops the remaining windows from being updated.
    ''' </summary>
    Public Sub SetMarketWatchColorSettings()

        Dim lintLoop As Integer
        Dim lintCounter As Integer = 0


        Try
            Dim lfrmMarketWatch As frmMultiLegMW

            For lintLoop = 0 To gfrmMarketWatch.Count - 1
                If gfrmMarketWatch(lintLoop) IsNot Nothing AndAlso Not gfrmMarketWatch(lintLoop).IsDisposed Then
                    lfrmMarketWatch = gfrmMarketWatch(lintLoop)
                    lfrmMarketWatch.LoadUserSelectedColors()
                    lintCounter = lintCounter + 1
                    lfrmMarketWatch = Nothing
                End If
                ' Stops early once gintNoOfMWOpen windows have been updated. If that count is 0,
                ' the check never matches and the whole list is walked.
                If lintCounter = gintNoOfMWOpen Then Exit For
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a borderless market-watch MDI child and loads its data. It returns True on success;
    ''' on failure it logs the error and returns False.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintMarketWatchID As Integer, ByVal lstrName As String) As Boolean

        Try

            Dim lfrmMarketWatch As New frmMultiLegMW
            lfrmMarketWatch.MdiParent = gfrmMDIMain
            lfrmMarketWatch.MarketWatchId = CLng(pintMarketWatchID)
            lfrmMarketWatch.FormBorderStyle = FormBorderStyle.None
            lfrmMarketWatch.Text = lstrName
            ' The form is shown before its data is loaded, so a load failure has to close and
            ' dispose a window that is already visible.
            lfrmMarketWatch.Show()

            ' Cleans up the half-built window and rethrows, so the outer handler logs the error
            ' and the form is never added to the list.
            Try
                lfrmMarketWatch.LoadMultiLegMW(pintMarketWatchID)
            Catch
                lfrmMarketWatch.Close()
                lfrmMarketWatch.Dispose()
                Throw
            End Try

            ' The form is registered only after a successful load, which keeps gfrmMarketWatch
            ' free of failed windows.
            gfrmMarketWatch.Add(lfrmMarketWatch)
            lfrmMarketWatch.ShowAddScrip(Not gblnIsFIXAddScrip, False)

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in OpenMarketWatch in modMDI:" & ex.StackTrace & ex.Message)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Shorter overload that fixes the buttons to OK and passes an empty title.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal icon As Windows.Forms.MessageBoxIcon) As Windows.Forms.DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    ''' <summary>
    ''' Calls the full overload with an empty title, so the title argument given here is not passed
    ''' on.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal icon As Windows.Forms.MessageBoxIcon) As Windows.Forms.DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal buttons As Windows.Forms.MessageBoxButtons, ByVal icon As Windows.Forms.MessageBoxIcon) As Windows.Forms.DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", buttons, icon)
    End Function

    ''' <summary>
    ''' Parents the dialog to the main MDI window when it exists, so the dialog is modal over it;
    ''' otherwise shows it without an owner.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal buttons As Windows.Forms.MessageBoxButtons, ByVal icon As Windows.Forms.MessageBoxIcon) As Windows.Forms.DialogResult
        Dim ret As Windows.Forms.DialogResult

        If gfrmMDIMain IsNot Nothing Then
            ret = MessageBox.Show(gfrmMDIMain, text, caption, buttons, icon)
        Else
            ret = MessageBox.Show(text, caption, buttons, icon)
        End If

        ' Gives focus back to the calling form after the dialog closes.
        calledFrom.Focus()

        Return ret
    End Function

    ''' <summary>
    ''' Shows an error dialog whose text has the form name, the method name with "()", a CR LF, and
    ''' the exception message.
    ''' </summary>
    Public Sub ExceptionHandler(ByVal pstrFrmName As String, ByVal pstrMethodName As String, ByRef ex As Exception)
        Show(pstrFrmName + ": " & pstrMethodName + "()" & vbCr & vbLf & _
            "Exception: " & ex.Message, "", "My Broker", CustomDialogIcons.msgIconError)
    End Sub


    ''' <summary>
    ''' Startup step: sets up logging and global exception handlers, then returns False only when
    ''' another process with the same name is running.
    ''' </summary>
    Public Function MainProcess() As Boolean
        Try
            InitializeLogger()
            ' UI-thread exceptions and unhandled exceptions in the application domain are both
            ' routed to the module's handlers. A failure while setting them up only shows an
            ' alert, and startup continues.
            Dim eh As ThreadExceptionEventHandler = New ThreadExceptionEventHandler(AddressOf UnHandledException)
            AddHandler Application.ThreadException, eh
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnHandledException_Domain
            Logger.WriteLog("Application Initialize Phase One")
        Catch ex As Exception
            MyMessage.Show("There is some Problem With initialization Trace File." + ex.Message, gstrMyTitle, "Alert", CustomDialogIcons.msgIconStop)
        End Try

        Try
            Dim lstrProcesses() As Process
            lstrProcesses = System.Diagnostics.Process.GetProcessesByName( _
                System.Diagnostics.Process.GetCurrentProcess.ProcessName)
            ' The process list includes the current process, so an upper bound above 0 means at
            ' least two processes share the name. If this check fails, the error is logged and
            ' startup goes on with True.
            If UBound(lstrProcesses) > 0 Then
                MyMessage.Show("Another Instance Of the Application is Currently Running.", gstrMyTitle, "Alert", CustomDialogIcons.msgIconStop)
                Return False

            End If
        Catch ex As Exception
            Logger.WriteLog("Error while checking another version." + ex.Message + "---" + ex.StackTrace)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Makes the singleton TraceLogger the current logger. The trace file name must be set before
    ''' StartLogger is called.
    ''' </summary>
    Private Sub InitializeLogger()

        Dim m_logProcessor As LogProcessor = LogProcessor.GetInstance
        m_logProcessor.CurrentLogger = TraceLogger.GetInstance
        Dim x As TraceLogger = DirectCast(m_logProcessor.CurrentLogger, TraceLogger)
        x.TRACE_FILE_NAME = "Trace"
        m_logProcessor.StartLogger(False)
    End Sub


    ''' <summary>
    ''' Builds a book request from the upper header, the screen ID passed through appendBlankSpaces
    ''' with width 10, the lower header, and the request's own text. It returns True only when the
    ''' request was sent.
    ''' </summary>
    Public Function QueryServerOverTCP(ByRef pobjRequestBook As RequestBookFilterParameters) As Boolean
        Try
            Dim lstrMessageToBeSent As New Text.StringBuilder

            lstrMessageToBeSent.Append(mstrHeaderUpperPart)

            lstrMessageToBeSent.Append(appendBlankSpaces(pobjRequestBook.RequestScreenID.Trim(), 10))
            lstrMessageToBeSent.Append(mstrHeaderLowerPart)
            lstrMessageToBeSent.Append(pobjRequestBook.ToString())

            ' Sends only when the interactive socket exists, orders go over TCP and the socket is
            ' connected. Otherwise the function falls through and returns the default False.
            If gobjInteractiveSocket IsNot Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(lstrMessageToBeSent.ToString, True)
                lstrMessageToBeSent.Length = 0

                Return True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in QueryServerOverTCP. " + ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' If the file in the startup folder is missing, runs the helper executable from the working
    ''' directory and waits for it to exit. It then ends the application either way, with a message
    ''' chosen by whether the file now exists.
    ''' </summary>
    Public Sub setLicense()
        Try
            If (IO.File.Exists(Application.StartupPath & "\logo_1024.gif") = False) Then
                If (IO.File.Exists("DownloadFasTradeConfig.exe")) Then
                    Shell("DownloadFasTradeConfig.exe", AppWinStyle.NormalFocus, True)
                    If (IO.File.Exists(Application.StartupPath & "\logo_1024.gif")) = False Then
                        CommonDialog.MyMessage.Show("Exiting Application - Please select Application.license file from setup instllation folder.", gstrMyTitle, "Missing Application License", CommonDialog.CustomDialogIcons.msgIconWarning)
                        End
                    Else
                        CommonDialog.MyMessage.Show("Application has been configured properly.Please restart the apllication for further usage.", gstrMyTitle, "Restart Application", CommonDialog.CustomDialogIcons.msgIconWarning)
                        End
                    End If

                End If
            End If
            ' Reached only when the file exists or the helper is absent. It hooks the data
            ' source's ForceDoEvent event and raises the process priority to High.
            AddHandler DataForStocks.GetDataForStocks.ForceDoEvent, AddressOf ForceDoEvent
            Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High

        Catch ex As Exception
            Logger.WriteLog("ModMdi SetLicense " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a request on the broadcast channel. pstrMessage is ByRef, and for index requests
    ''' outside the direct-broadcast path the caller's string is rewritten.
    ''' </summary>
    Public Sub SendMessagesOverSocket(ByRef pstrMessage As String)

        If Not String.IsNullOrWhiteSpace(pstrMessage) Then

            Try

                Dim lstrMessageConsolidated As String = ""
                Dim isBroadcast As Boolean
                Dim isMarketWatchReply As Boolean
                Dim isOpenRequest As Boolean


                If pstrMessage.StartsWith("OPEN|") Then
                    isOpenRequest = True
                End If

                Dim lblnRequestIndex As Boolean = False

                ' Index requests never go through the direct-broadcast token step, even when
                ' direct broadcast is configured.
                If pstrMessage.StartsWith("OPENCONCISEINDEX|") OrElse _
                pstrMessage.StartsWith("CLOSECONCISEINDEX|") OrElse _
                pstrMessage.StartsWith("OPENINDEX|") OrElse _
                pstrMessage.StartsWith("CLOSEINDEX|") Then
                    lblnRequestIndex = True
                End If


                ' In the direct path, AppendActualTokenToMessage is given the message, the
                ' consolidated buffer and both flags. Whatever it puts in lstrMessageConsolidated
                ' is sent on the direct-broadcast socket below.
                If gblnDirectBroadcastConfigured AndAlso Not lblnRequestIndex Then
                    AppendActualTokenToMessage(pstrMessage, lstrMessageConsolidated, isBroadcast, isMarketWatchReply)
                Else
                    Dim larrMessagesReceived() As String = pstrMessage.Split("|"c)
                    Dim lstrIntermediateHoldingBuffer As New Text.StringBuilder

                    ' Keeps the first three fields and reduces each "~" entry to its first "^"
                    ' subfield. Example: "OPENCONCISEINDEX|a|b|X^1~Y^2" becomes
                    ' "OPENCONCISEINDEX|a|b|X~Y~". If a field is missing, the resulting exception
                    ' is caught and logged.
                    If larrMessagesReceived(0).Trim.ToUpper() = "OPENCONCISEINDEX" OrElse larrMessagesReceived(0).Trim.ToUpper = "CLOSECONCISEINDEX" Then
                        Const SNAPQUOTE_SCRIPDETAILS As Integer = 0

                        lstrIntermediateHoldingBuffer.Append(larrMessagesReceived(0)) : lstrIntermediateHoldingBuffer.Append("|")
                        lstrIntermediateHoldingBuffer.Append(larrMessagesReceived(1)) : lstrIntermediateHoldingBuffer.Append("|")
                        lstrIntermediateHoldingBuffer.Append(larrMessagesReceived(2)) : lstrIntermediateHoldingBuffer.Append("|")

                        Dim arrScripList() As String
                        If isMarketWatchReply Then
                            arrScripList = larrMessagesReceived(4).Split("~"c)
                        Else
                            arrScripList = larrMessagesReceived(3).Split("~"c)
                        End If
                        ' Blank entries, such as the one after a trailing "~", are skipped so that
                        ' no empty item is added.
                        For i As Integer = 0 To arrScripList.Length - 1
                            If String.IsNullOrWhiteSpace(arrScripList(i)) Then Continue For
                            Dim arrScripDetail() As String = arrScripList(i).Split("^"c)
                            lstrIntermediateHoldingBuffer.Append(arrScripDetail(SNAPQUOTE_SCRIPDETAILS)) : lstrIntermediateHoldingBuffer.Append("~")
                        Next
                        pstrMessage = lstrIntermediateHoldingBuffer.ToString
                    ElseIf larrMessagesReceived(0).Trim.ToUpper = "OPENINDEX" OrElse larrMessagesReceived(0).Trim.ToUpper = "CLOSEINDEX" Then
                        ' Cuts the message at its first "~". A message with no "~" gives an index
                        ' of -1, and the resulting exception is caught and logged, so nothing is
                        ' sent.
                        pstrMessage = pstrMessage.Substring(0, pstrMessage.IndexOf("~"))
                    End If

                    ' In this path, only a message starting with "OPEN|" counts as a market-watch
                    ' reply for the MarketWatchSent flags.
                    isMarketWatchReply = isOpenRequest
                End If

                ' Sends unless the message is a broadcast and has become blank. Over HTTP,
                ' SendMSGOverHTTP is used; in UDP or MULTICAST mode only the HB socket is used; in
                ' any other mode the HB socket is preferred over the receive socket.
                If Not isBroadcast OrElse Not String.IsNullOrWhiteSpace(pstrMessage) Then
                    If Not gblnConnectOnHTTP Then

                        If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If isMarketWatchReply Then gobjHBSocket.MarketWatchSent = True
                            End If
                        Else
                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If isMarketWatchReply Then gobjHBSocket.MarketWatchSent = True
                            ElseIf gobjReceiveSocket IsNot Nothing Then
                                gobjReceiveSocket.send(pstrMessage, False)
                                If isMarketWatchReply Then gobjReceiveSocket.MarketWatchSent = True
                            End If
                        End If

                    Else
                        SendMSGOverHTTP(pstrMessage)
                    End If
                Else

                End If

                ' The consolidated message goes to the direct-broadcast socket only when that
                ' socket is connected. MarketWatchSent is set there even when there is no
                ' consolidated text to send.
                If gobjReceiveDirectBroadcastSocket IsNot Nothing AndAlso gobjReceiveDirectBroadcastSocket.ConnectedToServer Then
                    If Not String.IsNullOrWhiteSpace(lstrMessageConsolidated) Then gobjReceiveDirectBroadcastSocket.send(lstrMessageConsolidated, False)
                    If isMarketWatchReply Then gobjReceiveDirectBroadcastSocket.MarketWatchSent = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in SendMessagesOverSocket" + ex.Message)
            End Try
        End If

    End Sub


End Module
