Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "fields"

    ''' <summary>
    ''' These events carry no arguments, so the event name alone tells the host which command was
    ''' chosen. RaiseEvent does nothing when no one has subscribed, so no handler check is needed
    ''' before raising.
    ''' </summary>
    Public Event IndicesBoard_Clicked As IndicesBoard_ClickedEventHandler
    Public Event AuctionMbp_Clicked As AuctionMbp_ClickedEventHandler
    Public Event ActionWatch_Clicked As ActionWatch_ClickedEventHandler
    Public Event CorporateInfoAnalysis_Clicked As CorporateInfoAnalysis_ClickedEventHandler
    Public Event GappingUpToday_Clicked As GappingUpToday_ClickedEventHandler
    Public Event GappingDownToday_Clicked As GappingDownToday_ClickedEventHandler
    Public Event BullishBarReversal_Clicked As BullishBarReversal_ClickedEventHandler
    Public Event BearishBarReversal_Clicked As BearishBarReversal_ClickedEventHandler
    Public Event MarketStatistics_Clicked As MarketStatistics_ClickedEventHandler
    Public Event New52WeekHighLow_Clicked As New52WeekHighLow_ClickedEventHandler
    Public Event StockLoosingMomentum_Clicked As StockLoosingMomentum_ClickedEventHandler
    Public Event StockGainingMomentum_Clicked As StockGainingMomentum_ClickedEventHandler
    Public Event ApplyTheme_Clicked As ApplyTheme_ClickedEventHandler
    Public Event MultiLegOrder_Clicked As MultiLegOrder_ClickedEventHandler
    Public Event ZALVITROStarMF_Clicked As ZALVITROStarMF_ClickedEventHandler


    ''' <summary>
    ''' The signature matches ExecutedRoutedEventHandler, so it can serve as a command binding's
    ''' Executed handler. Sender and e are dropped, so subscribers cannot tell which element or
    ''' command parameter invoked it.
    ''' </summary>
    Private Sub ZALVITROStarMF_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ZALVITROStarMF_Clicked()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as ZALVITROStarMF_Executed, and the command's sender and arguments are
    ''' not passed on.
    ''' </summary>
    Private Sub SIP_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent SIP_Clicked()
    End Sub

    Private Sub ProductHelp_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ProductHelp_Clicked()
    End Sub


