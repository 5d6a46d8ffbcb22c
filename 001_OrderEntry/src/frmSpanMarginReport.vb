''' <summary>
''' Fetches the span margin report for the market chosen in cmbMarket and shows it in the inherited
''' list control. On Load the first market is selected and SearchReport runs, and Refresh runs it
''' again. SearchReport sends the market as a 1-based number under the BACKOFFICEID key. A reply
''' whose first pipe field is "Text" is shown as an error message. Any other reply is parsed and
''' passed to the list.
''' </summary>
Public Class frmSpanMarginReport
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Request keys and values are three slots indexed by UserStock, and only the BackOfficeId slot
    ''' is filled here.
    ''' </summary>
    Dim sRKey(2) As String
    Dim sRValue(2) As String

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Option Parameters "

#Region "Record Constants"
    Enum UserStock
        BackOfficeId = 0
        LoginId = 1
        SIZE = 2
    End Enum
#End Region

#End Region

    Private Sub frmSpanMarginReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.cmbMarket.SelectedIndex = 0
        Me.SearchReport()
    End Sub

    Private Sub btnRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRefresh.Click
        Me.SearchReport()
    End Sub

    Private Sub SearchReport()
        Me.sRKey(UserStock.BackOfficeId) = BACKOFFICEID
        ' Market index 0 is sent as "1", index 1 as "2".
        Me.sRValue(UserStock.BackOfficeId) = CStr(cmbMarket.SelectedIndex + 1)

        Dim sRecord As String = GetDataFromServer(Constants.UserConstants.SERVLET_SPANMARGIN, Me.sRKey, Me.sRValue, False, Nothing, False, "ctlInheritedList1")
        Dim strRec As String() = sRecord.Split("|"c)

        ' A reply starting with "Text" carries an error message in its second field instead of
        ' report records.
        If strRec(0) = "Text" Then
            CommonDialog.MyMessage.Show(strRec(1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' The whole reply, not the split fields, goes to the record parser.
        Dim objRecHelper As New RecordSplitter.RecordHelper(sRecord)
        Me.ctlInheritedList.SetMessage(objRecHelper)

    End Sub

    Private Const BACKOFFICEID As String = "BACKOFFICEID"

End Class
