Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Constants.ConstantsSocket
Imports Constants.ConstantsOrder
Imports CommonDialog
Imports My.Resources
Imports Enums = frmExchangeLimit

Public Class frmExchangeLimit
    Inherits GUI.cmpForm

    Dim m_arrsbufField_Size(6) As String
    Dim m_arrsbufField(6) As String

    Dim m_arrsbufFields_Size(5) As String
    Dim m_arrsbufFields(5) As String

    Dim m_arrsbufField_setLimit(9) As String
    Dim m_arrsbufField_Value_setLimit(9) As String

    Private Sub frmExchangeLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AddHandler Me.txtLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtClearingMemberELM.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' The client role sees all three lists and both limit panels. Every other role sees only
        ' the trading member list and the limit box.
        If UCase(Common.g_strUserRole) = CLIENT_ROLE Then
            Me.lblMem.Text = Resource_Limits.lblTrdMemCode
            Me.grpColletral.Visible = True
            Me.grpClearingMember.Visible = True
        Else
            'hide the limit panels and the collateral list
            Me.pnlTradingMemberCode.Visible = False
            Me.pnlCMGroup.Visible = False
            ' With the member code panel hidden, the limit panel moves to the left edge to take
            ' its place.
            Me.pnlList.Left = 1

            Me.lblMem.Text = Resource_Limits.lblClearingMemberGroup

            Me.grpClearingMember.Visible = False
            Me.grpColletral.Visible = False
        End If

        'assign login Id to textbox
        Me.txtMemCode.Text = Common.g_strLoginID

    End Sub

    ''' <summary>
    ''' This function is used to click view button
    ''' </summary>
    ''' <param name="sender">Represents the object which raise this event</param>
    ''' <param name="e">Represents the EventArgs object which holds the other Argument related to current event</param>
    ''' <remarks></remarks>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        Try
            Me.btnView.Enabled = False

            Dim m_response As HTTPRequestHelper.HTTPHelper.ResponseReturned
            m_response = AddressOf ColletralList_Response

            ReDim m_arrsbufField_Size(6)
            ReDim m_arrsbufField(6)
            m_arrsbufField_Size(0) = Enums.Refresh_Param.COLLATERAL_QUERY_TYPE
            m_arrsbufField_Size(1) = Enums.Refresh_Param.TOTAL

            m_arrsbufField(0) = PRO_CLIENT_ROLE
            m_arrsbufField(1) = Emp_Blank

            ' Sent for every role; the reply fills the trading member list through
            ' ColletralList_Response.
            Common.AddRequestDataToDictionary(e_HTTPRequestType.REFRESH_DE, m_arrsbufField_Size, m_arrsbufField, False, m_response, False, Emp_Blank)

            If Common.g_strUserRole.Trim.ToUpper = CLIENT_ROLE Then
                ' The clearing member and collateral requests go out only when the stored login id
                ' equals the role followed by the login ID. For example, role "ABC" with login
                ' "1001" must give "ABC1001". The role is joined as stored, not trimmed or
                ' upper-cased.
                If Common.g_HashLogin.UserLoginId = Common.g_strUserRole & Common.g_strLoginID Then

                    m_response = AddressOf Refresh_Response

                    ' ReDim without Preserve allocates new arrays, so the arrays already handed
                    ' over with the first request are not overwritten.
                    ReDim m_arrsbufField_Size(6)
                    ReDim m_arrsbufField(6)
                    m_arrsbufField_Size(0) = Enums.Refresh_Param.COLLATERAL_QUERY_TYPE
                    m_arrsbufField_Size(1) = Enums.Refresh_Param.TOTAL

                    m_arrsbufField(0) = CLIENT_ROLE
                    m_arrsbufField(1) = Emp_Blank

                    ' The reply fills the clearing member list through Refresh_Response.
                    Common.AddRequestDataToDictionary(e_HTTPRequestType.REFRESH_DE, m_arrsbufField_Size, m_arrsbufField, False, m_response, False, Emp_Blank)

                    m_response = AddressOf CollatoralList_Response

                    ReDim m_arrsbufField_Size(1)
                    ReDim m_arrsbufField(1)

                    ' The collateral query carries no parameter values; the reply fills
                    ' ctlColletral.
                    Common.AddRequestDataToDictionary(e_HTTPRequestType.COLLATERAL_LIST, m_arrsbufField_Size, m_arrsbufField, False, m_response, False, Emp_Blank)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This function is used to refresh respective page with updated data. Data will come from server. It will replace the existing data with updated data.
    ''' </summary>
    ''' <param name="pStrMessage">pStrMessage carries the String datatype data</param>
    ''' <remarks></remarks>
    Private Sub Refresh_Response(ByVal pStrMessage As String)
        Try
            Dim m_objRecordHelper As New RecordHelper(pStrMessage)
            ' Field (0,0) is a status code. Above zero means the server refused, and (0,1) holds
            ' its text; otherwise the whole record fills the list. A status that CInt cannot
            ' convert throws, and only the Finally still runs.
            If CInt(m_objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(m_objRecordHelper.getField(0, 1), Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Information)
            Else
                Me.ctlClearingList.SetMessage(m_objRecordHelper)
            End If
        Catch ex As Exception
        Finally
            ' All three view replies re-enable btnView, so it comes back as soon as the first
            ' reply is handled, not when all three are done.
            Me.btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This function is used to refresh respective page with updated data. Data will come from server. It will replace the existing data with updated data.
    ''' </summary>
    ''' <param name="pStrMessage">pStrMessage carries the String datatype data</param>
    ''' <remarks></remarks>
    Private Sub CollatoralList_Response(ByVal pStrMessage As String)
        Try
            Dim m_objRecordHelper As New RecordHelper(pStrMessage)
            If CInt(m_objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(m_objRecordHelper.getField(0, 1), Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Information)
            Else
                Me.ctlColletral.SetMessage(m_objRecordHelper)

            End If
        Catch ex As Exception
        Finally
            Me.btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' This function is used to refresh respective page with updated data. Data will come from server. It will replace the existing data with updated data.
    ''' </summary>
    ''' <param name="pStrMessage">pStrMessage carries the String datatype data</param>
    ''' <remarks></remarks>
    Private Sub ColletralList_Response(ByVal pStrMessage As String)
        Try
            Dim m_objRecordHelper As New RecordHelper(pStrMessage)
            If CInt(m_objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(m_objRecordHelper.getField(0, 1), Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Error)
            Else
                Me.ctlInheritedList.SetMessage(m_objRecordHelper)
            End If
        Catch ex As Exception
        Finally
            Me.btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This function is used to click refresh button
    ''' </summary>
    ''' <param name="sender">Represents the object which raise this event</param>
    ''' <param name="e">Represents the EventArgs object which holds the other Argument related to current event</param>
    ''' <remarks></remarks>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.btnRefresh.Enabled = False

            Dim m_response As HTTPRequestHelper.HTTPHelper.ResponseReturned
            m_response = AddressOf Edit_Refresh_Response

            ReDim m_arrsbufFields_Size(5)
            ReDim m_arrsbufFields(5)
            m_arrsbufFields_Size(0) = Enums.View_Param.MEMTYPE

            If UCase(Common.g_strUserRole) = CLIENT_ROLE Then
                m_arrsbufFields(0) = CLIENT_MEMBER_TYPE
            Else
                m_arrsbufFields(0) = DEFAULT_MEMBER_TYPE
            End If

            Common.AddRequestDataToDictionary(e_HTTPRequestType.VIEW_EXCHANGE_LIMIT, m_arrsbufFields_Size, m_arrsbufFields, False, m_response, False, Emp_Blank)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This function is used to show the server's reply to a refresh or set limit request.
    ''' </summary>
    ''' <param name="pStrMessage">pStrMessage carries the String datatype data</param>
    ''' <remarks></remarks>
    Private Sub Edit_Refresh_Response(ByVal pStrMessage As String)
        Try
            Dim m_objRecordHelper As New RecordHelper(pStrMessage)
            Me.Cursor = Cursors.Default
            ' Field (0,1) is shown whatever the status, so success and failure both end in this
            ' box. This handler serves refresh and set-limit replies alike, yet it only re-enables
            ' btnRefresh.
            MyMessage.Show(m_objRecordHelper.getField(0, 1), Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Information)
        Catch ex As Exception
        Finally
            Me.btnRefresh.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This function is used to click Set button
    ''' </summary>
    ''' <param name="sender">Represents the object which raise this event</param>
    ''' <param name="e">Represents the EventArgs object which holds the other Argument related to current event</param>
    ''' <remarks></remarks>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Me.btnSet.Enabled = False
        ' Only the client role must give a trading member code; other roles only need a limit.
        ' Each early exit re-enables btnSet itself, because SetLimit and its Finally are not
        ' reached.
        If UCase(Common.g_strUserRole) = CLIENT_ROLE AndAlso Me.txtTrdMemCd.Text.Length = 0 Then
            MyMessage.Show(Resource_Limits.msgEmptyMemCode, Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Error)
            Me.txtTrdMemCd.Select()
            Me.btnSet.Enabled = True
            Exit Sub
        ElseIf Me.txtLimit.Text.Length = 0 Then
            MyMessage.Show(Resource_Limits.msgEmptyLimit, Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Error)
            Me.txtLimit.Select()
            Me.btnSet.Enabled = True
            Exit Sub
        End If
        SetLimit(False)
    End Sub

    ''' <summary>
    ''' This function is used to click set button for clearing member
    ''' </summary>
    ''' <param name="sender">Represents the object which raise this event</param>
    ''' <param name="e">Represents the EventArgs object which holds the other Argument related to current event</param>
    ''' <remarks></remarks>
    Private Sub btnCMGroupLimit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCMGroupLimit.Click
        ' Only the group limit box is checked. The request still goes out when the trading member
        ' code box is empty.
        If Me.txtClearingMemberELM.Text.Trim.Length = 0 Then
            MyMessage.Show(Resource_Limits.msgEmptyLimit, Common.g_strLoginUserID, Me.Text, CustomDialogIcons.DI_Error)
            Me.txtClearingMemberELM.Select()
        Else
            SetLimit(True)
        End If
    End Sub

    ''' <summary>
    ''' This function is used to set limit
    ''' </summary>
    ''' <param name="isCmGrp">True when the limit is set for the clearing member group</param>
    ''' <remarks></remarks>
    Private Sub SetLimit(Optional ByVal isCmGrp As Boolean = False)
        Try
            Dim m_ResponseReturn As HTTPRequestHelper.HTTPHelper.ResponseReturned
            m_ResponseReturn = AddressOf Edit_Refresh_Response

            ' Ten slots are allocated but only the first five are filled; the others stay Nothing.
            ReDim m_arrsbufField_setLimit(9)
            ReDim m_arrsbufField_Value_setLimit(9)

            m_arrsbufField_setLimit(0) = Enums.SetLimit_Param.LIMITVALUE
            m_arrsbufField_setLimit(1) = Enums.SetLimit_Param.TMGRPCODE
            m_arrsbufField_setLimit(2) = Enums.SetLimit_Param.MEMBER_TYPE
            m_arrsbufField_setLimit(3) = Enums.SetLimit_Param.CLEARING_LIMIT_VALUE
            m_arrsbufField_setLimit(4) = Enums.SetLimit_Param.CMELMMARGINFLAG

            If Me.txtLimit.Text.Trim.Length > 0 Then
                ' CDbl followed by CStr normalises the typed number, so "1500.50" is sent as
                ' "1500.5". Text that CDbl cannot parse throws here, and then no request is sent.
                ' When the box is blank, as it can be on the group path, this slot stays Nothing.
                m_arrsbufField_Value_setLimit(0) = CStr(CDbl(txtLimit.Text.Trim))
            End If
            If isCmGrp = True Then
                m_arrsbufField_Value_setLimit(4) = YES
            Else
                m_arrsbufField_Value_setLimit(4) = NO
            End If

            ' Member code and group limit are sent upper-cased for the client role only. Other
            ' roles send them blank, which matches the panels hidden for them in Load.
            If UCase(Common.g_strUserRole) = CLIENT_ROLE Then
                m_arrsbufField_Value_setLimit(1) = UCase(Me.txtTrdMemCd.Text.Trim())
                m_arrsbufField_Value_setLimit(3) = UCase(Me.txtClearingMemberELM.Text.Trim())
            Else
                m_arrsbufField_Value_setLimit(1) = Emp_Blank
                m_arrsbufField_Value_setLimit(3) = Emp_Blank
            End If
            m_arrsbufField_Value_setLimit(2) = Common.g_strUserRole

            Common.AddRequestDataToDictionary(e_HTTPRequestType.SET_EXCHANGE_LIMIT, m_arrsbufField_setLimit, m_arrsbufField_Value_setLimit, False, m_ResponseReturn, False, Emp_Blank)
            ' The input boxes are emptied as soon as the request is handed over, without waiting
            ' for the reply. If anything above throws, the Catch skips this line and the typed
            ' values stay.
            Me.btnReset_Click()

        Catch ex As Exception
        Finally
            ' This also runs for the group button, which never disabled btnSet.
            Me.btnSet.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This function is used to clear the input fields after a request is sent.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnReset_Click()
        Me.txtTrdMemCd.Text = Emp_Blank
        Me.txtLimit.Text = Emp_Blank
        Me.txtClearingMemberELM.Text = Emp_Blank
    End Sub

    ''' <summary>
    ''' This function is used to copy the selected row into the input fields
    ''' </summary>
    ''' <param name="sender">Represents the object which raise this event</param>
    ''' <param name="e">Represents the EventArgs object which holds the other Argument related to current event</param>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        ' Column 2 goes to the member code box and column 5 to the limit box. A row with fewer
        ' than six columns makes SubItems throw, and there is no handler here.
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            Me.txtTrdMemCd.Text = Me.ctlInheritedList.SelectedItems.Item(0).SubItems(2).Text
            txtLimit.Text = Me.ctlInheritedList.SelectedItems.Item(0).SubItems(5).Text
        End If
    End Sub

    Public Enum Refresh_Param As Integer
        COLLATERAL_QUERY_TYPE = 0
        TOTAL = 1
    End Enum

    Public Enum SetLimit_Param As Integer
        LIMITVALUE = 0
        TMGRPCODE = 1
        MEMBER_TYPE = 2
        CLEARING_LIMIT_VALUE = 3
        CMELMMARGINFLAG = 4
        TOTAL = 5
    End Enum

    Public Enum View_Param As Integer
        MEMTYPE = 0
        GROUPCODE = 1
        TOTAL = 2
    End Enum

End Class
