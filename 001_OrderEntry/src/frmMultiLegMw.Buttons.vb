' Fills a lookup from market watch grid column keys to market watch model property names, builds a
' delimited update-cell message from one scrip's grid row for the Excel link, and handles the
' form's toolbar buttons. GetPaintExcelMessage needs mHashSMB filled by
' setHashTableForMWSOMultipleBS. It also needs hashHeaderMw, hashOutputColumn and
' hashOutputColumnNo to hold entries, which this file only reads. The button handlers pass their
' work on to the MDI main form, the main window, or the form's own save, add-row and Excel
' routines.
Imports System.Text
Imports GUI
Imports BFCWFSharedProcedures
Imports BFCWFSharedVariables
Imports BroadcastHelper
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports CommonFrontEnd.Model
Imports CommonFrontEnd.View.Touchline
Imports CommonFrontEnd.ViewModel.Touchline
Imports CommonFrontEnd.ViewModel.UserControl
Imports Constants
Imports Infrastructure
Imports InheritedList
Imports KeyMaps
Imports MultipleBuySellAPI
Imports ObjectListView
Imports OfflineData
Imports ReadIndices
Imports RecordSplitter
Imports SearchNameSpace
Imports Setting
Imports UserConfiguration
Imports WpfColorSetting
Imports Constants.General

Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Keyed by a grid column header; the value is a model property name whose Boolean value picks
    ''' the colour code sent for that cell.
    ''' </summary>
    Dim hashOutputColumn As Hashtable
    ''' <summary>
    ''' Keyed by the upper-cased header text; the value is a column number, sent plus one.
    ''' </summary>
    Dim hashOutputColumnNo As Hashtable

    ''' <summary>
    ''' Keyed by a scrip token as a string; the value is that scrip's row index in the market watch
    ''' grid.
    ''' </summary>
    Dim hashHeaderMw As Hashtable

#Region "Set Hash table for MKW SO multiple buy sell"
    ''' <summary>
    ''' Maps each grid column's SortMemberPath to the MarketWatchModel property that
    ''' GetPaintExcelMessage reads by name. Several keys share a target, for example CW_Ser_Dis,
    ''' ExpDate and CW_Ser_Exp all read CW_Ser_Exp. Keys must stay unique, because Hashtable.Add
    ''' throws on a duplicate, and the Catch would leave the table only partly filled.
    ''' </summary>
    Private Sub setHashTableForMWSOMultipleBS()
        Try
            ' Clearing first lets the method run again without duplicate-key errors from Add.
            mHashSMB.Clear()
            mHashSMB.Add("Symbol", "Symbol")
            mHashSMB.Add("Exch", "Exchange")
            mHashSMB.Add("CW_Ser_Dis", "CW_Ser_Exp")
            mHashSMB.Add("OP_Ser_Exp_Grp", "Option_Ser_ExpGrp")
            mHashSMB.Add("Opt_Type_CP_Ind_Prod_Typ", "Option_CE_PE")
            mHashSMB.Add("Strike_Price", "StrikeP")
            mHashSMB.Add("BQty", "BuyQty")
            mHashSMB.Add("BP_1", "BuyP_1")
            mHashSMB.Add("SP_1", "SellP_1")
            mHashSMB.Add("SQty", "SellQty")
            mHashSMB.Add("Net_Chg", "Net_Chg")
            mHashSMB.Add("High_52W", "L_52Wk_High")
            mHashSMB.Add("Low_52W", "L_52Wk_Low")
            mHashSMB.Add("Last_Trd_Price_LTP", "LastTradeP")
            mHashSMB.Add("Per_Chg", "Perc_Chg")
            mHashSMB.Add("Ytd_Vol", "Ytd_Vol")
            mHashSMB.Add("Prev_Cls_Price", "PrevClsP")
            mHashSMB.Add("PPC_Qty", "PrevClsQty")
            mHashSMB.Add("High", "High")
            mHashSMB.Add("Low", "Low")
            mHashSMB.Add("Open", "Open")
            mHashSMB.Add("Value", "Value")
            mHashSMB.Add("Avg_Trd_Price_ATP", "AvgTradeP")
            mHashSMB.Add("Ltq", "Ltq")
            mHashSMB.Add("ATS", "ATS")
            mHashSMB.Add("Ltt", "Ltt")
            mHashSMB.Add("Tot_Buy_Qty_TBQ", "TotBuyQty")
            mHashSMB.Add("Tot_Sell_Qty_TSQ", "TotSellQty")
            mHashSMB.Add("Industry_Index_Name", "IndustryIndexName")
            mHashSMB.Add("Circuit_Ltp", "Circuit_Ltp")
            mHashSMB.Add("Close", "Close")
            mHashSMB.Add("Ltp_Trend", "LtpTrend")
            mHashSMB.Add("BP_2", "BuyP_2")
            mHashSMB.Add("BQty_2", "BuyQty_2")
            mHashSMB.Add("BP_3", "BuyP_3")
            mHashSMB.Add("BQty_3", "BuyQty_3")
            mHashSMB.Add("BP_4", "BuyP_4")
            mHashSMB.Add("BQty_4", "BuyQty_4")
            mHashSMB.Add("BP_5", "BuyP_5")
            mHashSMB.Add("BQty_5", "BuyQty_5")
            mHashSMB.Add("SP_2", "SellP_2")
            mHashSMB.Add("SQty_2", "SellQty_2")
            mHashSMB.Add("SP_3", "SellP_3")
            mHashSMB.Add("SQty_3", "SellQty_3")
            mHashSMB.Add("SP_4", "SellP_4")
            mHashSMB.Add("SQty_4", "SellQty_4")
            mHashSMB.Add("SP_5", "SellP_5")
            mHashSMB.Add("SQty_5", "SellQty_5")
            mHashSMB.Add("Token", "Token")
            mHashSMB.Add("Open_Interest_oi", "OpenInterest")
            mHashSMB.Add("Alt_Ind", "Alt_Ind")
            mHashSMB.Add("ScripType", "Inst_Type")
            mHashSMB.Add("ExpDate", "CW_Ser_Exp")
            mHashSMB.Add("Mul_Fact", "MFill")
            mHashSMB.Add("Price_Denom", "PriceDenomination")
            mHashSMB.Add("Trd_Sz", "TradeSize")
            mHashSMB.Add("CP", "Option_CE_PE")
            mHashSMB.Add("Series", "Series")
            mHashSMB.Add("CW_Ser_Exp", "CW_Ser_Exp")
            mHashSMB.Add("Def_Tok", "Def_Tok")
            mHashSMB.Add("ISIN", "ISIN")
            mHashSMB.Add("Lot_Size", "Lot_Size")
            mHashSMB.Add("Alias", "Alias")
            mHashSMB.Add("StockName", "StockName")
            mHashSMB.Add("Underlying", "Underlying")
            mHashSMB.Add("TickSize_TicSz", "TickSize")
            mHashSMB.Add("DbtLvl", "DbtLvl")
            mHashSMB.Add("F_RecNo", "F_RecNo")
            mHashSMB.Add("AsmGsmVal", "AsmGsmVal")
            mHashSMB.Add("AddFl", "AddFl")
            mHashSMB.Add("DDMMYY", "DDMMYY")
            mHashSMB.Add("Spread_Tick_Sz", "Spread_Tick_Sz")
            mHashSMB.Add("MWTradeType", "TradeType")
            mHashSMB.Add("F_Num_Param", "F_Num_Param")
            mHashSMB.Add("ISIN_Sect_code", "ISIN_Sect_code")
            mHashSMB.Add("Bench_Ind_value_points", "Bench_Ind_value_points")
            mHashSMB.Add("Bench_Ind_Token", "Bench_Ind_Token")
            mHashSMB.Add("Mcap", "Mcap")
            mHashSMB.Add("MWFreeze_Quantity", "FreezeQty")
            mHashSMB.Add("MWBasePrice", "BasePrice")
            mHashSMB.Add("MWCompRegNo", "CompRegNo")
            mHashSMB.Add("MWIssued_Share_Cap_Lkh", "Issued_Share_Cap_Lkh")
            mHashSMB.Add("Face_Value_Share_Unit", "Face_Value_Share_Unit")
            mHashSMB.Add("IndexStartPoint12Dec", "IndexStartPoint12Dec")
            mHashSMB.Add("Scrip_Type_Normal_Block", "Scrip_Type_Normal_Block")
            mHashSMB.Add("Delta", "Delta")
            mHashSMB.Add("Gamma", "Gamma")
            mHashSMB.Add("Rho", "Rho")
            mHashSMB.Add("theta", "Theta")
            mHashSMB.Add("Vega", "Vega")
            mHashSMB.Add("ImpVol", "ImpVol")
            mHashSMB.Add("Round_Lot", "RoundLot")
            mHashSMB.Add("Trade_Group_Type", "TradeGroupType")
            mHashSMB.Add("Book_Type", "BookType")
            mHashSMB.Add("Issue_Rate", "Issue_Rate")
            mHashSMB.Add("Issue_Start_date", "Issue_Start_date")
            mHashSMB.Add("Intrumental_Name", "Intrumental_Name")
            mHashSMB.Add("Issue_Maturity_date", "Issue_Maturity_date")
            mHashSMB.Add("Inst_Name", "Inst_Name")
            mHashSMB.Add("Contract", "Contract")
            mHashSMB.Add("Yield_perc", "Yield_perc")
            mHashSMB.Add("Surveillance_Ind", "Surveillance_Ind")
            mHashSMB.Add("Price_Improvement_Ind", "Price_Improvement_Ind")
            mHashSMB.Add("Asm_Slab", "Asm_Slab")
            mHashSMB.Add("Gsm_Slab", "Gsm_Slab")
            mHashSMB.Add("UpperLimit", "Upper_price_band")
            mHashSMB.Add("LowerLimit", "Lower_price_band")
            mHashSMB.Add("SpotPrice", "Spot_price")
            mHashSMB.Add("Remarks", "Remarks")
            mHashSMB.Add("Index", "IsIndex")
        Catch ex As Exception
            ' Any failure is only logged, so callers get no signal that the map is incomplete.
            Logger.WriteLog(LogMessages.FN_STATIC + ex.StackTrace + ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Builds UPDATE_CELL, RS, form name, RS, row number, and then for each visible column RS,
    ''' column number, ColSeparator, cell value, ColSeparator and a colour code (4 for a True flag,
    ''' 3 for False, 1 otherwise).
    ''' </summary>
    Public Function GetPaintExcelMessage(objScripDetails As BroadcastReceiver.ScripDetails) As String
        Dim isVwEnable As Boolean = False

        Dim rowCnt As Short = 0
        Dim columnCnt As Short = 0

        Dim mktbldr As New StringBuilder()

        Dim fieldValue As Integer

        Try
            ' A token missing from hashHeaderMw gives Nothing, which CInt turns into 0, so the
            ' first grid row is used.
            fieldValue = CInt(hashHeaderMw(objScripDetails.ScriptCode_ZalvitroToken_NseToken.ToString()))

            rowCnt = CShort(fieldValue)

            mktbldr.Append(Contants.UPDATE_CELL)
            mktbldr.Append(RS)
            mktbldr.Append(mstrName)
            mktbldr.Append(RS)
            ' The sent row is the grid index plus two, so grid row 3 is sent as 5.
            mktbldr.Append(rowCnt + 2)
            Dim dataGrid = mainWindow.objMKtWatchVM.dataGrid
            ' Only visible columns are written, so hidden columns leave no gap in the message.
            For i As Int16 = 0 To dataGrid.Columns.Count - 1
                If dataGrid.Columns(i).Visibility = System.Windows.Visibility.Visible Then

                    Dim mappedMWProp As String = dataGrid.Columns(i).SortMemberPath
                    Dim mappedSOProp As String = Nothing

                    Try
                        ' A failed lookup here is ignored and leaves mappedSOProp as Nothing,
                        ' which later yields code 1.
                        If hashOutputColumn.ContainsKey(dataGrid.Columns(i).Header) Then
                            mappedSOProp = hashOutputColumn(dataGrid.Columns(i).Header).ToString()
                        End If
                    Catch ex As Exception

                    End Try

                    mktbldr.Append(RS)
                    ' A header missing from hashOutputColumnNo makes ToString fail on Nothing. The
                    ' outer Catch then logs the error, and the message built so far is returned.
                    mktbldr.Append(CInt(hashOutputColumnNo(dataGrid.Columns(i).Header.ToString().ToUpper()).ToString()) + 1)

                    mktbldr.Append(ColSeparator)
                    ' The row is fetched for every column. An index past the grid's items also
                    ' ends the loop through the outer Catch.
                    Dim mwModel As MarketWatchModel = CType(dataGrid.Items(rowCnt), MarketWatchModel)

                    ' The value is read by reflection. If the property returns Nothing, an empty
                    ' field is written between the separators. If mappedMWProp has no entry in
                    ' mHashSMB, the outer Catch ends the build.
                    If CallByName(mwModel, mHashSMB(mappedMWProp).ToString(), CallType.Get) IsNot Nothing Then
                        mktbldr.Append(CallByName(mwModel, mHashSMB(mappedMWProp).ToString(), CallType.Get).ToString())
                    End If
                    mktbldr.Append(ColSeparator)

                    ' This read only tests whether mappedSOProp names a readable property. When it
                    ' fails, the ALIAS constant is appended. If mappedSOProp was Nothing, the
                    ' result is just ALIAS, which the test below sends to code 1.
                    Try
                        Dim strValue As String = CallByName(mwModel, mappedSOProp, CallType.Get)
                    Catch ex As Exception
                        mappedSOProp = mappedSOProp + Contants.ALIAS
                    End Try

                    ' Worked case: if the mapped property returns True, the cell gets 4, so a
                    ' column at index 2 with value 10 becomes RS 3 ColSeparator 10 ColSeparator 4.
                    If mappedSOProp IsNot Nothing AndAlso mappedSOProp <> Contants.ALIAS Then
                        If CallByName(mwModel, mappedSOProp, CallType.Get) Is Nothing Then
                            mktbldr.Append(1)
                        Else
                            ' The property value is converted to Boolean, so the mapped property
                            ' must hold something convertible to True or False.
                            Dim flag As Boolean = CallByName(mwModel, mappedSOProp, CallType.Get)
                            If flag = True Then
                                mktbldr.Append(4)
                            ElseIf flag = False Then
                                mktbldr.Append(3)
                            Else
                                mktbldr.Append(1)
                            End If
                        End If
                    Else
                        mktbldr.Append(1)
                    End If

                    columnCnt += 1
                End If
            Next

        Catch ex As Exception
            Logger.WriteLog(LogMessages.FN_STATIC & ex.Message)
        End Try

        ' This is returned even after an exception, so the result may stop part-way through a row.
        Return mktbldr.ToString()
    End Function

    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes True to AddBlankRow.
        AddBlankRow(True)
    End Sub

    Private Sub btnBuy_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Places buy orders through the MDI main form, using the equity market constant and False.
        gfrmMDIMain.PlaceOrderForScrips(BUY_VALUE, MKT_EQUITY_VALUE, False)
    End Sub

    Private Sub btnSell_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Mirrors the buy handler, but with SELL_VALUE.
        gfrmMDIMain.PlaceOrderForScrips(SELL_VALUE, MKT_EQUITY_VALUE, False)
    End Sub

    Private Sub btnShowMBp_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing is passed, so the main window chooses what to show.
        objMDIParent.objMainWindow.ShowMarketByPrice(Nothing)
    End Sub

    Private Sub btnShowConMBP_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' As with the market-by-price button, Nothing is passed to the consolidated view.
        objMDIParent.objMainWindow.OpenConsolidatedMBP(Nothing)
    End Sub

    Private Sub btnSaveMarketWatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' A temporary market watch is neither saved nor confirmed.
            If IsTemporaryMarketWatch = False Then
                ' Saves with False, True, unlike the save-and-exit path, and does not reset
                ' hasMarketWatchChanged.
                SaveMarketWatch(False, True)
                MyMessage.Show(MESSAGE_MARKETWATCHSAVED, objMDIParent.MsgBoxTitlPrice, Text, CustomDialogIcons.MessageIcon)
            End If
        Catch ex As Exception
            Logger.WriteLog(LogMessages.FN_STATIC + ex.StackTrace + ex.Message)
        End Try
    End Sub

    Private Sub btnSaveAndExitMarketWatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If IsTemporaryMarketWatch = False Then
                ' Saves with True only.
                SaveMarketWatch(True)

                MyMessage.Show(MESSAGE_MARKETWATCHSAVED, objMDIParent.MsgBoxTitlPrice, Text, CustomDialogIcons.MessageIcon)
                ' The change flag is reset only after the save and the message, so an exception in
                ' either leaves the watch still marked as changed.
                MarketWatchVM.hasMarketWatchChanged = False

            End If
        Catch ex As Exception
            Logger.WriteLog(LogMessages.FN_STATIC + ex.StackTrace + ex.Message)
        End Try

    End Sub

    Private Sub btnMarketWatchInExcel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the market watch in Excel, passing False.
        OpenMWInExcelAPI(False)
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Closes the form through the base class.
        MyBase.Close()
    End Sub

End Class
