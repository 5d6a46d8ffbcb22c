''' <summary>
''' A user-search dialog that queries the server with four trimmed search boxes and lists the
''' matches in ctlFoundList. Picked rows become SearchedUser objects held in addedUsers, keyed by
''' login id and mirrored in lbxAdded. Done or a double-click raises SelectionFinished with that
''' collection, while Cancel or closing the form raises it with an empty one. Load must run before
''' Find, because it fills the parameter names and obtains getdata. Setting MultiSelect goes through
''' Clear, which lays out the form and shows the add/remove controls only in multi-select mode.
''' </summary>
Public Class frmUserSearch
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parameter names paired by index with fieldValues; only slots 0 to 3 are ever filled, so
    ''' slots 4 to 6 stay Nothing in both arrays.
    ''' </summary>
    Private lastField(6) As String
    Private fieldValues(6) As String
    ''' <summary>
    ''' Keyed by LoginId. After SelectionFinished, Clear assigns a fresh Collection, so the handler
    ''' keeps the one it was given.
    ''' </summary>
    Private addedUsers As New Collection
    Private oRecordHelper As RecordSplitter.RecordHelper
    Private isMultiSelect As Boolean = False
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As UserSearchEventArgs)
    Public Event SelectionFinished As SelectionDone
    Private getdata As DataForStocks.GetDataForStocks
    Public Property MultiSelect() As Boolean
        Get
            Return isMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            isMultiSelect = Value
            Me.ctlFoundList.MultiSelect = Value
            ' Changing the mode wipes the results, the picked users and the search boxes, and
            ' redoes the layout.
            Me.Clear()
        End Set
    End Property
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.ctlFoundList.Clear()
            fieldValues(0) = Me.txtId.Text.Trim()
            fieldValues(1) = Me.txtLoginId.Text.Trim()
            fieldValues(2) = Me.txtName.Text.Trim()
            fieldValues(3) = Me.txtBackOfficeId.Text.Trim()
            Dim servletresponse As String
            ' lastField and fieldValues are sent as parallel arrays, so a name and its value must
            ' share the same index.
            servletresponse = getdata.GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, lastField, fieldValues, False, Nothing)
            oRecordHelper = New RecordSplitter.RecordHelper(servletresponse)
            ' Field (0,0) is read as a status, where 0 means success; any other value shows field
            ' (0,1) as the error. Field (0,2) is the match count, and nothing is listed when it is
            ' blank or 0, so an empty search shows no message. A non-numeric status throws into
            ' the Catch.
            If Convert.ToInt16(oRecordHelper.getField(0, 0)) = 0 Then
                If (oRecordHelper.getField(0, 2).Trim().Length > 0 AndAlso Convert.ToInt16(oRecordHelper.getField(0, 2).Trim()) > 0) Then
                    ' Drops the header record by keeping the text from the first record separator
                    ' onward, then prefixes it with a count line: a count of "3" gives
                    ' MSG_RECORDCOUNT & "3" & MSG_RECORDCOUNT_POSTFIX followed by the rows. If
                    ' there is no separator, IndexOf gives -1 and Substring throws.
                    servletresponse = servletresponse.Substring(servletresponse.IndexOf(Constants.RECORDSEPARATOR))
                    servletresponse = Constants.UserConstants.MSG_RECORDCOUNT & oRecordHelper.getField(0, 2) & Constants.UserConstants.MSG_RECORDCOUNT_POSTFIX & servletresponse
                    Me.ctlFoundList.SetMessage(servletresponse)
                    Me.ctlFoundList.Refresh()
                End If
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
                CommonDialog.MyMessage.Show(oRecordHelper.getField(0, 1), Constants.UserConstants.SEARCHCONST, Constants.UserConstants.ERR_TITLE_BAD_SEARCH, CommonDialog.CustomDialogIcons.cMyExclamation)
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(Constants.UserConstants.ERR_CANT_SEARCH & ex.Message & Constants.PERIOD, Constants.UserConstants.SEARCHCONST, Me.Text, CommonDialog.CustomDialogIcons.cMyError)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub frmUserSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lastField(0) = Constants.UserConstants.PARAMUSERID
        lastField(1) = Constants.UserConstants.PARAMUSERLOGINID
        lastField(2) = Constants.UserConstants.PARAMUSERFIRSTNAME
        lastField(3) = Constants.UserConstants.PARAMUSERBACKOFFICEID

        getdata = DataForStocks.GetDataForStocks.GetInstance()
        Me.txtId.Focus()
        ' Enter finishes the selection rather than starting a search.
        Me.AcceptButton = Me.cmdDone
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Me.InsertInBox()
    End Sub
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim intcnt As Integer
        Dim removeDoc As String
        ' Walks backwards so that removing an item does not shift the indices of the selected
        ' items still to be removed. The listbox text is the login id, which is also the
        ' Collection key.
        For intcnt = Me.lbxAdded.SelectedItems.Count - 1 To 0 Step -1
            removeDoc = CStr(Me.lbxAdded.SelectedItems.Item(intcnt))
            addedUsers.Remove(removeDoc)
            Me.lbxAdded.Items.RemoveAt(Me.lbxAdded.SelectedIndices(intcnt))
        Next
    End Sub
    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFoundList.DoubleClick
        AddDoneClick()
    End Sub
    ''' <summary>
    ''' A Collection lookup with an unknown key throws, so the Catch returning False is the usual
    ''' "not present" path.
    ''' </summary>
    Private Function alreadyThere(ByVal strId As String) As Boolean
        Try
            If Not addedUsers Is Nothing AndAlso addedUsers.Count > 0 Then
                Return (Not addedUsers(strId) Is Nothing)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub InsertInBox()
        Dim intCnt As Integer
        Dim strId As String
        For intCnt = 0 To Me.ctlFoundList.SelectedItems.Count - 1
            ' Column 3 holds the login id, and it serves as the duplicate-check key; columns 0 to
            ' 4 map to Id, FirstName, LastName, LoginId and BackOfficeId.
            strId = Me.ctlFoundList.SelectedItems(intCnt).SubItems(3).Text
            If Not alreadyThere(strId) Then
                Dim oUser As New SearchedUser
                oUser.Id = Me.ctlFoundList.SelectedItems(intCnt).SubItems(0).Text
                oUser.FirstName = Me.ctlFoundList.SelectedItems(intCnt).SubItems(1).Text
                oUser.LastName = Me.ctlFoundList.SelectedItems(intCnt).SubItems(2).Text
                oUser.LoginId = Me.ctlFoundList.SelectedItems(intCnt).SubItems(3).Text
                oUser.BackOfficeId = Me.ctlFoundList.SelectedItems(intCnt).SubItems(4).Text

                Me.lbxAdded.Items.Add(oUser.LoginId)
                addedUsers.Add(oUser, oUser.LoginId)
            End If
        Next
    End Sub
    Public Sub Clear()
        Me.ctlFoundList.Clear()
        Me.lbxAdded.Items.Clear()
        Me.ctlFoundList.Dock = System.Windows.Forms.DockStyle.Fill
        If (Me.isMultiSelect) Then
            ' Docking to Fill first gives the list the full width, then it shrinks to leave room
            ' for lbxAdded. For example, a list width of 600 with a listbox of 150 gives a list of
            ' 440 and a form of 620.
            Me.ctlFoundList.Width = Me.ctlFoundList.Width - (Me.lbxAdded.Width + 10)
            Me.Width = Me.ctlFoundList.Width + (Me.lbxAdded.Width + 30)
            Me.ctlFoundList.Dock = System.Windows.Forms.DockStyle.None
            Me.ctlFoundList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        End If
        Me.lbxAdded.Visible = isMultiSelect
        Me.cmdAdd.Visible = isMultiSelect
        Me.cmdRemove.Visible = isMultiSelect
        addedUsers = New Collection
        Me.txtName.Text = Constants.UserConstants.EMPTY_STRING
        Me.txtLoginId.Text = Constants.UserConstants.EMPTY_STRING
        Me.txtBackOfficeId.Text = Constants.UserConstants.EMPTY_STRING
        Me.txtId.Text = Constants.UserConstants.EMPTY_STRING
        Me.txtId.Focus()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim args As New UserSearchEventArgs(New Collection())
        RaiseEvent SelectionFinished(Me, args)
    End Sub
    ''' <summary>
    ''' Closing always reports an empty selection, so listeners treat a closed window like Cancel.
    ''' </summary>
    Private Sub frmUserSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.cmdCancel_Click(Me, New System.EventArgs())
    End Sub
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        AddDoneClick()
    End Sub
    Private Sub AddDoneClick()
        ' In single-select mode the highlighted row is only moved into addedUsers at this point;
        ' multi-select relies on earlier Add clicks.
        If Not isMultiSelect Then
            InsertInBox()
        End If
        If addedUsers.Count > 0 Then
            Dim args As New UserSearchEventArgs(addedUsers)
            RaiseEvent SelectionFinished(Me, args)
            ' Resets the form for the next search after listeners have received the current
            ' collection.
            Me.Clear()
        Else
            ' In both modes an empty selection only shows a warning, and no event is raised.
            If Me.isMultiSelect Then
                CommonDialog.MyMessage.Show(Constants.UserConstants.MORE_THAN_ONE, Constants.SEARCHCONST, Me.Text, CommonDialog.CustomDialogIcons.cMyExclamation)
            Else
                CommonDialog.MyMessage.Show(Constants.UserConstants.NO_RECORD_SELECTED, Constants.SEARCHCONST, Me.Text, CommonDialog.CustomDialogIcons.cMyExclamation)
            End If
        End If
    End Sub
End Class
