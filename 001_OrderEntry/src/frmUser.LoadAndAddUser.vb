' Sets up the user maintenance form and puts it into new-user mode. On load, frmUser_Load decides
' which admin and back-office controls are shown and wires the GUI events. It then copies the
' product tag fields onto the check boxes of the intra, delivery, MTF and PTST permission sets.
' cmdAddUser_Click clears the form, sets isNew, builds the class-level record helper from the
' tab-control permission string and turns every deposit preference fully on. AddDefaultWatch sends
' a watch id to the server and shows the message from the reply, using a record helper of its own.
Imports CommonDialog
Imports Constants
Imports WealthUtilities
Imports RecordSplitter
Imports Infrastructure


Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Built in cmdAddUser_Click from the string that EnableDisableControlsInTabControl returns,
    ''' and replaced each time Add User is clicked.
    ''' </summary>
    Private objRecordhelper As RecordHelper
    ''' <summary>
    ''' Set to True by cmdAddUser_Click to mark the form as holding a user that has not been saved yet.
    ''' </summary>
    Private isNew As Boolean

    'Tag values of the product permission check boxes
    Private tagCT As Long
    Private tagDer As Long
    Private tagEq As Long
    Private tagMW As Long
    Private tagIC As Long
    Private tagComm As Long
    Private tagMutFund As Long
    Private tagIPO As Long
    Private tagBonds As Long
    Private tagCT_USD As Long
    Private tagCT_AUD As Long
    Private tagCT_CAD As Long
    Private tagAutoSqOff As Long
    Private tagNCDEX As Long
    Private tagFO As Long
    Private tagCDS As Long
    Private tagMCX As Long
    Private tagUCX As Long
    Private tagQryCT As Long
    Private tagQryDer As Long
    Private tagQryEq As Long
    Private tagQryIPO As Long
    Private tagQryComm As Long
    Private tagQryCT_USD As Long
    Private tagQryMF As Long
    Private tagQryIC As Long
    Private tagQryNCDEX As Long
    Private tagQryFO As Long
    Private tagQryCDS As Long
    Private tagQryMCX As Long
    Private tagQryUCX As Long
    Private tagQryBonds As Long
    Private tagQryMW As Long
    Private tagQryCT_AUD As Long
    Private tagQryCT_CAD As Long
    Private tagQryAutoSqOff As Long
    Private tagReserved1 As Long
    Private tagReserved2 As Long
    Private tagQryReserved1 As Long
    Private tagQryReserved2 As Long

#Region "OnLoad"
    ''' <summary>
    ''' The order matters: visibility rules run first, then event wiring, then tag assignment, and
    ''' panel setup comes last.
    ''' </summary>
    Private Sub frmUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If HideAdminOptions throws, the back-office setting below is skipped too. The Catch
            ' only logs the error, so the rest of load still runs.
            If Not (G_UserInfo.UserType = UserBean.USER_TYPE_ADMINISTRATOR) Then
                Call HideAdminOptions()
            End If
            'Showing/hiding backoffice gui components
            Dim compResources As Configuration.AppSettingsReader = New Configuration.AppSettingsReader()
            ' AppSettingsReader.GetValue throws when the key is missing or is not a Boolean. The
            ' panel then keeps its design-time visibility.
            Dim isBOControlsVisiblebool As Boolean = CBool(compResources.GetValue("EnableBackOfficeSubmenu", GetType(Boolean)))
            If isBOControlsVisiblebool = True Then
                cp_ChkBackOfficeChangeIdPan.Visible = True
            Else
                cp_ChkBackOfficeChangeIdPan.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error OnLoad : " & ex.Message)
        End Try
        If G_UserInfo.UserType = UserBean.USER_TYPE_ADMINISTRATOR Then
            txtBoId.Visible = True
            chkBo.Visible = True
        Else
            'if trader has been given the backoffice id then that id is to be displayed
            If G_TraderBOId.Length > 0 AndAlso G_IsLoginIDEnabled = True Then
                txtBoId.Visible = True
                chkBo.Visible = True
            End If
        End If

        grpClient.Enabled = False
        DisplaySearchControl(False)
        SetButtonPanel()
        G_AttachGuiEvents(Me, MenuPanel, S_EMPTY, 3, NodeToControlMapping, dockmanger)
        tvwMenubar.Focus()
        SetIntraTabImages()

        ' All four calls read the same tag fields, so the same product has an equal Tag in every
        ' permission set.
        SetIntraPermissionsTagValues()
        SetDeliveryPermissionsTagValues()
        SetMTFPermissionsTagValues()
        SetPTSTPermissionsTagValues()
        G_SetcpPanel(pnlUser, 8.25D)
    End Sub
#End Region

    ''' <summary>
    ''' Gives each intra check box the tag of its product, and also the query and reserved boxes.
    ''' </summary>
    Public Sub SetIntraPermissionsTagValues()
        chkIntraCT.Tag = tagCT
        chkIntraDer.Tag = tagDer
        chkIntraEq.Tag = tagEq
        chkIntraMW.Tag = tagMW
        chkIntraIC.Tag = tagIC
        chkIntraComm.Tag = tagComm
        chkIntraMutFund.Tag = tagMutFund
        chkIntraIPO.Tag = tagIPO
        chkIntraBonds.Tag = tagBonds
        chkIntraCT_USD.Tag = tagCT_USD
        chkIntraCT_AUD.Tag = tagCT_AUD
        chkIntraCT_CAD.Tag = tagCT_CAD
        chkIntraAutoSqOff.Tag = tagAutoSqOff
        chkIntraNCDEX.Tag = tagNCDEX
        chkIntraFO.Tag = tagFO
        chkIntraCDS.Tag = tagCDS
        chkIntraMCX.Tag = tagMCX
        chkIntraUCX.Tag = tagUCX
        chkIntraQryCT.Tag = tagQryCT
        chkIntraQryDer.Tag = tagQryDer
        chkIntraQryEq.Tag = tagQryEq
        chkIntraQryIPO.Tag = tagQryIPO
        chkIntraQryComm.Tag = tagQryComm
        chkIntraQryCT_USD.Tag = tagQryCT_USD
        chkIntraQryMF.Tag = tagQryMF
        chkIntraQryIC.Tag = tagQryIC
        chkIntraQryNCDEX.Tag = tagQryNCDEX
        chkIntraQryFO.Tag = tagQryFO
        chkIntraQryCDS.Tag = tagQryCDS
        chkIntraQryMCX.Tag = tagQryMCX
        chkIntraQryUCX.Tag = tagQryUCX
        chkIntraQryBonds.Tag = tagQryBonds
        chkIntraQryMW.Tag = tagQryMW
        chkIntraQryCT_AUD.Tag = tagQryCT_AUD
        chkIntraQryCT_CAD.Tag = tagQryCT_CAD
        chkIntraQryAutoSqOff.Tag = tagQryAutoSqOff
        chkIntraReserved1.Tag = tagReserved1
        chkIntraReserved2.Tag = tagReserved2
        chkIntraQryReserved1.Tag = tagQryReserved1
        chkIntraQryReserved2.Tag = tagQryReserved2

    End Sub

    ''' <summary>
    ''' Same mapping as the intra set, applied to the delivery check boxes.
    ''' </summary>
    Public Sub SetDeliveryPermissionsTagValues()
        chkDlvCT.Tag = tagCT
        chkDlvDer.Tag = tagDer
        chkDlvEq.Tag = tagEq
        chkDlvMW.Tag = tagMW
        chkDlvIC.Tag = tagIC
        chkDlvComm.Tag = tagComm
        chkDlvMutFund.Tag = tagMutFund
        chkDlvIPO.Tag = tagIPO
        chkDlvBonds.Tag = tagBonds
        chkDlvCT_USD.Tag = tagCT_USD
        chkDlvCT_AUD.Tag = tagCT_AUD
        chkDlvCT_CAD.Tag = tagCT_CAD
        chkDlvAutoSqOff.Tag = tagAutoSqOff
        chkDlvNCDEX.Tag = tagNCDEX
        chkDlvFO.Tag = tagFO
        chkDlvCDS.Tag = tagCDS
        chkDlvMCX.Tag = tagMCX
        chkDlvUCX.Tag = tagUCX
        chkDlvQryCT.Tag = tagQryCT
        chkDlvQryDer.Tag = tagQryDer
        chkDlvQryEq.Tag = tagQryEq
        chkDlvQryIPO.Tag = tagQryIPO
        chkDlvQryComm.Tag = tagQryComm
        chkDlvQryCT_USD.Tag = tagQryCT_USD
        chkDlvQryMF.Tag = tagQryMF
        chkDlvQryIC.Tag = tagQryIC
        chkDlvQryNCDEX.Tag = tagQryNCDEX
        chkDlvQryFO.Tag = tagQryFO
        chkDlvQryCDS.Tag = tagQryCDS
        chkDlvQryMCX.Tag = tagQryMCX
        chkDlvQryUCX.Tag = tagQryUCX
        chkDlvQryBonds.Tag = tagQryBonds
        chkDlvQryMW.Tag = tagQryMW
        chkDlvQryCT_AUD.Tag = tagQryCT_AUD
        chkDlvQryCT_CAD.Tag = tagQryCT_CAD
        chkDlvQryAutoSqOff.Tag = tagQryAutoSqOff
        chkDlvReserved1.Tag = tagReserved1
        chkDlvReserved2.Tag = tagReserved2
        chkDlvQryReserved1.Tag = tagQryReserved1
        chkDlvQryReserved2.Tag = tagQryReserved2

    End Sub

    ''' <summary>
    ''' Same mapping for the MTF check boxes, whose names carry the cp_ prefix.
    ''' </summary>
    Public Sub SetMTFPermissionsTagValues()
        cp_chkMTFIntraCT.Tag = tagCT
        cp_chkMTFIntraDer.Tag = tagDer
        cp_chkMTFIntraEQ.Tag = tagEq
        cp_chkMTFIntraMW.Tag = tagMW
        cp_chkMTFIntraIC.Tag = tagIC
        cp_chkMTFIntraComm.Tag = tagComm
        cp_chkMTFIntraMF.Tag = tagMutFund
        cp_chkMTFIntraIPO.Tag = tagIPO
        cp_chkMTFIntraBonds.Tag = tagBonds
        cp_ChkMTFIntraCT_USD.Tag = tagCT_USD

        cp_chkMTFIntraCT_AUD.Tag = tagCT_AUD
        cp_chkMTFIntraCT_CAD.Tag = tagCT_CAD
        cp_chkMTFIntraAutoSqOff.Tag = tagAutoSqOff
        cp_chkMTFIntraNCDEX.Tag = tagNCDEX
        cp_chkMTFIntraFO.Tag = tagFO
        cp_chkMTFIntraCDS.Tag = tagCDS
        cp_chkMTFIntraMCX.Tag = tagMCX
        cp_chkMTFIntraUCX.Tag = tagUCX

        cp_chkMTFQryCT.Tag = tagQryCT
        cp_chkMTFQryDer.Tag = tagQryDer
        cp_chkMTFQryEq.Tag = tagQryEq
        cp_chkMTFQryIPO.Tag = tagQryIPO
        cp_chkMTFQryComm.Tag = tagQryComm

        cp_chkMTFQryCT_USD.Tag = tagQryCT_USD
        cp_chkMTFQryMF.Tag = tagQryMF
        cp_chkMTFQryIC.Tag = tagQryIC
        cp_chkMTFQryNCDEX.Tag = tagQryNCDEX
        cp_chkMTFQryFO.Tag = tagQryFO
        cp_chkMTFQryCDS.Tag = tagQryCDS
        cp_chkMTFQryMCX.Tag = tagQryMCX
        cp_chkMTFQryUCX.Tag = tagQryUCX
        cp_chkMTFQryBonds.Tag = tagQryBonds
        cp_chkMTFQryMW.Tag = tagQryMW
        cp_chkMTFQryCT_AUD.Tag = tagQryCT_AUD
        cp_chkMTFQryCT_CAD.Tag = tagQryCT_CAD
        cp_chkMTFQryAutoSqOff.Tag = tagQryAutoSqOff
        cp_chkMTFIntraReserved1.Tag = tagReserved1
        cp_chkMTFIntraReserved2.Tag = tagReserved2
        cp_chkMTFQryReserved1.Tag = tagQryReserved1
        cp_chkMTFQryReserved2.Tag = tagQryReserved2

    End Sub

    ''' <summary>
    ''' Same mapping for the PTST check boxes. A few names differ (AutoSQ, CTusd, InvC), but each
    ''' still takes the matching tag, for example InvC takes tagQryIC.
    ''' </summary>
    Public Sub SetPTSTPermissionsTagValues()
        cp_CheckPTSTIntraCT.Tag = tagCT
        cp_CheckPTSTIntraDer.Tag = tagDer
        cp_CheckPTSTIntraEq.Tag = tagEq
        cp_CheckPTSTIntraMW.Tag = tagMW
        cp_CheckPTSTIntraIC.Tag = tagIC
        cp_CheckPTSTIntraComm.Tag = tagComm
        cp_CheckPTSTIntraMF.Tag = tagMutFund
        cp_CheckPTSTIntraIPO.Tag = tagIPO
        cp_CheckPTSTIntraBonds.Tag = tagBonds
        cp_CheckPTSTIntraCT_USD.Tag = tagCT_USD

        cp_CheckPTSTIntraCT_AUD.Tag = tagCT_AUD
        cp_CheckPTSTIntraCT_CAD.Tag = tagCT_CAD
        cp_CheckPTSTIntraAutoSQ.Tag = tagAutoSqOff
        cp_CheckPTSTIntraNCDEX.Tag = tagNCDEX
        cp_CheckPTSTIntraFO.Tag = tagFO
        cp_CheckPTSTIntraCDS.Tag = tagCDS
        cp_CheckPTSTIntraMCX.Tag = tagMCX
        cp_CheckPTSTIntraUCX.Tag = tagUCX

        cp_CheckPTSTQryCT.Tag = tagQryCT
        cp_CheckPTSTQryDer.Tag = tagQryDer
        cp_CheckPTSTQryEq.Tag = tagQryEq
        cp_CheckPTSTQryIPO.Tag = tagQryIPO
        cp_CheckPTSTQryComm.Tag = tagQryComm

        cp_CheckPTSTQryCTusd.Tag = tagQryCT_USD
        cp_CheckPTSTQryMF.Tag = tagQryMF
        cp_CheckPTSTQryInvC.Tag = tagQryIC
        cp_CheckPTSTQryNCDEX.Tag = tagQryNCDEX
        cp_CheckPTSTQryFO.Tag = tagQryFO
        cp_CheckPTSTQryCDS.Tag = tagQryCDS
        cp_CheckPTSTQryMCX.Tag = tagQryMCX
        cp_CheckPTSTQryUCX.Tag = tagQryUCX
        cp_CheckPTSTQryBonds.Tag = tagQryBonds
        cp_CheckPTSTQryMW.Tag = tagQryMW
        cp_CheckPTSTQryCT_AUD.Tag = tagQryCT_AUD
        cp_CheckPTSTQryCT_CAD.Tag = tagQryCT_CAD
        cp_CheckPTSTQryAutoSQ.Tag = tagQryAutoSqOff
        cp_CheckPTSTIntraReserved1.Tag = tagReserved1
        cp_CheckPTSTIntraReserved2.Tag = tagReserved2
        cp_CheckPTSTQryReserved1.Tag = tagQryReserved1
        cp_CheckPTSTQryReserved2.Tag = tagQryReserved2

    End Sub

