' Runs a gapping-up scan screen. The user picks an exchange, market and segment, plus a group or
' series for equity, and a top count. The form posts these as named parameters to a server scan
' request and loads the reply into the inherited list control on the UI thread. Load, Find and
' outside callers all go through the public FillListView, which registers the private String
' overload as the response callback. Selected rows can then be resolved into scripts and opened as
' a temporary market watch, and closing only hides the form so its state survives.
Imports Constants
Imports Utilities
Imports Search
Imports RecordSplitter
Imports HTTPRequestHelper
Imports KeyMaps
Imports CommonDialog

Partial Public Class frmListGappingUpToday
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Market watch opened by the latest CreateMW that resolved at least one script; each such call
    ''' replaces it.
    ''' </summary>
    Private objTempMW As TemporaryMW
    Private mSearchEventArgs As SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch on every CreateScriptCollection call, so it never carries scripts from
    ''' an earlier selection.
    ''' </summary>
    Dim mScript_Collection As ScriptCollection

    Public Sub New()
        'This call is required by the Windows Form Designer.

        InitializeComponent()

        ' The combos are filled here in the constructor, before Load, so the first FillListView at
        ' Load reads real exchange, segment and market ids.
        Me.InitExchangeSegmentMarket()


        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Initial method"

    'Fill all comboes with its respective values.
    Private Sub InitExchangeSegmentMarket()
        gobjUtilityEMS.FillExchangeCombo(CType(Me.cboExchange, ComboBox), True)

        gobjUtilityEMS.FillMarketCombo(CType(Me.cboMarket, ComboBox), True)

        gobjUtilityEMS.FillSegmentCombo(CType(Me.cboSegment, ComboBox), True, False)

        gobjUtilityEMS.SetExchangeId(CType(Me.cboExchange, ComboBox), gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))

    End Sub

#End Region

#Region "Send Http request"

    Public Sub FillListView()
        ' Parallel arrays indexed by Parameters keep each field name paired with its value; slots
        ' never assigned here, such as Low and Size, stay Nothing.
        Dim arrParams(9), arrValues(9) As String

        arrParams(Parameters.ExchangeId) = Constants.TopGainerBean.f_ExId
        arrValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(CType(Me.cboExchange, ComboBox))
        arrParams(Parameters.SegmentId) = Constants.TopGainerBean.f_SegmentId
        arrValues(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(CType(Me.cboSegment, ComboBox))
        arrParams(Parameters.Market) = Constants.TopGainerBean.f_Market
        arrValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(CType(Me.cboMarket, ComboBox))
        arrParams(Parameters.GROUP) = a.fn.퀵퀪()
        ' Sent as the combo's text whether or not the combo is visible.
        arrValues(Parameters.GROUP) = cboGroupSeries.Text
        arrParams(Parameters.Top) = a.fn.큖퀯()
        arrValues(Parameters.Top) = CboTop.Text
        arrParams(Parameters.High) = a.fn.퀁퀅()
        ' High is a fixed scanner constant, not a value taken from the form.
        arrValues(Parameters.High) = ScannerRequests.VALUE_HIGH

        Dim responseHandler As HTTPHelper.ResponseReturned
        ' Binds, by overload resolution, to the FillListView overload whose signature matches
        ' ResponseReturned.
        responseHandler = AddressOf Me.FillListView
        ' An exception raised while sending is shown in an error dialog and not rethrown to the
        ' caller.
        Try
            GetDataFromServer(ScannerRequests.GAPPING_UP_TODAY, _
                         arrParams, _
                         arrValues, _
                         False, responseHandler, False, "Gapping Up Scan")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.ERROR_)
        End Try
    End Sub

#End Region

#Region "Http response"

    Private Sub FillListView(ByVal response As String)
        ' The callback may arrive off the UI thread; BeginInvoke reposts the same call to the
        ' owning thread and this pass exits, so the list is only touched there.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf FillListView), response)
            Exit Sub
        End If
        ' Cleared before parsing, so a failed scan leaves an empty list rather than stale results.
        Me.ctlInheritedList.ClearObjects()
        Dim oRecordCollection As New RecordHelper(response)

        ' Field (0,0) carries the status code; on success the whole raw response goes to the list,
        ' otherwise field (0,1) is shown as the warning text.
        If Convert.ToInt16(oRecordCollection.getField(0, 0)) = HTTPHelper.ReturnValues.SUCCESS Then
            Me.ctlInheritedList.SetMessage(response)
        Else
            MyMessage.Show(oRecordCollection.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.WARNING_)
        End If
    End Sub

#End Region

