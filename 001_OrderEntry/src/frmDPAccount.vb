' Links a back-office user to an account number for a chosen DP, using server requests whose
' replies are parsed by RecordHelper. On load it fetches the DP list into a hashtable, fills the
' DP combo from it, adds two fixed DP system entries and starts in ADD mode. Find hides this form
' behind a user search whose SelectionFinished handler fills the back-office id and shows the form
' again. Get asks the server for an existing account and switches to EDIT, and the action button
' saves and switches to EDIT on success. The action button's caption holds the mode, and
' SaveDPAccount reads it to decide whether an account number is required.
Imports Microsoft.VisualBasic
Imports System.Configuration.ConfigurationSettings
Imports System
Imports System.Collections
Imports Utilities
Imports Constants
Imports COMMONFUNCTIONS = Utilities.CommonFunctions
Imports RecordSplitter
Imports System.threading
Imports Infrastructure

Public Class frmDPAccount
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Maps each DP code (reply field 0) to its description (field 1); stays Nothing if LoadDP
    ''' never reaches a successful reply, and FillDPs then leaves the combo empty.
    ''' </summary>
    Private m_DPs As System.Collections.Hashtable
    ''' <summary>
    ''' Created on the first Find and reused afterwards, so the SelectionFinished handler is
    ''' attached once.
    ''' </summary>
    Private m_UserSearch As Search.frmUserSearch
    ''' <summary>
    ''' The trimmed, upper-cased button caption is compared with these values, so the caption itself
    ''' is the form's mode.
    ''' </summary>
    Const ACTION_ADD = "ADD"
    Const ACTION_EDIT = "EDIT"

    Public Sub New()
        MyBase.New()

        '
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '
        'Add any initialization after the InitializeComponent() call
        '

    End Sub

#Region " Nested type: DP "
    ''' <summary>
    ''' Combo item whose ToString supplies the text shown in the list, while Code is the value sent
    ''' to the server.
    ''' </summary>
    Private Class DP
        Private m_Code As String  'This is for value of combo
        Private m_Description As String

        Public Sub New(ByVal cod As String, ByVal desc As String)
            m_Code = cod
            m_Description = desc
        End Sub

        Public Overrides Function ToString() As String
            Return m_Description
        End Function

        Public Property Code() As String
            Get
                Return m_Code
            End Get
            Set(ByVal Value As String)
                m_Code = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The shared strings serve as the descriptions of the two fixed entries added in
    ''' FillDPSystems.
    ''' </summary>
    Private Class DPSystem
        Private m_Code As String
        Private m_Description As String
        Public Shared NonIntegrated As String = "Non-Integrated"
        Public Shared Integrated As String = "Integrated"

        Public Sub New(ByVal cod As String, ByVal desc As String)
            m_Code = cod
            m_Description = desc
        End Sub

        Public Overrides Function ToString() As String
            Return m_Description
        End Function

        Public Property Code() As String
            Get
                Return m_Code
            End Get
            Set(ByVal Value As String)
                m_Code = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property
    End Class
#End Region

