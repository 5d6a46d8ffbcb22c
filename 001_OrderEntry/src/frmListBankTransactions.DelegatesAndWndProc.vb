' Changes how the form reacts to certain window messages and declares index enums and delegate
' types. WndProc lets the base handler run first, except for message 161 with WParam 20, and then
' adds its own handling. The two Boolean fields carry state from one message to the next: a 274
' message with WParam 61472 sets mblnMinimizeRequested, which changes how the next 161 message is
' routed. Every 161 message that does not return early clears that flag.
Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Set only when a WParam-2 press restores the form from the minimized state.
    ''' </summary>
    Private mblnRestoredFromMinimized As Boolean
    ''' <summary>
    ''' Set by the 274/61472 case and cleared at the end of each 161 message that does not return
    ''' early, so it affects at most the next 161 message.
    ''' </summary>
    Private mblnMinimizeRequested As Boolean

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Base handling runs first, except for a press on the close button, which is handled only
        ' below; otherwise the Return and cases below only add behaviour.
        If Not (m.Msg = 161 AndAlso m.WParam = New IntPtr(20)) Then
            MyBase.WndProc(m)
        End If
        Select Case m.Msg
            Case 274
                If m.WParam.ToInt32() = 61472 Then
                    mblnMinimizeRequested = True
                    ' The FixedToolWindow border set here is put back to Sizable by the WParam-2
                    ' restore branch below.
                    MyBase.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case 161
                ' With no pending minimize request, WParam values other than 2 and 20 come here.
                ' Once a request is pending, only 20 and 2 get extra handling, and every other
                ' value just clears the flag.
                If Not mblnMinimizeRequested AndAlso m.WParam <> New IntPtr(2) AndAlso m.WParam <> New IntPtr(20) Then
                    ' Values 10 through 17 return early: 12 returns, while 18 falls through. The
                    ' flag is already False on this path, so skipping the reset changes nothing.
                    If m.WParam.ToInt32() >= 10 AndAlso Not (m.WParam.ToInt32() > 17) Then
                        Return
                    End If
                ElseIf m.WParam = New IntPtr(20) Then
                    ' WParam 20 never reached the base handler, so closing happens only here. The
                    ' form is either removed from gcolOpenForms and closed directly, or sent
                    ' through ConfirmAndClose when confirmation is on.
                    If Not gblnConfirmBeforeClose Then
                        gcolOpenForms.Remove(Me)
                        MyBase.Close()
                    Else
                        ConfirmAndClose(True)
                    End If
                ElseIf m.WParam = New IntPtr(2) Then
                    ' Restoring also puts back the Sizable border and focus, reversing the
                    ' minimize branch.
                    If MyBase.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        mblnRestoredFromMinimized = True
                        MyBase.WindowState = System.Windows.Forms.FormWindowState.Normal
                        MyBase.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        MyBase.Focus()
                    End If
                End If
                mblnMinimizeRequested = False
            Case 279
                ' Acts only when the high 16 bits of LParam equal 1. Message 31 is then sent to
                ' this window only when the cursor is more than one menu-button width to the right
                ' of the form's left edge.
                If (m.LParam.ToInt32() >> 16) = 1 Then
                    If System.Windows.Forms.Control.MousePosition.X - MyBase.Bounds.X > System.Windows.Forms.SystemInformation.MenuButtonSize.Width Then
                        SendMessage(MyBase.Handle, 31UI, 0, 0)
                    End If
                End If
                ' The result is forced to zero for every 279 message, whatever the base handler
                ' set.
                m.Result = IntPtr.Zero
        End Select
    End Sub

    ''' <summary>
    ''' Indexes run from 0 to 20, and SIZE equals the member count. TradeList uses the same names
    ''' but different values from Token onward, e.g. Token is 15 here and 14 there, so the two enums
    ''' are not interchangeable.
    ''' </summary>
    Public Enum OrderList As Integer
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Status = 14
        Token = 15
        ExpiryDate = 16
        OrderNumber = 17
        StartTime = 18
        EndTime = 19
        StrikePrice = 20
        SIZE = 21
    End Enum

    Public Delegate Sub ResendTransEventEventHandler(ByVal plngOrderId As Long)

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Public Enum TradeList As Integer
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Token = 14
        ExpiryDate = 15
        OrderNumber = 16
        TRNumber = 17
        StrikePrice = 18
        SIZE = 19
    End Enum

    Public Delegate Sub del_ListPayments(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

    Private Delegate Sub del_SetState(ByVal pblnValue As Boolean)

    Private Delegate Sub del_Invoke()
End Class
