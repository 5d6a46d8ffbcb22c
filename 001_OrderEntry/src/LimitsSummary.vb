' A Windows form that queries a server for limits summaries and shows them either as labelled
' totals for one back-office id or as rows in a list control. The Load handler fills the exchange,
' market and segment combos and builds the fixed request array m_ArrInput once. Refresh and
' Details then rebuild the value array m_ArrInput2 from the controls and send both arrays to the
' same URL. Every reply starts with a status record: a non-zero first field means an error, whose
' text is in the second field. Reset is run before each Refresh, so its results always start from
' blank labels and unchecked filters.
Imports CommonDialog
Imports InheritedList
Imports LoginBackOfficeIdControl
Imports GUI
Imports MiteVia

Public Class frmLimitsSummary

#Region "Enums"

    ''' <summary>
    ''' Positions in m_ArrInput and m_ArrInput2, counting from BackOfficeId = 0 up to Market = 8, so
    ''' SIZE equals 9, the number of named slots.
    ''' </summary>
    Public Enum LimitsSummary
        BackOfficeId
        Segment
        Exchange
        Group
        Details
        ShowExchange
        ShowMarket
        ShowSegment
        Market
        SIZE
    End Enum

#End Region

#Region "Variables"

    ''' <summary>
    ''' Has 12 slots (0 to 11), so it holds every enum position plus three spare ones; it is filled
    ''' once in Load and sent unchanged with every request.
    ''' </summary>
    Private m_ArrInput(11) As String
    ''' <summary>
    ''' The values sent with each request, indexed the same way as m_ArrInput; Details resets every
    ''' slot first, but Refresh only overwrites the slots it uses.
    ''' </summary>
    Private m_ArrInput2(11) As String
    ''' <summary>
    ''' Holds the parsed reply only while a click handler runs and is set back to Nothing
    ''' afterwards.
    ''' </summary>
    Private m_objRecordHelper As RecordSplitter.RecordHelper

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sends a non-detail query: a filled back-office id gets the label summary, and a blank one
    ''' gets the list view.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' Runs before validation, so the labels and list are cleared even when the user is then
        ' told to pick Group or Individual.
        Reset()

        ' The radio buttons are mutually exclusive, so once this check passes exactly one of the
        ' two If blocks below sets the Group slot.
        If Not rbGroup.Checked AndAlso Not RbIndividual.Checked Then
            MyMessage.Show(Constants.StringsTable.SELECT_GRP_IND, MESSAGEBOX_CAPTION, CStr(0))
            Return
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The ShowExchange, ShowMarket and ShowSegment slots are not set here, so they keep values
        ' left by an earlier Details click, or Nothing before any such click.
        m_ArrInput2(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        m_ArrInput2(LimitsSummary.Exchange) = Utility.GetExchangeId(cboExchange)
        m_ArrInput2(LimitsSummary.Market) = Utility.GetMarketId(cboMarket)
        m_ArrInput2(LimitsSummary.Segment) = Utility.GetSegmentId(cboSegment)
        If rbGroup.Checked = True Then
            m_ArrInput2(LimitsSummary.Group) = Constants.StringsTable.YES_DATA
        End If
        If RbIndividual.Checked = True Then
            m_ArrInput2(LimitsSummary.Group) = Constants.StringsTable.NO_DATA
        End If
        m_ArrInput2(LimitsSummary.Details) = Constants.StringsTable.NO_DATA
        Dim objReturn As String
        Try
            objReturn = Send(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, m_ArrInput, m_ArrInput2, False, Nothing, False, Constants.StringsTable.SENDING_DETAILS)
            m_objRecordHelper = New RecordSplitter.RecordHelper(objReturn)
            ' A status of 0 means success; any other value means field (0, 1) carries the server's
            ' error message.
            If m_objRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(m_objRecordHelper.getField(0, 1).ToString, MESSAGEBOX_CAPTION, Me.Text, CustomDialogIcons.Error)
            Else
                ' Trim makes an id made only of spaces count as blank, which sends the reply to
                ' the list instead of the labels.
                If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length <> 0 Then
                    GetSummary(objReturn)
                Else
                    ShowList(objReturn)
                End If
            End If

        Catch ex As Exception
            ' The cursor is restored here as well as after the Try, so it is back to normal before
            ' the modal message box opens.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, MESSAGEBOX_CAPTION, Me.Text, CustomDialogIcons.Information)
        End Try

        m_objRecordHelper = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets every summary label to the no-data text, unchecks the three show-filters and empties
    ''' the list, so a later Details click sends NO_DATA for each filter unless the user checks it
    ''' again.
    ''' </summary>
    Private Sub Reset()
        lblBuyIntraDayTradesDisplay.Text = Constants.NO_DATA
        lblBuyDeliveryDisplay.Text = Constants.NO_DATA
        lblMTMDisplay.Text = Constants.NO_DATA
        lblIntradayTurnOverTotalDisplay.Text = Constants.NO_DATA
        lblDeliveryTurnOverTotalDisplay.Text = Constants.NO_DATA
        lblSellIntraDayTradesDisplay.Text = Constants.NO_DATA
        lblSellDeliveryTradesDisplay.Text = Constants.NO_DATA
        lblMarginUnusedDisplay.Text = Constants.NO_DATA
        lblMTMRealizedDisplay.Text = Constants.NO_DATA
        lblGrossExposureTradeDisplay.Text = Constants.NO_DATA
        lblIntraDayTurnoverTradeDisplay.Text = Constants.NO_DATA
        lblDeliveryTurnoverTradeDisplay.Text = Constants.NO_DATA
        lblOutstandingIntradayBuyDisplay.Text = Constants.NO_DATA
        lblOutstandingDelBuyDisplay.Text = Constants.NO_DATA
        lblMarginUsedDisplay.Text = Constants.NO_DATA
        lblMTMUnRealizedDisplay.Text = Constants.NO_DATA
        lblGrossExposureOrdersDisplay.Text = Constants.NO_DATA
        lblIntraDayTurnoverOrderDisplay.Text = Constants.NO_DATA
        lblDeliveryTurnoverorderDisplay.Text = Constants.NO_DATA
        lblOutstandingIntradaySellDisplay.Text = Constants.NO_DATA
        lblOutstandingDeliverySellDisplay.Text = Constants.NO_DATA
        lblMarginAvailableDisplay.Text = Constants.NO_DATA
        lblGrossExposureTotalDisplay.Text = Constants.NO_DATA

        chkExchange.Checked = False
        chkMarket.Checked = False
        chkSegment.Checked = False
        ctlLimitsSummary.Items.Clear()
    End Sub

    ''' <summary>
    ''' Fills the three combos, selects the NSECM exchange id by default and checks Group, so a
    ''' first Refresh passes the Group or Individual check.
    ''' </summary>
    Private Sub frmLimitsSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Utility.FillExchangeCombo(cboExchange, True)
        Utility.FillMarketCombo(cboMarket, True)
        Utility.FillSegmentCombo(cboSegment, True, False)
        Utility.SetExchangeId(cboExchange, Utility.GetExchangeId(NSECM))
        rbGroup.Checked = True
        m_ArrInput(LimitsSummary.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        m_ArrInput(LimitsSummary.Exchange) = Constants.MarginPositionBean.f_ExId
        m_ArrInput(LimitsSummary.Segment) = Constants.MarginPositionBean.f_CnId
        m_ArrInput(LimitsSummary.Market) = Constants.MarginPositionBean.f_MarketId
        ' These slots take module-level values as they stand; the array is not rebuilt after Load.
        m_ArrInput(LimitsSummary.Group) = U
        m_ArrInput(LimitsSummary.Details) = C
        m_ArrInput(LimitsSummary.ShowExchange) = R
        m_ArrInput(LimitsSummary.ShowMarket) = T
        m_ArrInput(LimitsSummary.ShowSegment) = B

        ctlBackOfficeId.LoginDetails = objLoginDetails
        ctlLimitsSummary.ScreenId = Constants.ScreenConstants.SCREEN_LIMIT_SUMMARY
        Try
            ' A font-size failure is swallowed so the form still opens.
            SetFontSize(Me, 8.25D)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Needs a back-office id and always asks for details, sending the three checkboxes as YES_DATA
    ''' or NO_DATA flags.
    ''' </summary>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        If ctlBackOfficeId.SubUserBackOfficeId = Constants.ELEMENT_DOESNOT_EXISTS Then
            MyMessage.Show(Constants.StringsTable.ENTER_BACKOFFICEID, MESSAGEBOX_CAPTION, CStr(0))
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim objReturn As String

        ' Every slot, spare ones included, is first set to the not-exists marker so no value from
        ' an earlier Refresh is carried into this request.
        For i As Integer = 0 To m_ArrInput2.Length - 1
            m_ArrInput2(i) = Constants.ELEMENT_DOESNOT_EXISTS
        Next

        m_ArrInput2(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        m_ArrInput2(LimitsSummary.Exchange) = Utility.GetExchangeId(cboExchange)
        m_ArrInput2(LimitsSummary.Market) = Utility.GetMarketId(cboMarket)
        m_ArrInput2(LimitsSummary.Segment) = Utility.GetSegmentId(cboSegment)
        If rbGroup.Checked = True Then
            m_ArrInput2(LimitsSummary.Group) = Constants.StringsTable.YES_DATA
        End If
        If RbIndividual.Checked = True Then
            m_ArrInput2(LimitsSummary.Group) = Constants.StringsTable.NO_DATA
        End If
        m_ArrInput2(LimitsSummary.Details) = Constants.StringsTable.YES_DATA

        If chkExchange.Checked = True Then
            m_ArrInput2(LimitsSummary.ShowExchange) = Constants.StringsTable.YES_DATA
        Else
            m_ArrInput2(LimitsSummary.ShowExchange) = Constants.StringsTable.NO_DATA
        End If
        If chkMarket.Checked = True Then
            m_ArrInput2(LimitsSummary.ShowMarket) = Constants.StringsTable.YES_DATA
        Else
            m_ArrInput2(LimitsSummary.ShowMarket) = Constants.StringsTable.NO_DATA
        End If
        If chkSegment.Checked = True Then
            m_ArrInput2(LimitsSummary.ShowSegment) = Constants.StringsTable.YES_DATA
        Else
            m_ArrInput2(LimitsSummary.ShowSegment) = Constants.StringsTable.NO_DATA
        End If

        Try
            objReturn = Send(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, m_ArrInput, m_ArrInput2, False, Nothing, False, Constants.StringsTable.SENDING_DETAILS)
            m_objRecordHelper = New RecordSplitter.RecordHelper(objReturn)
            If m_objRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(m_objRecordHelper.getField(0, 1).ToString, MESSAGEBOX_CAPTION, Me.Text, CustomDialogIcons.Error)
            Else
                ' Details replies always go to the list, whatever the id.
                ShowList(objReturn)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, MESSAGEBOX_CAPTION, Me.Text, CustomDialogIcons.Information)
        End Try

        m_objRecordHelper = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Splits the raw reply on '|' itself instead of using RecordHelper, and fills the labels only
    ''' when there are exactly 26 fields; with any other count the labels keep the no-data text set
    ''' by Reset.
    ''' </summary>
    Private Sub GetSummary(ByVal psFields As String)
        Reset()
        Dim m_arrFields As String() = psFields.Split(New Char() {"|"c})

        If m_arrFields.Length = 26 Then
            ' Fields 0 to 2 are not shown; for example, a reply whose 24th field (index 23) is
            ' 5000 puts 5000 in the margin-available label.
            lblBuyIntraDayTradesDisplay.Text = m_arrFields(3)
            lblBuyDeliveryDisplay.Text = m_arrFields(4)
            lblSellIntraDayTradesDisplay.Text = m_arrFields(5)
            lblSellDeliveryTradesDisplay.Text = m_arrFields(6)
            lblOutstandingIntradayBuyDisplay.Text = m_arrFields(7)
            lblOutstandingDelBuyDisplay.Text = m_arrFields(8)
            lblOutstandingIntradaySellDisplay.Text = m_arrFields(9)
            lblOutstandingDeliverySellDisplay.Text = m_arrFields(10)
            lblGrossExposureTotalDisplay.Text = m_arrFields(12)
            lblGrossExposureTradeDisplay.Text = m_arrFields(13)
            lblGrossExposureOrdersDisplay.Text = m_arrFields(14)
            lblIntradayTurnOverTotalDisplay.Text = m_arrFields(15)
            lblDeliveryTurnOverTotalDisplay.Text = m_arrFields(16)
            lblIntraDayTurnoverTradeDisplay.Text = m_arrFields(17)
            lblDeliveryTurnoverTradeDisplay.Text = m_arrFields(18)
            lblIntraDayTurnoverOrderDisplay.Text = m_arrFields(19)
            lblDeliveryTurnoverorderDisplay.Text = m_arrFields(20)
            lblMarginAvailableDisplay.Text = m_arrFields(23)
            ' Margin fields are not in index order: used is 11, unused 21, unrealized MTM 22,
            ' available 23.
            lblMarginUsedDisplay.Text = m_arrFields(11)
            lblMTMRealizedDisplay.Text = m_arrFields(24)
            lblMTMDisplay.Text = m_arrFields(25)
            lblMarginUnusedDisplay.Text = m_arrFields(21)
            lblMTMUnRealizedDisplay.Text = m_arrFields(22)

        End If

    End Sub

    ''' <summary>
    ''' Parses the reply again; Convert.ToInt16 throws if the status field is not a number within
    ''' Int16 range, and the calling handlers' Catch reports that.
    ''' </summary>
    Public Sub ShowList(ByVal pstrResult As String)
        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
        If Convert.ToInt16(objRecordHelper.getField(0, 0)) <> 0 Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(objRecordHelper.getField(0, 1), MESSAGEBOX_CAPTION, Me.Text, CustomDialogIcons.Error)
            Return
        Else
            ' The list is cleared before SetMessage so rows from an earlier query do not stay
            ' alongside the new ones.
            ctlLimitsSummary.Items.Clear()
            ctlLimitsSummary.SetMessage(objRecordHelper)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Changing the exchange hands the market and segment combos to Utility so that it can
        ' refill them.
        Utility.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Changing the market likewise passes all three combos to Utility.
        Utility.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub
End Class
