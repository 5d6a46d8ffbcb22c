''' <summary>
''' Members that the files of frmAdminMarginSummary use and no file declares.
''' </summary>
Partial Public Class frmAdminMarginSummary

    ''' <summary>The actions a user may take on the summary's orders.</summary>
    Friend NotInheritable Class UserAction
        ''' <summary>
        ''' Each action's text is the same as its name.
        ''' </summary>
        Public Const Cancel As String = "Cancel"
        Public Const Cancel_All As String = "Cancel_All"
    End Class

    ''' <summary>Cuts a number to the given decimals without rounding.</summary>
    Private NotInheritable Class objMarginUtil
        ''' <summary>
        ''' For example, 3.14159 with 2 decimals gives factor 100, then 314.159, truncated to 314,
        ''' then 3.14, formatted as "3.14". Math.Truncate moves toward zero, so -2.567 gives
        ''' "-2.56", where rounding down would give -2.57. The work is done on the binary double,
        ''' and the "F" format uses the current culture's decimal separator.
        ''' </summary>
        Public Shared Function TruncateNumber(ByVal pdblValue As Double, ByVal pintDecimals As Integer) As String
            Dim dblFactor As Double = Math.Pow(10, pintDecimals)
            Return (Math.Truncate(pdblValue * dblFactor) / dblFactor).ToString("F" & pintDecimals)
        End Function
    End Class

    Friend Const NonDisplayString As String = ""

    Friend Shared g_blnUseComma As Boolean

    Friend Const g_strNoDataToDisplay As String = "g_strNoDataToDisplay"

    Friend Const MarginSummaryRefreshMarketDataException As String = "MarginSummaryRefreshMarketDataException"

    Friend Const CouldNotLogonToServer As String = "CouldNotLogonToServer"

    ''' <summary>
    ''' Each read returns whatever gobjUtilityEMS holds at that moment, so it follows any later
    ''' reassignment of that global.
    ''' </summary>
    Private Shared ReadOnly Property objUtil As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    Friend Const g_blnSetTimeOut As Integer = 500

    Friend Const GetAllName As String = "GetAllName"

    Friend Const GetUser As String = "GetUser"

    Friend Const GetCommodities As String = "GetCommodities"

    Friend Const AVG_PRICE As String = "AVG_PRICE"

    ''' <summary>
    ''' These Shared flags start as False and are shared by all instances of the window.
    ''' </summary>
    Friend Shared g_blnIsMinimizedToTray As Boolean

    Private Sub CloseFromTaskTray(ByVal pblnClose As Boolean)
        ' Passing False does nothing. Form.Close still raises the closing events, so a FormClosing
        ' handler can cancel the close.
        If pblnClose Then MyBase.Close()
    End Sub

    Private Shared ReadOnly Property g_LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Const GetSecurity As String = "GetSecurity"

    Friend Const GetPositionSummaryMarginException As String = "GetPositionSummaryMarginException"

    ''' <summary>Shows the search panel above the list under the title.</summary>
    Private Shared Sub ShowForm(ByVal pobjForm As Form, ByVal pobjSearchPanel As Control, ByVal pstrTitle As String, ByVal pintDockStyle As Integer, ByVal pobjSplitContainer As SplitContainer, ByVal pobjDockManager As Object)
        ' Panel1Collapsed is cleared as well as making the panel visible, because a control inside
        ' a collapsed split panel is not shown even when it is visible.
        pobjForm.Text = pstrTitle
        pobjSearchPanel.Visible = True
        pobjSplitContainer.Panel1Collapsed = False
    End Sub

    ''' <summary>
    ''' One table is created when the class is first used, and every instance of the window shares
    ''' it.
    ''' </summary>
    Friend Shared SmartOrderScriptsUpdateCollection As New Hashtable

    Friend Shared g_blnIsOpenSummaryWindow As Boolean

    Friend Const EnterNumericVal As String = "EnterNumericVal"

    Friend Const g_MessageCaption As String = "g_MessageCaption"

    Friend Const Max_Should_be_greater_than_Min As String = "Max_Should_be_greater_than_Min"

    Friend Const MarginSummaryResetFilters As String = "MarginSummaryResetFilters"

    Friend Const MarginSummarySelectRecord As String = "MarginSummarySelectRecord"

    Friend Const MarginSummaryAreYouSure As String = "MarginSummaryAreYouSure"

    Friend Const SquareOff As String = "SquareOff"

    Friend Const MarginSummaryCancelAll As String = "MarginSummaryCancelAll"

    Friend Const SquareOffAll As String = "SquareOffAll"

    Friend Const MarginSummaryNoOrderSelected As String = "MarginSummaryNoOrderSelected"

    Friend Const MarginSummaryReconfirm As String = "MarginSummaryReconfirm"

    ''' <summary>The key map's column maps of the forms, which GetValue reads.</summary>
    Private Shared ReadOnly Property g_htKeyToColumnKeyMaps As Hashtable
        Get
            ' This returns the same table object as FormColumnHash, so a change made under either
            ' name is seen under both.
            Return FormColumnHash
        End Get
    End Property

    Friend Const GetPositionSummaryValueException As String = "GetPositionSummaryValueException"

    Friend Const g_strAdminLoginPrefix As String = ""

    Friend Const g_strAdminLoginSuffix As String = ""

    Friend Const GetPositionSummaryException As String = "GetPositionSummaryException"

    Friend Const GetPositionSummaryResponse As String = "GetPositionSummaryResponse"

    Friend Const GetPositionSummaryAutorefreshException As String = "GetPositionSummaryAutorefreshException"

    Friend Const GetPositionSummaryCallAutorefreshException As String = "GetPositionSummaryCallAutorefreshException"

    Friend Shared g_blnUseInteropSearch As Boolean

    Friend Const ReloadGridException As String = "ReloadGridException"

    Friend Const SendMessageException As String = "SendMessageException"

    ''' <summary>
    ''' The search's "no data" value is the four-letter text "null", so it is matched as a string
    ''' and not as Nothing.
    ''' </summary>
    Friend Const NullDataProvidedBySearch As String = "null"

    Friend Const ZeroString As String = "0"

    ''' <summary>The list of positions, under the name that the main window focuses.</summary>
    Friend ReadOnly Property GRD_DATA As Control
        Get
            ' The list control is exposed under this name so that callers can reach and focus the
            ' window's grid.
            Return ctlInheritedList
        End Get
    End Property

    ''' <summary>The frame that keeps the open windows: the session's list of them.</summary>
    Private NotInheritable Class OpenWindowsFrame
        Public Sub RemoveFromForms(ByVal pobjForm As GUI.cmpForm)
            ' List.Remove removes only the first matching entry. If the form is not in the list,
            ' it returns False and changes nothing.
            Settings.lstOpenForms.Remove(pobjForm)
        End Sub
    End Class

    Private ReadOnly Property ParentFrame As OpenWindowsFrame
        Get
            ' A new frame is made on every read. It holds no state of its own, so every frame acts
            ' on the single shared Settings.lstOpenForms.
            Return New OpenWindowsFrame()
        End Get
    End Property

End Class
