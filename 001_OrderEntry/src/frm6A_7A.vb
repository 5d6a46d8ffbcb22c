' Provides an entry form that sends a trade contract record to the back office and reports the
' reply. On load it fills the back-office ID and symbol controls from BOWeb, selects the first
' delivery option, and limits volume and contract value to numeric keys. In the volume box, Up and
' Down step the value by the board lot of the selected security. Add looks up that security and,
' if found, sends a field-name array and a value array built from the form, then shows the
' response. Closing the form removes it from BOWeb.Forms_Names.
Imports Constants
Imports GUI
Imports CommonDialog
Imports Utilities
Imports RecordSplitter

Partial Public Class frm6A_7A

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ctlBackOfficeID.LoginDetails = BOWeb.GetLoginDetailsWithTypeFamilyCode
        ctlSymbols.Choices = BOWeb.ScripChoices
        cboDelivery.SelectedIndex = 0
        AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtContractValue.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    ''' <summary>
    ''' Takes this instance out of the shared BOWeb.Forms_Names collection so it is no longer listed
    ''' once closed.
    ''' </summary>
    Private Sub frm6A_7A_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BOWeb.Forms_Names.Remove(Me)
    End Sub

    ''' <summary>
    ''' Up and Down step the volume by BoardLotQuantity for the current symbol and Segment; if no
    ''' security is found, the key does nothing. With a lot of 100: 250 Down gives 150, 250 Up gives
    ''' 350, and an empty box gives 100 on either key. Text that CInt cannot convert ends in the
    ''' catch block.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown
        Try
            Dim NewVolume As Long = 0
            Dim ts As TextBox = CType(sender, TextBox)
            Dim objsecurity As SecurityBase = CType(BOWeb.MemBoard.GetScript(1, 1, ctlSymbols.Text, Segment), SecurityBase)
            If objsecurity IsNot Nothing Then
                NewVolume = objsecurity.BoardLotQuantity
                If e.KeyCode = Keys.Down Then
                    ' A volume of exactly one lot stays as it is on Down instead of dropping to
                    ' zero.
                    If Not String.IsNullOrWhiteSpace(ts.Text) AndAlso CInt(ts.Text) = NewVolume Then
                        'do nothing
                    Else
                        If String.IsNullOrWhiteSpace(ts.Text) Then
                            ts.Text = NewVolume
                        Else
                            ts.Text = CInt(ts.Text) - NewVolume
                        End If
                    End If
                    ' Stepping below zero resets to one lot, so 50 Down with a lot of 100 gives
                    ' 100, not -50.
                    If CInt(ts.Text) < 0 Then
                        ts.Text = NewVolume
                    End If
                ElseIf e.KeyCode = Keys.Up Then
                    If String.IsNullOrWhiteSpace(ts.Text) Then
                        ts.Text = NewVolume
                    Else
                        ts.Text = CInt(ts.Text) + NewVolume
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

    End Sub


    ''' <summary>
    ''' Sends only when the symbol resolves to a security; its Token becomes the first value.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Dim objsecurity As SecurityBase = CType(BOWeb.MemBoard.GetScript(1, 1, ctlSymbols.Text, Segment), SecurityBase)
        If objsecurity IsNot Nothing Then
            Dim rr As New RecordHelper(BOWeb.Send(ActualTrade.TradeConstants.Order.REQ_6A_7A_ENTRY, fields6A7A, getSendData(CStr(objsecurity.Token)), False, Nothing, False, General.BLANK))
            ' On the success flag, the full response data is shown; otherwise only the second
            ' field of the first record is shown.
            If rr.getField(0, 0) = General.SUCCESS_FLAG Then
                MyMessage.Show(rr.GetActualData, Text, General.BLANK, CustomDialogIcons.Information)
            Else
                MyMessage.Show(rr.getField(0, 1), Text, General.BLANK, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show(GeneralInformation.NOT_AVAILABLE_FOR_TRADING, Text, General.BLANK, CustomDialogIcons.Information)
        End If
    End Sub
    Private Function fields6A7A() As String()
        Dim str(18) As String
        str(0) = GeneralInformation.ACTION_CODE
        str(1) = GeneralInformation.CUSTODIAN_TRADER_ID
        str(2) = GeneralInformation.ORDER_SERIAL_NO
        str(3) = GeneralInformation.ORDER_NO
        str(4) = GeneralInformation.CONTRACT_NO
        str(5) = GeneralInformation.CUST_CODE
        str(6) = GeneralInformation.BROKER_ID
        str(7) = GeneralInformation.BRANCH_CODE
        str(8) = GeneralInformation.TRADER_ID
        str(9) = GeneralInformation.OATS_ORIG_ORD
        str(10) = GeneralInformation.OATS_CUST_TYPE
        str(11) = TradeConstants.Order.CLOSE_OUT
        str(12) = GeneralInformation.SHARE_HOLDER_CODE
        str(13) = GeneralInformation.ACCOUNT_NO
        str(14) = GeneralInformation.SYMBOL
        str(15) = GeneralInformation.NSE_SEGMENT_TAG
        str(16) = GeneralInformation.TOKEN
        Return str
    End Function
    ''' <summary>
    ''' The contract number fills both slot 1 and slot 12, and slots 8, 9 and 14 are sent blank.
    ''' </summary>
    Private Function getSendData(ByVal sToken As String) As String()
        Dim str(18) As String
        str(0) = sToken
        str(1) = txtContractNumber.Text
        str(2) = txtCustodian.Text
        str(3) = txtVolume.Text
        str(4) = txtContractValue.Text
        str(5) = dtpContractDate.Value.ToString
        If radBuy.Checked Then
            str(6) = TransactionType.Market_Buy
        Else
            str(6) = TransactionType.Market_Sell
        End If
        str(7) = ctlBackOfficeID.SubUserBackOfficeId
        str(8) = General.BLANK
        str(9) = General.BLANK
        ' Only two delivery texts are mapped: the institutional value is passed on as is, and
        ' AllOrNone becomes the retail text. Any other choice leaves slot 10 as Nothing.
        If cboDelivery.Text.Trim.ToUpper = DropDownCombo.OATS_Cust_Type_Institutional Then
            str(10) = DropDownCombo.OATS_Cust_Type_Institutional
        ElseIf cboDelivery.Text.Trim.ToUpper = DropDownContract.AllOrNone Then
            str(10) = DropDownCombo.OATS_Cust_Type_Retail_Text
        End If
        str(11) = txtComment.Text
        str(12) = txtContractNumber.Text
        str(13) = CStr(dtpSettelmentDate.Value)
        str(14) = General.BLANK
        str(15) = txtSettlementNo.Text
        ' The block-deal checkbox is sent as RadioOptions.Y or RadioOptions.N.
        If chkBlockDeal.Checked Then
            str(16) = RadioOptions.Y
        Else
            str(16) = RadioOptions.N
        End If
        Return str
    End Function

End Class
