' Lets the user add a named link: the OK handler checks the name and URL, rejects a name already
' in the stored help-URL list, then raises LinkAdded, saves the entry to settings and closes the
' form. Cancel closes without saving or notifying anyone.
Imports Constants.cFONTS
Imports Constants.cCOLOR
Imports Constants.cMESSAGE
Imports Constants.cSEPARATOR
Imports Helpers

Public Class frmAddingUsefullLink
    ''' <summary>
    ''' Raised only after every check passes, carrying the untrimmed name and URL text.
    ''' </summary>
    Public Event LinkAdded(ByVal pstrLinkName As String, ByVal pstrLinkURL As String)

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' The blank check trims, so whitespace-only input is rejected, but the untrimmed text is
        ' what gets stored.
        If txtUrl.Text.Trim.Length = 0 OrElse txtLinkName.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(MESSAGE_NAME_AND_URL_CAN_NOT_BE_BLANK, gstrMyTitle, MESSAGE_OK, CommonDialog.CustomDialogIcons.WARNING)
            Return
        ElseIf txtLinkName.Text.Contains(CStr(ColumnDelimiter)) Then
            CommonDialog.MyMessage.Show("Link name can not contain """ & CStr(ColumnDelimiter) & """.", gstrMyTitle, MESSAGE_OK, CommonDialog.CustomDialogIcons.WARNING)
            Return
        Else
            'Checking Links name is unique or not.
            Dim listOfChildNodesCollection As ArrayList = SettingsHelp.GetStringArray(SETTINGS_HELP_URL_LIST)
            Dim ListOfChildNodes() As String
            If listOfChildNodesCollection IsNot Nothing AndAlso listOfChildNodesCollection.Count > 0 Then
                Dim strLinkname As String = txtLinkName.Text
                Dim singlekey As String
                Dim I As Integer
                For I = 0 To listOfChildNodesCollection.Count - 1
                    ' Each stored entry is split on "|" and its first field is taken as the
                    ' existing name; the match is exact and case-sensitive.
                    ListOfChildNodes = CStr(listOfChildNodesCollection.Item(I)).Split("|"c)
                    singlekey = ListOfChildNodes(0)
                    If strLinkname = singlekey Then
                        CommonDialog.MyMessage.Show(MESSAGE_LINKNAME_ALREADY_EXIST, gstrMyTitle, MESSAGE_OK, CommonDialog.CustomDialogIcons.WARNING)
                        Exit Sub
                    End If
                Next
            End If
            ' Listeners are notified before the entry is written to settings.
            RaiseEvent LinkAdded(txtLinkName.Text, txtUrl.Text)
            SettingsHelp.SaveStringArray(SETTINGS_HELP_URL_LIST, txtLinkName.Text + ColumnDelimiter + txtUrl.Text, True)
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
