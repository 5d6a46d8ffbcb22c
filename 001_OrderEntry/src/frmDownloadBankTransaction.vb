' Windows form that downloads bank transactions for a back-office sub-user over an optional time
' range and saves them to a local file. The download handler checks the two date pickers, fills
' the shared parameter name and value arrays by BankTransParameters index, sends one HTTP request,
' and writes the reply records to disk. The load handler gives the back-office control its login
' details and stops both pickers from going past the time the form opened.
Imports Constants
Imports MiteVia

Public Class frmDownloadBankTransaction
#Region "Variables"
    ''' <summary>
    ''' Indexes into the parameter arrays; SIZE equals the count of slots actually filled.
    ''' </summary>
    Public Enum BankTransParameters
        UserId = 0
        StartTime = 1
        EndTime = 2
        SIZE = 3
    End Enum
    ''' <summary>
    ''' Declared with (6), so each array has seven entries, but only indexes 0 to 2 are ever
    ''' assigned. Being fields, they keep values between clicks, and each click overwrites the same
    ''' three slots.
    ''' </summary>
    Private _strParameterName(6) As String
    Private _strParameterValue(6) As String
    Private Const DateTimeFormat As String = "yyyy-MM-dd HH:mm"
#End Region
#Region "Methods"
    Private Sub btnDownload_Click(sender As System.Object, e As System.EventArgs) Handles btnDownload.Click
        Const strRequest As String = SearchConstants.BANK_TRANSACTION
        Dim strAppPath As String = Application.StartupPath & SearchConstants.BANK_TRANSACTION_FILE_FOLDER
        Dim strResponse, strBankTransFileName As String
        Dim strSubUserBackOfficeId As String
        Dim objFile As IO.StreamWriter = Nothing
        ' Ends with three rejection cases. An end time without a start is rejected. With both
        ' times, start must not be later than end. With only a start, it must not be in the
        ' future. With neither checked, the request goes ahead with empty times.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked Then
            CommonDialog.MyMessage.Show(NO_STARTTIME_GIVEN, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf dtpStartDateTime.Checked AndAlso dtpEndDateTime.Checked Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                CommonDialog.MyMessage.Show(INVALID_TIME, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        ElseIf dtpStartDateTime.Checked AndAlso dtpEndDateTime.Checked = False Then
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                CommonDialog.MyMessage.Show(INVALID_TIME, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        Try
            strSubUserBackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' An empty sub-user id is replaced with the all-users query value before it is sent.
            If strSubUserBackOfficeId = SearchConstants.EMPTY_STRING Then strSubUserBackOfficeId = SearchConstants.QUERY_STRING_ALL
            'Start the Request string
            'If folder do not exist then create it
            If IO.Directory.Exists(strAppPath) = False Then IO.Directory.CreateDirectory(strAppPath)
            _strParameterName(BankTransParameters.UserId) = SearchConstants.PARAMTRADEUSERID
            _strParameterValue(BankTransParameters.UserId) = strSubUserBackOfficeId
            _strParameterName(BankTransParameters.StartTime) = StartTime
            If dtpStartDateTime.Checked Then
                _strParameterValue(BankTransParameters.StartTime) = dtpStartDateTime.Value.ToString(DateTimeFormat)
            Else
                ' An unchecked picker sends an empty value rather than the picker's displayed
                ' date.
                _strParameterValue(BankTransParameters.StartTime) = EMPTY_STRING
            End If
            _strParameterName(BankTransParameters.EndTime) = EndTime
            If dtpEndDateTime.Checked Then
                _strParameterValue(BankTransParameters.EndTime) = dtpEndDateTime.Value.ToString(DateTimeFormat)
            Else
                _strParameterValue(BankTransParameters.EndTime) = EMPTY_STRING
            End If
            ' The name uses the raw sub-user id, not the substituted all-users value. An unchecked
            ' bound is stamped with the current time instead. For example, with id AB and both
            ' pickers unchecked, the result is prefix, AB_, now_, now_. ALLUSERS is appended
            ' later.
            strBankTransFileName = Application.StartupPath & CSV_PREFIX _
                                   & ctlBackOffice.SubUserBackOfficeId & UNDERSCORE
            If dtpStartDateTime.Checked Then
                strBankTransFileName = strBankTransFileName & Format(dtpStartDateTime.Value.ToString(MyApplicationSettings.ApplicationLogFileExtension), EMPTY_STRING) & UNDERSCORE
            Else
                strBankTransFileName = strBankTransFileName & Format(Now, MyApplicationSettings.ApplicationLogFileExtension) & UNDERSCORE
            End If
            If dtpEndDateTime.Checked Then
                strBankTransFileName = strBankTransFileName & Format(dtpEndDateTime.Value.ToString(MyApplicationSettings.ApplicationLogFileExtension), EMPTY_STRING) & UNDERSCORE
            Else
                strBankTransFileName = strBankTransFileName & Format(Now, MyApplicationSettings.ApplicationLogFileExtension) & UNDERSCORE
            End If

            Cursor = Cursors.WaitCursor
            strResponse = CommonFunctions.SendHttpRequest(strRequest, _strParameterName, _strParameterValue, False, Nothing, False, EMPTY_STRING)
            ' The first character of the reply flags failure, and the message is the second "|"
            ' field. An empty reply makes Substring throw, which lands in the Catch below.
            If strResponse.Substring(0, 1) = REQUEST_FAILURE Then
                Cursor = Cursors.Default
                Dim arrReplyParts() As String = strResponse.Split("|"c)
                CommonDialog.MyMessage.Show(arrReplyParts(1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            Else
                Dim strLine() As String = strResponse.Split("~"c)
                Dim strFullFileName As String = strBankTransFileName & ALLUSERS
                objFile = New IO.StreamWriter(strFullFileName)
                ' Starting at 1 skips whatever comes before the first "~". For example, "S~a~b"
                ' writes the two lines a and b.
                For intLoopCounter As Integer = 1 To strLine.Length - 1
                    objFile.WriteLine(strLine(intLoopCounter))
                    objFile.Flush()
                Next

                objFile.Close()
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(BANK_TRANSACTIONS_DOWNLOADED & strBankTransFileName, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            End If

        Catch excp As Exception
            Cursor = Cursors.Default
            ' Closes a partly written file so its handle is released after an error.
            If Not objFile Is Nothing Then objFile.Close()
            CommonDialog.MyMessage.Show(SomethingWrong & excp.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.[Error])
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadBankTransaction_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = logindetailsdatawithUS
        ' Caps both pickers at the moment of loading, so later times cannot be chosen while the
        ' form stays open.
        dtpStartDateTime.MaxDate = Now
        dtpEndDateTime.MaxDate = Now
        Try
            ' Appearance errors are swallowed so the form still opens.
            CommonFunctions.SetAppearance(Me, 8.25D)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
