' Fetches NSE currency spot prices from the server into a list control on form load and on
' Refresh. Both paths run LoadMarketWatch, which sends exchange and market filters, splits the
' pipe-delimited reply, and either shows the failure text or hands the whole reply to the list.
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Infrastructure

Public Class frmListSpotPrice

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region "Methods"
    Private Sub frmListSpotPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMarketWatch()
    End Sub

    Private Sub LoadMarketWatch()
        ' VB sizes arrays by upper bound, so each holds five entries; only two pairs are set.
        Dim parameters(4) As String
        Dim paramValues(4) As String
        Dim returnString As String = ""
        Dim retStr() As String
        Try
            parameters(0) = SearchConstants.PARAMEXCHANGE
            paramValues(0) = EX_NSE_VALUE
            parameters(1) = SearchConstants.PARAMMARKET
            paramValues(1) = MKT_CURRENCY_VALUE

            returnString = GetDataFromServer(MY_FETCH_SPOT_PRICE_REC, parameters, paramValues, False, Nothing, False, MDI_SPOTPRICE)
            retStr = returnString.Split("|".ToCharArray)
            ' A reply such as "FAIL|No data" shows "No data"; a FAIL reply with no pipe makes
            ' retStr(1) throw, landing in the Catch below.
            If retStr(0) = FAIL Then
                ctlInheritedList.Clear()
                Me.Cursor = Cursors.Default

                MyMessage.Show(retStr(1).ToString, MSG_ERROR, Me.Text, CustomDialogIcons.ICON_ERROR)
            Else
                ' The unsplit reply is passed on, so the list control parses the records itself.
                ctlInheritedList.SetMessage(returnString)
            End If

        Catch ex As Exception
            ' Errors are logged, the list is cleared and the user is shown the error.
            Logger.WriteLog(LOG_ERR_IN_SERVER_RESPONSE & ex.Message)
            ctlInheritedList.Clear()
            Me.Cursor = Cursors.Default
            MyMessage.Show(LOG_ERR_IN_SERVER_RESPONSE & ex.Message, MSG_ERROR, Me.Text, CustomDialogIcons.ICON_ERROR)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadMarketWatch()
    End Sub
#End Region

    Private Const MDI_SPOTPRICE As String = "MDI_SPOTPRICE"
    Private Const MDI_SPOT_PRICE As String = "MDI_SPOT_PRICE"
    Private Const LIST_SPOT_PRICE As String = "LIST_SPOT_PRICE"
    Private Const FONT_NAME As String = "Tahoma"
    Private Const BTN_REFRESH As String = "BTN_REFRESH"
End Class
