' Lets the user pick exchange, market, segment, group or series and a top count. It then asks the
' server for a BULLISH scanner snapshot and shows the reply in ctlInheritedList. The constructor
' fills the static combos, Load fetches once, and Find fetches again. Each fetch passes
' HandleSnapShots as the callback, and HandleSnapShots moves onto the UI thread before reading the
' reply. The create button turns the selected rows into a ScriptCollection through SetScripts,
' which CreateScriptCollection then wraps in a TemporaryMW.
Imports Constants.FieldConstants
Imports Constants.GeneralConstants
Imports Constants.KeyConstants
Imports HTTPRequestHelper
Imports CommonDialog
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Portfolio
Imports Constants.ScreenConstants
Imports InheritedList
Imports GUI
Imports lm
Imports Search
Imports KeyMaps

Public Class frmBullish
    Implements IBaseForm

    ''' <summary>
    ''' Each member's value is a slot index in the parallel name and value arrays built by
    ''' FillListView, so ExchangeId is 0 and High is 5.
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
#Region " Private Variable Declaration & Constants"

    ''' <summary>
    ''' Set only by CreateScriptCollection, from the collection that SetScripts leaves in
    ''' PobjScripts.
    ''' </summary>
    Private PobjTempMW As TemporaryMW
    Private PobjSearchEventArgs As SearchEventArgs
    Private PobjScripts As ScriptCollection

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because the combos must exist first; selecting the
        ' exchange here can raise cboExchange_SelectedIndexChanged and cascade into the market
        ' setup.
        SetStaticControlValues()

        'Add any initialization after the InitializeComponent() call

    End Sub


#End Region
#Region "Private Function"

    Private Sub SetStaticControlValues()

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, False, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))


    End Sub

    Public Sub FillListView()


        Dim strParams As String()
        Dim strValues As String()
        Dim objResponseHandler As HTTPHelper.ResponseReturned

        ' ReDim(9) gives ten slots, and only the first six are assigned below; the rest stay
        ' Nothing.
        ReDim strParams(9)
        ReDim strValues(9)
        strParams(Parameters.ExchangeId) = Constants.TopGainerBean.f_ExId
        strValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
        strParams(Parameters.SegmentId) = Constants.TopGainerBean.f_SegmentId
        strValues(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(cboSegment)
        strParams(Parameters.Market) = Constants.TopGainerBean.f_Market
        strValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
        strParams(Parameters.GROUP) = a.fn.퀵퀪()
        strValues(Parameters.GROUP) = cboGroupSeries.Text
        strParams(Parameters.Top) = TOP_STOCKS
        strValues(Parameters.Top) = CboTop.Text
        strParams(Parameters.High) = a.fn.퀁퀅()
        strValues(Parameters.High) = ScannerRequests.VALUE_ADVANCE
        ' The reply comes back through HandleSnapShots, not as a return value.
        objResponseHandler = AddressOf HandleSnapShots
        Try
            ' Only an exception thrown by this call itself is caught and shown as a critical
            ' message.
            GetDataFromServer(ScannerRequests.BULLISH, strParams, strValues, False, objResponseHandler, False, a.fn.퀰큣())
        Catch exp As Exception
            MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Critical)
        End Try
    End Sub


#End Region

#Region " Event Handler"

    Private Sub frmBullish_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ctlInheritedList.ScreenId = SCREEN_LIST_MOSTACTIVEBYVALUE
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        ' FindString returns -1 when "10" is missing, which leaves the top-count combo with no
        ' selection.
        CboTop.SelectedIndex = CboTop.FindString(TOP_STOCK_10)

        큕.퀭.큕(Me, pnlSearch, MyText, 3, ctlInheritedList, dockmanger)

        ' The group list may be empty, for instance for a non-equity market, so index 0 is set
        ' only when an item exists.
        If cboGroupSeries.Items.Count > 0 Then
            cboGroupSeries.SelectedIndex = 0
        End If

        FillListView()

    End Sub


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged


        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Setting index 0 runs cboMarket_SelectedIndexChanged only when the index actually
        ' changes, and it throws if the market combo has no items.
        cboMarket.SelectedIndex = 0

    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' The list is cleared first, so a market other than equity ends with hidden, empty group
        ' controls.
        cboGroupSeries.DataSource = Nothing

        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then

            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False

        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True

            ' Only these two exchanges get a list; any other exchange shows the group controls
            ' with no data source.
            If cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then

                lblGroupSeries.Text = a.fn.퀵퀪()
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), True, True)

            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then

                lblGroupSeries.Text = a.fn.퀈큩()
                If mblnAnyExchangeSelected OrElse mblnAnySeriesSelected Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If

            End If


        End If

    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CreateScriptCollection()
    End Sub

    Private Sub CreateScriptCollection()

        ' With no rows there is nothing to select, so no watch is built.
        If ctlInheritedList.Items.Count > 0 Then

            SetScripts()

            If Not (PobjScripts Is Nothing) Then

                ' SetScripts can leave an empty collection, either after its alert or when no
                ' lookup succeeds, so the count is checked before building the search arguments.
                If PobjScripts.Count > 0 Then

                    PobjSearchEventArgs = New SearchEventArgs(PobjScripts, Nothing, a.fn.퀰큣())
                    PobjTempMW = New TemporaryMW(a.fn.큟큳(), PobjSearchEventArgs, a.fn.큨퀜(), False, False, True)


                End If

            End If

        End If


    End Sub

    Private Sub SetScripts()

        Dim objScriptHelper As IScript
        Dim aryListOfScripts As New ArrayList
        Dim strScriptIds As String()
        Dim strExchanges As String()
        Dim strMarkets As String()
        Dim strExchangeId As String
        Dim strMarket As String
        Dim strScript As String
        Dim strKey As String

        ' These three calls return parallel arrays of the chosen rows' exchange, market and token
        ' columns. The loop indexes all three by strExchanges' length, so the others must be at
        ' least as long.
        strExchanges = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, a.fn.퀰큣()), FormColumnMap).ActualColumnName)
        strMarkets = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, a.fn.퀰큣()), FormColumnMap).ActualColumnName)
        strScriptIds = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, a.fn.퀰큣()), FormColumnMap).ActualColumnName)

        PobjScripts = New ScriptCollection

        ' Only the first element is tested. If any column returns Nothing there, the user is
        ' alerted and PobjScripts stays empty.
        If strExchanges(0) Is Nothing OrElse strMarkets(0) Is Nothing OrElse strScriptIds(0) Is Nothing Then
            MyMessage.Show(a.fn.퀠큆(), gstrMyTitle, Me.Text, CustomDialogIcons.FTAlerter)
            Exit Sub
        End If


        For count As Integer = 0 To strExchanges.Length - 1

            ' Rows with a blank exchange, market or token are skipped, not reported.
            If strExchanges(count).Trim.Length > 0 AndAlso strMarkets(count).Trim.Length > 0 AndAlso _
                strScriptIds(count).Trim.Length > 0 Then

                strExchangeId = gobjUtilityEMS.GetExchangeId(strExchanges(count).Trim)
                strMarket = gobjUtilityEMS.GetMarketId(strMarkets(count).Trim)
                strScript = strScriptIds(count).Trim
                ' For token "500", exchange id "1" and market "2", the key is 500, 1 and 2 joined
                ' by DELIMITER_FIELD. Two selected rows for the same instrument share a key, so
                ' only the first is looked up.
                strKey = strScript & Constants.General.DELIMITER_FIELD & strExchangeId & Constants.General.DELIMITER_FIELD & strMarket

                If Not aryListOfScripts.Contains(strKey) Then

                    aryListOfScripts.Add(strKey)
                    objScriptHelper = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(strScript), CInt(strMarket))

                    ' The key stays recorded even when the lookup returns Nothing, so a repeat of
                    ' that row is not retried.
                    If Not objScriptHelper Is Nothing Then
                        PobjScripts.Add(objScriptHelper)
                    End If
                End If
            End If

        Next

    End Sub
#End Region

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        ' Returns the name it was given, unchanged.
        Return pstrName

    End Function

#Region "Scan Logic "

    Private Sub HandleSnapShots(ByVal strResponseString As String)
        ' The callback can arrive on another thread, so the call is re-queued onto the form's
        ' thread and this pass ends.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf HandleSnapShots), strResponseString)
            Exit Sub
        End If

        Dim objrecordBreadth As RecordHelper
        objrecordBreadth = New RecordHelper(strResponseString)

        ' The first field of the first record is a status. Zero passes the whole raw reply to the
        ' list, and anything else shows the second field as an alert. Convert.ToInt16 throws if
        ' the status is not numeric.
        If Convert.ToInt16(objrecordBreadth.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(strResponseString)
        Else
            MyMessage.Show(objrecordBreadth.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.FTAlerter)
        End If

    End Sub
#End Region

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean

    ''' <summary>
    ''' Matched with FindString on CboTop during Load to choose the default count.
    ''' </summary>
    Private Const TOP_STOCK_10 As String = "10"
    ''' <summary>
    ''' Sent as the parameter name for the top-count value.
    ''' </summary>
    Private Const TOP_STOCKS As String = "TOP_STOCKS"
    Private Const TOKEN As String = "TOKEN"
End Class