#Region "Form Events"

    Private Sub frmListGappingUpToday_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        ' The default top count must be chosen before the first fill below; if FindString finds no
        ' match it returns -1, which clears the selection.
        Me.CboTop.SelectedIndex = Me.CboTop.FindString(a.fn.큖퀷())
        Me.FillListView()
        큕.퀭.큕(Me, Me.pnlSearch, "Gapping Up Scan", DockStyle.Left, Me.ctlInheritedList, dockmanger)

        Me.cboGroupSeries.SelectedValue = 0
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Me.FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance alive, so reopening shows the last scan
    ''' and filters; only the group/series selection is reset.
    ''' </summary>
    Private Sub frmListGappingUpToday_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.cboGroupSeries.SelectedValue = 0
        Me.Hide()
        e.Cancel = True
    End Sub

    'Fill Market combo as per the selection of exchange combo.
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), True, Nothing, False)

    End Sub

    'Fill GroupSeries combos as per the selection of Market combo.
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(CType(Me.cboExchange, ComboBox), CType(Me.cboMarket, ComboBox), CType(Me.cboSegment, ComboBox), False, Nothing, False)

        ' Dropping the old list first means a non-equity market, or an exchange with no branch
        ' below, leaves the combo empty.
        Me.cboGroupSeries.DataSource = Nothing

        If Me.cboMarket.Text.Equals(Constants.General.MKT_EQUITY) = False Then
            Me.lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
        Else
            Me.lblGroupSeries.Visible = True
            Me.cboGroupSeries.Visible = True


            ' ZALVITRO loads groups and NSE loads series. For any other exchange the combo stays
            ' visible but empty.
            If Me.cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then
                Me.lblGroupSeries.Text = a.fn.퀵퀪()
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(General.EX_ZALVITRO_VALUE), CInt(General.MKT_EQUITY_VALUE), True, True)
            ElseIf Me.cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                Me.lblGroupSeries.Text = a.fn.퀈큩()
                If mblnAnyExchangeSelected OrElse mblnAnySeriesSelected Then
                    Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If

        End If
    End Sub

#End Region

    Private Sub btnCreateMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CreateMW()
    End Sub

    Private Sub CreateMW()
        ' With an empty list nothing happens and no message is shown.
        If Me.ctlInheritedList.Items.Count > 0 Then
            CreateScriptCollection()
            ' The market watch opens only when at least one selected row resolved to a script.
            If Not mScript_Collection Is Nothing AndAlso mScript_Collection.Count > 0 Then
                mSearchEventArgs = New SearchEventArgs(mScript_Collection, Nothing, "Gapping Up Scan")
                objTempMW = New TemporaryMW("Gapping Up Today", mSearchEventArgs, a.fn.큨퀜(), False, False, True)
            End If
        End If
    End Sub

    Private Sub CreateScriptCollection()
        Dim objScript As IScript
        Dim arrlist As New ArrayList
        ' Three row-aligned arrays of the selected rows' exchange, market and token values; the
        ' exchange and token column names come from the base form's key map for this screen.
        Dim arrExchange() As String = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, "Gapping Up Scan"), FormColumnMap).ActualColumnName)
        Dim arrMarket() As String = Me.ctlInheritedList.GetAllTheSelectedValues(a.fn.큵큑())
        Dim arrToken() As String = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, "Gapping Up Scan"), FormColumnMap).ActualColumnName)

        Dim strScriptToken As String
        Dim strMarket As String
        Dim strExchange As String

        Dim strItemTag As String

        mScript_Collection = New Utilities.ScriptCollection
        ' Only the first element of each array is checked; if any is Nothing, a warning is shown
        ' and the collection stays empty.
        If arrExchange(0) IsNot Nothing AndAlso arrMarket(0) IsNot Nothing AndAlso arrToken(0) IsNot Nothing Then
            For counter As Integer = 0 To arrExchange.Length - 1
                ' A row with a blank exchange, market or token is skipped.
                If arrExchange(counter).Trim.Length > 0 AndAlso arrMarket(counter).Trim.Length > 0 AndAlso arrToken(counter).Trim.Length > 0 Then

                    strExchange = (gobjUtilityEMS.GetExchangeId(arrExchange(counter).Trim))
                    strMarket = (gobjUtilityEMS.GetMarketId(arrMarket(counter).Trim))
                    strScriptToken = arrToken(counter).Trim

                    ' The tab-joined key deduplicates rows. For example, token 500 with exchange
                    ' id 1 and market id 2 gives "500<tab>1<tab>2", so a second row for the same
                    ' script adds nothing.
                    strItemTag = strScriptToken & ControlChars.Tab & strExchange & ControlChars.Tab & strMarket

                    If Not arrlist.Contains(strItemTag) Then
                        arrlist.Add(strItemTag)
                        ' The key is recorded before lookup, so a script that resolves to Nothing
                        ' is dropped and is not retried for a later duplicate row.
                        objScript = gobjUtilityScript.GetScript(CInt(strExchange), CLng(strScriptToken), CInt(strMarket))

                        If Not objScript Is Nothing Then
                            mScript_Collection.Add(objScript)
                        End If
                    End If
                End If
            Next
        Else
            MyMessage.Show(a.fn.퀠큆(), gstrMyTitle, Me.Text, CustomDialogIcons.WARNING_)
        End If
    End Sub

    ''' <summary>
    ''' Positions in FillListView's parameter arrays: ExchangeId is 0 and Size is 7.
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
    ''' Echoes the requested name unchanged; the two-argument MyBase.GetValue used in
    ''' CreateScriptCollection is a separate base-form member.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean

End Class
