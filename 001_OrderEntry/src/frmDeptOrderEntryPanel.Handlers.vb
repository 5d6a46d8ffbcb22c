Partial Public Class frmDeptOrderEntryPanel

    ''' <summary>
    ''' The designer makes the panel's controls under other names than its code reads them by, in
    ''' the order of its order row: the price box before the quantity, then after it the all-or-none
    ''' box and the disclosed quantity; the settlement type is the list of its role's name, and the
    ''' deal button the panel's one button, which sends the order.
    ''' </summary>
    Private Sub JoinDesignerControls()
        txtprice = txtSpread
        chkAON = txtTickerSymbol
        txtdisclosedqty = txtTYPE
        cboSettlementType = cmpSSA
        btnBuySell = cmpToggleDefaultTIF
        AddHandler btnBuySell.Click, AddressOf btnDeal_Click
    End Sub

    ''' <summary>
    ''' The panel keeps its place and size: a minimized panel comes back where and as large as it
    ''' last was.
    ''' </summary>
    Private Sub frmDeptOrderEntryPanel_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then
            If Not dlgSize.IsEmpty Then
                WindowState = FormWindowState.Normal
                Location = dlgLocation
                Size = dlgSize
            End If
        ElseIf WindowState = FormWindowState.Normal Then
            dlgLocation = Location
            dlgSize = Size
        End If
    End Sub

End Class
