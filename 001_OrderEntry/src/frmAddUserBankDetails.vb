' Collects a back-office ID, bank name, account number and branch ID on a form, packs them into
' parallel name/value arrays and sends them to a server call named by AddUserBankTransaction. The
' reply is parsed with RecordHelper: a positive status in its first field clears the inputs, any
' other status keeps them, and the second field is shown either way. Each handler catches its own
' errors and shows them in a message box.
Imports RecordSplitter
Imports CommonDialog
Imports Constants
Imports SharedObject
Public Class frmAddUserBankDetails

    ''' <summary>
    ''' Enum values double as indices into SendParamName and SendParamValue, so each parameter's
    ''' name and value share a slot; SIZE equals the four real entries.
    ''' </summary>
    Enum ParametersNames
        UserBackOfficeID = 0
        BankName
        Field1
        Field2

        SIZE
    End Enum
    
    ''' <summary>
    ''' Declared with upper bound 6, so there are seven slots; btnSave_Click sets only slots 0 to 3
    ''' and the rest stay Nothing.
    ''' </summary>
    Dim SendParamName(6) As String
    Dim SendParamValue(6) As String
   
    ''' <summary>
    ''' Resets the three text boxes only; the bank combo box keeps its text.
    ''' </summary>
    Sub Clear_TextFields()

        Try

            txtBackOfficeID.Text = ""
            txtAccountNo.Text = ""
            txtBranchId.Text = ""
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try


    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim userBackOfficeId As String = Nothing
        Dim userBankName As String = Nothing
        Dim userAccountNo As String = Nothing
        Dim SendData As String = Nothing

        Dim RecHelper As RecordHelper

        Try
            ' Text is compared untrimmed, so a field holding only spaces passes here and is later
            ' sent as an empty trimmed value.
            If txtBackOfficeID.Text = String.Empty _
            OrElse cboBankName.Text = String.Empty _
            OrElse txtAccountNo.Text = String.Empty OrElse txtBranchId.Text = String.Empty Then
                MyMessage.Show("Please provide the data from the fields in order to Save.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Else

                If txtBackOfficeID.Text <> String.Empty Then
                    userBackOfficeId = txtBackOfficeID.Text
                End If
                If cboBankName.Text <> String.Empty Then
                    userBankName = cboBankName.Text.Trim
                End If
                If txtAccountNo.Text <> String.Empty Then
                    userAccountNo = txtAccountNo.Text.Trim
                End If
                SendParamName(ParametersNames.UserBackOfficeID) = UserConstants.PARAMUSERBACKOFFICEID
                SendParamValue(ParametersNames.UserBackOfficeID) = userBackOfficeId
                SendParamName(ParametersNames.BankName) = AddUserBankTransaction.f_BankName
                SendParamValue(ParametersNames.BankName) = userBankName
                SendParamName(ParametersNames.Field1) = AddUserBankTransaction.f_Field1
                SendParamValue(ParametersNames.Field1) = userAccountNo

                SendParamName(ParametersNames.Field2) = AddUserBankTransaction.f_Field2
                SendParamValue(ParametersNames.Field2) = txtBranchId.Text.Trim


                Me.Cursor = Cursors.WaitCursor
                ' The call runs on the UI thread, so the form waits here until the reply returns,
                ' with the wait cursor showing.
                SendData = GetDataFromServer(AddUserBankTransaction.SERVLET_NAME_ADDUSERBANKDETAIL, SendParamName, SendParamValue, _
                False, Nothing, False, String.Empty)
                RecHelper = New RecordHelper(SendData)
                'START Ticket 8206
                If Convert.ToInt16(RecHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default

                    MyMessage.Show(RecHelper.getField(0, 1), _
                                   gstrMyTitle, Me.Text, _
                                   CustomDialogIcons.Exclamation)
                    Clear_TextFields()

                Else
                    Me.Cursor = Cursors.Default

                    MyMessage.Show( _
                     RecHelper.getField(0, 1), _
                     gstrMyTitle, Me.Text, _
                     CustomDialogIcons.Exclamation)

                End If
                'End of START Ticket 8206
            End If
        Catch ex As Exception
            ' The cursor is reset here because the exception may come after it was set to the wait
            ' cursor.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

    End Sub

    

    Private Sub frmAddUserBankDetails_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cboBankName.Items.Add(gstrMyTitle)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

        ' Runs after Close has been requested on the form.
        Clear_TextFields()
    End Sub

   
End Class
