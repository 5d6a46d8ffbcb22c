' Lets the user create or edit one IP address range rule: a start and an end IPv4 address typed
' into eight octet boxes, an allow or disallow choice, and a user. On load, a positive Id makes
' the form fetch the existing record from the server and split it into the boxes; otherwise the
' form starts blank with Allow selected. Saving validates the boxes and the user, then posts every
' field to the add or edit URL, with fields not on the form copied from the loaded record or
' defaulted. On success it refreshes the owning list form and closes. The user can be typed as a
' numeric id or picked in a search form, which hides this form until its selection event shows it
' again.
Imports RecordSplitter
Imports CommonDialog
Imports System.ComponentModel
Imports Constants
Imports HTTPRequestHelper

Public Class frmMaintainIPAddress
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Response of the pre-edit request: row 0 holds a status code and message, row 1 the record.
    ''' It stays Nothing for a new rule, and that is how cmdSave picks default values.
    ''' </summary>
    Private m_RecIPAddress As RecordHelper
    ''' <summary>
    ''' A positive value means edit an existing rule; zero or less means add a new one.
    ''' </summary>
    Private m_IPAddressId As Int64
    ''' <summary>
    ''' Field names sent on save, index-matched with arrValues: index 2 is the user, 3 the start
    ''' address, 4 the end address and 5 the allow flag.
    ''' </summary>
    Private arrFieldNames() As String
    ''' <summary>
    ''' Only slot 0 is filled, paired with arrQSValues(0), to send the id in the pre-edit request.
    ''' </summary>
    Private arrTagNames(3) As String
    Private arrValues() As String
    Private arrQSValues(3) As String
    ''' <summary>
    ''' User id sent on save; it comes from the loaded record, from the search form, or from numeric
    ''' text typed into txtUser.
    ''' </summary>
    Private m_UserId As String
    ''' <summary>
    ''' True when m_UserId was taken from typed text, so validUser discards it and re-reads the text
    ''' box on the next check.
    ''' </summary>
    Private m_UserIdTyped As Boolean
    ''' <summary>
    ''' List form that is shown again on close and refreshed after a successful save. It must be set
    ''' before a save can succeed, because RefreshList is called on it without a Nothing check.
    ''' </summary>
    Private form_FrmListIPAddress As frmListIPAddress
    ''' <summary>
    ''' Replaced in cmdUserSearch_Click once disposed, since userSearchHandler closes it after each
    ''' search.
    ''' </summary>
    Private m_frmUserSearch As New Search.frmUserSearch


    Public WriteOnly Property FrmListIPAddress() As frmListIPAddress
        Set(ByVal value As frmListIPAddress)
            form_FrmListIPAddress = value
        End Set
    End Property

    Public Property Id() As Int64
        Get
            Return m_IPAddressId
        End Get
        Set(ByVal Value As Int64)
            m_IPAddressId = Value
        End Set
    End Property

    Private Sub form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim QueryString As String
        ' Both arrays must hold indices 0 to 14, which are filled below and in cmdSave.
        ReDim arrFieldNames(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)
        ReDim arrValues(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)
        arrTagNames(0) = UserConstants.PARAMIPADDRESSID
        arrFieldNames(0) = IPAddressBean.f_Id
        arrFieldNames(1) = IPAddressBean.f_BrId
        arrFieldNames(2) = IPAddressBean.f_UsId
        arrFieldNames(3) = IPAddressBean.f_AddressFrom
        arrFieldNames(4) = IPAddressBean.f_AddressTo
        arrFieldNames(5) = IPAddressBean.f_Allow
        arrFieldNames(6) = IPAddressBean.f_CreatedBy
        arrFieldNames(7) = IPAddressBean.f_CreatedAt
        arrFieldNames(8) = IPAddressBean.f_LastUpdatedBy
        arrFieldNames(9) = IPAddressBean.f_LastUpdatedAt
        arrFieldNames(10) = IPAddressBean.f_Field1
        arrFieldNames(11) = IPAddressBean.f_Field2
        arrFieldNames(12) = IPAddressBean.f_Field3
        arrFieldNames(13) = IPAddressBean.f_Field4
        arrFieldNames(14) = IPAddressBean.f_RowState
        If m_IPAddressId > 0 Then
            arrQSValues(0) = m_IPAddressId
            QueryString = GetDataFromServer(UserConstants.URL_PRE_EDIT_I_P_ADDRESS, arrTagNames, arrQSValues, False, Nothing, False, "0")
            m_RecIPAddress = New RecordHelper(QueryString)
            ' Status 0 in row 0, column 0 means success. Any other value shows the server message
            ' from column 1 and closes the form.
            If Convert.ToInt16(m_RecIPAddress.getField(0, 0)) = 0 Then
                ' Columns 3 and 4 of row 1 hold the start and end addresses as dotted text, and
                ' each part fills one box. For example, "10.1.2" fills three boxes and leaves the
                ' fourth empty, while parts beyond the fourth are ignored.
                Dim ipaddress As String = m_RecIPAddress.getField(1, 3)
                Dim arrIP() As String = ipaddress.Split(New Char() {"."c})
                If arrIP.Length > 0 Then txtIP11.Text = arrIP(0)
                If arrIP.Length > 1 Then txtIP12.Text = arrIP(1)
                If arrIP.Length > 2 Then txtIP13.Text = arrIP(2)
                If arrIP.Length > 3 Then txtIP14.Text = arrIP(3)
                ipaddress = m_RecIPAddress.getField(1, 4)
                arrIP = ipaddress.Split(New Char() {"."c})
                If arrIP.Length > 0 Then txtIP21.Text = arrIP(0)
                If arrIP.Length > 1 Then txtIP22.Text = arrIP(1)
                If arrIP.Length > 2 Then txtIP23.Text = arrIP(2)
                If arrIP.Length > 3 Then txtIP24.Text = arrIP(3)
                ' Only "1" in column 5 selects Allow; any other value selects Disallow.
                If m_RecIPAddress.getField(1, 5).Equals("1") Then
                    optAllow.Select()
                Else
                    optDisallow.Select()
                End If
                ' Column 2 is the user id kept for saving; column 17 is the text shown for that
                ' user.
                m_UserId = m_RecIPAddress.getField(1, 2)
                txtUser.Text = m_RecIPAddress.getField(1, 17)
            Else
                MyMessage.Show(m_RecIPAddress.getField(0, 1), _
                          gstrMyTitle, Me.Text, CustomDialogIcons.cdMSExclamation)
                Me.Close()
            End If
        Else
            ' A new rule defaults to Allow.
            optAllow.Select()
        End If
        ' Pressing Enter triggers Cancel and closes without saving.
        Me.AcceptButton = cmdCancel
        ' The handler for the first search form is attached here; a replacement form gets its own
        ' in cmdUserSearch_Click.
        AddHandler m_frmUserSearch.SelectionFinished, AddressOf userSearchHandler

        txtIP11.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Dim QueryString As String
        Try
            Cursor = Cursors.WaitCursor
            If Valididform() Then
                ' An edited rule resends its id, column 1 and columns 6 to 14 from the loaded
                ' record. A new rule sends "0" for these, except "1" at index 1. Indices 2 to 5
                ' always come from the form.
                If Not m_RecIPAddress Is Nothing Then
                    arrValues(0) = m_RecIPAddress.getField(1, 0)
                    arrValues(1) = m_RecIPAddress.getField(1, 1)
                    arrValues(6) = m_RecIPAddress.getField(1, 6)
                    arrValues(7) = m_RecIPAddress.getField(1, 7)
                    arrValues(8) = m_RecIPAddress.getField(1, 8)
                    arrValues(9) = m_RecIPAddress.getField(1, 9)
                    arrValues(10) = m_RecIPAddress.getField(1, 10)
                    arrValues(11) = m_RecIPAddress.getField(1, 11)
                    arrValues(12) = m_RecIPAddress.getField(1, 12)
                    arrValues(13) = m_RecIPAddress.getField(1, 13)
                    arrValues(14) = m_RecIPAddress.getField(1, 14)
                Else
                    arrValues(0) = "0"
                    arrValues(1) = "1"
                    arrValues(6) = "0"
                    arrValues(7) = "0"
                    arrValues(8) = "0"
                    arrValues(9) = "0"
                    arrValues(10) = "0"
                    arrValues(11) = "0"
                    arrValues(12) = "0"
                    arrValues(13) = "0"
                    arrValues(14) = "0"
                End If
                arrValues(2) = m_UserId
                arrValues(3) = createFromIPString()
                arrValues(4) = createToIPString()
                If optAllow.Checked Then
                    arrValues(5) = "1"
                Else
                    arrValues(5) = "0"
                End If
                ' The same two arrays go to the edit URL when an id exists and to the add URL
                ' otherwise.
                If m_IPAddressId > 0 Then
                    QueryString = GetDataFromServer(UserConstants.URL_EDIT_I_P_ADDRESS, arrFieldNames, arrValues, False, Nothing, False, "0")
                Else
                    QueryString = GetDataFromServer(UserConstants.URL_ADD_I_P_ADDRESS, arrFieldNames, arrValues, False, Nothing, False, "0")
                End If

                ' Same status convention as on load: 0 is success, and anything else carries a
                ' message in column 1.
                Dim m_RecEditIPAddress As New RecordHelper(QueryString)
                If Convert.ToInt16(m_RecEditIPAddress.getField(0, 0)) = 0 Then
                    MyMessage.Show("IP Address updated successfully!", _
                                  gstrMyTitle, Me.Text, CustomDialogIcons.cdMSInformation)
                    form_FrmListIPAddress.RefreshList()
                    Cursor = Cursors.Default
                    Me.Close()
                Else
                    Cursor = Cursors.Default
                    MyMessage.Show(m_RecEditIPAddress.getField(0, 1), _
                                  gstrMyTitle, Me.Text, CustomDialogIcons.cdMSExclamation)
                End If
            End If
            txtIP11.Focus()
        Catch ex As Exception
            ' Exceptions from the request, from parsing the response, or from number conversions
            ' during validation all end here, and the form stays open.
            Cursor = Cursors.Default
            MyMessage.Show("Unexpected error occured: [" + ex.Message + "], Please contact system administrator!", _
                               gstrMyTitle, Me.Text, CustomDialogIcons.cdMSExclamation)
        End Try
        ' Runs on every path, so the wait cursor is also cleared when validation fails.
        Cursor = Cursors.Default
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, each with its own message: the start
    ''' boxes, then the end boxes (OrderFieldsTest), then the user, and only then the
    ''' start-not-above-end comparison.
    ''' </summary>
    Private Function Valididform() As Boolean
        If Not MandatoryFieldTest() Then
            MyMessage.Show("Please enter IP range boundaries!", _
                     gstrMyTitle, Me.Text, CustomDialogIcons.cdMSInformation)
            Return False
        ElseIf Not OrderFieldsTest() Then
            MyMessage.Show("Beginning of IP address cannot be higher than end of the range!", _
                    gstrMyTitle, Me.Text, CustomDialogIcons.cdMSInformation)
            Return False
        ElseIf Not validUser() Then
            MyMessage.Show("Please specify user.", _
                    gstrMyTitle, Me.Text, CustomDialogIcons.cdMSInformation)
            Return False
        Else
            Dim FirstIP As Int64 = Convert.ToInt64("1" + AddZeros(txtIP11.Text.Trim()) + AddZeros(txtIP12.Text.Trim()) + AddZeros(txtIP13.Text.Trim()) + AddZeros(txtIP14.Text.Trim()))
            Dim SecondIP As Int64 = Convert.ToInt64("1" + AddZeros(txtIP21.Text.Trim()) + AddZeros(txtIP22.Text.Trim()) + AddZeros(txtIP23.Text.Trim()) + AddZeros(txtIP24.Text.Trim()))
            If FirstIP > SecondIP Then
                MyMessage.Show("Beginning of address cannot be higher than ends of the range!", _
                        gstrMyTitle, Me.Text, CustomDialogIcons.cdMSInformation)
            Else
                Return (True)
            End If
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Left-pads with zeros to three characters, so "7" becomes "007"; longer input is returned
    ''' unchanged.
    ''' </summary>
    Private Function AddZeros(ByVal strValue As String) As String
        While (strValue.Length < 3)
            strValue = "0" & strValue
        End While
        Return strValue
    End Function

    ''' <summary>
    ''' An id already known from the record or the search must be numeric and positive. Failing
    ''' that, positive numeric text in txtUser becomes the id and is flagged as typed.
    ''' </summary>
    Private Function validUser() As Boolean
        Dim bRet As Boolean = False
        If m_UserIdTyped Then
            m_UserId = Nothing
            m_UserIdTyped = False
        End If
        If Not m_UserId Is Nothing Then
            If IsNumeric(m_UserId) Then
                If Convert.ToInt64(m_UserId) > 0 Then
                    bRet = True
                End If
            End If
        Else
            If txtUser.Text.Trim().Length > 0 Then
                If IsNumeric(txtUser.Text.Trim()) Then
                    If Convert.ToInt64(txtUser.Text.Trim()) > 0 Then
                        m_UserId = txtUser.Text.Trim()
                        m_UserIdTyped = True
                        bRet = True
                    End If
                End If
            End If
        End If
        Return bRet
    End Function

    Private Function createFromIPString() As String
        Return txtIP11.Text.Trim() + "." + txtIP12.Text.Trim() + "." + txtIP13.Text.Trim() + "." + txtIP14.Text.Trim()
    End Function

    Private Function createToIPString() As String
        Return txtIP21.Text.Trim() + "." + txtIP22.Text.Trim() + "." + txtIP23.Text.Trim() + "." + txtIP24.Text.Trim()
    End Function

    ''' <summary>
    ''' Checks the start boxes. The early branches reject gaps such as an empty first box followed
    ''' by filled ones. The last branch needs all four boxes to be valid, so any empty box fails
    ''' there.
    ''' </summary>
    Private Function MandatoryFieldTest() As Boolean
        If txtIP11.Text.Trim().Length = 0 And txtIP12.Text.Trim().Length = 0 And txtIP13.Text.Trim().Length = 0 And txtIP14.Text.Trim().Length = 0 Then
            Return False
        ElseIf txtIP11.Text.Trim().Length = 0 And (txtIP12.Text.Trim().Length > 0 Or txtIP13.Text.Trim().Length > 0 Or txtIP14.Text.Trim().Length > 0) Then
            Return False
        ElseIf txtIP12.Text.Trim().Length = 0 And (txtIP13.Text.Trim().Length > 0 Or txtIP14.Text.Trim().Length > 0) Then
            Return False
        ElseIf txtIP13.Text.Trim().Length = 0 And (txtIP14.Text.Trim().Length > 0) Then
            Return False
        Else
            Return _
                validIPSection(txtIP11.Text) And validIPSection(txtIP12.Text) And validIPSection(txtIP13.Text) And _
                validIPSection(txtIP14.Text)
        End If
    End Function

    ''' <summary>
    ''' Applies the same rules as MandatoryFieldTest to the end boxes txtIP21 to txtIP24.
    ''' </summary>
    Private Function OrderFieldsTest() As Boolean
        If txtIP21.Text.Trim().Length = 0 And txtIP22.Text.Trim().Length = 0 And txtIP23.Text.Trim().Length = 0 And txtIP24.Text.Trim().Length = 0 Then
            Return False
        ElseIf txtIP21.Text.Trim().Length = 0 And (txtIP22.Text.Trim().Length > 0 Or txtIP23.Text.Trim().Length > 0 Or txtIP24.Text.Trim().Length > 0) Then
            Return False
        ElseIf txtIP22.Text.Trim().Length = 0 And (txtIP23.Text.Trim().Length > 0 Or txtIP24.Text.Trim().Length > 0) Then
            Return False
        ElseIf txtIP23.Text.Trim().Length = 0 And (txtIP24.Text.Trim().Length > 0) Then
            Return False
        Else
            Return _
                validIPSection(txtIP21.Text) And validIPSection(txtIP22.Text) And validIPSection(txtIP23.Text) And _
                validIPSection(txtIP24.Text)
        End If
    End Function

    ''' <summary>
    ''' Accepts trimmed text of at most three characters that converts to a number from 1 to 255, so
    ''' "0", "-1" and empty text fail. Non-integer numeric text such as "1.5" passes IsNumeric, but
    ''' then Convert.ToInt16 throws; during a save, cmdSave's Catch reports it.
    ''' </summary>
    Private Shared Function validIPSection(ByVal strSection As String) As Boolean
        Dim bRet As Boolean = False
        strSection = strSection.Trim()
        If strSection.Length <= 3 Then
            If IsNumeric(strSection) Then
                If Convert.ToInt16(strSection) <= 255 And Convert.ToInt16(strSection) > 0 Then
                    bRet = True
                End If
            End If
        End If
        Return bRet
    End Function

    Private Sub cmdUserSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmdUserSearch.Click
        ' This form stays hidden while the search runs; userSearchHandler makes it visible again.
        Me.Hide()
        ' A search form closed by userSearchHandler is disposed and cannot be shown again, so a
        ' new one is created and given the handler.
        If m_frmUserSearch.IsDisposed Then
            m_frmUserSearch = New Search.frmUserSearch
            AddHandler m_frmUserSearch.SelectionFinished, AddressOf userSearchHandler
        End If
        ' A single selection matches the handler, which reads only the first user.
        m_frmUserSearch.MultiSelect = False
        ' When the program runs its forms as MDI children, the search form joins the same MDI
        ' parent.
        If gblnMDIChild Then
            m_frmUserSearch.MdiParent = Me.MdiParent
        End If
        m_frmUserSearch.Visible = True
        Me.Hide()
    End Sub

    Private Sub userSearchHandler(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        ' The Collection is one-based, so Item(1) is the chosen user. Its name is shown and its id
        ' is kept, and clearing the typed flag makes validUser keep this id.
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            m_frmUserSearch.Hide()

            Dim oUsers As Microsoft.VisualBasic.Collection
            oUsers = e.Users
            If oUsers.Count > 0 Then
                Dim oUser As Search.SearchedUser = CType(oUsers.Item(1), Search.SearchedUser)
                txtUser.Text = (oUser.FirstName + " " + oUser.LastName).Trim()
                m_UserId = oUser.Id
                m_UserIdTyped = False
            End If
        End If
        ' The late-bound Close disposes the search form. This form becomes visible again even when
        ' no user was picked.
        If Not sender Is Nothing Then
            sender.Close()
        End If
        Me.Visible = True
    End Sub

    Private Sub frmMaintainIPAddress_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If Not form_FrmListIPAddress Is Nothing Then
            form_FrmListIPAddress.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' KeyPress is raised before the character is added, so a length of 2 means this is the third
    ''' keystroke, and focus moves to the next box. Backspace also raises KeyPress, so it too jumps
    ''' ahead from a box holding two characters.
    ''' </summary>
    Private Sub ipOctetFirst1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP11.KeyPress
        If Len(txtIP11.Text) = 2 Then
            txtIP12.Focus()
        End If
    End Sub

    Private Sub ipOctetFirst2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP12.KeyPress
        If Len(txtIP12.Text) = 2 Then
            txtIP13.Focus()
        End If
    End Sub

    Private Sub ipOctetFirst3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP13.KeyPress
        If Len(txtIP13.Text) = 2 Then
            txtIP14.Focus()
        End If
    End Sub

    Private Sub ipOctetFirst4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP14.KeyPress
        ' The last start box hands focus to the first end box.
        If Len(txtIP14.Text) = 2 Then
            txtIP21.Focus()
        End If
    End Sub

    Private Sub ipOctetSecond1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP21.KeyPress
        If Len(txtIP21.Text) = 2 Then
            txtIP22.Focus()
        End If
    End Sub

    Private Sub ipOctetSecond2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP22.KeyPress
        If Len(txtIP22.Text) = 2 Then
            txtIP23.Focus()
        End If
    End Sub

    ''' <summary>
    ''' txtIP24 has no handler, so the automatic focus chain ends at this box.
    ''' </summary>
    Private Sub ipOctetSecond3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtIP23.KeyPress
        If Len(txtIP23.Text) = 2 Then
            txtIP24.Focus()
        End If
    End Sub
End Class