#End Region
#Region "methods"
    ''' <summary>
    ''' Public, so the host can raise this event from code just as a menu click would. Handlers run
    ''' synchronously in subscription order. An exception in one handler propagates to the caller
    ''' and skips the handlers after it.
    ''' </summary>
    Public Sub StockLoosingMomentum_onClicked()
        RaiseEvent StockLoosingMomentum_Clicked()
    End Sub

    Public Sub StockGainingMomentum_onClicked()
        RaiseEvent StockGainingMomentum_Clicked()
    End Sub

    Public Sub New52WeekHighLow_onClicked()
        RaiseEvent New52WeekHighLow_Clicked()
    End Sub

    Public Sub GappingUpToday_OnClicked()
        RaiseEvent GappingUpToday_Clicked()
    End Sub

    Public Sub GappingDownToday_OnClicked()
        RaiseEvent GappingDownToday_Clicked()
    End Sub
    Public Sub BullishBarReversal_OnClicked()
        RaiseEvent BullishBarReversal_Clicked()
    End Sub

    Public Sub BearishBarReversal_OnClicked()
        RaiseEvent BearishBarReversal_Clicked()
    End Sub

    Public Sub MarketStatistics_OnClicked()
        RaiseEvent MarketStatistics_Clicked()
    End Sub

#End Region

#Region "Main Screen"
    ''' <summary>
    ''' Private, so only this control can raise this event and the host can only subscribe to it.
    ''' </summary>
    Private Sub ActionWatch_OnExcute()
        RaiseEvent ActionWatch_Clicked()
    End Sub

    Public Sub MutualFund_onClicked()
        RaiseEvent MutualFund_Clicked()
    End Sub

    Public Sub OFS_onClicked()
        RaiseEvent OFS_Clicked()
    End Sub

    Public Sub MultiLegOrder_onClicked()
        RaiseEvent MultiLegOrder_Clicked()
    End Sub
    Public Sub AuctionMbp_onClicked()
        RaiseEvent AuctionMbp_Clicked()
    End Sub

    Public Sub IndicesBoard_onClicked()
        RaiseEvent IndicesBoard_Clicked()
    End Sub

    Public Sub WelcomeLetter_onClicked()
        RaiseEvent WelcomeLetter_Clicked()
    End Sub

    Public Sub DisConnect_onClicked()
        RaiseEvent DisConnect_Clicked()
    End Sub

    Public Sub CorporateInfoAnalysis_onClicked()
        RaiseEvent CorporateInfoAnalysis_Clicked()

    End Sub
    Public Sub ExportToExcel_onClicked()
        RaiseEvent ExportToExcel_Clicked()
    End Sub


    Public Sub ExchangeTime_onClicked()
        RaiseEvent ExchangeTime_Clicked()
    End Sub

    ''' <summary>
    ''' This raises SingleSingOn_Clicked, not an event named after this method, so subscribers must
    ''' attach to that name.
    ''' </summary>
    Public Sub SingleSign_onClicked()
        RaiseEvent SingleSingOn_Clicked()
    End Sub

    Public Sub ICDM_onClicked()
        RaiseEvent ICDM_Clicked()
    End Sub

#End Region

#Region "User"
    Private Sub DP_OnExcute()
        RaiseEvent DP_Clicked()
    End Sub

    Private Sub ExchangeReport_OnExcute()
        RaiseEvent ExchangeReport_Clicked()
    End Sub

    Private Sub ExchangeLimit_OnExcute()
        RaiseEvent ExchangeLimit_Clicked()
    End Sub

    Private Sub SpreadHelp_OnExcute()
        RaiseEvent SpreadHelp_Clicked()
    End Sub

    Private Sub DownloadClientMasters_OnExcute()
        RaiseEvent DownloadClientMasters_Clicked()
    End Sub

    Private Sub SyncToServer_OnExcute()
        RaiseEvent SyncToServer_Clicked()
    End Sub

    Private Sub ContactUs_OnExcute()
        RaiseEvent ContactUs_Clicked()
    End Sub

    Private Sub MTMUser_OnExcute()
        RaiseEvent MTMUser_Clicked()
    End Sub

#End Region

#Region "Report"

    Private Sub OrderTradeSummary_OnExcute()
        RaiseEvent OrderTradeSummary_Clicked()
    End Sub

    Private Sub OFSOrderBulkModificationBook_OnExcute()
        RaiseEvent OFSOrderBulkModificationBook_Clicked()
    End Sub

    Private Sub OrderExecutionSummary_OnExcute()
        RaiseEvent OrderExecutionSummary_Clicked()
    End Sub


#End Region

