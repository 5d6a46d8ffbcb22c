' Lets the user view and change the mail and SMS notification settings of a sub-user picked by
' back-office id. Refresh sends the login key and the sub-user id to the server. It then maps the
' numeric codes in the reply onto the mail and SMS check boxes and shows the sub-user's login id,
' email and mobile number. Save works the other way: it folds each group of three check boxes into
' one code from 0 to 3 and sends it with the end-of-day mail flag. Both handlers need a non-blank
' back-office id, and on a failed reply they show the reply's second field as the message.
Partial Public Class frmSMSMailUserAlert

    ''' <summary>
    ''' Unchecks every mail and SMS box so that a refresh starts blank. The code branches in the
    ''' refresh only ever set boxes to checked, so without this step the ticks from a previously
    ''' loaded sub-user would stay.
    ''' </summary>
    Private Sub ClearAllCheckBoxes()
        chkEndOfDayMail.Checked = False
        chkEveryTransactionMail.Checked = False
        chkOrderTransactionMail.Checked = False
        chkTradeTransactionMail.Checked = False

        chkEveryTransactionSMS.Checked = False
        chkOrderTransactionSMS.Checked = False
        chkTraderTransactionSMS.Checked = False
    End Sub


    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' An id made only of spaces counts as empty, so the user is prompted and no server call is
        ' made.
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim strMessage As String
            Dim helper As RecordSplitter.RecordHelper
            Dim fields(4) As String
            Dim values(4) As String

            ClearAllCheckBoxes()

            ' The fields and values arrays are parallel: the field id at index n is paired with
            ' the value at index n, so the version entry carries the login key and the sub-user
            ' field carries the entered id.
            fields(0) = Constants.General.VERSION
            fields(1) = Constants.FieldIDs.int_SubUser_BackOfficeID
            values(0) = Common.Globals.LoginDetails.LoginKeyValue
            values(1) = ctlBackofficeIdControl.SubUserBackOfficeId

            strMessage = GetDataFromServer(Constants.HTTPInterfaceID.ID_Get_SubUser_Notification, fields, values, False, Nothing, False, "")

            helper = New RecordSplitter.RecordHelper(strMessage)
            ' Reply row 0 layout: column 0 is the success flag. On success, column 1 is the
            ' end-of-day flag, column 2 the mail code, columns 5 to 7 the login id, email and
            ' mobile, and column 8 the SMS code. On failure, column 1 holds the message.
            Dim lstrSuccess As String = helper.getField(0, 0) 'First this stores wether success or fail

            If lstrSuccess = Constants.General.SUCCESS_FLAG Then

                ' Any nonzero value checks the end-of-day box, not just 1.
                If helper.getField(0, 1) = 0 Then
                    chkEndOfDayMail.Checked = False
                Else
                    chkEndOfDayMail.Checked = True
                End If

                ' Mail code: 0 means none, 1 checks all three boxes, 2 checks order only and 3
                ' checks trade only. Any other code leaves all three boxes cleared.
                If helper.getField(0, 2) = 0 Then
                    chkEveryTransactionMail.Checked = False
                    chkTradeTransactionMail.Checked = False
                    chkOrderTransactionMail.Checked = False
                ElseIf helper.getField(0, 2) = 1 Then
                    chkEveryTransactionMail.Checked = True
                    chkTradeTransactionMail.Checked = True
                    chkOrderTransactionMail.Checked = True
                ElseIf helper.getField(0, 2) = 2 Then
                    chkOrderTransactionMail.Checked = True
                ElseIf helper.getField(0, 2) = 3 Then
                    chkTradeTransactionMail.Checked = True
                End If

                lblLoginID.Text = helper.getField(0, 5)
                lblDisplayEmail.Text = helper.getField(0, 6)
                lblDisplayMobileNumber.Text = helper.getField(0, 7)

                ' The SMS code in column 8 uses the same 0 to 3 scheme as the mail code.
                If helper.getField(0, 8) = 0 Then
                    chkEveryTransactionSMS.Checked = False
                    chkOrderTransactionSMS.Checked = False
                    chkTraderTransactionSMS.Checked = False
                ElseIf helper.getField(0, 8) = 1 Then
                    chkEveryTransactionSMS.Checked = True
                    chkOrderTransactionSMS.Checked = True
                    chkTraderTransactionSMS.Checked = True
                ElseIf helper.getField(0, 8) = 2 Then
                    chkOrderTransactionSMS.Checked = True
                ElseIf helper.getField(0, 8) = 3 Then
                    chkTraderTransactionSMS.Checked = True
                End If

            Else
                CommonDialog.MyMessage.Show(helper.getField(0, 1), Common.Globals.Language, Me.Text, CommonDialog.CustomDialogIcons.CRITICAL)
            End If
        Else
            CommonDialog.MyMessage.Show(LanguageTranslation.LP_SMSMail_Please_Enter_Backoffice_Code, Common.Globals.Language, Me.Text, CommonDialog.CustomDialogIcons.IMPORTANT)
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim strMessage As String
            Dim helper As RecordSplitter.RecordHelper
            Dim fields(8) As String
            Dim values(8) As String

            fields(0) = Constants.General.VERSION
            fields(1) = Constants.FieldIDs.int_SubUser_BackOfficeID
            fields(2) = Constants.FieldIDs.bitEndOFDayMailNotification
            fields(3) = Constants.FieldIDs.int_TransactionSMSMailType
            fields(4) = Constants.FieldIDs.int_EMailTransactionType
            fields(5) = Constants.FieldIDs.bitSendUncompressTradeTransactionSMS
            fields(6) = Constants.FieldIDs.bitSendUncompressOrderTransactionSMS


            values(0) = Common.Globals.LoginDetails.LoginKeyValue
            values(1) = ctlBackofficeIdControl.SubUserBackOfficeId
            ' The check box is sent as a 1 or 0 flag.
            If chkEndOfDayMail.Checked Then
                values(2) = 1
            Else
                values(2) = 0
            End If

            ' Folds the three SMS boxes into one code, tested in order. For example, order and
            ' trade checked with every unchecked gives 1, and a later refresh then shows all three
            ' boxes checked. Order alone gives 2 and trade alone gives 3. Every checked gives 1
            ' whatever the other two are.
            If Not chkEveryTransactionSMS.Checked AndAlso Not chkOrderTransactionSMS.Checked AndAlso Not chkTraderTransactionSMS.Checked Then
                values(3) = 0 'NO SMS
            ElseIf chkEveryTransactionSMS.Checked OrElse (chkTraderTransactionSMS.Checked AndAlso chkOrderTransactionSMS.Checked) Then
                values(3) = 1 'All Trasaction SMS
            ElseIf chkOrderTransactionSMS.Checked AndAlso Not chkEveryTransactionSMS.Checked AndAlso Not chkTraderTransactionSMS.Checked Then
                values(3) = 2 'Only Order Transaction SMS
            ElseIf chkTraderTransactionSMS.Checked AndAlso Not chkEveryTransactionSMS.Checked AndAlso Not chkOrderTransactionSMS.Checked Then
                values(3) = 3 'Only trade Transaction SMS
            End If

            ' The mail boxes are folded with the same rules, so every alone, or trade together
            ' with order, gives 1.
            If Not chkEveryTransactionMail.Checked AndAlso Not chkTradeTransactionMail.Checked AndAlso Not chkOrderTransactionMail.Checked Then
                values(4) = 0 'No Mail
            ElseIf chkEveryTransactionMail.Checked OrElse (chkTradeTransactionMail.Checked AndAlso chkOrderTransactionMail.Checked) Then
                values(4) = 1 'All Transaction Mail
            ElseIf Not chkEveryTransactionMail.Checked AndAlso Not chkTradeTransactionMail.Checked AndAlso chkOrderTransactionMail.Checked Then
                values(4) = 2 'Only Order Transaction mail
            ElseIf Not chkEveryTransactionMail.Checked AndAlso chkTradeTransactionMail.Checked AndAlso Not chkOrderTransactionMail.Checked Then
                values(4) = 3 'only trade transaction mail
            End If

            ' The two uncompressed-SMS flags are always sent as 0, whatever the check boxes show.
            values(5) = 0
            values(6) = 0

            strMessage = GetDataFromServer(Constants.HTTPInterfaceID.ID_Save_SubUser_Notification, fields, values, False, Nothing, False, "")

            helper = New RecordSplitter.RecordHelper(strMessage)
            Dim lstrSuccess As String = helper.getField(0, 0) 'First this stores wether success or fail

            ' On success only a confirmation is shown; the boxes are left as the user set them.
            If lstrSuccess = Constants.General.SUCCESS_FLAG Then
                CommonDialog.MyMessage.Show(LanguageTranslation.LP_SMSMail_Saved_Successfully, Common.Globals.Language, Me.Text, CommonDialog.CustomDialogIcons.IMPORTANT)
            Else
                CommonDialog.MyMessage.Show(helper.getField(0, 1), Common.Globals.Language, Me.Text, CommonDialog.CustomDialogIcons.IMPORTANT)
            End If

        Else
            CommonDialog.MyMessage.Show(LanguageTranslation.LP_SMSMail_Please_Enter_Backoffice_Code, Common.Globals.Language, Me.Text, CommonDialog.CustomDialogIcons.IMPORTANT)
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSMSMailUserAlert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Hands the shared login details to the back-office id control when the form loads, before
        ' either button can be used.
        ctlBackofficeIdControl.LoginDetails = Common.Globals.LoginDetails
    End Sub
End Class
