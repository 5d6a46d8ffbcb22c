Partial Public Class frmFastOrderEntryPanel

    ''' <summary>
    ''' Every control's keys go through SetKeys (Enter confirms the order, Escape closes), and the
    ''' cash order types are offered.
    ''' </summary>
    Private Sub frmFastOrderEntryPanel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SetKeyDownOnEachControl(Me.Controls)
        BindOrderTypesCash()
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the panel, so the same panel and its settings serve the next
    ''' order.
    ''' </summary>
    Private Sub frmFastOrderEntryPanel_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            mblnIsPopupClosed = True
            e.Cancel = True
            Hide()
        End If
    End Sub

End Class
