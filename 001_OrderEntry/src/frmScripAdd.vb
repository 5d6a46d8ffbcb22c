' Hosts two scrip-entry controls, one for single-leg and one for multi-leg entry, and shows only
' one of them, chosen from the global g_NumberOfLegs. Whichever control is active sends its events
' through this form to the market watch given by setActiveMW. That market watch receives added
' rows, validation completion and row-add info requests, while errors appear in a message box.
' Enter and the F1/F2/Add/Subtract keys start validation, and two flags decide whether a given
' press validates or only clears the flag. setActiveMW must be assigned before any control event
' fires, because the handlers use mfrmActiveMW without a Nothing check.
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmScripAdd
    Public Event ValidationFinished()
    Public Event AddRow(ByVal pstrMessage As String)
    Public Event InvalidSelection(ByVal pStrError As String)
    Public Event GetInfoOnRowAdd(ByRef pstrReturnInfo As String)
    ''' <summary>
    ''' Target market watch for rows and validation callbacks; it stays Nothing until setActiveMW is
    ''' assigned.
    ''' </summary>
    Dim mfrmActiveMW As frmMultiLegMW_1
    Public mintNumberOfLegs As Int32

    Private mPoint As Point
    ''' <summary>
    ''' When True, the next Enter clears this flag instead of validating. ProcessCmdKey,
    ''' OnValidationFinished and OnErrorOccured set it, and AddRowToMW, AddScript and RefreshForm
    ''' clear it.
    ''' </summary>
    Private mblnValidationFinished As Boolean = False
    ''' <summary>
    ''' Same toggle as mblnValidationFinished, but for the order keys.
    ''' OnValidationFinishedForOrderEntry and single-leg order validation set it, and only the next
    ''' order key press clears it.
    ''' </summary>
    Private mblnValidationFinishedForOrdEntry As Boolean = False

    Public Sub New()
        InitializeComponent()
        InitializeForm()
        ' Each handler is removed before it is added, so it stays attached exactly once. Removing
        ' a handler that is not attached does nothing.
        RemoveHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        ' Only the single-leg control's order-entry event is wired, because ProcessCmdKey requests
        ' order validation only in single-leg mode.
        RemoveHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        AddHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        RemoveHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        ' InvalidSelection and ErrorOccured share one handler, so both show a message and set the
        ' Enter flag the same way.
        RemoveHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        RemoveHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        RemoveHandler ctlScriptAddMulti.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAddMulti.AddRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        ' Shows the control that matches the current g_NumberOfLegs and builds its legs.
        RefreshForm()
    End Sub

    Private Sub InitializeForm()
    End Sub

    Private Sub frmScripAdd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Double buffering is switched on again each time the form is activated.
        Me.DoubleBuffered = True
    End Sub

#Region " Property "
    Public Property setActiveMW() As frmMultiLegMW_1
        Get
            Return mfrmActiveMW
        End Get

        Set(ByVal Value As frmMultiLegMW_1)
            mfrmActiveMW = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the single-leg control only when g_NumberOfLegs is exactly 1; any other value
    ''' returns the multi-leg control.
    ''' </summary>
    Public ReadOnly Property getctlScript() As ScripAddMultiLeggedDummy
        Get
            If g_NumberOfLegs = 1 Then
                Return ctlScriptAdd
            Else
                Return ctlScriptAddMulti
            End If
        End Get
    End Property
#End Region

