' Keeps user settings in SQLite in two tables. One is a key/value table that SetValueForKey writes
' and GetValueFromKey reads. The other is an order settings table whose 31 columns line up with
' the 31-slot string arrays held per key in the shared map hmOrderSettings. Map arrays change in
' memory, for example through ApplyvalueToAll, and reach the database through
' SetOrderSettingsForKey, which asks IsValueExistForKey whether a row exists and then updates or
' inserts. All SQL is concatenated from imported clause fragments and the OrdSettingParams column
' names. The key/value path passes its pair through arrstrFixedDataDBColumns, which SetValueForKey
' fills before building queries.
Imports Utilities
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports RecordSplitter

Public Class UserSettings

    ''' <summary>
    ''' Members name slots 0 to 2 of OrdSettingParams and of each map array.
    ''' GetStringToBeInsertedForKey uses them for the first three column names and reads values at
    ''' literal slots 0, 1 and 2, so the members must keep the values 0, 1 and 2 or the mode 2 names
    ''' and values fall out of step.
    ''' </summary>
    Private Enum OrdSettingParamsCode
        CODE
        DESC
        VALUE
    End Enum

    ''' <summary>
    ''' Slot numbers shared by the key/value table's column-name array and arrstrFixedDataDBColumns.
    ''' ID (0) is never filled in this class.
    ''' </summary>
    Private Enum FixedDataDBColumns
        ID
        KEY
        VALUE
    End Enum

    ''' <summary>
    ''' Public shared strings that nothing in this class reads. Each holds its own field name as
    ''' text, except DefaultMarket and SearchByLoginID, whose text differs. Where such a string is
    ''' used as a stored key, only the text matters: changing it leaves rows saved under the old
    ''' text unreachable, and GetValueFromKey then returns the caller's default.
    ''' </summary>
    Public Shared DefaultMarket As String = "FastTrade"
    Public Shared DefaultMarketWatch As String = "DefaultMarketWatch"

    Public Shared UseDefaultOrderDQ As String = "UseDefaultOrderDQ"
    Public Shared UseDefaultOrderDQPercentage As String = "UseDefaultOrderDQPercentage"
    Public Shared UseDefaultOrderQuantity As String = "UseDefaultOrderQuantity"
    Public Shared UseDefaultOrderPice As String = "UseDefaultOrderPice"
    Public Shared UseDefaultOrderProtectionPercentage As String = "UseDefaultOrderProtectionPercentage"

    Public Shared DefaultOrderEntryPrice As String = "DefaultOrderEntryPrice"
    Public Shared DefaultOrderEntryQuantity As String = "DefaultOrderEntryQuantity"
    Public Shared DefaultOrderEntryDQ As String = "DefaultOrderEntryDQ"
    Public Shared DefaultDQPercentage As String = "DefaultDQPercentage"
    Public Shared DefaultOrderEntryProtectionPercentage As String = "DefaultOrderEntryProtectionPercentage"
    Public Shared DefaultProClientSelection As String = "DefaultProClientSelection"
    Public Shared DefaultDeliverySelection As String = "DefaultDeliverySelection"

    Public Shared DelayInScripSearchInMW As String = "DelayInScripSearchInMW"
    Public Shared DelayInUserSearch As String = "DelayInUserSearch"

    Public Shared SearchByLoginID As String = "SearchByUserID"
    Public Shared SearchByFirstName As String = "SearchByFirstName"
    Public Shared SearchByLastName As String = "SearchByLastName"

    Public Shared MaxOrderQuantity As String = "MaxOrderQuantity"
    Public Shared MinOrderQuantity As String = "MinOrderQuantity"
    Public Shared MaxOrderValue As String = "MaxOrderValue"

    Public Shared ShowAdminPopUp As String = "ShowAdminPopUp"
    Public Shared DisableConfirmationPopUp As String = "DisableConfirmationPopUp"

    Public Shared MultipleF6Allow As String = "MultipleF6Allow"
    Public Shared RetainClient As String = "RetainClient"
    Public Shared ReportAccountPrefix As String = "ReportAccountPrefix"
    Public Shared AccountPrefix As String = "AccountPrefix"

    Public Shared BeepOnTrade As String = "BeepOnTrade"

    Public Shared DownloadTradesOnQuery As String = "DownloadTradesOnQuery"

    Public Shared RowSelectionChangeOnAR As String = "RowSelectionChangeOnAR"

    Public Shared DefaultOpenSearchPanelInBooks As String = "DefaultOpenSearchPanelInBooks"

    Public Shared BeepOnOrder As String = "BeepOnOrder"

    Public Shared FastOrderEntry As String = "FastOrderEntry"

    Public Shared BeepOnTrigger As String = "BeepOnTrigger"
    Public Shared FloatingIndices As String = "FloatingIndices"

    Public Shared ShowAdminOrderTradeMessage As String = "ShowAdminOrderTradeMessage"
    Public Shared HighlightedDecimal As String = "HighlightedDecimal"
    Public Shared BSECOMMDecimal As String = "BSECOMMDecimal"
    Public Shared RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"

    Public Shared RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Shared ShowOnlineMTMPL As String = "ShowOnlineMTMPL"

    Public Shared DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"

    Public Shared OrdRetentionStatus As String = "OrdRetentionStatus"

    Public Shared DoNotCloseMWonLock As String = "DoNotCloseMWonLock"

    Public Shared SaveWindowLocationAndState As String = "SaveWindowLocationAndState"

    Public Shared ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin"

    Public Shared ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"
    Public Shared ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"
    Public Shared ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"
    Public Shared ControlOnOrderEntry As String = "ControlOnOrderEntry"

    Public Shared PromptUserInTGroup As String = "PromptUserInTGroup"

    Public Shared CustomOrderEntryKeys As String = "CustomOrderEntryKeys"
    Public Shared CustomOrderKey1 As String = "CustomOrderKey1"
    Public Shared CustomOrderKey2 As String = "CustomOrderKey2"
    Public Shared ShowOrderDetails As String = "ShowOrderDetails"
    Public Shared FocusOnOrderControl As String = "FocusOnOrderControl"

    Public Shared AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"

    Public Shared SelectedInteractiveMessageFont As String = "SelectedInteractiveMessageFont"
    Public Shared SelectedIndicesFont As String = "SelectedIndicesFont"
    Public Shared ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast"
    Public Shared SetSingleLineFontColourOnly As String = "SetSingleLineFontColourOnly"
    Public Shared ShowExchangeMesages As String = "ShowExchangeMesages"

    Public Shared BUYConfirmMsgColor As String = "BUYConfirmMsgColor"
    Public Shared SELLConfirmMsgColor As String = "SELLConfirmMsgColor"
    Public Shared BUYTradeMsgColor As String = "BUYTradeMsgColor"
    Public Shared SELLTradeMsgColor As String = "SELLTradeMsgColor"

    Public Shared ShowHeader As String = "ShowHeader"
    Public Shared ShowTitleBar As String = "ShowTitleBar"

    Public Shared MBPBuyFOREColor As String = "MBPBuyFOREColor"
    Public Shared MBPSellFOREColor As String = "MBPSellFOREColor"

    Public Shared MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Shared MBPSellBackGroundColor As String = "MBPSellBackGroundColor"

    Public Shared ConsolidatedMBPBSEBackColor As String = "ConsolidatedMBPBSEBackColor"
    Public Shared ConsolidatedMBPNSEBackColor As String = "ConsolidatedMBPNSEBackColor"

    Public Shared ConsolidatedMBPBSEForeColor As String = "ConsolidatedMBPBSEForeColor"
    Public Shared ConsolidatedMBPNSEForeColor As String = "ConsolidatedMBPNSEForeColor"

    Public Shared TimeInStatusStripDefault As String = "TimeInStatusStripDefault"
    Public Shared TimeInStatusStripForeGroundColor As String = "TimeInStatusStripForeGroundColor"
    Public Shared TimeInStatusStripBackGroundColor As String = "TimeInStatusStripBackGroundColor"

    Public Shared SetBlankBackOfficeId As String = "SetBlankBackOfficeId"

    Public Shared MaxCacheUserCollectionCount As String = "MaxCacheUserCollectionCount"

    Public Shared ImpVolIntrestRate As String = "ImpVolIntrestRate"
    Public Shared ImpVolDividentRate As String = "ImpVolDividentRate"

    Public Shared DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin"

    Public Shared AccountCode As String = "AccountCode"
    Public Shared MBPConcise As String = "MBPConcise"
    Public Shared MBPHideGridLines As String = "MBPHideGridLines"

    Public Shared ShowTradeTicker As String = "ShowTradeTicker"
    Public Shared TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Shared TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Shared TradeTickerSellColor As String = "TradeTickerSellColor"

    Public Shared ShowSymbolColor As String = "ShowSymbolColor"
    Public Shared ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Shared ShowFormBackColor As String = "ShowFormBackColor"
    Public Shared ShowTabBackColor As String = "ShowTabBackColor"
    Public Shared UseColoredReports As String = "UseColoredReports"

    Public Shared ListViewColor As String = "ListViewColor"

    Public Shared FreezeOrderKeyBooks As String = "FreezeOrderKeyBooks"
    Public Shared FreezeTradeKeyBooks As String = "FreezeTradeKeyBooks"
    Public Shared FreezeNetPtnKeyBooks As String = "FreezeNetPtnKeyBooks"
    Public Shared FreezeKeyBooks As String = "FreezeKeyBooks"
    Public Shared FocusMWfrmBks As String = "FocusMWfrmBks"

    Public Shared ResizeMainWindow As String = "ResizeMainWindow"

    Public Shared AutoShowExchangeTime As String = "AutoShowExchangeTime"

    Public Shared DisableNetposRefreshOnMenuClk As String = "DisableNetposRefreshOnMenuClk"

    Public Shared ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"

    Public Shared ShowCancelAllInOrderBook As String = "ShowCancelAllInOrderBook"

    Public Shared DefaultKeymap As String = "DefaultKeymap"

    Public Shared AlwaysOpenAllInNetPos As String = "AlwaysOpenAllInNetPos"

    Public Shared RetainLastOrdDetailsOnSubmit As String = "RetainLastOrdDetailsOnSubmit"
    Public Shared AlwaysOpenAllInOrdEntry As String = "AlwaysOpenAllInOrdEntry"

    Public Shared SixLakhSeriesAlert As String = "SixLakhSeriesAlert"

    Public Shared ScripCode5LakhPrefix As String = "ScripCode5LakhPrefix"

    Public Shared OADefFocusNo As String = "OADefFocusNo"

    Public Shared CloseOnSubmit As String = "CloseOnSubmit"

    Public Shared EnableDPRCheck As String = "EnableDPRCheck"
    Public Shared BeepOnReject As String = "BeepOnReject"

    Public Shared IsOrdBkOwnOnF3 As String = "IsOrdBkOwnOnF3"

    Public Shared IsTrdBkOwnOnF8 As String = "IsTrdBkOwnOnF8"

    Public Shared IsDefProInAuction As String = "IsDefProInAuction"

    Public Shared IsOrderQtyBlnkOnOpen As String = "IsOrderQtyBlnkOnOpen"

    Public Shared IsDisableSymInOrdEntry As String = "IsDisableSymInOrdEntry"

    Public Shared OpenWindowsInTab As String = "OpenWindowsInTab"
    Public Shared OpenWindowsInLogin As String = "OpenWindowsInLogin"

    Public Shared FilterTimeOutSetting As String = "FilterTimeOutSetting"
    Public Shared DefaultIndices As String = "DefaultIndices"

    Public Shared FitToColumn As String = "FitToColumn"
    Public Shared FitToHeaderData As String = "FitToHeaderData"
    Public Shared FitToColumnAll As String = "FitToColumnAll"
    Public Shared FitToHeaderDataAll As String = "FitToHeaderDataAll"

    Public Shared ShowAddScripControl As String = "ShowAddScripControl"
    Public Shared AvgPrcDec As String = "AvgPrcDec"

    Public Shared TruncatePolicyAvgPrc As String = "TruncatePolicyAvgPrc"
    Public Shared ThousandSeparator As String = "ThousandSeparator"

    ''' <summary>
    ''' Holds the key at slot KEY and the value at slot VALUE for the save in progress.
    ''' SetValueForKey fills it. GetInsertQueryForFixedDataUserSetting and
    ''' GetUpdateQueryForFixedDataUserSetting read it instead of taking parameters, so each builder
    ''' sees whatever pair the latest SetValueForKey stored. Until the first such call it is
    ''' Nothing.
    ''' </summary>
    Private Shared arrstrFixedDataDBColumns As String()
    ''' <summary>
    ''' Used as an upper bound in Dim and ReDim, which in Visual Basic gives three slots numbered 0
    ''' to 2. It is also passed to LocalDbUtility.GetInsertQuery as the column count.
    ''' </summary>
    Private Shared numOfDBColumns As Integer = 2
    ''' <summary>
    ''' Both table names are copied from FixedData.UserSettings when the class's shared fields
    ''' initialize. strKeytoOrdsettingTransactionCodeTable is the order settings table named in
    ''' every order-settings query here.
    ''' </summary>
    Private Shared strUserSettingTable As String = FixedData.UserSettings.UserSettingTable
    Private Shared strKeytoOrdsettingTransactionCodeTable As String = FixedData.UserSettings.KeytoOrdsettingTransactionCode


    ''' <summary>
    ''' Turns the map array for strKey into SQL text for one of three callers. Mode 0 gives the
    ''' name/value list for GetOrderSettingUpdateQuery, mode 1 gives the existence-select tail for
    ''' IsValueExistForKey, and mode 2 gives a full insert for SetOrderSettingsForKey. Values are
    ''' trimmed and wrapped in single quotes. Any other mode gives an empty string. If the map
    ''' lookup yields Nothing, reading Length throws, and the caller's Try decides what follows.
    ''' </summary>
    Private Shared Function GetStringToBeInsertedForKey(ByVal strKey As String, ByVal intInsertMode As Integer, Optional ByVal OrdSettingTxnCodeTable As String = "") As String
        Dim arrstrTemp As String() = hmOrderSettings(strKey)
        Dim strToBeInserted As String = ""

        ' Arrays of length 0 or 1 give an empty string. Lengths 2 to 30 pass this test, but modes
        ' 0 and 2 then throw IndexOutOfRangeException at the first missing slot, because they read
        ' every slot from 0 to 30. Mode 1 reads no slot and needs only this check.
        If arrstrTemp.Length > 1 Then
            If intInsertMode = 0 Then
                ' Mode 0 alternates each column name with its quoted, trimmed value, all separated
                ' by commas. For example, slot 0 holding ' B ' starts the text with the name at
                ' OrdSettingParams(0), a comma and 'B'. No comma follows the 31st value.
                strToBeInserted = OrdSettingParams(OrdSettingParamsCode.CODE)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(CInt(OrdSettingParamsCode.CODE)).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.DESC)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(CInt(OrdSettingParamsCode.DESC)).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.VALUE)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(CInt(OrdSettingParamsCode.VALUE)).Trim + "'"
                strToBeInserted += ", "
                ' Slots 3 to 30 have no enum member, so the literal index is the column position.
                ' OrdSettingParams and the map arrays must therefore keep the same column order.
                strToBeInserted += OrdSettingParams(3)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(3).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(4)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(4).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(5)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(5).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(6)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(6).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(7)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(7).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(8)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(8).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(9)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(9).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(10)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(10).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(11)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(11).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(12)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(12).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(13)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(13).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(14)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(14).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(15)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(15).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(16)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(16).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(17)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(17).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(18)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(18).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(19)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(19).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(20)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(20).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(21)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(21).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(22)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(22).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(23)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(23).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(24)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(24).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(25)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(25).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(26)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(26).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(27)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(27).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(28)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(28).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(29)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(29).Trim + "'"
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(30)
                strToBeInserted += ", "
                strToBeInserted += "'" + arrstrTemp(30).Trim + "'"
                ' No comma follows the last value, so OrderSettingsStartIndex supplies the text
                ' between the list and the DESC column name. The tail then pairs the DESC column
                ' with strKey, untrimmed and in single quotes; this is the same column that
                ' GetOrderSettingsFromKey matches the key against.
                strToBeInserted += OrderSettingsStartIndex
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.DESC)
                strToBeInserted += ", "
                strToBeInserted += "'" + strKey
                strToBeInserted += "'"
            ElseIf intInsertMode = 1 Then
                ' Mode 1 lists only the 31 column names, then the table, then the same
                ' DESC-and-key tail as mode 0. IsValueExistForKey prefixes it with
                ' SQLSelectForValueExistence, giving the shape IsValueExistForUserSettingKey
                ' builds for the key/value table, with the column at OrdSettingParams(0) listed
                ' first.
                strToBeInserted = OrdSettingParams(OrdSettingParamsCode.CODE)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.DESC)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.VALUE)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(3)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(4)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(5)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(6)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(7)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(8)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(9)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(10)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(11)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(12)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(13)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(14)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(15)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(16)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(17)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(18)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(19)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(20)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(21)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(22)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(23)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(24)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(25)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(26)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(27)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(28)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(29)
                strToBeInserted += ", "
                strToBeInserted += OrdSettingParams(30)
                ' The only shown caller passes strKeytoOrdsettingTransactionCodeTable, which is
                ' the same table the fallback uses, so both branches name one table.
                If OrdSettingTxnCodeTable <> "" Then
                    strToBeInserted += WhereClauseMustConditionAndClause + OrdSettingTxnCodeTable
                Else
                    strToBeInserted += WhereClauseMustConditionAndClause + strKeytoOrdsettingTransactionCodeTable
                End If
                strToBeInserted += OrderSettingsStartIndex
                strToBeInserted += OrdSettingParams(OrdSettingParamsCode.DESC)
                strToBeInserted += ", "
                strToBeInserted += "'" + strKey
                strToBeInserted += "'"
            ElseIf intInsertMode = 2 Then 'transaction order configuration key
                ' An entry 0 (CODE) equal to WhereClauseNotEqualToValue gives the ERROR_IN_CONFIG
                ' marker instead of SQL. Any other code builds the insert.
                If arrstrTemp(0) = WhereClauseNotEqualToValue Then
                    strToBeInserted = ERROR_IN_CONFIG
                Else
                    ' The table name is not appended here, so SQLInsertIntoOrderSettings supplies
                    ' all the text ahead of the column list. The 31 names are then followed by the
                    ' 31 values between StartSymbolOfValue and EndSymbolOfValue.
                    strToBeInserted = SQLInsertIntoOrderSettings
                    strToBeInserted += OrdSettingParams(OrdSettingParamsCode.CODE)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(OrdSettingParamsCode.DESC)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(OrdSettingParamsCode.VALUE)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(3)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(4)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(5)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(6)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(7)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(8)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(9)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(10)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(11)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(12)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(13)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(14)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(15)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(16)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(17)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(18)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(19)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(20)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(21)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(22)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(23)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(24)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(25)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(26)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(27)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(28)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(29)
                    strToBeInserted += ", "
                    strToBeInserted += OrdSettingParams(30)
                    ' Each value is trimmed before quoting; for example, a slot holding ' 10 ' is
                    ' written as '10', so spaces kept in memory never reach the insert.
                    strToBeInserted += StartSymbolOfValue
                    strToBeInserted += "'" + arrstrTemp(0).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(1).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(2).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(3).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(4).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(5).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(6).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(7).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(8).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(9).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(10).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(11).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(12).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(13).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(14).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(15).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(16).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(17).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(18).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(19).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(20).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(21).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(22).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(23).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(24).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(25).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(26).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(27).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(28).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(29).Trim
                    strToBeInserted += "'"
                    strToBeInserted += ", "
                    strToBeInserted += "'" + arrstrTemp(30).Trim
                    strToBeInserted += "'"
                    strToBeInserted += EndSymbolOfValue
                End If
            End If
        End If

        ' Callers treat the empty string as nothing to run: IsValueExistForKey then reports False,
        ' and SetOrderSettingsForKey skips the insert.
        Return strToBeInserted

    End Function


    ''' <summary>
    ''' Looks up the map array for the opposite transaction side of the same exchange and market
    ''' segment. Fields 0, 1 and 2 of record 0 of strExistingKey, read through RecordHelper, are
    ''' taken as exchange, segment and transaction code. The code is flipped, and the three parts
    ''' are joined with StringConstants.PIPE to form the lookup key.
    ''' </summary>
    Public Shared Function GetTransactionWiseOppKeyAndSetting(ByVal strExistingKey As String, ByVal strRequiredKey As String) As String()

        Dim key As RecordHelper = New RecordHelper(strExistingKey)
        If (key Is Nothing = False) Then
            Dim strExch As String = key.getField(0, 0)
            Dim strMktSeg As String = key.getField(0, 1)
            Dim strTxnCode As String = key.getField(0, 2)
            Dim strOtherTxn As String = strTxnCode
            ' Only BUY_VALUE flips to SELL_VALUE; every other code, whether SELL_VALUE or anything
            ' unrecognised, flips to BUY_VALUE. For example, fields X, Y and BUY_VALUE give the
            ' key X, PIPE, Y, PIPE, SELL_VALUE.
            If strTxnCode = General.BUY_VALUE Then
                strOtherTxn = General.SELL_VALUE
            Else
                strOtherTxn = General.BUY_VALUE
            End If

            strRequiredKey = strExch & StringConstants.PIPE & strMktSeg & StringConstants.PIPE & strOtherTxn
            Return (CType(hmOrderSettings(strRequiredKey), String()))
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Writes strParameterValue1 and strParameterValue2 into two slots of each array the map
    ''' enumerator yields. Nothing is written to the database here; that waits for
    ''' SetOrderSettingsForKey. The slot numbers arrive as text and pass through CInt, so
    ''' ApplyvalueToAll("3", "Y", "4", "10") sets slot 3 to Y and slot 4 to 10. If both numbers name
    ''' the same slot, the second value wins.
    ''' </summary>
    Public Shared Function ApplyvalueToAll(ByVal strParameter1 As String, ByVal strParameterValue1 As String, ByVal strParameter2 As String, ByVal strParameterValue2 As String) As Boolean


        Dim strkey As String = ""
        Dim arrstrTemp1 As String()
        Dim arrstrTemp2 As String()
        Dim arrstrTemp3 As String()

        Try

            Dim en As IDictionaryEnumerator = hmOrderSettings.GetEnumerator()
            ' Only slots inside the arrays are written; no entry is added to or removed from the
            ' map during the walk.
            While (en.MoveNext())
                Dim de As DictionaryEntry = en.Current()
                strkey = de.Key.ToString
                arrstrTemp1 = {""}
                arrstrTemp2 = {""}
                arrstrTemp3 = {""}

                If strkey <> "" Then

                    arrstrTemp1 = de.Value

                    If arrstrTemp1 Is Nothing = False Then
                        ' A non-numeric slot text makes CInt throw, and a slot past an array's end
                        ' throws too. Either one ends the walk, is logged and returns False, while
                        ' arrays already visited keep their new values. Entries with an empty key
                        ' or a Nothing value are skipped.
                        arrstrTemp1(CInt(strParameter1)) = strParameterValue1
                        arrstrTemp1(CInt(strParameter2)) = strParameterValue2
                    End If
                End If
            End While

        Catch ex As Exception
            Logger.WriteLog(ERRORINSERTEDQUERYNOTEXECUTED_1 & ex.Message)
            Return False
        Finally

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns a new 31-slot array copied from the map entry for sMktSegKey. When the key is empty
    ''' or only whitespace it returns a one-element array holding an empty string instead, so
    ''' callers can tell the cases apart by Length (1 versus 31).
    ''' </summary>
    Public Shared Function GetOrderSettingsBasedOnKey(ByVal sMktSegKey As String) As String()
        If sMktSegKey.Trim = "" Then
            Return {""}
        Else
            Dim objarrOrderSetting As String() = {DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue,
                                                 DefaultOrderSettingValue}
            ' Copy resolves to the shared Array.Copy, called through the instance. It copies the
            ' first 31 entries of the map array over all 31 defaults, and because the result is a
            ' new array, edits to it leave the map untouched. A map array shorter than 31 entries,
            ' or a lookup yielding Nothing, makes Array.Copy throw, and nothing here catches it.
            objarrOrderSetting.Copy(hmOrderSettings(sMktSegKey), objarrOrderSetting, 31)
            Return objarrOrderSetting
        End If
    End Function

    ''' <summary>
    ''' Reports whether the order settings table has a row for pstrKey. It runs
    ''' SQLSelectForValueExistence with the mode 1 tail and reads the scalar, which ADO.NET takes
    ''' from the first column of the first row, here the column at OrdSettingParams(0). True needs a
    ''' value that is neither Nothing, DBNull nor empty text, so a row whose first column is empty
    ''' counts as absent. Every exception, including one from a short or missing map array, gives
    ''' False, which sends SetOrderSettingsForKey to its insert branch.
    ''' </summary>
    Private Shared Function IsValueExistForKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String) As Boolean

        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objResult As Object
        Dim strConfigurationColumnValue As String
        Try
            strConfigurationColumnValue = GetStringToBeInsertedForKey(pstrKey, 1, strKeytoOrdsettingTransactionCodeTable)
            If strConfigurationColumnValue <> "" Then
                objSQLiteCommand = pobjConnection.CreateCommand()
                objSQLiteCommand.CommandText = SQLSelectForValueExistence + strConfigurationColumnValue

                objResult = objSQLiteCommand.ExecuteScalar()
                If (objResult Is Nothing) Then
                    Return False
                Else
                    If (IsDBNull(objResult)) Then
                        Return False
                    Else
                        If (objResult.ToString() <> "") Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch exp As Exception
            Return False
        Finally
            If Not objSQLiteCommand Is Nothing Then
                objSQLiteCommand.Dispose()
            End If
            objSQLiteCommand = Nothing

            objResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Saves map arrays to the order settings table. The marker WhereClauseNotEqualToHashTable
    ''' means every non-empty key in hmOrderSettings; any other text means that key alone. Each key
    ''' is updated through GetOrderSettingUpdateQuery when IsValueExistForKey finds a row, and is
    ''' otherwise inserted with the mode 2 text. True comes only from the single-key branch, either
    ''' after an update or as the result of LocalDbUtility.ExecuteInsertQuery; the bulk branch ends
    ''' at the final Return False.
    ''' </summary>
    Public Shared Function SetOrderSettingsForKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String) As Boolean
        Dim strInsertQuery As String

        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Try

            Dim TempKeyArgs() As String = {}

            ' A map key whose text equals WhereClauseNotEqualToHashTable would also be taken as
            ' the bulk request here.
            If pstrKey = WhereClauseNotEqualToHashTable Then
                Dim insertKey As String = ""
                Dim strText As String = ""
                Dim de As DictionaryEntry
                For Each de In hmOrderSettings
                    insertKey = de.Key.ToString()
                    If (insertKey <> "") Then
                        TempKeyArgs = CType(de.Value, String())
                        ' An exception on any entry leaves the loop at once, so later keys in
                        ' enumeration order are not saved, and the catch logs and returns False.
                        If (IsValueExistForKey(pobjConnection, insertKey)) Then
                            objSQLiteCommand = pobjConnection.CreateCommand()
                            objSQLiteCommand.CommandText = GetOrderSettingUpdateQuery(insertKey)
                            objSQLiteCommand.ExecuteNonQuery()
                        Else
                            strInsertQuery = GetStringToBeInsertedForKey(insertKey, 2)
                            ' Text equal to ERROR_IN_CONFIG (slot 0 matched
                            ' WhereClauseNotEqualToValue) and empty text (an array of length 0 or
                            ' 1) are skipped rather than executed, so such entries stay unsaved.
                            If strInsertQuery <> "" AndAlso strInsertQuery <> ERROR_IN_CONFIG Then
                                LocalDbUtility.ExecuteInsertQuery(pobjConnection, strInsertQuery)
                            End If
                        End If
                    End If
                Next
            Else
                If (IsValueExistForKey(pobjConnection, pstrKey)) Then 'new record present for the user so update it
                    objSQLiteCommand = pobjConnection.CreateCommand()
                    objSQLiteCommand.CommandText = GetOrderSettingUpdateQuery(pstrKey)
                    objSQLiteCommand.ExecuteNonQuery()
                    ' Success is reported without checking how many rows ExecuteNonQuery changed.
                    Return True
                Else 'no record exists for the user so insert a new record
                    strInsertQuery = GetStringToBeInsertedForKey(pstrKey, 2)
                    ' Empty insert text, from an array of length 0 or 1, falls through to the
                    ' final Return False.
                    If strInsertQuery <> "" Then
                        Return LocalDbUtility.ExecuteInsertQuery(pobjConnection, strInsertQuery)
                    End If
                End If
            End If
            Return False
        Catch exp As Exception
            Logger.WriteLog(ERRORINSERTEDQUERYNOTEXECUTED_2 & exp.Message)

            Return False
        Finally
            If Not objSQLiteCommand Is Nothing Then
                objSQLiteCommand.Dispose()
            End If
            objSQLiteCommand = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds text with LocalDbUtility.GetInsertQuery from the order settings table, the
    ''' OrdSettingParams names and the map array for pstrKey, with 31 as the column count and True
    ''' as the final flag. A blank key or an array of length 0 or 1 gives an empty string.
    ''' Exceptions are logged and also give an empty string. A Nothing key throws at Trim, which is
    ''' outside the Try.
    ''' </summary>
    Private Shared Function GetOrderSettingUpdateQueryFromKey(ByVal pstrKey As String) As String
        Dim strStringToBeInserted As String

        If pstrKey.Trim = "" Then
            Return ""
        Else
            Try
                Dim tempOrderSettingArray As String() = CType(hmOrderSettings(pstrKey), String())
                If tempOrderSettingArray.Length > 1 Then
                    'prepending the table name

                    strStringToBeInserted = LocalDbUtility.GetInsertQuery(
                        strKeytoOrdsettingTransactionCodeTable,
                         OrdSettingParams,
                          tempOrderSettingArray,
                           31,
                            True)
                Else
                    strStringToBeInserted = ""
                End If
                Return strStringToBeInserted
            Catch exp As Exception
                Logger.WriteLog(ERRORINSERTQUERY & exp.Message)
                Return ""
            End Try
        End If
    End Function
    ''' <summary>
    ''' Prefixes the mode 0 name/value list with SQLUpdateClause, the order settings table and
    ''' SQLSetClause. When the map array has length 0 or 1 the list is empty, and the text stops
    ''' after SQLSetClause. An exception while building the list is logged and gives an empty
    ''' string.
    ''' </summary>
    Private Shared Function GetOrderSettingUpdateQuery(ByVal pstrKey As String) As String
        Dim strOrdSettq As String
        Try
            Dim strValueForKeyinMKtSegTxncodeTable As String = GetStringToBeInsertedForKey(pstrKey, 0)
            strOrdSettq = SQLUpdateClause + strKeytoOrdsettingTransactionCodeTable + SQLSetClause + strValueForKeyinMKtSegTxncodeTable
            Return strOrdSettq

        Catch exp As Exception
            Logger.WriteLog(ERRORINSERTEDQUERY_4 & exp.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Fills lstrExchMKtTransCodeOrdSettings from the order settings row whose DESC column is
    ''' matched against pstrKey. Each single quote in the key is doubled, so a key like A'B goes
    ''' into the SQL as A''B. Columns holding NULL leave their array entries as the caller set them.
    ''' The result is True on every path, so callers learn what was found only from the array.
    ''' </summary>
    Public Shared Function GetOrderSettingsFromKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String, ByRef lstrExchMKtTransCodeOrdSettings() As String) As Boolean
        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objDataReader As IDataReader = Nothing
        Try

            objSQLiteCommand = pobjConnection.CreateCommand()
            objSQLiteCommand.CommandText = SQLSelectForValuebasedOnKey + strKeytoOrdsettingTransactionCodeTable + OrderSettingsStartIndex + OrdSettingParams(CInt(OrdSettingParamsCode.DESC)) + WhereClauseMustConditionEqualsToValue + Replace(pstrKey, "'", "''") + "'"

            objDataReader = objSQLiteCommand.ExecuteReader()
            ' Only the first returned row is read; with no row at all, the array comes back
            ' unchanged.
            If (objDataReader.Read()) Then
                'read all the order configuration data for the given exchange, market, transaction

                For Each key As Integer In [Enum].GetValues(GetType(General.OrdSettingParamsCode))
                    ' General.OrdSettingParamsCode is the enum from the imported constants, not
                    ' the private enum in this class. Each of its values is used both as the
                    ' reader's column ordinal and as the array index, so the array must reach the
                    ' largest value.
                    If Not IsDBNull(objDataReader(key)) Then
                        lstrExchMKtTransCodeOrdSettings(key) = CStr(objDataReader(key))
                    End If
                Next
            End If
        Catch exp As Exception
            ' Failures, such as an array shorter than an enum value requires, are logged together
            ' with the table name, and the True below still follows.
            Logger.WriteLog(ERRORONVALUEEXISTENCE_3 + strKeytoOrdsettingTransactionCodeTable + exp.Message.ToString(), True)
        Finally
            If Not objDataReader Is Nothing Then
                objDataReader.Close()
                objDataReader = Nothing
            End If
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Returns a new three-slot array with the key column name at slot 1 and the value column name
    ''' at slot 2; slot 0 stays Nothing. The literal indices 1 and 2 used by the update, select and
    ''' existence queries rely on this layout.
    ''' </summary>
    Private Shared Function GetFixedDataUserSettingColumnNames() As String()
        Dim arrstrColumnNames(numOfDBColumns) As String

        arrstrColumnNames(CType(FixedDataDBColumns.KEY, Integer)) = FixedData.UserSettings.UserSettingColumnName_Key
        arrstrColumnNames(CType(FixedDataDBColumns.VALUE, Integer)) = FixedData.UserSettings.UserSettingColumnName_Value

        Return arrstrColumnNames
    End Function


    ''' <summary>
    ''' Passes the connection, the user id and General.DATABASE_USER_SCREEN_FIELDS to
    ''' LocalDbUtility.OpenUserSpecificDatabase and returns its result. An exception is logged
    ''' twice, first its message and then its stack trace, and gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try

            Return LocalDbUtility.OpenUserSpecificDatabase(pobjConnection,
                                                          plngUserIdForConnection,
                                                          General.DATABASE_USER_SCREEN_FIELDS,
                                                          False)
        Catch exp As Exception
            Logger.WriteLog(ERRORINOPEN & exp.Message)
            Logger.WriteLog(ERRORINOPEN & exp.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Performs the same open without a user id, through LocalDbUtility.OpenDatabase. It returns
    ''' nothing and only logs a failure, so the caller has to check the connection itself before
    ''' handing it to the query methods.
    ''' </summary>
    Public Shared Sub OpenGlobalTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection)
        Try

            LocalDbUtility.OpenDatabase(pobjConnection,
                                    General.DATABASE_USER_SCREEN_FIELDS,
                                    False)
        Catch exp As Exception
            Logger.WriteLog(ERRORONOPEN & exp.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Builds the key/value insert from the pair SetValueForKey left in arrstrFixedDataDBColumns,
    ''' passing each value through LocalDbUtility.GetSQLStringValue. Slot 0 of both arrays is left
    ''' Nothing, and numOfDBColumns (2) is the count. Exceptions are logged and give an empty
    ''' string; this includes the NullReferenceException raised when no SetValueForKey call has
    ''' filled the array yet.
    ''' </summary>
    Private Shared Function GetInsertQueryForFixedDataUserSetting() As String
        Dim arrstrDBColumns(numOfDBColumns) As String
        Dim arrstrDBValues(numOfDBColumns) As String

        arrstrDBColumns = GetFixedDataUserSettingColumnNames()

        Try
            arrstrDBValues(CType(FixedDataDBColumns.KEY, Integer)) = LocalDbUtility.GetSQLStringValue(arrstrFixedDataDBColumns(CType(FixedDataDBColumns.KEY, Integer)))
            arrstrDBValues(CType(FixedDataDBColumns.VALUE, Integer)) = LocalDbUtility.GetSQLStringValue(arrstrFixedDataDBColumns(CType(FixedDataDBColumns.VALUE, Integer)))

            Return LocalDbUtility.GetInsertQuery(strUserSettingTable, arrstrDBColumns, arrstrDBValues, numOfDBColumns, True)
        Catch exp As Exception
            Logger.WriteLog(ERRORINSERTQUERY & exp.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Joins SQLUpdateClause, the key/value table and SQLSetClause with the value column name and
    ''' the stored value (slot 2). It then adds WhereClauseForUpdate with the key column name and
    ''' the stored key (slot 1). Both stored strings get their single quotes doubled, so the value
    ''' it's is written as it''s. An exception is logged and gives an empty string.
    ''' </summary>
    Private Shared Function GetUpdateQueryForFixedDataUserSetting() As String
        Try
            Dim arrstrCurrentFields As String() = GetFixedDataUserSettingColumnNames()
            Return (SQLUpdateClause + strUserSettingTable + SQLSetClause + arrstrCurrentFields(2) + WhereClauseMustConditionEqualsToValue + Replace(arrstrFixedDataDBColumns(2), "'", "''") + WhereClauseForUpdate + arrstrCurrentFields(1) + WhereClauseMustConditionEqualsToValue + Replace(arrstrFixedDataDBColumns(1), "'", "''") + "'")
        Catch exp As Exception
            Logger.WriteLog(ERRORINSERTEDQUERY_4 & exp.Message)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Selects the key column (slot 1) from the key/value table for rows matched against pstrKey on
    ''' that same column, with single quotes doubled. It returns True only for a result that is
    ''' neither Nothing, DBNull nor empty text; no row gives Nothing and therefore False. Any
    ''' exception also gives False, which makes SetValueForKey insert rather than update.
    ''' </summary>
    Private Shared Function IsValueExistForUserSettingKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String) As Boolean
        Dim arrstrCurrentFields As String()
        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objResult As Object
        Try
            arrstrCurrentFields = GetFixedDataUserSettingColumnNames()
            objSQLiteCommand = pobjConnection.CreateCommand()
            objSQLiteCommand.CommandText = SQLSelectForValueExistence + arrstrCurrentFields(1) + WhereClauseMustConditionAndClause + strUserSettingTable + OrderSettingsStartIndex + arrstrCurrentFields(1) + WhereClauseMustConditionEqualsToValue + Replace(pstrKey, "'", "''") + "'"

            objResult = objSQLiteCommand.ExecuteScalar()
            If (objResult Is Nothing) Then
                Return False
            Else
                If (IsDBNull(objResult)) Then
                    Return False
                Else
                    If (objResult.ToString() <> "") Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch exp As Exception
            Return False
        Finally
            If Not objSQLiteCommand Is Nothing Then
                objSQLiteCommand.Dispose()
            End If
            objSQLiteCommand = Nothing

            objResult = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves one pair in the key/value table. It stores pstrKey and pstrValue in
    ''' arrstrFixedDataDBColumns, then either updates the existing row and returns True without
    ''' checking rows affected, or inserts a new one and returns ExecuteInsertQuery's result. Both
    ''' query builders read the shared array, so the assignments must come before either builder is
    ''' called. Exceptions are logged and give False.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim strInsertQuery As String

        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Try
            ' ReDim without Preserve gives a fresh three-slot array on each call, so nothing from
            ' an earlier key carries into this one.
            ReDim arrstrFixedDataDBColumns(numOfDBColumns)

            arrstrFixedDataDBColumns(CType(FixedDataDBColumns.KEY, Integer)) = pstrKey
            arrstrFixedDataDBColumns(CType(FixedDataDBColumns.VALUE, Integer)) = pstrValue

            If (IsValueExistForUserSettingKey(pobjConnection, pstrKey)) Then 'new record present for the user  so update it
                objSQLiteCommand = pobjConnection.CreateCommand()
                objSQLiteCommand.CommandText = GetUpdateQueryForFixedDataUserSetting()
                objSQLiteCommand.ExecuteNonQuery()

                Return True
            Else 'no record exists for the user so insert a new record
                strInsertQuery = GetInsertQueryForFixedDataUserSetting()

                Return LocalDbUtility.ExecuteInsertQuery(pobjConnection, strInsertQuery)
            End If
        Catch exp As Exception
            Logger.WriteLog(ERRORINSERTEDQUERYNOTEXECUTED_2 & exp.Message)

            Return False
        Finally
            If Not objSQLiteCommand Is Nothing Then
                objSQLiteCommand.Dispose()
            End If
            objSQLiteCommand = Nothing

        End Try
    End Function
    ''' <summary>
    ''' Returns the stored value for pstrKey as text. It returns pstrDefaultValue instead when no
    ''' row comes back (ExecuteScalar gives Nothing), when the column is NULL, when the value is
    ''' empty text, or when anything throws. For example, a stored "5" returns "5", and an absent
    ''' key called with default "0" returns "0".
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String, ByVal pstrDefaultValue As String) As String
        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objRetValue As Object
        Dim arrstrCurrentFields As String()

        Try
            arrstrCurrentFields = GetFixedDataUserSettingColumnNames()
            objSQLiteCommand = pobjConnection.CreateCommand()
            ' Uses the same query shape as IsValueExistForUserSettingKey, except that the value
            ' column (slot 2) is selected while the key column (slot 1) is matched; quotes in the
            ' key are doubled.
            objSQLiteCommand.CommandText = SQLSelectForValueExistence + arrstrCurrentFields(2) + WhereClauseMustConditionAndClause + strUserSettingTable + OrderSettingsStartIndex + arrstrCurrentFields(1) + WhereClauseMustConditionEqualsToValue + Replace(pstrKey, "'", "''") + "'"

            objRetValue = objSQLiteCommand.ExecuteScalar()
            If (objRetValue Is Nothing) Then
                objRetValue = pstrDefaultValue
            End If

            ' The three checks run in sequence, each replacing the result before the next one, so
            ' a DBNull has already become the default before the empty-text comparison sees it.
            If (IsDBNull(objRetValue)) Then
                objRetValue = pstrDefaultValue
            End If

            If (objRetValue = "") Then
                objRetValue = pstrDefaultValue
            End If
            Return CStr(objRetValue)
        Catch exp As Exception
            Return pstrDefaultValue
        Finally
            If Not objSQLiteCommand Is Nothing Then
                objSQLiteCommand.Dispose()
            End If
            objSQLiteCommand = Nothing

        End Try
    End Function

End Class
