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

    ''' <summary>The order button does what Enter does: the order typed is checked and, when valid, sent.</summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        If ValidFormData() Then OrderConfirm()
    End Sub

    ''' <summary>
    ''' The designer makes the panel's controls under other names than its code reads them by: the
    ''' client box, the order button and the order type list are the designer's; the choices it does
    ''' not lay out (retain client, pro, delivery, client type, account, brokerage) stay at their
    ''' defaults in controls of their own.
    ''' </summary>
    Private Sub JoinDesignerControls()
        ctlBackOfficeId = BackOffice1
        pnlBackOfficeId = Panel2
        btnSend = AmendOrderbutton
        cboBookType = cboLimitsUpOrDowan
        pnlBookType = pnlLimit
        lblBookType = lblLimit
        chkRetainClient = New CheckBox : chkProClient = New CheckBox : chkDelivery = New CheckBox
        pnlClientType = New Panel : cboClientType = New ComboBox : lblClientType = New Label
        pnlPro = New Panel : CmpPanel5 = New Panel : lblAccount = New Label : btnBrokerageDetails = New GUI.cmpButton
    End Sub

End Class