#Region "OrderEntry"


    Private Sub File_OnExcute()
        RaiseEvent File_Clicked()
    End Sub

    Private Sub AutoQuoteEntry_OnExcute()
        RaiseEvent AutoQuoteEntry_Clicked()
    End Sub

    Public Sub MyMarketWatch_onClicked()
        RaiseEvent MyMarketWatch_Clicked()
    End Sub

    Public Sub MyMarketWatchDef_onClicked()
        RaiseEvent MyMarketWatchDef_Clicked()
    End Sub

    ''' <summary>
    ''' Handlers run inside this call, so a slow handler holds up the ribbon until it returns.
    ''' </summary>
    Private Sub Buy_OnExcute()
        RaiseEvent Buy_Clicked()
    End Sub

    Private Sub Sell_OnExcute()
        RaiseEvent Sell_Clicked()
    End Sub

    Private Sub Buy_FNO_OnExcute()
        RaiseEvent Buy_FNOClicked()
    End Sub

    Private Sub Sell_FNO_OnExcute()
        RaiseEvent Sell_FNOClicked()
    End Sub

    Private Sub Buy_Fast_OnExcute()
        RaiseEvent Buy_FastClicked()
    End Sub

    Private Sub Sell_Fast_OnExcute()
        RaiseEvent Sell_FastClicked()
    End Sub

    Private Sub Createbasket_OnExcute()
        RaiseEvent Createbasket_Clicked()
    End Sub

    Private Sub PlaceBasketOrder_OnExcute()
        RaiseEvent PlaceBasketOrder_Clicked()
    End Sub

    Private Sub OddLots_OnExcute()
        RaiseEvent OddLots_Clicked()
    End Sub

    Private Sub Add6A7A_OnExcute()
        RaiseEvent Add6A7A_Clicked()
    End Sub

    Private Sub Batch_OnExcute()
        RaiseEvent Batch_Clicked()
    End Sub

#End Region

#Region "CurrencyDerivative"
    Private Sub Exercise_OnExcute()
        RaiseEvent Exercise_Clicked()
    End Sub

    Private Sub ExerciseDeliveryNCDEX_OnExcute()
        RaiseEvent ExerciseDeliveryNCDEX_Clicked()
    End Sub



    Private Sub LatestReports_OnExcute()
        RaiseEvent LatestReports_Clicked()
    End Sub


#End Region

#Region "Toolbox"

    Private Sub AddScript_OnExcute()
        RaiseEvent AddScript_Clicked()
    End Sub

#End Region

#Region "Contract"

    Private Sub AddContract_OnExcute()
        RaiseEvent AddContract_Clicked()
    End Sub
    Private Sub AddNSECurrencyContract_OnExcute()
        RaiseEvent AddNSECurrencyContract_Clicked()
    End Sub

    Private Sub AddNCDEXContract_OnExcute()
        RaiseEvent AddNCDEXContract_Clicked()
    End Sub

    Private Sub AddNMCEContract_OnExcute()
        RaiseEvent AddNMCEContract_Clicked()
    End Sub

    Private Sub AddGBOTContracts_OnExcute()
        RaiseEvent AddGBOTContracts_Clicked()
    End Sub
    Private Sub DeleteScrip_OnExcute()
        RaiseEvent DeleteScrip_Clicked()
    End Sub

#End Region

#Region "Window"
    ''' <summary>
    ''' The control changes no window itself. Which window to minimize or close is left to the
    ''' subscriber.
    ''' </summary>
    Private Sub Minimize_OnExcute()
        RaiseEvent Minimize_Clicked()
    End Sub

    Private Sub NewAlert_OnExcute()
        RaiseEvent NewAlert_Clicked()
    End Sub

    Private Sub Close_OnExcute()
        RaiseEvent Close_Clicked()
    End Sub

    Private Sub OpenAdminMessages_OnExcute()
        RaiseEvent OpenAdminMessages_Clicked()
    End Sub

    Private Sub OpenAlertMessages_OnExcute()
        RaiseEvent OpenAlertMessages_Clicked()
    End Sub

    Private Sub OpenBroadcastMessages_OnExcute()
        RaiseEvent OpenBroadcastMessages_Clicked()
    End Sub


    Private Sub ReConnect_OnExcute()
        RaiseEvent ReConnect_Clicked()
    End Sub

    ''' <summary>
    ''' Raising this only notifies subscribers. Logging out, reconnecting or exiting happens only if
    ''' the host acts on the event.
    ''' </summary>
    Private Sub LogOut_OnExcute()
        RaiseEvent LogOut_Clicked()
    End Sub

    Private Sub Exit_OnExcute()
        RaiseEvent Exit_Clicked()
    End Sub

#End Region

End Class
