' Shows a choice of four reasons and reports the user's pick to listeners of the Reason event
' before closing. Load adds the items with ids 1 to 4 and preselects the first. OK raises the
' selected item's id, or shows a message if nothing is selected, and Cancel raises 0.
Partial Public Class frmInstitutionalReason

    Public Event Reason(ByVal pintReasonId As Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmInstitutionalReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboReason.Items.Add(New ComboBoxValues(Constants.CbovalPlacedOfficeReason, 1))
        cboReason.Items.Add(New ComboBoxValues(Constants.CbovalExecutedOfficeReason, 2))
        cboReason.Items.Add(New ComboBoxValues(Constants.CbovalPlacedInstitutionalReason, 3))
        cboReason.Items.Add(New ComboBoxValues(Constants.CbovalExecutedInstitutionalReason, 4))
        cboReason.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not cboReason.SelectedItem Is Nothing Then
            RaiseEvent Reason(CInt(CType(cboReason.SelectedItem, ComboBoxValues).Id))
            Me.Close()
        Else
            CommonDialog.MyMessage.Show(Constants.MsgPleaseSelectReason, gstrMyTitle, Me.Text, CType(1, CommonDialog.CustomDialogIcons))
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Zero matches no id added on load, so listeners can tell a cancel from a choice.
        RaiseEvent Reason(0)
        Me.Close()
    End Sub
End Class
