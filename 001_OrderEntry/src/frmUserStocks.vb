Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' The stocks that an account holds (its depository holdings), as the server lists them for the
''' account. The home page hosts it in one of its panels; the main window takes the selected
''' holding's scrip (GetCurrentKeys) and account and quantity (GetOrderData) for a sell order.
''' </summary>
Public Class frmUserStocks
    Inherits GUI.cmpForm

    Friend WithEvents pnl1 As GUI.cmpPanel
    Friend WithEvents pnl2 As GUI.cmpPanel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents txtBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnView As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList

    Private Const EXCHANGE_COLUMN As String = "EXCH"
    Private Const TOKEN_COLUMN As String = "TOKEN"
    Private Const QUANTITY_COLUMN As String = "QTY"
    Private mstrBackOfficeId As String = ""

    Public Sub New()
        pnl1 = New GUI.cmpPanel With {.Dock = DockStyle.Top, .Height = 32}
        pnl2 = New GUI.cmpPanel With {.Dock = DockStyle.Top, .Height = 4}
        Label1 = New GUI.cmpLabel With {.Text = "Account", .Location = New Point(8, 9), .AutoSize = True}
        txtBackOfficeId = New LoginBackOfficeIdControl.BackOffice With {.Location = New Point(70, 4), .Width = 200}
        btnView = New GUI.cmpButton With {.Text = "&View", .Location = New Point(280, 4), .Size = New Size(70, 24)}
        pnl1.Controls.AddRange(New Control() {Label1, txtBackOfficeId, btnView})
        ctlInheritedList = New InheritedList.InheritedList With {.Dock = DockStyle.Fill}
        Controls.Add(ctlInheritedList)
        Controls.Add(pnl2)
        Controls.Add(pnl1)
        ctlInheritedList.BringToFront()
        Name = General.MY_USERSTOCKS
        MyText = "My Stocks"
        ClientSize = New Size(640, 360)
    End Sub

    ''' <summary>
    ''' Lists the holdings of the account (the login id names the user the account belongs to).
    ''' </summary>
    Public Sub OpenDP(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        mstrBackOfficeId = If(pstrBackOfficeId, "")
        Dim lobjRecord As New RecordHelper(GetDataFromServer(UserConstants.URL_LIST_USER_STOCKS,
            New String() {UserBean.f_BackOfficeId, UserBean.f_LoginId, "", ""}, New String() {mstrBackOfficeId, If(pstrLoginId, ""), "", ""}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
            Return
        End If
        ctlInheritedList.Clear()
        ctlInheritedList.SetMessage(lobjRecord)
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click
        OpenDP(txtBackOfficeId.SubUserBackOfficeId, txtBackOfficeId.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' The selected holding's scrip key, "exchange^token" as the market watch keys its scrips;
    ''' "" when nothing is selected.
    ''' </summary>
    Public Function GetCurrentKeys() As String()
        Dim lstrToken As String = ctlInheritedList.GetSelectedValue(TOKEN_COLUMN)
        If String.IsNullOrEmpty(lstrToken) Then Return New String() {""}
        Return New String() {ctlInheritedList.GetSelectedValue(EXCHANGE_COLUMN) & "^" & lstrToken}
    End Function

    ''' <summary>
    ''' The account and the held quantity of the selected holding: "account|quantity".
    ''' </summary>
    Public Function GetOrderData() As String
        Return mstrBackOfficeId & General.DELIMETER_BAR & ctlInheritedList.GetSelectedValue(QUANTITY_COLUMN)
    End Function

End Class
