' Builds the parameter arrays for a turnover summary request and a per-row detail request, sends
' them through RequestData, and loads the parsed records into two list controls. On load it fills
' the parameter-name arrays and the exchange, market and segment combos. It also picks which
' user-selection controls to show, based on the logged-in user's type and sub-users. btnFind_Click
' copies the chosen ids and filters into sParamValues and fills the summary list. Pressing Detail
' or double-clicking a summary row sends that row's first column as the key for the detail list.
' The reverseCount flag is shared between code that fills the three user text boxes together and
' their TextChanged handlers, so those handlers do not clear fields that were just set.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports CommonDialog
Imports Constants
Imports GUI
Imports InheritedList
Imports RecordSplitter
Imports Search
Imports Utilities


''' -----------------------------------------------------------------------------
''' <summary>
''' Turnover summary: search data corresponds to Login Id, Backoffice id and User id, depending on the rights that the person has.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class frmAdminTurnoverSummary
#Region "Enumerations"
  ''' <summary>
  ''' Indexes into sParams and sParamValues. Exchange is explicitly 3 and Segment 4, so their slots
  ''' are the reverse of the declaration order. btnFind_Click also writes Market + 1 and Market + 2,
  ''' which are slots 7 and 8.
  ''' </summary>
  Enum SummaryParameters
    Id
    LoginId
    BackOfficeId
    Segment = 4
    Exchange = 3
    Group = 5
    Market = 6
    [SIZE] = 7
  End Enum
  ''' <summary>
  ''' Index into sDetailParams and sDetailParamValues; only slot 0 is filled.
  ''' </summary>
  Enum DetailParameters
    TurnOverSummaryKey
    [SIZE]
  End Enum

#End Region

#Region "Local variables"
  ''' <summary>
  ''' Created once in Load and reused on every Find User click; its SelectionFinished event is
  ''' routed to OnUserSelected.
  ''' </summary>
  Private UserSearch As frmUserSearch
  ''' <summary>
  ''' While True, the TextChanged handlers of the login and back-office boxes do not blank the other
  ''' id boxes; it is set only around code that writes all three boxes at once.
  ''' </summary>
  Private reverseCount As Boolean
  ''' <summary>
  ''' Request parameter names, paired index by index with sParamValues when passed to RequestData.
  ''' </summary>
  Private sParams() As String
  Private sParamValues() As String
  ''' <summary>
  ''' Same name/value pairing for the detail request.
  ''' </summary>
  Private sDetailParams() As String
  Private sDetailParamValues() As String

#End Region

#Region "Constructor"
  Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' Takes the first entry of the 1-based Collection and copies its three ids into the text boxes
  ''' with reverseCount raised, so each assignment does not wipe the others. The search form is
  ''' hidden and this form shown again even when copying fails.
  ''' </summary>
  Private Sub OnUserSelected(ByVal sender As Object, ByVal e As UserSearchEventArgs)
    Try
      If (Not e Is Nothing AndAlso Not e.Users Is Nothing) Then
        Dim tmpColl As Collection = e.Users
        If (tmpColl.Count > 0) Then
          Dim sUser As SearchedUser = tmpColl.Item(1)
          Me.reverseCount = True
          Me.txtUSLOGINID.Text = sUser.LoginId
          Me.txtUSBackOfficeId.Text = sUser.BackOfficeId
          Me.txtUSID.Text = sUser.Id
          Me.reverseCount = False
        End If
      End If
    Catch ex As Exception
      RecordError(ApplicationName, Constants.SCREEN_ADMINISTRATION, ex)
    End Try
    If Not sender Is Nothing Then
      sender.Hide()
    End If

    Me.Visible = True
    Me.Cursor = Cursors.Default
  End Sub

  Private Sub frmAdminTurnoverSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' ReDim gives upper bound 9, so ten slots, enough for Market + 2 = 8; the detail arrays get
    ' four slots.
    ReDim sParams(9)
    ReDim sParamValues(9)
    ReDim sDetailParams(3)
    ReDim sDetailParamValues(3)
    sParams(SummaryParameters.Id) = UserBean.f_Id
    sParams(SummaryParameters.LoginId) = UserBean.f_LoginId
    sParams(SummaryParameters.BackOfficeId) = UserBean.f_BackOfficeId
    sParams(SummaryParameters.Exchange) = SearchConstants.PARAMEXCHANGE
    sParams(SummaryParameters.Segment) = SearchConstants.PARAMSEGMENT
    sParams(SummaryParameters.Group) = SearchConstants.PARAMGROUP
    sParams(SummaryParameters.Market) = SearchConstants.PARAMMARKET

    sDetailParams(DetailParameters.TurnOverSummaryKey) = RmsConstants.PARAMTURNOVERSUMMARYKEY
    ' Set the Exchange Combo
    util.FillExchangeCombo(Me.cboExchange, True)

    'fill with the Market names
    util.FillMarketCombo(Me.cboMarket, True)

    'fill with the Segment names
    util.FillSegmentCombo(Me.cboSegment, True, False)

    ' Preselects the exchange from configExchange after the combos are filled, since selecting
    ' needs the items present.
    util.SetExchangeId(Me.cboExchange, util.GetExchangeId(configExchange))
    UserSearch = New frmUserSearch
    ' The handler is attached once here, matching the single UserSearch instance.
    AddHandler UserSearch.SelectionFinished, New frmUserSearch.SelectionDone(AddressOf OnUserSelected)

    Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_TURNOVER_SUMMARY
    Me.ctlDetailInheritedList.ScreenId = ScreenConstants.SCREEN_TURNOVER_DETAILS

    '' correctly show/enable controls based on admin's user type
    Me.txtUSID.Enabled = False
    Me.txtUSLOGINID.Enabled = False
    Me.txtUSBackOfficeId.Enabled = False
    Me.cboUSBackOfficeId.Enabled = False
    Me.cboUSLOGINID.Enabled = False
    Me.txtUSID.Visible = False
    Me.txtUSLOGINID.Visible = False
    Me.txtUSBackOfficeId.Visible = False
    Me.cboUSBackOfficeId.Visible = False
    Me.cboUSLOGINID.Visible = False

    ' Normal or NRI users with sub-users get combos whose first item is SHOWALLID followed by the
    ' sub-user lists. Combo index i > 0 therefore maps to sub-user i - 1, which btnFind_Click
    ' relies on. Without sub-users, the boxes are fixed to the user's own ids.
    If (UserBean.UserType = UserBean.USER_TYPE_NORMAL Or UserBean.UserType = UserBean.USER_TYPE_NRI) Then
      If (UserBean.HasSubUsers) Then
        If (UserBean.NumberOfSubUsers > 0) Then
          cboUSBackOfficeId.Items.Add(SHOWALLID)
          cboUSBackOfficeId.Items.AddRange(UserBean.SubUserBackOfficeIds)
          cboUSLOGINID.Items.Add(SHOWALLID)
          cboUSLOGINID.Items.AddRange(UserBean.SubUserLoginIds)
          cboUSBackOfficeId.Enabled = True
          cboUSLOGINID.Enabled = True
          cboUSBackOfficeId.Visible = True
          cboUSLOGINID.Visible = True
          btnFindUser.Enabled = False
          btnFindUser.Visible = False
        Else
          txtUSLOGINID.Enabled = True
          txtUSLOGINID.Visible = True
        End If
      Else
        Me.reverseCount = True   'This variable determine 
        ' whether we have to reverse the count of text changed or not.
        ' This is set because if we change the text in the searchtext 
        ' and backofficeId text then there is normally 3 text changed event 
        ' because of veto is not working.
        Me.txtUSID.Text = UserBean.UserId
        Me.txtUSLOGINID.Text = UserBean.UserLoginId
        Me.txtUSBackOfficeId.Text = UserBean.UserBackOfficeId
        Me.reverseCount = False
        ' The login box is shown but left disabled, so these users can search only their own ids.
        Me.txtUSLOGINID.Visible = True
        btnFindUser.Enabled = False
        btnFindUser.Visible = False
      End If
    ElseIf (UserBean.HasSubUsers Or UserBean.UserType = UserBean.USER_TYPE_ADMINISTRATOR) Then
      If (UserBean.NumberOfSubUsers > 0) Then
        cboUSBackOfficeId.Items.Add(SHOWALLID)
        cboUSBackOfficeId.Items.AddRange(UserBean.SubUserBackOfficeIds)
        cboUSLOGINID.Items.Add(SHOWALLID)
        cboUSLOGINID.Items.AddRange(UserBean.SubUserLoginIds)
        cboUSBackOfficeId.Enabled = True
        cboUSLOGINID.Enabled = True
        cboUSBackOfficeId.Visible = True
        cboUSLOGINID.Visible = True
        btnFindUser.Enabled = False
        btnFindUser.Visible = False
      Else
        Me.txtUSLOGINID.Enabled = True
        Me.txtUSLOGINID.Visible = True
      End If
    End If

    ' Docks the search panel and the list panel into the dock manager, then hides all of its
    ' contents.
    DockForm(Me, Me.pnlSearch, "", 3, Me.pnlListView, dockmanger)
    dockmanger.HideAllContents()
  End Sub


  Private Sub cboExchange_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectionChangeCommitted
    util.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
  End Sub

  ''' <summary>
  ''' Wired to SelectedIndexChanged rather than SelectionChangeCommitted, so it also runs when the
  ''' market index is changed from code.
  ''' </summary>
  Private Sub cboMarket_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
    util.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
  End Sub

  ''' <summary>
  ''' Validation applies only when grouping is checked and then requires at least one id.
  ''' txtUSLOGINID.Visible decides whether the ids come from the text boxes or from the combos,
  ''' matching the layout chosen in Load.
  ''' </summary>
  Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
    Dim sResponse As String
    Dim rhSummary As RecordHelper
    Try
      'Get Text box values from Select Criteria area
      If (Me.chkGroup.Checked) Then
        If (Me.txtUSLOGINID.Visible) Then
          If ((Me.txtUSID.Text.Trim.Length = 0) And (Me.txtUSLOGINID.Text.Trim.Length = 0) And (Me.txtUSBackOfficeId.Text.Trim.Length = 0)) Then
            Cursor = Cursors.Default
            MyMessage.Show(Constants.MsgEmptyLoginIdBackOfficeId, ApplicationName, Me.Text, CustomDialogIcons.ERROR)
            Exit Sub
          End If
        Else
          ' Only fails when both combos are unselected; the LostFocus handlers normally keep them
          ' on the same index.
          If ((Me.cboUSLOGINID.SelectedIndex < 0) And (Me.cboUSBackOfficeId.SelectedIndex < 0)) Then
            Cursor = Cursors.Default
            MyMessage.Show(Constants.MsgEmptyLoginIdBackOfficeId, ApplicationName, Me.Text, CustomDialogIcons.ERROR)
            Exit Sub
          End If
        End If
      End If
      Cursor = Cursors.WaitCursor
      If (Me.txtUSLOGINID.Visible) Then
        sParamValues(SummaryParameters.Id) = Me.txtUSID.Text
        sParamValues(SummaryParameters.LoginId) = Me.txtUSLOGINID.Text
        sParamValues(SummaryParameters.BackOfficeId) = Me.txtUSBackOfficeId.Text
      Else
        ' Index 0 is the SHOWALLID entry. For example, selected index 3 sends SubUserIds(2) plus
        ' the login and back-office ids shown at index 3. Index 0 or -1 sends SHOWALLID in all
        ' three slots.
        If (Me.cboUSLOGINID.SelectedIndex > 0) Then
          sParamValues(SummaryParameters.Id) = UserBean.SubUserIds(Me.cboUSLOGINID.SelectedIndex - 1)
          sParamValues(SummaryParameters.LoginId) = Me.cboUSLOGINID.SelectedItem
          sParamValues(SummaryParameters.BackOfficeId) = Me.cboUSBackOfficeId.SelectedItem
        Else
          sParamValues(SummaryParameters.Id) = Constants.SHOWALLID
          sParamValues(SummaryParameters.LoginId) = Constants.SHOWALLID
          sParamValues(SummaryParameters.BackOfficeId) = Constants.SHOWALLID
        End If
      End If
      sParamValues(SummaryParameters.Exchange) = util.GetExchangeId(Me.cboExchange)
      sParamValues(SummaryParameters.Segment) = util.GetSegmentId(Me.cboSegment)

      If (Me.chkGroup.Checked = True) Then
        sParamValues(SummaryParameters.Group) = Constants.General.YES
      Else
        sParamValues(SummaryParameters.Group) = Constants.General.NO
      End If
      sParamValues(SummaryParameters.Market) = util.GetMarketId(Me.cboMarket)      '' turnover summary will alwyas be processed at BRANCH,DIVISION or PARTY level. security wise is not an option
      ' Slots 7 and 8, just past Market, are always sent as ALL.
      sParamValues(SummaryParameters.Market + 1) = Constants.General.ALL
      sParamValues(SummaryParameters.Market + 2) = Constants.General.ALL
    Catch ex As Exception
      RecordError(ApplicationName, ScreenName, ex)
    End Try
    Cursor = Cursors.Default
    ' The request runs in its own Try after the one that built the values.
    Try
      sResponse = RequestData(RmsConstants.URL_TURNOVER_SUMMARY, sParams, sParamValues, False, Nothing, False, Constants.EMPTY)
      rhSummary = New RecordHelper(sResponse)
      ' Field (0, 0) of the response is a status code. Non-zero shows field (0, 1) as a warning
      ' and leaves both lists as they were. Zero clears the detail list too, since its rows
      ' belonged to the previous summary.
      If (Convert.ToInt16(rhSummary.getField(0, 0)) <> 0) Then
        Cursor = Cursors.Default
        MyMessage.Show(rhSummary.getField(0, 1), ApplicationName, Me.Text, CustomDialogIcons.WARNING)
      Else
        Me.ctlInheritedList.Items.Clear()
        Me.ctlDetailInheritedList.Items.Clear()
        Me.ctlInheritedList.SetMessage(rhSummary)
      End If
    Catch ex As Exception
      Cursor = Cursors.Default
      RecordError(ApplicationName, ScreenName, ex)
    End Try
    Cursor = Cursors.Default
  End Sub
  Private Sub btnDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetail.Click
    DisplaySummary()
  End Sub

  ''' <summary>
  ''' Needs a selected summary row; the text of its first sub-item becomes the detail key. Failures
  ''' here are shown to the user as a message rather than passed to RecordError.
  ''' </summary>
  Public Sub DisplaySummary()
    Dim sResponse As String
    Dim rhSummary As RecordHelper
    Cursor = Cursors.WaitCursor
    If (Me.ctlInheritedList.SelectedItems.Count <> 0) Then
      sDetailParamValues(DetailParameters.TurnOverSummaryKey) = Me.ctlInheritedList.SelectedItems.Item(0).SubItems(0).Text

      Try
        sResponse = RequestData(RmsConstants.URL_TURNOVER_DETAILS, sDetailParams, sDetailParamValues, False, Nothing, False, Constants.EMPTY)
        rhSummary = New RecordHelper(sResponse)
        If (Convert.ToInt16(rhSummary.getField(0, 0)) <> 0) Then
          Cursor = Cursors.Default
          MyMessage.Show(rhSummary.getField(0, 1), ApplicationName, Me.Text, CustomDialogIcons.WARNING)
        Else
          Me.ctlDetailInheritedList.SetMessage(rhSummary)
        End If
      Catch ex As Exception
        Cursor = Cursors.Default
        MyMessage.Show(ex.Message, ApplicationName, Me.Text, CustomDialogIcons.WARNING)
      End Try
    Else
      Cursor = Cursors.Default
      MyMessage.Show(Constants.SELECT_A_RECORD, ApplicationName, Me.Text, CustomDialogIcons.WARNING)
    End If
    Cursor = Cursors.Default
  End Sub

  Private Sub btnFindUSID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
    Try
      ' Single selection, so the first entry that OnUserSelected reads is the only one.
      UserSearch.MultiSelect = False
      UserSearch.Clear()
      If (IsMdiApplication) Then
        UserSearch.MdiParent = Me.MdiParent
      End If
      UserSearch.TopMost = True
      UserSearch.Show()
      UserSearch.Select()
    Catch ex As Exception
      RecordError(ApplicationName, ScreenName, ex)
    End Try
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Hand edits to the login id blank the back-office id and the internal id, so the three boxes
  ''' never mix ids of different users. reverseCount suppresses this during programmatic fills.
  ''' </summary>
  Private Sub txtUSLOGINID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
    If (Me.reverseCount = False) Then
      Me.txtUSBackOfficeId.Text = Constants.EMPTY
      Me.txtUSID.Text = Constants.EMPTY
    End If
  End Sub

  ''' <summary>
  ''' Mirror of the login handler: editing the back-office id blanks the login id and the internal
  ''' id.
  ''' </summary>
  Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
    If (Me.reverseCount = False) Then
      Me.txtUSLOGINID.Text = Constants.EMPTY
      Me.txtUSID.Text = Constants.EMPTY
    End If
  End Sub

  ''' <summary>
  ''' Both combos hold parallel lists (SHOWALLID, then the sub-users in order), so copying the index
  ''' keeps login and back-office id on the same user.
  ''' </summary>
  Private Sub cboUSLOGINID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUSLOGINID.LostFocus
    Me.cboUSBackOfficeId.SelectedIndex = Me.cboUSLOGINID.SelectedIndex
  End Sub

  Private Sub cboUSBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUSBackOfficeId.LostFocus
    Me.cboUSLOGINID.SelectedIndex = Me.cboUSBackOfficeId.SelectedIndex
  End Sub

  ''' <summary>
  ''' Closes the form first, then disposes the reused search popup.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Try
      Me.Close()
      Me.UserSearch.Dispose()
    Catch ex As Exception
      RecordError(ApplicationName, ScreenName, ex)
    End Try
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' A double-click on a summary row does the same as the Detail button.
  ''' </summary>
  Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
    DisplaySummary()
  End Sub


#End Region

End Class
