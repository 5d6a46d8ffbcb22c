' The form asks the server for stocks gaining momentum, filtered by exchange, segment, market and
' a top count, and shows the reply in an inherited list control. Load sets the screen id, picks
' the third Top item and fetches at once, and Find fetches again. The reply comes back through a
' callback that is moved onto the UI thread before the list is filled. Tagging reads the exchange,
' market and token of the selected rows into a deduplicated ScriptCollection held in scs, and
' opens a TemporaryMW with it.
Imports InheritedList
Imports GUI
Imports Search
Imports HTTPRequestHelper
Imports CommonDialog
Imports Utilities
Imports ModMain

Public Class frmListStocksGainingMomentum
    Inherits cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Holds the window opened by TagMenuItem so it stays referenced after that method returns.
    ''' </summary>
    Private tmptempMW As TemporaryMW
    Private sea As SearchEventArgs
    ''' <summary>
    ''' Filled by TagSelectedItems and read by TagMenuItem, so the two must run in that order.
    ''' </summary>
    Private scs As ScriptCollection

    ''' <summary>
    ''' Member names, turned into strings, serve as the request field names.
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

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        FillCombos()

    End Sub

    ''' <summary>
    ''' Runs from the constructor, so the combos hold items before Load fetches data.
    ''' </summary>
    Private Sub FillCombos()

        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))

    End Sub

    Public Sub FillListView()
        ' Parallel arrays: the name at index i goes with the value at index i, and slots left
        ' unassigned stay Nothing.
        Dim strFields(9) As String
        Dim strValues(9) As String

        strFields(0) = Parameters.ExchangeId.ToString
        strValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)

        strFields(1) = Parameters.SegmentId.ToString
        strValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)

        strFields(2) = Parameters.Market.ToString
        strValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)

        strFields(4) = Parameters.Top.ToString
        strValues(4) = CboTop.Text
        strFields(5) = Parameters.High.ToString
        strValues(5) = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE


        ' The server reply goes to handleResponse, perhaps on a worker thread.
        Dim hh As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf handleResponse)

        Try
            ' Only errors raised while sending are caught here, not errors inside the callback.
            GetDataFromServer(ScannerRequests.GAINING_MOMENTUM, strFields, strValues, False, hh, False, "List_OrdersSummary")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub handleResponse(ByVal strResponse As String)

        ' Reposts itself to the UI thread and returns; the reposted call sees InvokeRequired False
        ' and carries on.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf handleResponse), strResponse)
            Exit Sub
        End If

        ctlInheritedList.ClearObjects()

        Dim objRecordSplitter As New RecordSplitter.RecordHelper(strResponse)

        ' A first field of 0 passes the whole raw reply to the list; any other number shows field
        ' (0,1) as a message. A non-numeric field makes Convert.ToInt16 throw.
        If Convert.ToInt16(objRecordSplitter.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(strResponse)
        Else
            MyMessage.Show(objRecordSplitter.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub frmListStocksGainingMomentum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        ' Needs at least three items; selects the first item whose text starts with the third
        ' item's text.
        CboTop.SelectedIndex = CboTop.FindString(CboTop.Items(2))
        FillListView()
        큕.퀭.큕(Me, Me.pnlSearch, MyText, 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Changing the exchange refreshes the market and segment combos that depend on it.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
    End Sub


    Private Sub Menu_Link_Click(ByVal sender As Object, ByVal e As EventArgs)
        TagMenuItem()
    End Sub
    Private Sub TagMenuItem()
        ' The window opens only if rows exist and tagging produced at least one script.
        If ctlInheritedList.Items.Count > 0 Then
            TagSelectedItems()
            If Not scs Is Nothing Then
                If scs.Count > 0 Then
                    sea = New SearchEventArgs(scs, Nothing, "List_OrdersSummary")
                    tmptempMW = New TemporaryMW(a.fn.큟큳() + cboExchange.Text, sea, a.fn.큨퀜(), False, False, True)
                End If
            End If
        End If
    End Sub

    Private Sub TagSelectedItems()


        Dim indicesScript As Utilities.IScript
        ' The three arrays line up by selected row; each column name comes from the key map for
        ' "List_OrdersSummary".
        Dim selectedExchanges() As String = ctlInheritedList.GetAllTheSelectedValues(CType(GetValue(KeyMaps.KeyMapConstants.EXCHANGE, "List_OrdersSummary"), KeyMaps.FormColumnMap).ActualColumnName)
        Dim selectedMarkets() As String = ctlInheritedList.GetAllTheSelectedValues(CType(GetValue(KeyMaps.KeyMapConstants.MARKET, "List_OrdersSummary"), KeyMaps.FormColumnMap).ActualColumnName)
        Dim selectedTokens() As String = ctlInheritedList.GetAllTheSelectedValues(CType(GetValue(KeyMaps.KeyMapConstants.TOKEN, "List_OrdersSummary"), KeyMaps.FormColumnMap).ActualColumnName)

        scs = New Utilities.ScriptCollection

        Dim uniqueScripts As New ArrayList

        ' A Nothing first entry counts as no selection, so scs stays empty and TagMenuItem opens
        ' nothing.
        If selectedExchanges(0) Is Nothing OrElse selectedMarkets(0) Is Nothing OrElse selectedTokens(0) Is Nothing Then
            MyMessage.Show(a.fn.퀠큆(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            Dim exchanges As String
            Dim markets As String
            Dim tokens As String

            For tmpcount As Integer = 0 To selectedExchanges.Length - 1

                If selectedExchanges(tmpcount).Trim.Length > 0 AndAlso selectedMarkets(tmpcount).Trim.Length > 0 AndAlso selectedTokens(tmpcount).Trim.Length > 0 Then

                    exchanges = gobjUtilityEMS.GetExchangeId(selectedExchanges(tmpcount).Trim)
                    ' The market column's text is read as a segment name, turned into a segment
                    ' id, then into a market id.
                    markets = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(selectedMarkets(tmpcount).Trim), "List_OrdersSummary")
                    tokens = selectedTokens(tmpcount).Trim
                    ' For example, token 1234, exchange id 1 and market id 2 give "1234_1_2", so
                    ' repeated rows add only one script.
                    Dim complexKey As String = tokens & "_" & exchanges & "_" & markets

                    If uniqueScripts.Contains(complexKey) Then
                        Continue For
                    End If

                    uniqueScripts.Add(complexKey)

                    ' CInt and CLng throw on non-numeric ids, and a script that isn't found
                    ' (Nothing) is skipped.
                    indicesScript = gobjUtilityScript.GetScript(CInt(exchanges), CLng(tokens), CInt(markets))

                    If Not indicesScript Is Nothing Then
                        scs.Add(indicesScript)
                    End If

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the name it was passed, unchanged.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
End Class
