' Shows market status rows fetched from a server and lets the user change the status of one row,
' posting the change back. On load and on refresh, DisplayData posts a list request, parses the
' reply with RecordHelper and fills the list control. In every reply, field 0 of record 0 is a
' result code, where zero means success, and field 1 is the message. Checking a row unchecks every
' other row. Clicking that row's status cell shows a hidden list box of status names, and the
' chosen name is written into the cell. The edit button sends the checked row's ids and numeric
' status, then reloads the list on success.
Imports RecordSplitter
Imports Constants
Imports Constants.General


Public Class frmStatus

    ''' <summary>
    ''' Positions of a row's subitems in the list control. EXCHANGE, MARKET and STATUS are read from
    ''' the checked row when an edit is posted.
    ''' </summary>
    Enum INDEX
        ID = 0
        EXCHANGE = 1
        MARKET = 2
        STATUS = 3
    End Enum

    Private myRecordHelper As RecordSplitter.RecordHelper
    Private myCmbBox As ListBox
    ''' <summary>
    ''' Status text of the row checked most recently. previousStatus is set equal to it at check
    ''' time, and FillEditBox later overwrites previousStatus with the picked name, so a difference
    ''' between the two marks a pick that has not been posted.
    ''' </summary>
    Private currentStatus As String
    Private previousStatus As String
    Private Const MAXCOLUMNNO As Integer = 3
    ''' <summary>
    ''' Raised while CheckedListChanged unchecks the other rows, because each uncheck fires
    ''' ItemCheck again; the flag keeps those nested calls from asking for confirmation.
    ''' </summary>
    Private checkedChanged As Boolean

    Public Sub New()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub StatusLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DisplayData()

        ' Nothing is checked right after loading, so editing stays off until a row is checked.
        btnEdit.Enabled = False
        btnRefresh.Enabled = True

        CreateStatusComboBox()

    End Sub

    Private Sub EditEntireMarketEverything(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show(My.Resources.NO_DATA_SELECTED_TO_MODIFY, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogIcons.iInformation)
            Return
        End If

        Dim idxSegment As Integer = 0
        ' Only indexes 0 to 2 are filled, and they pair by position with fieldValues: exchange id,
        ' segment id and status.
        Dim fieldNames(6) As String
        Dim fieldValues(6) As String
        Dim response As String
        Cursor = Cursors.WaitCursor


        fieldNames(idxSegment) = StatusBean.f_ExId
        idxSegment += 1

        fieldNames(idxSegment) = StatusBean.f_ExSegmentId
        idxSegment += 1

        fieldNames(idxSegment) = StatusBean.f_Status

        ' The display names are turned into ids through MarketInfo, and the status text into its
        ' number through GetStatusValue, so the text STATUS_OPEN is sent as STATUS_OPEN_VALUE.
        fieldValues(0) = MarketInfo.GetExchangeId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.EXCHANGE).Text)
        fieldValues(1) = MarketInfo.GetMarketId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.MARKET).Text)
        fieldValues(2) = CStr(GetStatusValue(ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text))

        Try
            response = postDataToServlet(StatusBean.SERVLET_EDIT_STATUS, fieldNames, fieldValues, False, Nothing, False, My.Resources.NSE_MARKET)
        Catch exp As Exception
            CommonDialog.MyMessage.Show(exp.Message, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogIcons.iError)
            Cursor = Cursors.Default
            Exit Sub

        End Try

        Cursor = Cursors.Default
        myRecordHelper = New RecordHelper(response)

        ' On a nonzero code the server's message is shown and the list is left unchanged. On
        ' success the list is reloaded and the buttons go back to their state after load.
        If myRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(myRecordHelper.getField(0, 1).ToString, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogIcons.iError)
            Exit Sub
        Else
            CommonDialog.MyMessage.Show(myRecordHelper.getField(0, 1).ToString, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogIcons.iInformation)
            DisplayData()
            btnEdit.Enabled = False
            btnRefresh.Enabled = True
        End If
    End Sub

    Private Sub DisplayData()

        Dim fieldNames(2) As String
        Dim fieldValues(2) As String
        ' Starts as the empty resource so the response holds a string before the post returns.
        Dim response As String = My.Resources.EMPTY
        Cursor = Cursors.WaitCursor

        Try
            ' The list request passes both arrays with every slot left as Nothing.
            response = postDataToServlet(StatusBean.SERVLET_LIST_STATUS, fieldNames, fieldValues, False, Nothing, False, My.Resources.NSE_MARKET)
        Catch exp As Exception
            CommonDialog.MyMessage.Show(exp.Message, Text, CStr(0))
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Cursor = Cursors.Default
        myRecordHelper = New RecordHelper(response)


        If myRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(myRecordHelper.getField(0, 1).ToString, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogIcons.iError)
            Exit Sub
        Else
            ' The control is given the whole raw reply and builds its rows from it; column 0 is
            ' then narrowed to 20 pixels.
            ctlInheritedList.Clear()
            ctlInheritedList.SetMessage(response)
            ctlInheritedList.Columns(0).Width = 20
        End If

    End Sub

    Private Sub CheckedListChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck

        Dim result As CommonDialog.CustomDialogResults

        If ctlInheritedList.CheckedItems.Count <> 0 Then
            ' The user is asked to confirm only when a row is already checked and a new status has
            ' been picked for it. Answering No cancels the new check. Answering Yes writes the
            ' original text back into the checked row, discarding the unposted pick.
            If (currentStatus <> My.Resources.EMPTY Or currentStatus IsNot Nothing) And (currentStatus <> previousStatus) Then
                If Not checkedChanged Then
                    result = CommonDialog.MyMessage.Show(My.Resources.CONFIRM_EDIT_STATUS, MARKETINFO_MESSAGE, Text, CommonDialog.CustomDialogButtons.iYesNo, CommonDialog.CustomDialogIcons.QUESTION_ICON)

                    If result = CommonDialog.CustomDialogResults.iNo Then
                        e.NewValue = CheckState.Unchecked
                        ctlInheritedList.Items(e.Index).Checked = False
                        Exit Sub
                    End If

                    For itemIndex As Integer = 0 To ctlInheritedList.Items.Count - 1
                        If ctlInheritedList.Items(itemIndex).Checked Then
                            ctlInheritedList.Items(itemIndex).SubItems(3).Text = currentStatus
                        End If
                    Next
                End If
            End If
        End If

        For itemIndex As Integer = 0 To ctlInheritedList.Items.Count - 1
            If itemIndex <> e.Index Then
                checkedChanged = True
                ctlInheritedList.Items(itemIndex).Checked = False
            End If
        Next

        checkedChanged = False

        ' Both fields take the newly checked row's text, so no pick is pending right after a
        ' check.
        currentStatus = ctlInheritedList.Items(e.Index).SubItems(3).Text
        previousStatus = currentStatus

        ' While a row is checked, Edit is on and Refresh is off.
        btnEdit.Enabled = True
        btnRefresh.Enabled = False

    End Sub

    ''' <summary>
    ''' Created once at load and hosted inside the list control, so its Location is in the list's
    ''' coordinates. It stays hidden until ShowCmbBox reveals it.
    ''' </summary>
    Private Sub CreateStatusComboBox()
        Me.myCmbBox = New ListBox

        'functional code
        FillStatusCombobox() 'fill the combobox with items 
        myCmbBox.BorderStyle = BorderStyle.FixedSingle
        myCmbBox.Name = omcls_Def_Constants.SUBTYPE_CMB
        ctlInheritedList.FullRowSelect = False
        ctlInheritedList.Controls.Add(myCmbBox)
        myCmbBox.Visible = False
    End Sub

    Private Sub FillStatusCombobox()
        myCmbBox.Items.Add(STATUS_PREOPEN)
        myCmbBox.Items.Add(STATUS_OPEN)
        myCmbBox.Items.Add(STATUS_OPENING)
        myCmbBox.Items.Add(STATUS_POSTCLOSE)
        myCmbBox.Items.Add(STATUS_DAYEND)
        myCmbBox.Items.Add(STATUS_CLOSE)
        myCmbBox.Items.Add(STATUS_POSTCLOSE)
    End Sub

    ''' <summary>
    ''' A text that matches no case returns 0, the default Integer value.
    ''' </summary>
    Private Shared Function GetStatusValue(ByVal StatusText As String) As Integer

        Dim StatusValue As Integer
        Select Case StatusText
            Case STATUS_PREOPEN
                StatusValue = STATUS_PREOPEN_VALUE
            Case STATUS_OPEN
                StatusValue = STATUS_OPEN_VALUE
            Case STATUS_OPENING
                StatusValue = STATUS_OPENING_VALUE
            Case STATUS_POSTCLOSE
                StatusValue = STATUS_POSTCLOSE_VALUE
            Case STATUS_DAYEND
                StatusValue = STATUS_DAYEND_VALUE
            Case STATUS_CLOSE
                StatusValue = STATUS_CLOSE_VALUE
            Case STATUS_POSTCLOSE
                StatusValue = STATUS_POSTCLOSE_VALUE
        End Select
        GetStatusValue = StatusValue
    End Function

    ''' <summary>
    ''' Attached by ShowCmbBox. It copies the picked name into the checked row's status cell and
    ''' into previousStatus, which CheckedListChanged then reads as a pending change.
    ''' </summary>
    Private Sub FillEditBox(ByVal sender As Object, ByVal e As EventArgs)
        ctlInheritedList.CheckedItems(0).SubItems(3).Text = Me.myCmbBox.SelectedItem
        previousStatus = myCmbBox.SelectedItem
        myCmbBox.Visible = False
    End Sub

    Private Sub ShowCmbBox(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlInheritedList.MouseDown
        Dim colBeginPos As Integer
        Dim colEndPos As Integer
        Dim rowBeginPos As Integer
        Dim rowEndPos As Integer

        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim checkedItem As ListViewItem = ctlInheritedList.CheckedItems(0)
            rowBeginPos = checkedItem.Bounds.Top
            rowEndPos = checkedItem.Bounds.Bottom
            ' With column widths of 20, 80, 80 and 100, the cell spans x from 180 to 280. The box
            ' is then 100 pixels wide and sits at x 180, just below the checked row.
            colBeginPos = ctlInheritedList.Columns(0).Width + ctlInheritedList.Columns(1).Width + ctlInheritedList.Columns(2).Width
            colEndPos = colBeginPos + ctlInheritedList.Columns(3).Width
            myCmbBox.Width = colEndPos - colBeginPos
            myCmbBox.Height = 100
            myCmbBox.Location = New Point(colBeginPos, checkedItem.Bounds.Bottom)
            ' The box is shown only when the press falls strictly inside the checked row's status
            ' cell; any other press hides it.
            If e.X > colBeginPos And e.X < colEndPos And e.Y > rowBeginPos And e.Y < rowEndPos Then
                myCmbBox.Visible = True
                ' Removing the handler before adding it keeps a single handler attached, so
                ' FillEditBox runs once per selection however often the cell is clicked.
                RemoveHandler myCmbBox.SelectedIndexChanged, AddressOf FillEditBox
                AddHandler myCmbBox.SelectedIndexChanged, AddressOf FillEditBox
            Else
                myCmbBox.Visible = False
            End If
        End If
    End Sub

    Private Sub RefreshStatus(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        ' Both buttons stay off during the reload, and afterwards the state after load is
        ' restored: Refresh on, Edit off.
        btnEdit.Enabled = False
        btnRefresh.Enabled = False
        DisplayData()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True
    End Sub

End Class