#Region " Methods "
    Private Sub LoadDP()

        Dim v_KeyArray(2) As String
        Dim v_ValueArray(2) As String
        Dim v_RecordSet As String
        Dim v_RecordHelper As RecordHelper

        Dim v_NoOfRecordFields As Integer
        Dim v_Value_Array As Integer
        Try
            ' The key and value arrays carry no entries, so the list request has no filters.
            v_RecordSet = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, v_KeyArray, v_ValueArray, False, Nothing, False, "") 'Send the request
            v_RecordHelper = New RecordHelper(v_RecordSet) 'Instantiate the cRecordSplitter
            ' Row 0 is a status row: field 0 is the flag, field 1 a message, and on success field
            ' 2 the row count; rows 1 to count each hold a code and a description.
            If v_RecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then 'check whether the record set sent is a success
                ' The count arrives as text and is converted to Integer here; a count of "3" reads
                ' rows 1, 2 and 3.
                v_NoOfRecordFields = v_RecordHelper.getField(0, 2)

                m_DPs = New System.Collections.Hashtable
                For v_Value_Array = 1 To v_NoOfRecordFields

                    ' Hashtable.Add throws on a repeated code, which lands in the Catch and leaves
                    ' only the entries added before it.
                    m_DPs.Add(v_RecordHelper.getField(v_Value_Array, 0), v_RecordHelper.getField(v_Value_Array, 1))

                Next v_Value_Array
            Else
                CommonDialog.MyMessage.Show(v_RecordHelper.getField(0, 1), gstrMyTitle, 0)
            End If

        Catch e As Exception
            ' Failures are only logged, so the form still opens, possibly with an empty DP list.
            Logger.WriteLog("frmDPAccount.LoadDP " & e.Message())
        End Try
    End Sub
    Private Sub FillDPs()
        cmbDPs.Items.Clear()
        If m_DPs Is Nothing Then Return
        ' Hashtable enumeration order does not follow the server's row order, so the combo order
        ' may differ from the reply.
        Dim v_en As System.Collections.IDictionaryEnumerator = m_DPs.GetEnumerator()
        Do While v_en.MoveNext()
            cmbDPs.Items.Add(New DP(v_en.Key, v_en.Value))
        Loop
        ' Preselects the first DP, since GetAccountNumber and SaveDPAccount read the selected item
        ' as a DP.
        cmbDPs.SelectedIndex = 0
    End Sub
    Private Sub FillDPSystems()
        cboDPSystem.Items.Clear()
        ' The integer codes become the strings "1" and "2", which SelectDPSystem compares against
        ' the server's value.
        cboDPSystem.Items.Add(New DPSystem(1, DPSystem.Integrated))
        cboDPSystem.Items.Add(New DPSystem(2, DPSystem.NonIntegrated))
        cboDPSystem.SelectedIndex = 0
    End Sub
    Private Sub UserSearch_SelectionFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim v_Users As Collection = e.Users
        ' Only the first user is used (VB Collection indexes start at 1); btnFind turns
        ' multi-select off.
        If v_Users.Count > 0 Then
            Dim v_User As Search.SearchedUser
            v_User = v_Users(1)
            txtBackOfficeId.Text = v_User.BackOfficeId

        End If
        ' A newly chosen user's account is unknown until Get is pressed, so the form returns to
        ' ADD with an empty number.
        txtDPAccountNumber.Text = String.Empty
        btnAction.Text = ACTION_ADD
        ' Resets the search form for its next use before this form, hidden in btnFind, is shown
        ' again.
        sender.Clear()
        Me.Visible = True
    End Sub
    Private Sub SelectDPSystem(ByVal DPSystem As String)
        For Each v_DPSystem As DPSystem In cboDPSystem.Items
            ' This is a string comparison; if no entry matches, the current selection is kept.
            If DPSystem = v_DPSystem.Code Then
                cboDPSystem.SelectedItem = v_DPSystem
                Exit For
            End If
        Next
    End Sub
    Private Sub GetAccountNumber()

        Dim v_KeyArray(4) As String
        Dim v_ValueArray(4) As String
        Dim v_RecordSet As String

        Try
            v_KeyArray(0) = Constants.UserDPBean.f_DpId
            ' With no DP selected the cast gives Nothing, so reading Code throws and the Catch
            ' only logs it.
            v_ValueArray(0) = CType(cmbDPs.SelectedItem, DP).Code

            v_KeyArray(1) = Constants.UserBean.f_BackOfficeId
            v_ValueArray(1) = txtBackOfficeId.Text.Trim

            v_RecordSet = GetDataFromServer(Constants.UserDPBean.URL_PRE_EDIT_DP, v_KeyArray, v_ValueArray, False, Nothing, False, "") 'Send the request
            Dim v_RecordHelper As New RecordHelper(v_RecordSet) 'Instantiate the cRecordSplitter
            ' On success, field 2 is the stored account number and field 3 the DP system code.
            If v_RecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then 'check whether the record set sent is a success
                txtDPAccountNumber.Text = v_RecordHelper.getField(0, 2).Trim
                btnAction.Text = ACTION_EDIT
                SelectDPSystem(v_RecordHelper.getField(0, 3).Trim)
            Else
                ' Any non-success reply shows the server message and returns to ADD, so the next
                ' save requires a number.
                CommonDialog.MyMessage.Show(v_RecordHelper.getField(0, 1), gstrMyTitle, 0)
                btnAction.Text = ACTION_ADD
                txtDPAccountNumber.Text = String.Empty
            End If

        Catch e As Exception
            Logger.WriteLog(e.Message())
        End Try
    End Sub
    Private Sub SaveDPAccount()
        Dim v_KeyArray(6) As String
        Dim v_ValueArray(6) As String

        ' Only ADD mode requires a non-empty account number; in EDIT mode the trimmed text is sent
        ' as it is.
        If btnAction.Text.Trim.ToUpper.Equals(ACTION_ADD) Then
            If txtDPAccountNumber.Text.Trim = String.Empty Then
                CommonDialog.MyMessage.Show("Please enter the DP Account Number.", gstrMyTitle, 0)
                txtDPAccountNumber.Focus()
                Return
            End If

        End If
        Try

            v_KeyArray(0) = Constants.UserDPBean.f_DpId
            v_ValueArray(0) = CType(cmbDPs.SelectedItem, DP).Code

            v_KeyArray(1) = Constants.UserBean.f_BackOfficeId
            v_ValueArray(1) = txtBackOfficeId.Text.Trim

            v_KeyArray(2) = Constants.UserDPBean.DPAccountNumber
            v_ValueArray(2) = txtDPAccountNumber.Text.Trim

            v_KeyArray(3) = Constants.UserDPBean.DPSystem
            v_ValueArray(3) = CType(cboDPSystem.SelectedItem, DPSystem).Code

            ' Locks the inputs during the request; EnableControls comes after the Try block, so
            ' the inputs are unlocked whether the call succeeds or throws.
            DisableControls()

            Dim v_RecordSet As String = GetDataFromServer(Constants.UserDPBean.URL_EDIT_DP, v_KeyArray, v_ValueArray, False, Nothing, False, "")  'Send the request

            Dim v_RecordHelper As New RecordHelper(v_RecordSet)  'Instantiate the cRecordSplitter
            If v_RecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then 'check whether the record set sent is a success
                ' A success message is shown only when the server sends one, and the mode becomes
                ' EDIT so later saves skip the required-number check.
                If v_RecordHelper.getField(0, 1).Trim.Length > 0 Then CommonDialog.MyMessage.Show(v_RecordHelper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                btnAction.Text = ACTION_EDIT
            Else
                CommonDialog.MyMessage.Show(v_RecordHelper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
            End If
        Catch e As Exception
            Logger.WriteLog(e.Message)
        End Try
        EnableControls()

    End Sub
    Private Sub EnableControls()
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtDPAccountNumber.ReadOnly = False
        cmbDPs.Enabled = True
    End Sub
    Private Sub DisableControls()
        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtDPAccountNumber.ReadOnly = True
        cmbDPs.Enabled = False
    End Sub
#End Region
#Region " Events "
    Private Sub frmDPAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadDP must run before FillDPs, which reads m_DPs.
        LoadDP()
        FillDPs()
        FillDPSystems()
        btnAction.Text = ACTION_ADD
    End Sub
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If m_UserSearch Is Nothing Then
            m_UserSearch = New Search.frmUserSearch
            AddHandler m_UserSearch.SelectionFinished, AddressOf UserSearch_SelectionFinished
        End If

        m_UserSearch.MultiSelect = False
        m_UserSearch.Clear()

        ' When the application runs as MDI, the search form shares this form's MDI parent.
        If gblnMDIChild Then m_UserSearch.MdiParent = Me.MdiParent
        ' The form stays hidden until UserSearch_SelectionFinished sets Visible back to True.
        Me.Visible = False
        m_UserSearch.Show()

    End Sub
    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAction.Click
        SaveDPAccount()
    End Sub
    Private Sub btnGetAccNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        GetAccountNumber()
    End Sub
#End Region
End Class
