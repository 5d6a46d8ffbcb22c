' Windows form with four tabbed lists; the user enters a member ID (required) and optionally a
' trader ID and requests matching rows from the server. Find records the selected tab in TabinxID
' and disables btnFind. ClientSideResponseReturned later fills the list for that recorded tab and
' re-enables the button. The cancel, cancel-all and square-off buttons send row IDs taken from the
' order or net-position list back to the server after a yes/no confirmation. On load the form also
' builds an address from the current server plus login details, which OpenReport can launch in an
' external process.
Imports HTTPRequestHelper
Imports RecordSplitter
Imports GUI
Imports CommonDialog
Imports Infrastructure

Public Class frmExchangeAdminReportUSE
    Inherits cmpForm


#Region "Global Declarations"
    ''' <summary>
    ''' Address assembled by OpenReportOnFastTrade and launched by OpenReport; Nothing until the
    ''' load handler has run.
    ''' </summary>
    Private ExchangeadminUSEReportSTR As String
    ''' <summary>
    ''' Gate for OpenReport: the address is launched only while this is True.
    ''' </summary>
    Private ExchangeadminUSEReportBL As Boolean
    Private ExchangeadminUSEReportREG As New System.Configuration.AppSettingsReader
    Public Enum Parameters
        MemberID = 0
        TraderID = 1
        Size = 3

    End Enum
    Private FetchedPasswordSTR As Object = Nothing
    ''' <summary>
    ''' Tab index captured when Find sends a request, so the reply fills the list for that tab even
    ''' if the user switches tabs before it arrives.
    ''' </summary>
    Private TabinxID As Integer
#End Region
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub SizereptFRM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try

            ' A failing settings read is only logged, so loading carries on and the report address
            ' is still built afterwards.
            ExchangeadminUSEReportBL = CBool(ExchangeadminUSEReportREG.GetValue("", GetType(Boolean)))

            ExchangeadminUSEReportBL = False
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        End Try
        OpenReportOnFastTrade()
        큕.퀭.큕(Me, pnlSearch, "", 3, Nothing, dockmanger)
    End Sub
    ''' <summary>
    ''' Does nothing unless the flag is set; otherwise starts the built address as a process and
    ''' closes this form.
    ''' </summary>
    Public Sub OpenReport()
        If ExchangeadminUSEReportBL Then
            System.Diagnostics.Process.Start(ExchangeadminUSEReportSTR)
            Me.Close()
        End If
    End Sub
    Private Sub OpenReportOnFastTrade()
        Try
            Dim Temp_Login As String = ""
            Dim Temp_UserId As String = ""

            ' Both settings are optional; a blank value leaves its login part out of the address.
            Temp_Login = CStr(ExchangeadminUSEReportREG.GetValue("", GetType(String)))
            Temp_UserId = CStr(ExchangeadminUSEReportREG.GetValue("", GetType(String)))

            If quUseServerIP Then
                ExchangeadminUSEReportSTR = "" & HTTPHelper.ServerCurrent
            Else
                ExchangeadminUSEReportSTR = "" & HTTPHelper.ServerCurrent
            End If

            ' The login key is appended only when the login setting is non-blank, and the user
            ' login ID only when the user setting is non-blank, so the address grows by zero, one
            ' or two pairs.
            If Temp_Login.Trim <> "" Then
                ExchangeadminUSEReportSTR += Temp_Login
                ExchangeadminUSEReportSTR += gobjUtilityLoginDetails.LoginKeyValue
            End If
            If Temp_UserId.Trim <> "" Then
                ExchangeadminUSEReportSTR += Temp_UserId
                ExchangeadminUSEReportSTR += gobjUtilityLoginDetails.UserLoginId
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Escape closes the form whenever the form itself receives the key.
    ''' </summary>
    Private Sub SizereptFRM_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    Private Sub Find(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Disabled here and re-enabled by the empty-member check below or by
        ' ClientSideResponseReturned, which prevents overlapping requests.
        btnFind.Enabled = False

        TabinxID = tabcontol.SelectedIndex
        Dim ParamName(5) As String, ParamVal(5) As String
        ' A member ID is required on every tab; without it no request is sent.
        If txtmemberID.Text.Trim.Length = 0 Then
            MyMessage.Show("", gstrMyTitle, Text, CustomDialogIcons.Information)
            btnFind.Enabled = True
            Return
        End If
        Select Case tabcontol.SelectedIndex
            Case 0
                ParamName(0) = "TraderID"
                ParamName(1) = "MemberID"
                If txtmemberID.Text.Trim.Length = 0 Then
                    ParamVal(0) = ""
                Else
                    ParamVal(0) = txtmemberID.Text
                End If

                If txttraderID.Text.Trim.Length = 0 Then
                    ParamVal(1) = ""
                Else
                    ParamVal(1) = txttraderID.Text
                End If
                ExecuteFn("", ParamName, ParamVal)
            Case 1
                ParamName(0) = "TraderID"
                ParamName(1) = "MemberID"

                If txtmemberID.Text.Trim.Length = 0 Then
                    ParamVal(0) = ""
                Else
                    ParamVal(0) = txtmemberID.Text
                End If

                If txttraderID.Text.Trim.Length = 0 Then
                    ParamVal(1) = ""
                Else
                    ParamVal(1) = txttraderID.Text
                End If
                ExecuteFn("", ParamName, ParamVal)
            Case 2
                ParamName(0) = "TraderID"
                ParamName(1) = "MemberID"

                If txtmemberID.Text.Trim.Length = 0 Then
                    ParamVal(0) = ""
                Else
                    ParamVal(0) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    ParamVal(1) = ""
                Else
                    ParamVal(1) = txttraderID.Text
                End If
                ExecuteFn("", ParamName, ParamVal)
            Case 3
                ' The fourth tab sends the name and value arrays without filling them, so every
                ' element is still Nothing.
                ExecuteFn("", ParamName, ParamVal)
        End Select
    End Sub
    ''' <summary>
    ''' Returns True once the request and its callback are handed to GetDataFromServer, not when
    ''' data arrives; the reply goes to ClientSideResponseReturned, and any exception yields False.
    ''' </summary>
    Private Function ExecuteFn(ByVal Url As String, ByVal Param() As String, ByVal value() As String) As Boolean
        Try

            Dim AddressOf1 As Object = Nothing
            AddressOf1 = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ClientSideResponseReturned)
            If Not AddressOf1 Is Nothing Then
                GetDataFromServer(Url, Param, value, False, AddressOf1, False, "")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function
    Private Sub ClientSideResponseReturned(ByVal result As String)
        Try

            ' Replies may arrive on a worker thread; the call re-posts itself to the UI thread and
            ' exits, so the list updates below always run on the form's thread.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ClientSideResponseReturned), result)
                Return
            End If
            Control.CheckForIllegalCrossThreadCalls = False
            '레코드분리자 에서해당값배정
            Dim RecordHelperObj As New RecordSplitter.RecordHelper(result)

            ' Field (0,0) of the reply is a status: 0 routes the whole reply to the list chosen by
            ' TabinxID, and any other value shows field (0,1) as a message.
            If Convert.ToInt16(RecordHelperObj.getField(0, 0)) = 0 Then
                Select Case TabinxID
                    Case 0
                        ctlInheritedListOrder.ClearObjects()
                        ctlInheritedListOrder.SetMessage(result)
                    Case 1
                        ctlInheritedListTrade.ClearObjects()
                        ctlInheritedListTrade.SetMessage(result)

                    Case 2
                        ctlInheritedListNetPosition.ClearObjects()
                        ctlInheritedListNetPosition.SetMessage(result)

                    Case 3
                        ctlInheritedListM2M.ClearObjects()
                        ctlInheritedListM2M.SetMessage(result)

                End Select

            Else

                MyMessage.Show(RecordHelperObj.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)

            End If
        Catch ex As Exception
        End Try
        ' Runs after success, error status or exception alike, so btnFind is enabled again in
        ' every case that reaches the callback.
        Me.Cursor = Cursors.Default
        btnFind.Enabled = True

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Needs at least one selected order row; otherwise shows a message and sends nothing.
        If ctlInheritedListOrder.SelectedItems.Count = 0 Then

            MyMessage.Show("", gstrMyTitle, Text, CustomDialogIcons.Information)
            Return
        End If
        If MyMessage.Show("", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then

            Dim ParamName(3) As String, ParamVal(3) As String
            ParamName(0) = "OrderRequestIds"
            ParamVal(0) = ReturnList(False, False)
            ' No callback is passed, so the form does not handle the server's reply to this
            ' request.
            GetDataFromServer("", ParamName, ParamVal, False, Nothing, False, "")
        Else
            Return
        End If
    End Sub
    Private Sub btnCancelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click
        If MyMessage.Show("", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then

            Dim ParamName(3) As String, ParamVal(3) As String
            ParamName(0) = "OrderRequestIds"
            ' Passing True makes ReturnList take every row of the order list, ignoring selection.
            ParamVal(0) = ReturnList(True, False)
            GetDataFromServer("", ParamName, ParamVal, False, Nothing, False, "")
        Else
            Return
        End If

    End Sub
    Private Sub btnSquareoff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareoff.Click
        ' Square-off works on the net-position list and needs at least one selected row there.
        If ctlInheritedListNetPosition.SelectedItems.Count = 0 Then
            MyMessage.Show("", gstrMyTitle, Text, CustomDialogIcons.Information)
            Return
        End If
        If MyMessage.Show("", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then

            Dim ParamName(3) As String, ParamVal(3) As String
            ParamName(0) = "OrderRequestIds"
            ParamVal(0) = ReturnList(False, True)
            GetDataFromServer("", ParamName, ParamVal, False, Nothing, False, "")
        Else
            Return
        End If

    End Sub
    ''' <summary>
    ''' Joins IDs from the order list, or from the net-position list when NetPosit is True. Checked
    ''' items are used when the list shows checkboxes, selected items otherwise.
    ''' </summary>
    Private Function ReturnList(ByVal bChk As Boolean, Optional ByVal NetPosit As Boolean = False) As String
        'True -Order False-Trade

        Dim lstcou As Integer
        Dim TotL As IList
        Dim Idx As Short = -999
        If NetPosit = False Then
            Idx = ctlInheritedListOrder.GetColumnIndex("")
            If ctlInheritedListOrder.CheckBoxes = True Then
                lstcou = ctlInheritedListOrder.CheckedItems.Count
                TotL = ctlInheritedListOrder.CheckedItems
            Else
                lstcou = ctlInheritedListOrder.SelectedItems.Count
                TotL = ctlInheritedListOrder.SelectedItems
            End If

        Else
            Idx = ctlInheritedListNetPosition.GetColumnIndex("")
            If ctlInheritedListNetPosition.CheckBoxes = True Then
                lstcou = ctlInheritedListNetPosition.CheckedItems.Count
                TotL = ctlInheritedListNetPosition.CheckedItems
            Else
                lstcou = ctlInheritedListNetPosition.SelectedItems.Count
                TotL = ctlInheritedListNetPosition.SelectedItems
            End If
        End If

        ' Sized lstcou+1, one slot more than the items. With 3 items the array has indices 0 to 3,
        ' the join loop runs i = 1 to 2, and exactly items 0, 1 and 2 are joined.
        Dim OrderreqIDs(lstcou) As String
        Dim i As Integer = 0
        ' If the column lookup returned -999, nothing is read and an empty string is returned.
        If Not Idx = -999 Then
            If bChk = False Then
                If lstcou = 0 Then

                    Return ""
                End If

                For Each lst As ListViewItem In TotL
                    OrderreqIDs(i) = lst.SubItems(Idx).Text.Trim
                    i = i + 1
                Next
                Dim StrngReturn As String = OrderreqIDs(0)
                For i = 1 To OrderreqIDs.GetLength(0) - 2
                    StrngReturn = StrngReturn & "" & OrderreqIDs(i)
                Next
                Return StrngReturn
            ElseIf bChk = True Then
                ' This branch always reads the order list, whatever NetPosit is. With no rows the
                ' join loop does not run, so the result is slot 0, which is Nothing.
                Dim ListData(ctlInheritedListOrder.GetItemCount) As String
                Dim s As Integer
                For s = 0 To ctlInheritedListOrder.GetItemCount - 1
                    ListData(i) = ctlInheritedListOrder.GetItemAt(s, Idx)
                    i = i + 1
                Next

                Dim StrngReturn As String = ListData(0)
                For i = 1 To ListData.GetLength(0) - 2
                    StrngReturn = StrngReturn & "" & ListData(i)
                Next
                Return StrngReturn
            End If
        End If
        Return ""
    End Function

    ''' <summary>Nothing sets this: the report address is built on the application server.</summary>
    Private quUseServerIP As Boolean
End Class