#Region "Add Default Watch"
    ''' <summary>
    ''' Validates the entry, posts it to the add-default-watch URL and shows the server's message.
    ''' Any failure exits without changing form state.
    ''' </summary>
    Private Sub AddDefaultWatch(sender As Object, e As EventArgs)
        Dim paramKeys(3) As String
        Dim paramValues(3) As String
        ' Trim makes an entry of spaces only count as empty.
        If txtDefaultWatch.Text.Trim = G_EMPTY_STRING Then
            MyMessage.Show("Please enter the default watch.", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' The watch text is sent under the UserBean.f_Id key.
        paramKeys(0) = UserBean.f_Id
        paramValues(0) = txtDefaultWatch.Text.Trim
        Dim response As String
        Try
            ' Any exception from the request is shown to the user and the method stops before the
            ' reply is parsed.
            response = GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_DEFAULT_MARKET_WATCH, paramKeys, paramValues, False, Nothing, False, G_EMPTY_STRING)
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
            Exit Sub
        End Try
        ' This local variable hides the class field of the same name, so the record helper set up
        ' in cmdAddUser_Click is left untouched.
        Dim objRecordhelper As RecordHelper = New RecordHelper(response)

        ' The first field of row 0 is the status. A status of 0 shows the message in column 2, and
        ' any other value shows column 1.
        If objRecordhelper.getField(0, 0) = 0 Then
            MyMessage.Show(objRecordhelper.getField(0, 2), gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            MyMessage.Show(objRecordhelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
        End If

    End Sub

#End Region


#Region "Add user"

    ''' <summary>
    ''' Resets the form to take a new user: fields cleared and enabled, approve and reject off, save
    ''' on. All deposit preferences start fully selected.
    ''' </summary>
    Private Sub cmdAddUser_Click(sender As Object, e As EventArgs) Handles cmdAddUser.Click
        ClearTextBoxes()
        cboBO.SelectedIndex = 0
        Call EnableDisableFields(False)
        ' A new user starts blocked.
        chkBlock.Checked = True
        isNew = True
        btnCancel.Enabled = False
        btnChangeID.Enabled = False
        tvwPermissions.Enabled = False
        Dim controlObj As Control.ControlCollection = pnlMenu.Controls
        Call EnableDisableControlsForUser(controlObj, True)
        btnSave.Enabled = True
        ' This test does not look at user type. An administrator with no trader back-office id
        ' gets the box hidden, even though load made it visible.
        If (G_IsLoginIDEnabled = True AndAlso G_TraderBOId.Length > 0) Then
            txtBoId.Visible = True
            ' When shown, the id is filled in from the login prefix and trader id and locked, so
            ' the user cannot edit it.
            txtBoId.Text = G_LoginIdPrefix & G_TraderBOId
            txtBoId.Enabled = False
        Else
            txtBoId.Visible = False
        End If
        txtFId.Enabled = True
        ' The number is converted implicitly, so the text box shows "1".
        txtNoOfLogins.Text = 1
        controlObj = pnlMenu.Controls
        Dim permission As String = EnableDisableControlsInTabControl(controlObj)
        grpClient.Enabled = False
        ' This sets the class field, not a local, so other code in the form can read the new
        ' user's permission record.
        objRecordhelper = New RecordHelper(permission)
        btnApprove.Enabled = False
        btnReject.Enabled = False
        txtFId.Focus()

        'Deposit Preference: when add user is clicked this part handles
        Try
            ' Only direct children of the deposit preference tab are visited. Check boxes nested
            ' in inner containers are not ticked.
            For Each chbx As Control In tpgDepositPref.Controls
                ' Compares full runtime type names, so a control derived from CheckBox does not
                ' match unless its name equals General.TYPE_CHECK_BOX.
                If (chbx.GetType().ToString() = General.TYPE_CHECK_BOX) Then
                    CType(chbx, CheckBox).Checked = True
                End If
            Next
            ' 2 ^ 40 - 1 = 1099511627775, which sets the 40 low bits. The ^ operator yields a
            ' Double, and this value is exact in a Double.
            USMarginProductPref = 2 ^ 40 - 1
            USDeliveryProductPref = 2 ^ 40 - 1
            ' CLng gives 1099511627775, which is then converted implicitly to text.
            cp_txtDepoPrefUSDeliveryForcast.Text = CLng(2 ^ 40 - 1)
            ValDepositPreference_Del = 2 ^ 40 - 1
            USMTFProductPref = 2 ^ 40 - 1
            USPTSTProductPref = 2 ^ 40 - 1
            ValDepositPreference_MTF = 2 ^ 40 - 1
            ValDepositPreference_PTST = 2 ^ 40 - 1
            cp_txtDepoPrefUSMarginForcast.ForeColor = Color.Red
        Catch ex As Exception
            ' Assignments made before a failure are kept. Only the remaining preference values
            ' stay unset.
            Logger.WriteLog("Error AddUser : " & ex.Message)
        End Try
    End Sub

#End Region

    Public Sub saveUser(sender As System.Object, e As System.EventArgs)
        Try

        Catch ex As Exception
        End Try

    End Sub

End Class
