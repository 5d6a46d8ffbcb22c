' Downloads a user's payout transactions for an optional date range and saves them as a text file.
' On load, the form binds the back-office control to the utility login and caps both date pickers
' at the moment the form opened. The download handler first validates the checked dates. It then
' picks the sub-user id, or the main user id, and fills two parallel arrays by enum index. It
' calls GetDataFromServer and either shows the error text or writes the "~"-separated records to a
' file named from the user id and the dates.
Imports GUI
Imports CommonDialog

Public Class frmDownloadUserPayoutTransaction
    Inherits cmpForm

    ''' <summary>
    ''' Shared index into both arrays: UserId is 0, StartTime 1 and EndTime 2, so the entries at the
    ''' same index in the two arrays belong together.
    ''' </summary>
    Enum UserPayoutTransParameters
        UserId
        StartTime
        EndTime
        SIZE
    End Enum
    ''' <summary>
    ''' Server time format with minutes on a 24-hour clock, so 2:05 PM goes out as "14:05" after the
    ''' date and seconds are dropped.
    ''' </summary>
    Private Const c_GetUserPayoutTransactionRequest As String = "yyyy-MM-dd HH:mm"

    ''' <summary>
    ''' Upper bound 6 gives seven slots, but this form fills only slots 0 to 2. The fields live as
    ''' long as the form, and each click overwrites those slots.
    ''' </summary>
    Dim m_GetUserPayoutTransactionArr(6) As String
    Dim m_GetUserPayoutTransactionsResponseArr(6) As String

    Private Sub frmDownloadUserPayoutTransaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' Dates later than this moment cannot be picked, but the limit stays fixed at the time the
        ' form loaded.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
    End Sub

    Private Sub btnDownload_Click(sender As System.Object, e As System.EventArgs) Handles btnDownload.Click
        Dim strDownloadUsers As String
        Dim strTradeLogDestinationFolder As String = Application.StartupPath & My.Resources.UserTransactionFolder

        Dim strFileNameWithPath As String
        Dim objTradeLogFileWriter As System.IO.StreamWriter = Nothing
        Dim strSubUserBackOfficeId As String

        ' An end date without a start date is rejected.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True Then
            MyMessage.Show(My.Resources.utxndnlwt, gstrMyTitle, Text, CustomDialogIcons.Information)
            Return
        End If

        If dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = True Then
            ' Equal start and end times pass, because only a strictly later start is refused.
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MyMessage.Show(My.Resources.utxngrtstartdate, gstrMyTitle, Text, CustomDialogIcons.Information)
                Return
            End If
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = False Then
            ' With only a start date, it must not lie in the future.
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                MyMessage.Show(My.Resources.utxngrtstartdate, gstrMyTitle, Text, CustomDialogIcons.Information)
                Return
            End If
        End If

        Try
            ' Check whether the user is sub user or main user
            strSubUserBackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' An empty sub-user id falls back to the main user for the request and the file name.
            If strSubUserBackOfficeId = String.Empty Then
                strSubUserBackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
            End If

            ' Destination folder for Trade Log
            If Not IO.Directory.Exists(strTradeLogDestinationFolder) Then
                IO.Directory.CreateDirectory(strTradeLogDestinationFolder)
            End If

            m_GetUserPayoutTransactionArr(UserPayoutTransParameters.UserId) = Constants.UserBean.f_LoginId
            m_GetUserPayoutTransactionsResponseArr(UserPayoutTransParameters.UserId) = strSubUserBackOfficeId

            m_GetUserPayoutTransactionArr(UserPayoutTransParameters.StartTime) = My.Resources.startTime
            ' An unchecked picker sends an empty string rather than a default time.
            If dtpStartDateTime.Checked = True Then
                m_GetUserPayoutTransactionsResponseArr(UserPayoutTransParameters.StartTime) = dtpStartDateTime.Value.ToString(c_GetUserPayoutTransactionRequest)
            Else
                m_GetUserPayoutTransactionsResponseArr(UserPayoutTransParameters.StartTime) = String.Empty
            End If

            m_GetUserPayoutTransactionArr(UserPayoutTransParameters.EndTime) = My.Resources.endTime
            If dtpEndDateTime.Checked = True Then
                m_GetUserPayoutTransactionsResponseArr(UserPayoutTransParameters.EndTime) = dtpEndDateTime.Value.ToString(c_GetUserPayoutTransactionRequest)
            Else
                m_GetUserPayoutTransactionsResponseArr(UserPayoutTransParameters.EndTime) = String.Empty
            End If

            ' Create file name
            strFileNameWithPath = Application.StartupPath & My.Resources.UserTransactionFolder & strSubUserBackOfficeId & "-"

            ' Builds the name as user id, "-", start part, suffix, end part, suffix. An unchecked
            ' picker uses the current time in its part.
            If dtpStartDateTime.Checked = True Then
                strFileNameWithPath = strFileNameWithPath & Format(dtpStartDateTime.Value.ToString(My.Resources.GetTradeLogDateTimeFormat), String.Empty) & My.Resources.Trdlogsubstring
            Else
                strFileNameWithPath = strFileNameWithPath & Format(Now, My.Resources.GetTradeLogDateTimeFormat) & My.Resources.Trdlogsubstring
            End If
            If dtpEndDateTime.Checked = True Then
                strFileNameWithPath = strFileNameWithPath & Format(dtpEndDateTime.Value.ToString(My.Resources.GetTradeLogDateTimeFormat), String.Empty) & My.Resources.Trdlogsubstring
            Else
                strFileNameWithPath = strFileNameWithPath & Format(Now, My.Resources.GetTradeLogDateTimeFormat) & My.Resources.Trdlogsubstring
            End If

            Me.Cursor = Cursors.WaitCursor

            strDownloadUsers = GetDataFromServer(My.Resources.GetUserPayoutTransaction, m_GetUserPayoutTransactionArr, m_GetUserPayoutTransactionsResponseArr, False, Nothing, False, String.Empty)
            ' Substring(0, 1) throws on an empty response, and the Catch below reports that as a
            ' general problem.
            If strDownloadUsers.Substring(0, 1) = My.Resources.NAK Then
                Me.Cursor = Cursors.Default
                ' Split error message from Exception 
                Dim strErrorRecord() As String
                ' The error text is the second "|" field. A reply with no "|" makes index 1 throw
                ' into the Catch.
                strErrorRecord = strDownloadUsers.Split("|"c)
                MyMessage.Show(strErrorRecord(1), gstrMyTitle, Text, CustomDialogIcons.Reject)
            Else
                ' Split records by eol char
                Dim strupdate() As String = strDownloadUsers.Split("~"c)

                ' Create stream writer
                Dim strTradeLogFile As String = strFileNameWithPath & My.Resources.TxtExtension
                ' Opening the writer this way overwrites any existing file with the same name.
                objTradeLogFileWriter = New System.IO.StreamWriter(strTradeLogFile)

                ' Each "~"-separated record becomes one line, and every line is flushed so that
                ' partial output reaches the disk if a later write fails.
                For intCount As Integer = 0 To strupdate.Length - 1
                    objTradeLogFileWriter.WriteLine(strupdate(intCount))
                    objTradeLogFileWriter.Flush()
                Next
                objTradeLogFileWriter.Close()

                Me.Cursor = Cursors.Default
                ' The success message shows the path without the text extension.
                MyMessage.Show(My.Resources.DataDownsucc & strFileNameWithPath, gstrMyTitle, Text, CustomDialogIcons.Information)
            End If
        Catch Ex As System.Exception
            Me.Cursor = Cursors.Default
            ' Closes a writer left open when an exception hit mid-write.
            If Not objTradeLogFileWriter Is Nothing Then
                objTradeLogFileWriter.Close()
            End If
            MyMessage.Show(My.Resources.Problemoccured & Ex.Message, gstrMyTitle, Text, CustomDialogIcons.Reject)
        End Try
        ' Resets the cursor on every path, including the validation-free success and error
        ' branches.
        Me.Cursor = Cursors.Default
    End Sub
End Class
