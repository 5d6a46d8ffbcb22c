' Builds a gapping-down-today scanner query from the form's exchange, segment, market, group or
' series, and top-count filters, and sends it to the server without waiting for the reply. The
' reply is handled in ReceivedResponse, which fills the inherited list or shows the server's
' message. Changing the exchange or market refills the dependent combos through gobjUtilityEMS,
' and the market decides whether the group/series combo is shown and what list it holds. Create MW
' reads the selected rows into mScriptCollection through MW, removes duplicates, and opens a
' temporary market watch from that collection. Closing only hides the form, so the same instance
' and its selections are reused.
Imports Table_Dispatcher
Imports Utilities
Imports Constants
Imports System.ComponentModel
Imports CommonDialog
Imports GUI.ControlHelpers
Imports KeyMaps
Imports Search
Imports ZALRORO

Public Class frmListGappingDownToday
    Implements IBaseForm

    ''' <summary>
    ''' InitializeComponent has to run first because InitExchangeCombos works on combos that it
    ''' creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitExchangeCombos()
    End Sub

    ''' <summary>
    ''' Each member's position is its slot in the parallel key and value arrays built in
    ''' FillListView, so ExchangeId is slot 0 and Market is slot 2, and reordering members moves
    ''' data between slots.
    ''' </summary>
    Public Enum Parameters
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
    ''' Loads the exchange, market and segment combos, then selects the exchange whose id matches
    ''' EX_ZALVITRO_VALUE as the default.
    ''' </summary>
    Private Sub InitExchangeCombos()
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        gobjUtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)

        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
        gobjUtilityEMS.SetExchangeId(CType(cboExchange, ComboBox), gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Each request field's key and value share an index, taken from Parameters. The reply is
    ''' delivered later to ReceivedResponse through the ResponseReturned delegate.
    ''' </summary>
    Public Sub FillListView()
        Dim pctlKeys As String()
        Dim pctlValues As String()

        ' ReDim with an upper bound of 9 gives slots 0 to 9, and any slot not assigned below stays
        ' Nothing.
        ReDim pctlKeys(9)
        ReDim pctlValues(9)

        pctlKeys(Parameters.ExchangeId) = Constants.TopGainerBean.f_ExId
        pctlValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))

        pctlKeys(Parameters.SegmentId) = Constants.TopGainerBean.f_SegmentId
        pctlValues(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(CType(cboSegment, ComboBox))

        pctlKeys(Parameters.Market) = Constants.TopGainerBean.f_Market
        pctlValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(CType(Me.cboMarket, ComboBox))

        pctlKeys(Parameters.GROUP) = a.fn.퀵퀪()
        pctlValues(Parameters.GROUP) = Me.cboGroupSeries.Text

        pctlKeys(Parameters.Top) = a.fn.큖퀯()
        pctlValues(Parameters.Top) = CboTop.Text

        pctlKeys(Parameters.High) = a.fn.퀁퀅()
        pctlValues(Parameters.High) = General.LOW

        Dim pResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ReceivedResponse)

        ' If sending fails, the error is shown and the list keeps its earlier rows, because only
        ' ReceivedResponse clears it.
        Try
            GetDataFromServer(ScannerRequests.GAPPING_DOWN_TODAY, pctlKeys, pctlValues, False, pResponse, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.ERROR_ICON)
        End Try
    End Sub

    ''' <summary>
    ''' The group/series controls start hidden because only the market handler shows them, for
    ''' equity. A first query runs here so the form opens with data.
    ''' </summary>
    Private Sub frmListGappingDown_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE

        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString(a.fn.큖퀷())
        FillListView()
        큕.퀭.큕(Me, pnlSearch, "Down Trending Stocks", 3, ctlInheritedList, dockmanger)
        cboGroupSeries.SelectedValue = 0
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region


    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance alive for reuse, and the group
    ''' selection is reset for its next showing.
    ''' </summary>
    Private Sub frmListGappingDownToday_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cboGroupSeries.SelectedValue = 0

        Me.Hide()
        e.Cancel = True
    End Sub

#Region "Exchange Handler"

    ''' <summary>
    ''' Refilling the market and segment combos for the new exchange is left to the shared utility.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), False, Nothing, False)
        ' Cleared before the market check so that a non-equity market, or an exchange other than
        ' ZALVITRO or NSE, is left with no stale group or series list.
        cboGroupSeries.DataSource = Nothing
        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True

            ' With an equity market, ZALVITRO gets a "Group" list and NSE a "Series" list, while
            ' any other exchange leaves the combo visible but empty.
            If cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then

                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True, True)
            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                lblGroupSeries.Text = "Series"
                If mblnAnyExchangeSelected OrElse mblnAnySeriesSelected Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub
#End Region

#Region " Create MW "

    Private Sub btnCreateMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CreateMW()
    End Sub

    ''' <summary>
    ''' Nothing happens when the list is empty, and a market watch opens only if MW resolved at
    ''' least one script. The new watch is kept in mTemporaryMW.
    ''' </summary>
    Private Sub CreateMW()
        If Me.ctlInheritedList.Items.Count > 0 Then
            MW()
            If Not Me.mScriptCollection Is Nothing AndAlso Me.mScriptCollection.Count > 0 Then
                Me.mSearchEventArgs = New SearchEventArgs(Me.mScriptCollection, Nothing, "")
                Me.mTemporaryMW = New TemporaryMW("Down Trending Stocks", Me.mSearchEventArgs, ScreenConstants.SCREEN_SNAPQUOTE, False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three arrays are read from the selected rows and are matched by index, so entry i of
    ''' each belongs to the same row. The exchange and token column names come from the key map
    ''' through MyBase.GetValue.
    ''' </summary>
    Private Sub MW()
        Dim pScript As Utilities.IScript
        Dim lstrExchangeId As String
        Dim lstrMarketId As String
        Dim lstrToken As String

        Dim strToBeVerified As String

        Dim lstrExchangeIds() As String
        Dim lstrMarketNames() As String
        Dim lstrTokens() As String

        Dim ls As New System.Collections.ArrayList

        lstrExchangeIds = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        lstrMarketNames = Me.ctlInheritedList.GetAllTheSelectedValues(a.fn.큵큑())
        lstrTokens = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)

        ' The collection is replaced before the checks, so an early exit still leaves no scripts
        ' from an earlier run.
        Me.mScriptCollection = New Utilities.ScriptCollection

        ' If the first selected entry lacks any of the three values, a warning is shown and no
        ' scripts are built.
        If lstrExchangeIds(0) Is Nothing OrElse lstrMarketNames(0) Is Nothing OrElse lstrTokens(0) Is Nothing Then
            MyMessage.Show(a.fn.퀠큆(), gstrMyTitle, Me.Text, CustomDialogIcons.WARNING_ICON)
            Exit Sub
        End If
        For lintCounter As Integer = 0 To lstrExchangeIds.Length - 1

            ' A row with a blank exchange, market or token is skipped rather than reported.
            If lstrExchangeIds(lintCounter).Trim.Length > 0 AndAlso lstrMarketNames(lintCounter).Trim.Length > 0 AndAlso lstrTokens(lintCounter).Trim.Length > 0 Then

                lstrExchangeId = gobjUtilityEMS.GetExchangeId(lstrExchangeIds(lintCounter).Trim)

                lstrMarketId = gobjUtilityEMS.GetMarketId(lstrMarketNames(lintCounter).Trim)
                lstrToken = lstrTokens(lintCounter).Trim

                ' For token 1234, exchange id 1 and market id 2 the key is "1234_1_2", so a row
                ' that repeats an earlier instrument adds nothing.
                strToBeVerified = lstrToken & "_" & lstrExchangeId & "_" & lstrMarketId

                If Not ls.Contains(strToBeVerified) Then
                    ls.Add(strToBeVerified)

                    pScript = gobjUtilityScript.GetScript(CInt(lstrExchangeId), CLng(lstrToken), CInt(lstrMarketId))

                    ' A key the script store cannot resolve is still recorded in ls but adds no
                    ' script.
                    If Not pScript Is Nothing Then
                        Me.mScriptCollection.Add(pScript)
                    End If

                End If

            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Returns the requested name unchanged. MW calls MyBase.GetValue, not this function.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function


    ''' <summary>
    ''' The reply can arrive off the UI thread, so the call is re-posted with BeginInvoke and this
    ''' pass returns at once. On the UI thread the list is cleared first. A status of 0 in field 0
    ''' of record 0 passes the whole response to the list, and any other status shows field 1 as the
    ''' message.
    ''' </summary>
    Private Sub ReceivedResponse(ByVal httpResponse As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ReceivedResponse), httpResponse)
            Exit Sub
        End If

        ctlInheritedList.ClearObjects()

        Dim prh As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(httpResponse)

        If Convert.ToInt16(prh.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(httpResponse)
        Else
            MyMessage.Show(prh.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.WARNING_ICON)
        End If


    End Sub

#Region " MW "

    ''' <summary>
    ''' Set by CreateMW and MW. mScriptCollection holds only the scripts from the last Create MW
    ''' run.
    ''' </summary>
    Private mTemporaryMW As TemporaryMW
    Private mSearchEventArgs As SearchEventArgs
    Private mScriptCollection As Utilities.ScriptCollection

#End Region

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean
End Class
