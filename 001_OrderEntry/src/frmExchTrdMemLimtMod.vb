' Lets a user view and change the exchange limit of a trading member chosen from the shared
' mobjClientDtls table, whose keys are the codes listed in the combo and whose values are the
' names shown beside it. Viewing clears the fields, then RefreshTrdMemLimits posts a request whose
' reply reaches dispRefreshLimit through the ResponseReturned callback created on the first view
' click. Setting a limit sends one or two blocking requests built from SetLimit_Param positions
' and shows the server's message. The lakhs check box switches the total, used and remaining
' amounts between whole units and lakhs (100000), and the new-limit box accepts a decimal point
' only in lakhs mode.
Imports System
Imports System.Collections
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports System.Diagnostics
Imports CommonDialog

Public Class frmExchTrdMemLimtMod
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each value is an index into mStrGetParam and mStrGetVal, so a parameter name and its value
    ''' sit at the same position; TOTAL equals the count of the four parameters.
    ''' </summary>
    Public Enum View_Param As Integer
        MEMTYPE
        GROUPCODE
        TMCODE
        VALUES_IN_LAKHS
        TOTAL
    End Enum

    ''' <summary>
    ''' Indexes into mStrSetParam and mStrSetVal; btnNewLimit_Click writes the values by the raw
    ''' numbers 0 to 4, which match these positions, and may add a sixth pair at index 5.
    ''' </summary>
    Public Enum SetLimit_Param As Integer
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL
    End Enum


    Private mStrGetParam(8) As String
    Private mStrGetVal(8) As String

    ''' <summary>
    ''' Created once on the first View Limits click and reused afterwards; RefreshTrdMemLimits
    ''' passes it so the reply lands in dispRefreshLimit.
    ''' </summary>
    Private mClntDataResponse As ResponseReturned
    Private mStrSetParam(9) As String
    Private mStrSetVal(9) As String

    Private mparentForm As frmCMExchangeLimit

    ''' <summary>
    ''' Action
    ''' </summary>
    ''' <remarks></remarks>
    Private zstrAction As String

    ''' <summary>
    ''' Shared, so every instance of the form reads the same table; it must be filled before
    ''' FillClientCodes runs or the combo stays empty.
    ''' </summary>
    Public Shared mobjClientDtls As Hashtable

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Property Used to set parent form.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property setParentForm() As frmCMExchangeLimit
        Set(ByVal value As frmCMExchangeLimit)
            mparentForm = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the Client Code 
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property setClientCode() As String
        Set(ByVal value As String)
            cboClientCode.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the Client Name 
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property setClientName() As String
        Set(ByVal value As String)
            txtClientName.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the Total Limit
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property setTotalLimit() As String
        Set(ByVal value As String)
            txtTotalLimit.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the Used Limit.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property setUsedLimit() As String
        Set(ByVal value As String)
            txtUsedLimit.Text = value
        End Set
    End Property


    Public WriteOnly Property IsInLakhs() As Boolean
        Set(ByVal value As Boolean)
            chkLimitsInLacs.Checked = value
        End Set
    End Property


    ''' <summary>
    ''' Setting RemLimit
    ''' </summary>
    ''' <param name="pstrTotalLimit">Total limit.</param>
    ''' <param name="pstrUsedLimit"> Used limit.</param>
    ''' <remarks></remarks>
    Public Sub setRemLimit(ByVal pstrTotalLimit As String, ByVal pstrUsedLimit As String)
        ' FormatNumber keeps four decimals and a leading zero, and the Replace drops grouping
        ' commas; total "1000000" and used "250000.5" give "749999.5000".
        txtRemLimt.Text = FormatNumber(CDbl(pstrTotalLimit) - CDbl(pstrUsedLimit), _
                            4, Microsoft.VisualBasic.TriState.True, Microsoft.VisualBasic.TriState.UseDefault, _
                            Microsoft.VisualBasic.TriState.UseDefault).Replace(",", String.Empty)
    End Sub

    ''' <summary>
    ''' To fill the client code combo.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillClientCodes()
        Try
            Dim objClientCodes As ArrayList
            ' Codes are appended without clearing the combo, so a second call lists each code
            ' again.
            If (mobjClientDtls IsNot Nothing) AndAlso (mobjClientDtls.Count > 0) Then              'Checks if client list is null or not
                ' Keys are copied into an ArrayList because a Hashtable has no fixed order;
                ' sorting gives the combo a stable ascending list.
                objClientCodes = New ArrayList(mobjClientDtls.Keys)                                ' object of type ArrayList is created
                objClientCodes.Sort()                                                              ' sorting of Codes is done
                For Each strCode As String In objClientCodes                                        'Loop for MemberCodes 
                    cboClientCode.Items.Add(strCode)
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmExchTrdMemLimtMod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnViewLimits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewLimits.Click
        If (mClntDataResponse Is Nothing) Then
            mClntDataResponse = New ResponseReturned(AddressOf dispRefreshLimit)
        End If
        ' Passing True keeps the lakhs check box as it is, because the request below asks the
        ' server for values in whichever unit the box shows.
        sendReqToRefGetLimitDetail(True)
        RefreshTrdMemLimits()
    End Sub


    Public Sub RefreshTrdMemLimits()
        ' The arrays are rebuilt on each call with nine slots, of which only the four View_Param
        ' positions are filled.
        mStrGetParam = New String(8) {}
        mStrGetVal = New String(8) {}
        mStrGetParam(View_Param.MEMTYPE) = strMemberTypeTM
        mStrGetParam(View_Param.GROUPCODE) = strTmGrpCode
        mStrGetParam(View_Param.TMCODE) = strTmCode
        mStrGetParam(View_Param.VALUES_IN_LAKHS) = strValuesInLakhs
        mStrGetVal(View_Param.MEMTYPE) = cmeMemberType
        mStrGetVal(View_Param.GROUPCODE) = strDefaultGroupCode
        mStrGetVal(View_Param.TMCODE) = cboClientCode.Text
        ' The server is told which unit to return, so dispRefreshLimit shows its figures without
        ' converting them.
        If chkLimitsInLacs.Checked Then
            mStrGetVal(View_Param.VALUES_IN_LAKHS) = strTrue
        Else
            mStrGetVal(View_Param.VALUES_IN_LAKHS) = strFalse
        End If
        GetDataFromServer(ExchTrdMemClrLmt, mStrGetParam, mStrGetVal, False, mClntDataResponse, False, strEmpty)
    End Sub


    Private Sub dispRefreshLimit(ByVal strData As String)
        Try
            Dim objRecord As New RecordHelper(strData)
            ' The first field of the first record is a status; above zero means failure and the
            ' second field holds the message to show.
            If CInt(objRecord.getField(0, 0)) > 0 Then
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
            Else
                ' Used and total come from fields 3 and 4 of the sixth record; with fewer records
                ' the fields stay blank from the earlier clearing. Used 40 and total 100 give a
                ' remaining "60.0000".
                If objRecord.numberOfRecords() >= 6 Then
                    txtUsedLimit.Text = objRecord.getField(5, 3).Trim()
                    txtTotalLimit.Text = objRecord.getField(5, 4).Trim()
                    txtRemLimt.Text = FormatNumber(CDbl(txtTotalLimit.Text) - CDbl(txtUsedLimit.Text), _
                    4, Microsoft.VisualBasic.TriState.True, Microsoft.VisualBasic.TriState.UseDefault, _
                    Microsoft.VisualBasic.TriState.UseDefault).Replace(",", String.Empty)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnNewLimit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewLimit.Click
        ' Disabled to block a second submit while the blocking calls run; the Finally re-enables
        ' it on every exit, including both validation Exit Sub paths.
        btnNewLimit.Enabled = False
        Try
            If cboClientCode.Text.Length() = 0 Then
                MyMessage.Show(strPrompClientCode, gstrMyTitle, Text, CustomDialogIcons.Warning)
                cboClientCode.Focus()
                Exit Sub
            End If
            If txtNewLimit.Text.Length() = 0 Then
                MyMessage.Show(strPromptForNewLimit, gstrMyTitle, Text, CustomDialogIcons.Warning)
                txtNewLimit.Select()
                Exit Sub
            End If

            mStrSetParam = New String(10) {}
            mStrSetVal = New String(10) {}
            mStrSetParam(SetLimit_Param.LIMITVALUE) = strLimitValue
            mStrSetParam(SetLimit_Param.TMGRPCODE) = strTmGrpCode
            mStrSetParam(SetLimit_Param.MEMBER_TYPE) = strMemberTypeTM
            mStrSetParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = strClrLimitValue
            mStrSetParam(SetLimit_Param.CMELMMARGINFLAG) = strCmElmMarginFlag

            ' The server always receives whole units: 2.5 entered in lakhs is sent as "250000".
            If chkLimitsInLacs.Checked Then
                mStrSetVal(0) = CStr(CDbl(txtNewLimit.Text.Trim()) * 100000)
            Else
                mStrSetVal(0) = CStr(CDbl(txtNewLimit.Text.Trim()))
            End If

            mStrSetVal(4) = strFalse
            mStrSetVal(1) = UCase(cboClientCode.Text.Trim())
            mStrSetVal(3) = strEmpty
            mStrSetVal(2) = strCMEMemberType  ' when set limit click for proj then this value need to change by cash.
            ' No callback is passed, so the call blocks and the reply text is returned directly.
            Dim strData As String = GetDataFromServer(ExchTrdMemSetCltLimit, mStrSetParam, mStrSetVal, False, Nothing, False, strEmpty)
            ' The second request reuses the same arrays, replaces the group value with "1" and the
            ' member type with strCB, and adds a member-code pair at index 5; only this second
            ' reply's message is shown.
            If strCMEMemberType = strPropMemberType Then
                mStrSetVal(1) = CStr(1)
                mStrSetVal(2) = strCB
                mStrSetParam(5) = strMemberCodes
                mStrSetVal(5) = UCase(cboClientCode.Text.Trim())
                strData = GetDataFromServer(ExchTrdMemSetCltLimit, mStrSetParam, mStrSetVal, False, Nothing, False, strEmpty)
            End If

            ' The message in field (0,1) is shown whatever the status in field (0,0) says.
            Dim objTempRec As New RecordHelper(strData)
            Me.Cursor = Cursors.Default
            MyMessage.Show(objTempRec.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
        Catch ex As Exception

        Finally
            btnNewLimit.Enabled = True
        End Try
    End Sub


    Private Sub MakeTextBoxNumericCompatible(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' This general numeric filter and txtNewLimit_KeyPress both run on every key press in the
        ' new-limit box.
        AddHandler txtNewLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub


    Private Sub cboClientCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboClientCode.SelectedIndexChanged
        If (mobjClientDtls IsNot Nothing) AndAlso (mobjClientDtls.Count > 0) Then
            ' A typed code that is not in the table yields Nothing from the Hashtable, which CStr
            ' turns into an empty name.
            txtClientName.Text = CStr(mobjClientDtls.Item(cboClientCode.Text))
        End If
        sendReqToRefGetLimitDetail()
    End Sub

    ''' <summary>
    ''' Used to Refresh Limits
    ''' </summary>
    ''' <param name="isEnteredCodeBlank"></param>
    ''' <remarks></remarks>
    Private Sub sendReqToRefGetLimitDetail(Optional ByVal isEnteredCodeBlank As Boolean = False)
        ' The four boxes are cleared before the check box may change, so the resulting
        ' EnableLacDesignation call finds nothing to convert.
        txtNewLimit.Text = strEmpty
        txtTotalLimit.Text = strEmpty
        txtUsedLimit.Text = strEmpty
        txtRemLimt.Text = strEmpty
        Dim isExchTrdMemLimit As Boolean

        ' The text of the current call stack is searched for strExchangeSetLimit; when it is
        ' found, the call came through that path and the check box is left alone.
        Dim objStackTrace As New StackTrace()
        If objStackTrace.ToString.Trim.IndexOf(strExchangeSetLimit) >= 0 Then
            isExchTrdMemLimit = True
        End If

        ' Only a plain selection change outside that path resets the display to whole units.
        If Not isEnteredCodeBlank AndAlso Not isExchTrdMemLimit Then  ' when click push button insight flow then this condition not used.
            chkLimitsInLacs.Checked = False ' when this call process image occur so removing here
        End If
    End Sub


    Private Sub chkLimitsInLacs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLimitsInLacs.CheckedChanged
        EnableLacDesignation(chkLimitsInLacs.Checked)
    End Sub


    ''' <summary>
    ''' Enables Lacs Designation if Checkbox is checked and converts to Lacs.
    ''' </summary>
    ''' <param name="pblnChecked"></param>
    ''' <remarks></remarks>
    Private Sub EnableLacDesignation(ByVal pblnChecked As Boolean)
        ' Only positive total and used values and a non-zero remaining value are converted; blanks
        ' are skipped so CDbl never sees an empty string.
        If pblnChecked Then
            lbllacs1.Visible = True
            lblLacs2.Visible = True
            lbllacs3.Visible = True
            lbllacs4.Visible = True
            If txtTotalLimit.Text.Trim.Length > 0 AndAlso CDbl(txtTotalLimit.Text.Trim) > 0 Then
                ' Positive total and used limits, and any non-zero remaining limit (negative when
                ' more is used than the total), are divided when switching to lakhs. For example,
                ' 1500000 becomes 15. Unchecking multiplies any non-empty value back.
                txtTotalLimit.Text = CStr(CDec(txtTotalLimit.Text.Trim) / 100000D)
            End If
            If txtUsedLimit.Text.Trim.Length > 0 AndAlso CDbl(txtUsedLimit.Text.Trim) > 0 Then
                txtUsedLimit.Text = CStr(CDec(txtUsedLimit.Text.Trim) / 100000D)
            End If
            If txtRemLimt.Text.Trim.Length > 0 AndAlso CDbl(txtRemLimt.Text.Trim) <> 0 Then
                txtRemLimt.Text = CStr(CDec(txtRemLimt.Text.Trim) / 100000D)
            End If
        Else
            ' CDec keeps the round trip exact, so 15.5 lakhs returns to 1550000 with no
            ' floating-point residue.
            lbllacs4.Visible = False
            If txtTotalLimit.Text.Trim.Length > 0 Then
                txtTotalLimit.Text = CStr(CDec(txtTotalLimit.Text.Trim) * 100000D)
            End If
            lbllacs1.Visible = False
            If txtUsedLimit.Text.Trim.Length > 0 Then
                txtUsedLimit.Text = CStr(CDec(txtUsedLimit.Text.Trim) * 100000D)
            End If
            lblLacs2.Visible = False
            If txtRemLimt.Text.Trim.Length > 0 Then
                txtRemLimt.Text = CStr(CDec(txtRemLimt.Text.Trim) * 100000D)
            End If
            lbllacs3.Visible = False
        End If
    End Sub


    Private Sub txtNewLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                                                                                          txtNewLimit.KeyPress
        ' In whole units a dot is rejected, so only integer amounts can be typed; in lakhs
        ' fractions such as 2.5 are allowed.
        If Not chkLimitsInLacs.Checked Then
            If CStr(e.KeyChar) = strDot Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
