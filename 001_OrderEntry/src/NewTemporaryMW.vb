Imports CommonDialog
Imports Infrastructure
Imports Search
Imports Utilities

''' <summary>
''' Makes a temporary market watch on the server, where the watch window loads a watch from, and can
''' open it in a multi-leg window with the scrips given.
''' </summary>
Public Class NewTemporaryMW

    Private mfrmMultiLegMW As frmMultiLegMW_1
    Private mintMarketWatchId As Integer
    Private mblnIsBasedOnStrikePrice As Boolean = False

    ''' <summary>
    '''     Initializes a new instance of the <see cref="NewTemporaryMW" /> class.
    ''' </summary>
    ''' <param name="pstrMarketWatchName">Name of the MarketWatch</param>
    ''' <param name="pstrMarketWatchType">Type of Market Watch</param>
    ''' <param name="IsBasedOnStrikePrice">Option chain based MW</param>
    ''' <param name="pblnOnlyCreateNSaveMW">if set to <c>true</c> [Only Create and save MarketWatch]</param>
    ''' <param name="pblnMultiLegMW">if set to <c>true</c> [MultiLegMW]</param>
    Public Sub New(ByVal pstrMarketWatchName As String, ByVal e As ISearchEventArgs, _
                   Optional ByVal pstrMarketWatchType As String = "Default", _
                   Optional ByVal IsBasedOnStrikePrice As Boolean = False, Optional ByVal pblnOnlyCreateNSaveMW As Boolean = False, _
                   Optional ByVal pblnMultiLegMW As Boolean = True)

        Me.mblnIsBasedOnStrikePrice = IsBasedOnStrikePrice
        Try
            If Me.CreateTemporaryMarketWatch(pstrMarketWatchName, e) AndAlso Not pblnOnlyCreateNSaveMW Then

                If pblnMultiLegMW Then

                    mfrmMultiLegMW = New frmMultiLegMW_1()
                    mfrmMultiLegMW.MyText = pstrMarketWatchName
                    mfrmMultiLegMW.MarketWatchId = Me.mintMarketWatchId

                    mfrmMultiLegMW.IsTemporaryMarketWatch = True

                    Me.mfrmMultiLegMW.MdiParent = MDIMain
                    Me.mfrmMultiLegMW.WindowState = FormWindowState.Normal
                    Me.mfrmMultiLegMW.Show()
                    Me.mfrmMultiLegMW.LoadMultiLegMW(Me.mintMarketWatchId)

                    Me.mfrmMultiLegMW.AddSearchedScrips(e, Nothing, False)

                    Me.mfrmMultiLegMW.SendOpenBroadcastMsg()

                    Me.mfrmMultiLegMW.Activate()

                End If

            Else
                Logger.WriteLog(a.fn.큈퀻())
                CommonDialog.MyMessage.Show(a.fn.큈큟(), MyOwnerName, a.fn.큈퀱(), CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.큈큇() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''     Creates the new temporary MarketWatch on the server (the user's own database holds no
    '''     watches): one leg on the first scrip's exchange and market, with the fields that the
    '''     server offers a new watch by default, as the maintenance window's New checks them and
    '''     its Save sends them.
    ''' </summary>
    ''' <param name="pstrMarketWatchName">Name of the market watch.</param>
    ''' <param name="e">The scrips the watch is made for.</param>
    ''' <returns><c>true</c> if operation is successful; otherwise <c>false</c>.</returns>
    Private Function CreateTemporaryMarketWatch(ByVal pstrMarketWatchName As String, ByVal e As ISearchEventArgs) As Boolean
        Try
            Dim lobjForm As New RecordSplitter.RecordHelper(SendRequest(Constants.MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH, _
                {Constants.MarketWatchBean.f_Id, Constants.MarketWatchBean.f_UsId, "", ""}, {"0", MyUser.UserLoginId, "", ""}))
            Dim lobjScrip As IScript = e.Script.Item(0)
            Dim lobjNames As New List(Of String) From {Constants.MarketWatchBean.f_Name, Constants.MarketWatchBean.f_NoOfLegs, _
                Constants.MarketWatchBean.f_Field4, Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS}
            Dim lobjValues As New List(Of String) From {pstrMarketWatchName, "1", "^" & lobjScrip.ExchangeId & "^" & lobjScrip.MarketId, ""}
            Dim lintFields As Integer
            ' The offered fields follow the status row: id | - | name | legs | "1" for a default one.
            For lintRecord As Integer = 1 To CInt(lobjForm.getField(0, 2))
                If lobjForm.getField(lintRecord, 4) = "1" Then
                    lobjNames.AddRange({Constants.MarketWatchFieldBean.f_FieldId & lintFields, Constants.MarketWatchFieldBean.f_LegId & lintFields, _
                                        Constants.MarketWatchFieldBean.f_FMId & lintFields})
                    lobjValues.AddRange({lobjForm.getField(lintRecord, 0), "0", "0"})
                    lintFields += 1
                End If
            Next
            lobjValues(3) = lintFields.ToString
            Dim lobjReply As New RecordSplitter.RecordHelper(SendRequest(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH, _
                lobjNames.Concat({"", ""}).ToArray, lobjValues.Concat({"", ""}).ToArray))
            ' Record 1 of a success holds the new watch's id in field 0.
            If CDbl(lobjReply.getField(0, 0)) <> 0 Then Return False
            Me.mintMarketWatchId = CInt(lobjReply.getField(1, 0))
            Return True
        Catch ex As Exception
            Logger.WriteLog(a.fn.큈퀸() & ex.Message)
            Return False
        End Try
    End Function

    Public ReadOnly Property MarketWatchId As Integer
        Get
            Return mintMarketWatchId
        End Get
    End Property
End Class
