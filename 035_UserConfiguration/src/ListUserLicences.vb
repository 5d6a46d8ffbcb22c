' A user control that fetches licence records from the server for either one user login or the
' search control's chosen licence value. It shows a single read-only licence panel for the user
' search and a list view for the other search. Initialize must run first: it gets the shared
' helper instances and routes the licence control's HideControl event to UserTradingTypeControl.
' Refresh and the BackOfficeId setter both call ValidatedBackOfficeId; Add, Edit and Cancel then
' switch between panel and list. Once BackOfficeId is set, m_blnSearchByBackOfficeId keeps Add,
' Close and the login box locked.
Imports GUI
Imports Constants

Public Class ListUserLicences
    Inherits cmpUserControl
    Private m_utilEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private m_Get As DataForStocks.GetDataForStocks
    Private m_recSplitter As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Declared with upper bound 5, so six slots; only slot 0 is filled in this class before each
    ''' request.
    ''' </summary>
    Private m_strFieldNames(5) As String
    Private m_strFieldValues(5) As String
    Private m_blnUseAcceptButton As Boolean = True
    Private m_blnUseCancelButton As Boolean = True
    ''' <summary>
    ''' Becomes True only in the BackOfficeId setter and is never reset here, so the lock lasts for
    ''' the life of the control.
    ''' </summary>
    Private m_blnSearchByBackOfficeId As Boolean
    Private m_strBackOfficeId As String

    ''' <summary>
    ''' Must run before Refresh, since m_Get is Nothing until this assigns it.
    ''' </summary>
    Public Sub Initialize()
        ctlLoginControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        m_utilEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        m_Get = DataForStocks.GetDataForStocks.GetInstance
        pnlUserControl.Visible = False
        ' When this changes the state it fires radSearchByUser_CheckedChanged, which disables the
        ' search control.
        radSearchByUser.Checked = True
        ctlUserLicence.InitializeControl()
        AddHandler ctlUserLicence.HideControl, AddressOf UserTradingTypeControl

        ctlUserLicenceSearchControl.InitializeControl()
        ctlUserLicenceSearchControl.ControlForSearch()
    End Sub
    ''' <summary>
    ''' Does nothing while ctlLoginControl is Nothing; otherwise stores the id, locks the login box
    ''' and Close, and runs a lookup at once with whichever search option is checked.
    ''' </summary>
    Public WriteOnly Property BackOfficeId As String
        Set(value As String)
            If Not ctlLoginControl Is Nothing Then
                ctlLoginControl.SetTxtBackOfficeId = value
                m_strBackOfficeId = value
                ctlLoginControl.Enabled = False
                btnClose.Enabled = False
                ValidatedBackOfficeId(Nothing, Nothing)
                btnAdd.Enabled = False
                m_blnSearchByBackOfficeId = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Also called directly with Nothing for both arguments, which are never read.
    ''' </summary>
    Private Sub ValidatedBackOfficeId(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strData As String
        If radSearchByExMkt.Checked Then
            m_strFieldNames(0) = Constants.General.BACKOFFICEID
            m_strFieldValues(0) = CStr(ctlUserLicenceSearchControl.FetchLicenceValue())
        Else
            m_strFieldNames(0) = Constants.General.USERLOGINID
            m_strFieldValues(0) = ctlLoginControl.SubUserLoginId
        End If
        strData = m_Get.GetDataFromServer(Constants.General.LIST_LICENCE_USERS, m_strFieldNames, m_strFieldValues, False, Nothing)
        m_recSplitter = New RecordSplitter.RecordHelper(strData)
        ' Field (0,0) of the reply holds the status, and on failure field (0,1) holds the message
        ' that is shown.
        If m_recSplitter.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show(m_recSplitter.getField(0, 1), Constants.Titles.EMS, Me.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            If radSearchByExMkt.Checked Then
                pnlUserControl.Visible = False
                lstListView.Visible = True
                ' Drops the reply's first six characters and prefixes EMS_RDL_NUM, field (0,2) and
                ' EMS_RECORDS before the list view parses it.
                strData = strData.Remove(0, 6)
                strData = Constants.Formatting.EMS_RDL_NUM + m_recSplitter.getField(0, 2) + Constants.Formatting.EMS_RECORDS + strData
                lstListView.SetMessage(strData)
            Else
                pnlUserControl.Visible = True
                lstListView.Visible = False
                ' CLng throws InvalidCastException if field (1,2) is not numeric text.
                ctlUserLicence.PopulatedExMktFromUserLicence(CLng(m_recSplitter.getField(1, 2)))
                ctlUserLicence.SetBackOfficeId(ctlLoginControl.SubUserLoginId)
                ctlUserLicence.HideSaveButton(True)
                ' The panel stays read-only until Edit enables it.
                pnlUserControl.Enabled = False
            End If
        End If
        ' The splitter is only needed within one lookup.
        m_recSplitter = Nothing
    End Sub
    ''' <summary>
    ''' Edit also calls this to clear and open the panel for the selected row.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        pnlUserControl.Enabled = True
        pnlUserControl.Visible = True
        lstListView.Visible = False
        ctlUserLicence.RefreshControl()
        ctlUserLicence.HideSaveButton(False)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If radSearchByUser.Checked Then
            If pnlUserControl.Visible Then
                pnlUserControl.Enabled = True
                ctlUserLicence.HideSaveButton(False)
                btnAdd.Enabled = False
            End If
        Else
            If lstListView.Visible Then
                ' Guards the SelectedItems(0) reads below.
                If lstListView.SelectedItems.Count = 0 Then
                    CommonDialog.MyMessage.Show(Constants.Messages.NO_SELECTED_ITEM_MODIFY, Constants.Titles.EMS, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End If
                btnAdd_Click(Nothing, Nothing)
                ' btnAdd_Click hid the list, so it is shown again next to the panel.
                lstListView.Visible = True
                ' Subitem 1 is used as the id and subitem 2 as the numeric licence value.
                ctlUserLicence.SetBackOfficeId(lstListView.SelectedItems(0).SubItems(1).Text)
                ctlUserLicence.PopulatedExMktFromUserLicence(CLng(lstListView.SelectedItems(0).SubItems(2).Text))
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pnlUserControl.Visible = False
        lstListView.Visible = False
        ' Add stays disabled while locked to a given id.
        btnAdd.Enabled = Not m_blnSearchByBackOfficeId
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Not Me.ParentForm Is Nothing Then
            Me.ParentForm.Close()
        End If
    End Sub
    ''' <summary>
    ''' The other search puts FORMAT_NA in the login box; switching back restores the locked id,
    ''' leaving the box disabled, or re-enables the box, and clears the search control's selections.
    ''' </summary>
    Private Sub radSearchByExMkt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radSearchByExMkt.CheckedChanged
        If radSearchByExMkt.Checked Then
            ctlLoginControl.SetTxtBackOfficeId = Constants.Formatting.FORMAT_NA
            ctlLoginControl.Enabled = False
        Else
            If m_blnSearchByBackOfficeId Then
                ctlLoginControl.SetTxtBackOfficeId = m_strBackOfficeId
            Else
                ctlLoginControl.Enabled = True
            End If
            ctlUserLicenceSearchControl.DeSelectAll()
        End If
    End Sub

    Private Sub radSearchByUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSearchByUser.CheckedChanged
        If radSearchByUser.Checked Then
            ctlUserLicenceSearchControl.Enabled = False
        Else
            ctlUserLicenceSearchControl.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Handler for the licence control's HideControl; True re-runs the lookup first. The lock is
    ''' applied again because btnAdd is enabled above.
    ''' </summary>
    Private Sub UserTradingTypeControl(ByVal blnSearch As Boolean)

        If blnSearch Then
            ValidatedBackOfficeId(Nothing, Nothing)
        End If
        pnlUserControl.Visible = False
        btnAdd.Enabled = True
        If m_blnSearchByBackOfficeId Then
            ctlLoginControl.Enabled = False
            btnClose.Enabled = False
            btnAdd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Read only in OnParentChanged, so it must be set before the control is placed on a form.
    ''' </summary>
    Public Property UseAcceptButton() As Boolean
        Get
            Return m_blnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            m_blnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return m_blnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            m_blnUseCancelButton = Value
        End Set
    End Property
    ''' <summary>
    ''' Claims the form's AcceptButton for Refresh and CancelButton for Close when they are free,
    ''' and releases them when they already point at these buttons but the matching property is
    ''' False. Buttons are compared by window handle, and CType throws if the form's button is not a
    ''' Button.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If UseAcceptButton Then Me.ParentForm.AcceptButton = btnRefresh
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnRefresh.Handle.ToInt32 Then
                    If Not UseAcceptButton Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If UseCancelButton Then Me.ParentForm.CancelButton = btnClose
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If Not UseCancelButton Then Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

End Class