#Region "Events"
    Public Sub OnSendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        ' The request goes to the market watch only when g_blnEnableNewHiddenCol is set; otherwise
        ' pstrReturnInfo stays as the control passed it.
        If g_blnEnableNewHiddenCol = True Then
            mfrmActiveMW.SendInfoOnRowAdd(pstrReturnInfo)
        End If
    End Sub
    Private Sub frmScripAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form at a fixed spot with a one-row height of 23.
        Me.Top = 77
        Me.Left = 0
        Me.Height = 23
    End Sub
    Public Sub OnValidationFinished()
        mblnValidationFinished = True
        mfrmActiveMW.OnValidationFinished()
    End Sub
    ''' <summary>
    ''' Builds the token from leg 0 as "token,exchangeId,marketId", so token 500 on exchange id 1
    ''' and market id 2 gives "500,1,2". The order is then placed with pstrF1F2 as the buy or sell
    ''' value.
    ''' </summary>
    Public Sub OnValidationFinishedForOrderEntry(ByVal pstrF1F2 As String)
        mblnValidationFinishedForOrdEntry = True

        Dim lstrToken As String = getctlScript.GetToken(0) & "," & g_objMarketInfoCol.GetExchangeId(getctlScript.GetExchange(0)) & "," _
                 & g_objMarketInfoCol.GetMarketId(getctlScript.GetMarket(0))

        g_mfrmMarketWatchOrderEntry.PlaceOrderFromView(pstrF1F2, g_objMarketInfoCol.GetMarketId(getctlScript.GetMarket(0)), lstrToken, False)


    End Sub
    Public Function checkForMaxScrips() As Boolean
        Return mfrmActiveMW.checkForMaxScrips
    End Function
    ''' <summary>
    ''' After a row is added the flag is cleared, so the next Enter validates again.
    ''' </summary>
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        mfrmActiveMW.AddRowToMW(pstrMessage)
        mblnValidationFinished = False
    End Sub
    ''' <summary>
    ''' Errors set the flag, so the following Enter only clears it and does not validate again.
    ''' </summary>
    Public Sub OnErrorOccured(ByVal pStrError As String)
        mblnValidationFinished = True
        MyMessage.Show(pStrError, g_MsgTitle, Text, CustomDialogIcons.Exclamation)
    End Sub
#End Region

    ''' <summary>
    ''' Configures only the control that matches pintNoOfLegs. CType to Integer throws
    ''' OverflowException for a market watch id outside the Int32 range. Which control is shown
    ''' still depends on g_NumberOfLegs through RefreshForm.
    ''' </summary>
    Public Sub setInitialInfo(ByVal pintNoOfLegs As Int16, ByVal pobjExchList As ArrayList, ByVal pobjMktList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Int64)
        If pintNoOfLegs = 1 Then
            ctlScriptAdd.NumberOfLegs = pintNoOfLegs
            ctlScriptAdd.Exchanges = pobjExchList
            ctlScriptAdd.Markets = pobjMktList
            ctlScriptAdd.LegNames = pobjLegNames
            ctlScriptAdd.MarketWatchId = CType(plngMWID, Integer)
            ctlScriptAdd.BussinessLogic = g_objTradingScripBL
        Else
            ctlScriptAddMulti.NumberOfLegs = pintNoOfLegs
            ctlScriptAddMulti.Exchanges = pobjExchList
            ctlScriptAddMulti.Markets = pobjMktList
            ctlScriptAddMulti.LegNames = pobjLegNames
            ctlScriptAddMulti.MarketWatchId = CType(plngMWID, Integer)
            ctlScriptAddMulti.BussinessLogic = g_objTradingScripBL
        End If
    End Sub

#Region "Equity Symbol Change event"
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    Private Sub RaiseSymbolChangedEvent(ByVal pstrSymbol As String)
        ' Symbols that are Nothing, empty or only whitespace raise no event.
        If pstrSymbol Is Nothing OrElse pstrSymbol.Trim.Length <= 0 Then Exit Sub
        RaiseEvent EquitySymbolChanged(pstrSymbol)
    End Sub
#End Region

#Region "ScripSarchControlVisibility"
    Public Event ScripSearchControlVisible()
