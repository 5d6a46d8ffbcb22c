' Hosts a scrip-entry strip that shows either a single-leg control or a multi-leg control, chosen
' by the global mintScrips value, and relays their events onward. The constructor wires both
' controls' validation, row-add, error and info events to handlers here. Row additions and queries
' are forwarded late-bound to the object set through setActiveMW, while order placement goes to
' activeMDIMarketWatch. Two flags, IsValidationFinished and IsValidationFinishedForF1F2, are
' toggled by ProcessCmdKey and the event handlers so that a key press either triggers validation
' or passes through. Closing hides the form instead of disposing it, and hiding clears both
' controls.
Option Explicit On


Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Infrastructure

Public Class frmScripAddNew

    Private Declare Ansi Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    Public Event ValidationFinished()

    Public Event AddRow(ByVal pstrMessage As String)
    Public Event InvalidSelection(ByVal pStrError As String)
    Public Event GetInfoOnRowAdd(ByRef pstrReturnInfo As String)
    ''' <summary>
    ''' Late-bound target for AddRowToMW, checkForMaxScrips and SendInfoOnRowAdd. Its calls are
    ''' resolved at run time against whatever object was assigned, so it must be set through
    ''' setActiveMW before those handlers run, or they fail on Nothing.
    ''' </summary>
    Private mobjActiveMW As Object ' the active market watch: a frmMultiLegMW or a frmNewMW
    Public mintNumberOfLegs As Integer
    Private ptMousePosition As Point
    ''' <summary>
    ''' Set by ProcessCmdKey on Enter and by OnValidationFinished and OnErrorOccured. It is cleared
    ''' after a row is added or the form is refreshed, so the next Enter starts a fresh validation.
    ''' </summary>
    Private IsValidationFinished As Boolean = False

    ''' <summary>
    ''' The same toggle as IsValidationFinished, but for the F1, F2, numpad plus and numpad minus
    ''' keys in ProcessCmdKey, also set by OnValidationFinishedForOrderEntry.
    ''' </summary>
    Private IsValidationFinishedForF1F2 As Boolean = False

    Public Sub New()
        InitializeComponent()
        loadResourses()
        ' Removing each handler before adding it keeps a single subscription per event, so each
        ' event reaches its handler once. AddressOf AddRowToMW binds to whichever overload matches
        ' the raising event's signature.
        RemoveHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        RemoveHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        AddHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        RemoveHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd

        RemoveHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        RemoveHandler ctlScriptAddMulti.AddMultipleRow, AddressOf AddRowToMW
        AddHandler ctlScriptAddMulti.AddMultipleRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        ' Shows the control for the current mintScrips value right away, so the form opens in the
        ' matching mode.
        RefreshForm()
    End Sub

    Private Sub Frm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Double buffering is re-enabled on each activation to reduce redraw flicker.
        Me.DoubleBuffered = True
    End Sub

    Private Sub loadResourses()
    End Sub

    Public Property setActiveMW() As Object
        Get
            Return mobjActiveMW
        End Get
        Set(ByVal value As Object)
            mobjActiveMW = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards only for back-office logins; otherwise the ByRef string goes back to the raising
    ''' control unchanged.
    ''' </summary>
    Public Sub OnSendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        If IsBackOfficeLogin Then
            mobjActiveMW.SendInfoOnRowAdd(pstrReturnInfo)
        End If
    End Sub

    Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the strip at a fixed spot on the left edge each time it loads.
        Me.Top = 77
        Me.Left = 0
        Me.Height = 22 + 1
    End Sub


    Public Sub OnValidationFinished()

        'Fire this event from the code to set focus back at Grid in MarketWathc after validation finished from ScripControl

        IsValidationFinished = True
        gfrmMDIMain.SetFocusAtActiveMW()
    End Sub


    Public Sub OnValidationFinishedForOrderEntry(pstrF1F2 As String)


        'Try sending olaceOrder information.
        Dim lstrArg As String
        IsValidationFinishedForF1F2 = True

        If getctlScript Is Me.ctlScriptAdd Then
            Dim lstrKey As String
            ' The single-leg control looks its leg up by the key "<MarketWatchId>_0", so
            ' MarketWatchId 12 gives "12_0". The argument is built as "token~exchangeId~marketId".
            lstrKey = Me.ctlScriptAdd.MarketWatchId.ToString() + "_" + "0"
            lstrArg = getctlScript.GetToken(lstrKey) + "~" _
            + g_objMarketInfo.GetExchangeId(getctlScript.GetExchange(lstrKey)) + "~" + g_objMarketInfo.GetMarketId(getctlScript.GetMarket(lstrKey))


            ' Both pstrF1F2 and the market id pass through CInt, which throws on non-numeric text.
            activeMDIMarketWatch.PlaceOrderFromView(CInt(pstrF1F2), CInt(g_objMarketInfo.GetMarketId(getctlScript.GetMarket(lstrKey))), lstrArg, False)

        Else

            ' The multi-leg control is read at leg index 0, so only the first leg's token,
            ' exchange and market are sent.
            lstrArg = getctlScript.GetToken(0) + "~" _
                    + g_objMarketInfo.GetExchangeId((getctlScript.GetExchange(0))) + "~" _
                    + g_objMarketInfo.GetMarketId(getctlScript.GetMarket(0))

            activeMDIMarketWatch.PlaceOrderFromView(CInt(pstrF1F2), CInt(g_objMarketInfo.GetMarketId(getctlScript.GetMarket(0))), lstrArg, False)

        End If

    End Sub
    ''' <summary>
    ''' Delegates to the active market watch and returns whatever it reports.
    ''' </summary>
    Public Function checkForMaxScrips() As Boolean
        Return mobjActiveMW.checkForMaxScrips()
    End Function
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        mobjActiveMW.AddRowToMW(pstrMessage)
        ' Clearing the flag lets the next Enter validate a new entry.
        IsValidationFinished = False
    End Sub
    Public Sub AddRowToMW(ByVal pstrMessage As String, ByVal NoOfLegs As Integer)
        mobjActiveMW.AddRowToMW(pstrMessage, NoOfLegs)
        IsValidationFinished = False

    End Sub


    Public Sub OnErrorOccured(ByVal pStrError As String)
        ' With the flag set, the next Enter in ProcessCmdKey only clears it and does not validate
        ' again.
        IsValidationFinished = True
        CommonDialog.MyMessage.Show(pStrError, _
                                     g_strAppName, _
                                     Me.Text, CustomDialogIcons.cdiError)
    End Sub
    ''' <summary>
    ''' Set controls at right side properties based on no of legs in MW
    ''' </summary>
    ''' <param name="pintNoOfLegs">No Of Legs</param>
    ''' <param name="pobjExchList">Array of Exchanges</param>
    ''' <param name="pobjMktList">Array of markets</param>
    ''' <param name="pobjLegNames">Leg Names</param>
    ''' <param name="plngMWID">Market watch id</param>
    ''' <remarks></remarks>
    Public Sub setInitialInfo(ByVal pintNoOfLegs As Short, _
                              ByVal pobjExchList As ArrayList, _
                              ByVal pobjMktList As ArrayList, _
                              ByVal pobjLegNames As ArrayList, _
                              ByVal plngMWID As Long)
        ' A count of 1 configures only the single-leg control. Any other count configures the
        ' multi-leg control with its exchange, market and leg-name lists. CInt on the Long id
        ' throws OverflowException above Int32.MaxValue. Which control is shown depends on
        ' mintScrips, not on this count.
        If pintNoOfLegs = 1 Then
            Me.ctlScriptAdd.NumberOfLegs = pintNoOfLegs
            Me.ctlScriptAdd.MarketWatchId = CInt(plngMWID)
            Me.ctlScriptAdd.BussinessLogic = g_objBolt
        Else
            Me.ctlScriptAddMulti.NumberOfLegs = pintNoOfLegs
            Me.ctlScriptAddMulti.Exchanges = pobjExchList
            Me.ctlScriptAddMulti.Markets = pobjMktList
            Me.ctlScriptAddMulti.LegNames = pobjLegNames

            Me.ctlScriptAddMulti.MarketWatchId = CInt(plngMWID)
            Me.ctlScriptAddMulti.BussinessLogic = g_objBolt
        End If
    End Sub


    Public ReadOnly Property getctlScript() As ScripAddMultiLeggedDummy
        Get
            ' Exactly 1 selects the single-leg control; 0, negatives and values above 1 select the
            ' multi-leg control.
            If mintScrips = 1 Then
                Return ctlScriptAdd
            Else
                Return ctlScriptAddMulti
            End If

        End Get
    End Property


    'Event change in EQuitySymbol
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)


    Private Sub ctlScriptAdd_SelectedEquityScript(ByVal pstrToken As String)
        ' Nothing, empty and whitespace-only tokens are ignored.
        If pstrToken IsNot Nothing AndAlso pstrToken.Trim().Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrToken)
        End If
    End Sub

    Public Event ScripSearchControlVisible()

    Private Sub Frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' For plain F6, IsMarketByPrice follows g_blnIsL2L3. Control isn't tested, so Ctrl+F6
            ' also lands here. Shift+F6 always sets IsMarketByPrice to True.
            If e.KeyCode = Keys.F6 And (e.Alt = False And e.Shift = False) Then
                If g_blnIsL2L3 Then
                    IsMarketByPrice = True
                Else
                    IsMarketByPrice = False
                End If

                activeMDIMarketWatch.ShowMarketByPrice(Nothing)
            ElseIf e.KeyCode = Keys.F6 And e.Shift = True Then
                IsMarketByPrice = True
                activeMDIMarketWatch.ShowMarketByPrice(Nothing)
            End If
        Catch ex As Exception
            ' Failures are logged and swallowed so the key press doesn't raise out of the form.
            Logger.WriteLog("Error while opening Market By Price." + ex.Message)
        End Try

    End Sub


    Public Sub AddScript(ByVal pstrMarket As String)
        Try
            ' Resets the Enter toggle and rebuilds the visible control.
            IsValidationFinished = False
            RefreshForm()
        Catch ex As Exception
            Logger.WriteLog("Error while Adding scrip. " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' To refresh the form with changed controls.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub RefreshForm()
        Try


            IsValidationFinished = False

            ' A value above 1 shows the multi-leg control, and 1 or less shows the single-leg one.
            ' Visibility changes happen between SuspendLayout and ResumeLayout, and AddLegs runs
            ' only after layout resumes.
            If mintScrips > 1 Then
                'Suspend Layout to avoid flickering
                Me.SuspendLayout()
                'Make the Multileg control visible
                Me.ctlScriptAddMulti.Visible = True

                'Hide the Single leg
                Me.ctlScriptAdd.Visible = False
                'Resume and Add the Couple of Legs in the multi leg control
                Me.ResumeLayout()
                Me.ctlScriptAddMulti.AddLegs()
            Else
                'Suspend Layout to avoid flickering
                Me.SuspendLayout()
                Me.ctlScriptAddMulti.SuspendLayout()
                'Make the Single leg control visible
                Me.ctlScriptAdd.Visible = True
                'Hide the Multileg Control and ReSume Layout
                Me.ctlScriptAddMulti.Visible = False
                Me.ctlScriptAddMulti.ResumeLayout()
                Me.ResumeLayout()
                'Add the Couple of Legs in the Single leg control
                Me.ctlScriptAdd.AddLegs()
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed refresh leaves the previous
            ' visibility in place.
            Logger.WriteLog("Error while Adding scrip. " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form and its controls alive for reuse. The current location
    ''' is kept in ptMousePosition.
    ''' </summary>
    Private Sub ParentClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ptMousePosition = Me.Location
        Me.Hide()
        e.Cancel = True
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            RaiseEvent ScripSearchControlVisible()

        Else
            ' Hiding clears both controls so the next showing starts empty, whichever mode was
            ' active.
            Me.ctlScriptAdd.ClearControls(False)
            Me.ctlScriptAddMulti.ClearControls(False)

        End If

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean


        ' Enter works as a toggle: the first press validates the active control and sets the flag,
        ' and the next press only clears it. For example, Enter, Enter, Enter gives validate,
        ' pass, validate.
        If keyData = Keys.Enter Then
            If Not (Me.IsValidationFinished) Then
                If mintScrips > 1 Then
                    Me.ctlScriptAddMulti.validateNReturn()
                Else
                    Me.ctlScriptAdd.validateNReturn()
                End If

                Me.IsValidationFinished = True

            Else
                Me.IsValidationFinished = False
            End If

        ElseIf keyData = Keys.F1 Or keyData = Keys.F2 Or keyData = Keys.Add Or keyData = Keys.Subtract Then
            If Not (IsValidationFinishedForF1F2) Then
                If mintScrips > 1 Then
                    Me.IsValidationFinishedForF1F2 = False
                Else
                    Dim lstrBuySell As String
                    lstrBuySell = BLANK_VALUE
                    ' F1 or numpad plus maps to buy, and F2 or numpad minus maps to sell.
                    If keyData = Keys.F1 Or keyData = Keys.Add Then
                        lstrBuySell = BUY_VALUE
                    Else
                        lstrBuySell = SELL_VALUE
                    End If
                    Me.ctlScriptAdd.validateForOrdEntryNReturn(lstrBuySell)
                    Me.IsValidationFinishedForF1F2 = True
                End If
            Else
                Me.IsValidationFinishedForF1F2 = False
            End If
        ElseIf keyData = Keys.Escape Then

        End If


        ' Every key is still passed to the base class, so normal processing continues after any
        ' validation.
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function
End Class
