' Runs a bearish scanner request against a server using the exchange, segment, market, group and
' top filters on the form, and shows the reply in the inherited list. FillListView builds name and
' value arrays and passes OnResponseReceived as the callback. The callback moves back onto the UI
' thread, checks the status field of the first record, and either hands the whole reply to the
' list or shows the returned message. Exchange and market changes cascade through the combos and
' decide whether a group or series list is offered. Create Market Watch turns the selected rows
' into a de-duplicated script collection and opens a temporary market watch from it.
#Region "Namespaces"
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Utilities
Imports Search
Imports KeyMaps
Imports CommonDialog

#End Region

Public Class frmBearish
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Names the scanner filters; FillListView labels its values with literal strings rather than
    ''' these members.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        Size
    End Enum
    ''' <summary>
    ''' Replaced each time CreateMarketWatch finds at least one script.
    ''' </summary>
    Dim mMarketWatch As TemporaryMW
    Dim receviedSearchArgs As SearchEventArgs
    ''' <summary>
    ''' Rebuilt by ReadyForTradingDetailedList on every call, then read by CreateMarketWatch.
    ''' </summary>
    Dim mScriptCollection As ScriptCollection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent so the combos it fills already exist.
        intializeControls()
    End Sub

    Private Sub intializeControls()
        gobjUtilityEMS.FillExchangeCombo((cboExchange), False)
        gobjUtilityEMS.FillMarketCombo((cboMarket), False)
        gobjUtilityEMS.FillSegmentCombo((cboSegment), False, False)
        ' The default exchange is picked only after all three combos have been filled.
        gobjUtilityEMS.SetExchangeId((cboExchange), gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub

    Public Sub FillListView()
        ' New String(9) gives slots 0 to 9, but only slots 0 to 5 are filled; the rest stay
        ' Nothing.
        Dim FirstValue() As String = New String(9) {}
        Dim SecValue() As String = New String(9) {}

        FirstValue(0) = "Exchange"
        SecValue(0) = gobjUtilityEMS.GetExchangeId((cboExchange))
        FirstValue(1) = "Segment"
        SecValue(1) = gobjUtilityEMS.GetSegmentId((cboSegment))
        FirstValue(2) = "Instrument"
        SecValue(2) = gobjUtilityEMS.GetMarketId((cboMarket))
        FirstValue(3) = "Group"
        SecValue(3) = cboGroupSeries.Text
        FirstValue(4) = "Top"
        SecValue(4) = CboTop.Text
        FirstValue(5) = "Size"
        ' Size is always sent as 50, whatever the form shows.
        SecValue(5) = "50"
        ' The reply may arrive on another thread, which OnResponseReceived allows for.
        Dim del As New HTTPHelper.ResponseReturned(AddressOf OnResponseReceived)
        Try
            GetDataFromServer(ScannerRequests.BEARISH, FirstValue, SecValue, False, del, False, "")
        Catch ex As Exception
            ' Only exceptions raised while sending land here; errors reported by the server come
            ' back through OnResponseReceived.
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub frmBearish_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        ' FindString returns -1 when no entry matches, and that leaves the combo with no
        ' selection.
        CboTop.SelectedIndex = CboTop.FindString("6 Digit")
        ' Runs while the group combo is hidden, but its Text is still sent.
        Me.FillListView()
        큕.퀭.큕(Me, pnlSearch, "Top Bullish Script", 3, ctlInheritedList, dockmanger)
        ' Setting index 0 on an empty list would throw, so the count is checked first.
        If cboGroupSeries.Items.Count > 0 Then
            cboGroupSeries.SelectedIndex = 0
        End If
    End Sub

    Private Sub SearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub CloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged((cboExchange), (cboMarket), (cboSegment), False, Nothing, False)
        ' Moving the market back to its first entry raises MarketIndexChanged when the index
        ' actually changes, and that rebuilds the group or series list.
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub MarketIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged((cboExchange), (cboMarket), (cboSegment), False, Nothing, False)
        ' Cleared first so that a non-equity market leaves no stale group list behind.
        cboGroupSeries.DataSource = Nothing
        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            ' On any equity exchange other than these two, the combo is shown with no data source.
            If cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then
                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), True, True)
            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                lblGroupSeries.Text = "Series"
                If Not mblnAnyExchangeSelected AndAlso Not mblnAnySeriesSelected Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CreateMarketWatch()
    End Sub

    Private Sub CreateMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            ReadyForTradingDetailedList()
            If Not mScriptCollection Is Nothing AndAlso mScriptCollection.Count > 0 Then
                Me.receviedSearchArgs = New SearchEventArgs(mScriptCollection, Nothing, "")
                Me.mMarketWatch = New TemporaryMW("Top Bullish Script", receviedSearchArgs, a.fn.큨퀜(), False, False, True)
            End If
        End If
    End Sub

    Private Sub ReadyForTradingDetailedList()
        Dim objScript As IScript
        Dim strExchId() As String
        Dim strMarketId() As String
        Dim arrSegmentId() As String
        Dim strExchangeId As String
        Dim strSegmentId As String
        Dim strToken As String
        Dim arrMarketKeys As New ArrayList
        ' Column names come through the key maps, but the instrument column is addressed by the
        ' literal "&Instrument".
        strExchId = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        arrSegmentId = Me.ctlInheritedList.GetAllTheSelectedValues("&Instrument")
        strMarketId = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)
        mScriptCollection = New ScriptCollection
        ' The three arrays are read by the same row index, so they are treated as parallel lists.
        If strExchId(0) IsNot Nothing AndAlso arrSegmentId(0) IsNot Nothing _
              AndAlso Not strMarketId(0) Is Nothing Then
            Dim strKey As String
            Dim index As Integer
            For index = 0 To strExchId.Length - 1
                If strExchId(index).Trim.Length > 0 AndAlso arrSegmentId(index).Trim.Length > 0 _
                    AndAlso strMarketId(index).Trim.Length > 0 Then
                    strExchangeId = gobjUtilityEMS.GetExchangeId(strExchId(index).Trim)
                    strSegmentId = gobjUtilityEMS.GetMarketId(arrSegmentId(index).Trim)
                    strToken = strMarketId(index).Trim
                    ' For example, token 500325 on exchange 1 and segment 2 gives "500325_1_2", so
                    ' duplicate selected rows add only one script.
                    strKey = strToken & "_" & strExchangeId & "_" & strSegmentId
                    If Not arrMarketKeys.Contains(strKey) Then
                        arrMarketKeys.Add(strKey)
                        ' Rows whose script cannot be found are skipped, so the collection can end
                        ' up empty and CreateMarketWatch then opens nothing.
                        objScript = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(strToken), CInt(strSegmentId))
                        If Not objScript Is Nothing Then
                            Me.mScriptCollection.Add(objScript)
                        End If
                    End If
                End If
            Next
        Else
            ' Shown when the first selected row has no exchange, instrument or token value.
            MyMessage.Show(InvalidPort, gstrMyTitle, Text, CustomDialogIcons.Warning)
        End If
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        ' Returns the requested name unchanged.
        Return pstrName
    End Function

    Private Sub OnResponseReceived(ByVal FromQueue As String)
        If Me.InvokeRequired Then
            ' BeginInvoke queues the same call on the UI thread and returns at once, so the code
            ' below only ever runs on the UI thread.
            Me.BeginInvoke(New Action(Of String)(AddressOf OnResponseReceived), FromQueue)
            Return
        End If
        Dim objRecordHelper As New RecordHelper(FromQueue)
        ' Field (0,0) holds the status, and 0 passes the whole raw reply to the list.
        ' Convert.ToInt16 throws if the field is not numeric.
        If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
            Me.ctlInheritedList.SetMessage(FromQueue)
        Else
            ' On a non-zero status, field (0,1) supplies the message text.
            MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Warning)
        End If
    End Sub

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean

    ''' <summary>
    ''' Message text used when the selected rows lack the values needed to build script keys.
    ''' </summary>
    Private Const InvalidPort As String = "InvalidPort"

End Class