#End Region


    Private Sub frmScripAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Plain F6 copies g_blnPriceCol into g_blnPriceForMkt, while Shift+F6, with or without
            ' Alt, forces it True. Alt+F6 without Shift does nothing.
            If e.KeyCode = Keys.F6 And e.Alt = False And e.Shift = False Then
                If g_blnPriceCol = True Then
                    g_blnPriceForMkt = True
                Else
                    g_blnPriceForMkt = False
                End If
                g_mfrmMarketWatchOrderEntry.ShowMarketByPrice(Nothing)
            ElseIf e.KeyCode = Keys.F6 And e.Shift = True Then
                g_blnPriceForMkt = True
                g_mfrmMarketWatchOrderEntry.ShowMarketByPrice(Nothing)
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a failed key action never reaches the
            ' caller.
            Logger.WriteLog("Method lStrScripSerch_KeyDown in frmScrip " & ex.Message)
        End Try
    End Sub
    Public Sub AddScript(ByVal pstrMarket As String)
        Try
            mblnValidationFinished = False
            RefreshForm()
        Catch ex As Exception
            Logger.WriteLog("Method AddScript in frmScripAdd " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Layout is suspended while the visibility of the two controls is swapped, and AddLegs runs
    ''' only after layout resumes, on the control that is now visible.
    ''' </summary>
    Public Sub RefreshForm()
        Try
            mblnValidationFinished = False
            If g_NumberOfLegs > 1 Then
                Me.SuspendLayout()
                ctlScriptAddMulti.Visible = True
                ctlScriptAdd.Visible = False
                Me.ResumeLayout()
                ctlScriptAddMulti.AddLegs()
            Else
                Me.SuspendLayout()
                ctlScriptAddMulti.SuspendLayout()
                ctlScriptAdd.Visible = True
                ctlScriptAddMulti.Visible = False
                ctlScriptAddMulti.ResumeLayout()
                Me.ResumeLayout()
                ctlScriptAdd.AddLegs()
            End If
        Catch ex As Exception
            Logger.WriteLog("Method AddScript in frmScripAdd " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is hidden instead, so the same instance and its controls
    ''' can be shown again. The location is saved first.
    ''' </summary>
    Private Sub frmScripAdd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mPoint = Me.Location
        Hide()
        e.Cancel = True
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)

        ' Hiding clears both controls, and showing raises ScripSearchControlVisible. The base
        ' handler runs last in both cases.
        If Me.Visible = False Then
            ctlScriptAdd.ClearControls(False)
            ctlScriptAddMulti.ClearControls(False)
        Else
            RaiseEvent ScripSearchControlVisible()
        End If
        MyBase.OnVisibleChanged(e)
    End Sub

#Region " SetFocus Explicitly declared"
    Private Declare Function SetFocusApi Lib "user32" Alias "SetFocus" (ByVal p0 As IntPtr) As IntPtr
#End Region

    ''' <summary>
    ''' Enter and the order keys always fall through to the base result, so this method watches
    ''' keystrokes without consuming them.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If (keyData = Keys.Enter) Then
            'IF IT IS THE FIRST TIME PRESS ENTER TO ADD DATA TO GRID AND TO CLEAR THE VALUES 
            If (mblnValidationFinished = False) Then
                If (g_NumberOfLegs > 1) Then
                    ctlScriptAddMulti.validateNReturn()

                Else
                    ctlScriptAdd.validateNReturn()
                End If
                ''set the flag Enter pressed for the first time as true
                mblnValidationFinished = True
            Else
                ''set the flag Enter pressed for the first time as false
                mblnValidationFinished = False
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        Else
            Select Case keyData
                Case Keys.F1, Keys.F2, Keys.Add, Keys.Subtract
                    ' In multi-leg mode the flag stays False and no validation runs, so the order
                    ' keys have no effect there.
                    If (mblnValidationFinishedForOrdEntry = False) Then
                        If (g_NumberOfLegs > 1 = True) Then
                            mblnValidationFinishedForOrdEntry = False
                        Else
                            Dim lStrF1F2 As String = String.Empty

                            ' F1 or Add means buy, and F2 or Subtract means sell.
                            If keyData = Keys.F1 OrElse keyData = Keys.Add Then
                                lStrF1F2 = Constants.General.BUY_VALUE
                            Else
                                lStrF1F2 = Constants.General.SELL_VALUE
                            End If
                            ctlScriptAdd.validateForOrdEntryNReturn(lStrF1F2)
                            mblnValidationFinishedForOrdEntry = True
                        End If
                    Else
                        mblnValidationFinishedForOrdEntry = False
                    End If
                ' Escape gets no handling here and goes to the base method like any other key.
                Case Keys.Escape
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

End Class
