' Windows form that lists stocks losing momentum, filtered by exchange, segment, market and a
' top-N count. The constructor fills the filter combos and selects a default exchange; Load sets
' the list's screen id, picks 15 as top count and sends the first request, and Find sends it
' again. FillListView sends the filters as parallel name and value arrays. The reply arrives in
' FillListViewRespone, possibly off the UI thread, and is either loaded into the list or shown as
' a warning.
Imports System.ComponentModel
Imports SearchControl
Imports GUI
Imports Constants.Messages
Imports Constants
Imports UserConfiguration
Imports Constants.ScreenConstants
Imports CommonDialog
Imports Infrastructure

Public Class frmListStocksLoosingMomentum
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Init()

    End Sub

#End Region
    ''' <summary>
    ''' The values match the array slots that FillListView fills for each request parameter.
    ''' </summary>
    Public Enum Parameters
        ExchangeId = 0
        SegmentId = 1
        Market = 2
        GROUP = 3
        Top = 4
        High = 5
        Low = 6
        Size = 7
    End Enum
    Private Sub Init()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub
    Public Sub FillListView()
        ' strFields(i) holds a parameter name and strFieldsValue(i) its value, so both arrays must
        ' stay aligned index by index.
        Dim strFields(9) As String
        Dim strFieldsValue(9) As String
        strFields(0) = "ExchangeId"
        strFieldsValue(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
        strFields(1) = "SegmentId"
        strFieldsValue(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
        strFields(2) = "Market"
        strFieldsValue(2) = gobjUtilityEMS.GetMarketId(cboMarket)
        strFields(4) = "Top"
        strFieldsValue(4) = CboTop.Text
        strFields(5) = "High"
        strFieldsValue(5) = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        Dim hndRequest As Object
        ' The request is asynchronous, and FillListViewRespone receives the raw response string
        ' later.
        hndRequest = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf FillListViewRespone)

        Try
            ' Only errors raised while sending are caught here; server-reported errors are handled
            ' in the callback.
            GetDataFromServer(ScannerRequests.LOOSING_MOMENTUM, strFields, strFieldsValue, False, hndRequest, False, "List_OrdersSummary")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DarkError)
        End Try
    End Sub
    Private Sub FillListViewRespone(ByVal strResult As String)
        ' The callback may run on a worker thread, so it re-queues itself on the UI thread and
        ' returns, and controls are touched only there.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf FillListViewRespone), strResult)
            Exit Sub
        End If
        ' The list is cleared first, so a failed request leaves it empty rather than showing stale
        ' rows.
        ctlInheritedList.ClearObjects()
        Dim RecordParser As New RecordSplitter.RecordHelper(strResult)
        ' Field (0,0) is a status code, where 0 means success; a non-numeric value makes
        ' Convert.ToInt16 throw.
        If Convert.ToInt16(RecordParser.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(strResult)
        Else
            CommonDialog.MyMessage.Show(RecordParser.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End If
    End Sub
    Private Sub frmGuideListStocksLoosingMomentum_load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        ' The default of 15 is selected before FillListView sends the first request.
        CboTop.SelectedIndex = CboTop.FindString("15")
        Me.FillListView()
        큕.퀭.큕(Me, pnlSearch, "Stocks/Securities/Must Sell", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new exchange makes the shared utility refresh the dependent market and segment combos.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' The name passed in is returned unchanged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
End Class
