' Lets the logged-in user ask for a change of authentication image. The change button sends the
' user's login id to the server and shows either a success notice or the message from the server's
' reply. The cancel button closes the form.
Imports System.Collections.Hashtable
Imports Constants
Imports Constants.General
Imports CommonDialog

Public Class frmChangeAuthenticationImage

    Private Sub btnChangeAuthImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeAuthImage.Click
        Dim saKeyArr(2) As String
        Dim saValueArr(2) As String
        Dim strRes As String
        saKeyArr(0) = USERID
        saValueArr(0) = gobjUtilityLoginDetails.UserLoginId
        strRes = GetDataFromServer(CHANGE_AUTHENTICATION_IMAGE, saKeyArr, saValueArr, False, Nothing, False, "")
        Dim objHelper As New RecordSplitter.RecordHelper(strRes)

        ' Field (0,0) of the reply is the status. On failure, field (0,1) holds the text shown to
        ' the user.
        If objHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show("Sucessfully submitted challenge response to the Server. You will be notified shortly as per list '7' of the keyUtil.", "Change Authentication Image", "", CustomDialogIcons.Information)
        Else
            MyMessage.Show(objHelper.getField(0, 1), "Change Authentication Image", "", CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


End Class
