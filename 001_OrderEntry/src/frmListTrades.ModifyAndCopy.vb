' Lets the user modify trades chosen in the trade list, and copy a row's order or trade number to
' the clipboard. The modify handler first asks the server, through ValidateIsAdmin, whether the
' logged-in user's flags pass a mask test. It then reads exchange, market and trade number from
' the first chosen row, using the column indices held in this class's fields. Certain
' exchange/market pairs are rejected, and one or many trade numbers go to a single frmModifyTrade
' instance that is replaced on each click. FillSearchArray fills every slot of the fixed
' search-parameter array.
Imports System.Threading
Imports GUI
Imports Constants
Imports Constants.General
Imports Constants.SearchConstants
Imports Constants.TradeBean
Imports CommonDialog
Imports ElreLio
Imports Infrastructure
Imports MultiLegMW
Imports Infrastructure.Helper
Imports RecordSplitter

Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm


#Region "Private Members"

    ''' <summary>
    ''' Bound 22 gives 23 slots, indices 0 through 22, and FillSearchArray assigns each of them one
    ''' parameter name.
    ''' </summary>
    Private MySpecialSearchParams(22) As String

    ''' <summary>
    ''' Cleared at the start of ModifyTrades_Click.
    ''' </summary>
    Private m_bListTradeCellClicked As Boolean
    ''' <summary>
    ''' Cell positions the modify handler reads from a row. A value of -999 in the trade number
    ''' column, or in both the exchange and market columns, makes ModifyTrades_Click return without
    ''' any message.
    ''' </summary>
    Private m_iSearchExchangeColumn As Int16
    Private m_iSearchMarketColumn As Int16
    Private m_iNSEExchangeNameColumn As Int16
    Private m_iSearchTradeNumberColumn As Int16

    ''' <summary>
    ''' Column copied by CopyOrderNumerInClipBoard; a negative value shows a message instead of
    ''' copying.
    ''' </summary>
    Private m_iSearchOrderNumberColumn As Int16

    ''' <summary>
    ''' Only one modify form is kept: each modify click closes the previous one, if it is still
    ''' open, before creating a new one.
    ''' </summary>
    Private frmModifyTrade As frmModifyTrade


#End Region

    ''' <summary>
    ''' Checks the user and the selection, then opens frmModifyTrade for the first chosen row or for
    ''' all chosen rows. Any exception is only logged, so nothing propagates from the click.
    ''' </summary>
    Private Sub ModifyTrades_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_bListTradeCellClicked = False
        Try
            Dim sOrdModNumber As String
            Dim iNoOfSelectedRows As Integer
            Dim columnCollectionList As IList

            Dim bIsAdmin As Boolean = ValidateIsAdmin()
            If bIsAdmin = True Then
                Dim listview = CType(Me.lstTradeList, FasTradeListview.VirtualObjectListView)
                ' With checkboxes on, the checked rows are used; otherwise the highlighted
                ' selection is used. Either way, row 0 of that collection drives the
                ' exchange/market checks below.
                Dim bIsCheckEnabled As Boolean = listview.CheckBoxes
                If bIsCheckEnabled Then
                    iNoOfSelectedRows = lstOrders.CheckedItems.Count
                    columnCollectionList = lstOrders.CheckedItems
                Else
                    iNoOfSelectedRows = lstOrders.SelectedItems.Count
                    columnCollectionList = lstOrders.SelectedItems
                End If
                If iNoOfSelectedRows = 0 Then
                    MessageBox.Show(Me, DALNOTIXMsg.SELECT_ORDER_TO_MODIFY, gstrMyTitle, Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If m_iSearchTradeNumberColumn = -999 Then
                    Exit Sub
                End If
                ' And evaluates both sides, and this return is taken only when both the exchange
                ' and market indices are -999.
                If m_iSearchExchangeColumn = -999 And m_iSearchMarketColumn = -999 Then
                    Exit Sub
                End If

                Dim sExchange As String = columnCollectionList.Item(0).GetItem(m_iSearchExchangeColumn).Text.Trim
                Dim sMarket As String = columnCollectionList.Item(0).GetItem(m_iSearchMarketColumn).Text.Trim

                ' These checks run only when both cells have text, and they look only at row 0, so
                ' a mixed selection is judged by its first row. For example, exchange EX_MCX with
                ' any market stops with the MCX message whatever the row count.
                If sExchange <> "" AndAlso sMarket <> "" Then
                    If ((sExchange = EX_ZALVITRO AndAlso ((sMarket = MKT_EGR OrElse sMarket = MKT_EQUITY OrElse sMarket = MKT_DERIVATIVE OrElse sMarket = MKT_CURRENCY OrElse sMarket = MKT_COMMODITIES)))) Then
                        MessageBox.Show(Me, DALNOTIXMsg.MULTIPLE_TRADE_DELETION_NOT_ALLOWED, gstrMyTitle, Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ((sExchange = EX_ZALVITRO AndAlso sMarket = MKT_REPO)) Then
                        MessageBox.Show(Me, DALNOTIXMsg.MULTIPLE_TRADE_DELETION_NOT_ALLOWED_REPO, gstrMyTitle, Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If sExchange = EX_MCX Then
                        MessageBox.Show(Me, DALNOTIXMsg.MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_MCX, gstrMyTitle, Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If sExchange = EX_NCDEX Then
                        MessageBox.Show(Me, DALNOTIXMsg.MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_NCDEX, gstrMyTitle, Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                ' An empty trade number in row 0 shows the all-columns-needed message instead of
                ' opening the form.
                If columnCollectionList.Item(0).GetItem(m_iSearchTradeNumberColumn).Text.Trim <> "" Then
                    If Not frmModifyTrade Is Nothing Then
                        If Not frmModifyTrade.IsDisposed Then
                            frmModifyTrade.Close()
                        End If
                    End If
                    frmModifyTrade = Nothing
                    frmModifyTrade = New frmModifyTrade(True)
                    frmModifyTrade.Owner = Me
                    ' Column 0, not m_iSearchTradeNumberColumn, supplies the number passed to the
                    ' modify form.
                    sOrdModNumber = CStr(columnCollectionList.Item(0).GetItem(0).Text.Trim)
                    Dim str As String = ""
                    ' For several rows the numbers are joined with DALNOTIXMsg.NEW_LINE. For
                    ' example, rows 101, 102 and 103 give "101", NEW_LINE, "102", NEW_LINE, "103",
                    ' passed with a count of 3.
                    If iNoOfSelectedRows > 1 Then
                        Dim sDERExch As String = columnCollectionList.Item(0).GetItem(m_iSearchExchangeColumn).Text.Trim
                        Dim sDERMkt As String = columnCollectionList.Item(0).GetItem(m_iSearchMarketColumn).Text.Trim
                        ' For the EX_ZALVITRO / MKT_SLB pair, taken from row 0, no row may carry
                        ' NSE_EQUITY_EXCHANGENAME_ENUM in its exchange-name column. The first
                        ' match aborts before the form is shown.
                        If sDERExch = EX_ZALVITRO AndAlso sDERMkt = MKT_SLB Then
                            If columnCollectionList.Item(0).GetItem(m_iNSEExchangeNameColumn).Text.Trim = NSE_EQUITY_EXCHANGENAME_ENUM Then
                                CommonDialog.MyMessage.Show(EQUITY_EXCHANGE_NAME_NOT_ALLOWED, gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONINFORMATION)
                                Exit Sub
                            End If
                        End If
                        ' Starts at 1 because row 0 was already checked and already seeded
                        ' sOrdModNumber.
                        For iRowIndex As Integer = 1 To columnCollectionList.Count - 1
                            If sDERExch = EX_ZALVITRO AndAlso sDERMkt = MKT_SLB Then
                                If columnCollectionList.Item(iRowIndex).GetItem(m_iNSEExchangeNameColumn).Text.Trim = NSE_EQUITY_EXCHANGENAME_ENUM Then
                                    CommonDialog.MyMessage.Show(EQUITY_EXCHANGE_NAME_NOT_ALLOWED, gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONINFORMATION)
                                    Exit Sub
                                End If
                            End If
                            sOrdModNumber = sOrdModNumber & DALNOTIXMsg.NEW_LINE & columnCollectionList.Item(iRowIndex).GetItem(0).Text.Trim
                        Next
                        frmModifyTrade.EditMultipleTrades(sOrdModNumber, iNoOfSelectedRows)
                    Else

                        Dim sExch As String = columnCollectionList.Item(0).GetItem(m_iSearchExchangeColumn).Text.Trim
                        Dim sMkt As String = columnCollectionList.Item(0).GetItem(m_iSearchMarketColumn).Text.Trim
                        If sExch = EX_ZALVITRO AndAlso sMkt = MKT_SLB Then
                            If columnCollectionList.Item(0).GetItem(m_iNSEExchangeNameColumn).Text.Trim = NSE_EQUITY_EXCHANGENAME_ENUM Then
                                CommonDialog.MyMessage.Show(EQUITY_EXCHANGE_NAME_NOT_ALLOWED, gstrMyTitle, Me.Text, CustomDialogIcons.MB_ICONINFORMATION)
                                Exit Sub
                            End If
                        End If
                        frmModifyTrade.SetModifyTradeExchMkt(sExch, sMkt)
                        ' CLng throws on non-numeric text, and that exception ends in the Catch
                        ' above.
                        str = frmModifyTrade.EditTrade(CLng(sOrdModNumber))
                    End If
                    ' An empty or Nothing result shows the form; any other text is shown as a
                    ' message and the form stays hidden. The multi-row path never reassigns str,
                    ' so the form is always shown there.
                    If String.IsNullOrEmpty(str) Then
                        frmModifyTrade.Show()
                    Else
                        MessageBox.Show(Me, str, gstrMyTitle, Text, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show(Me, DALNOTIXMsg.ALL_COLUMNS_NEEDED_IN_LIST_TRADE, gstrMyTitle, Text, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(Me, DALNOTIXMsg.MODIFY_ERROR_ADMIN_USER, gstrMyTitle, Text, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog(DALNOTIXMsg.MODIFY_TRADE_CLICK_ERROR & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Asks the server for the current user's details and returns True only when the reply starts
    ''' with SUCCESS_FLAG and userFlags, read with index 3, is a positive number whose bitwise And
    ''' with 536870912 is nonzero. Every other reply returns False.
    ''' </summary>
    Private Function ValidateIsAdmin() As Boolean
        Dim bIsAdmin As Boolean
        Dim response As String
        ' Bound 3 gives four slots, but only slot 0 is filled, with the user id to match.
        Dim Fields(3) As String
        Dim FieldsValues(3) As String
        Fields(0) = UserBean.f_Id 'field to be matched
        FieldsValues(0) = gobjUtilityLoginDetails.UserId
        response = GetDataFromServer(UserConstants.SERVLET_GET_USER_DETAILS, Fields, FieldsValues, False, Nothing, False, "")

        Dim commaDelimitedData As RecordHelper = New RecordHelper(response)
        If commaDelimitedData.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim sUserFlags As String = commaDelimitedData.getFieldByName(3, "userFlags")
            ' AndAlso short-circuits, so CDbl runs only on non-empty text. For example, flags
            ' "536870913" And the mask gives 536870912, so the user counts as admin; "1" gives 0,
            ' so not admin.
            If sUserFlags IsNot Nothing AndAlso sUserFlags.Trim.Length > 0 AndAlso CDbl(sUserFlags) > 0 Then
                If ((CLng(sUserFlags) And 536870912) <> 0) Then
                    bIsAdmin = True
                End If
            End If
        Else
            Logger.WriteLog("Facing problem to mark modify option disable so proceeding with modify option enable.")
        End If
        Return bIsAdmin
    End Function

    ''' <summary>
    ''' Uses only the first highlighted row, even when checkboxes are on.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If lstOrders.SelectedItems.Count > 0 Then
            If m_iSearchOrderNumberColumn > -1 Then
                ' The cell text is converted to Long and back to String, so spaces and leading
                ' zeros are dropped; non-numeric text raises a conversion exception to the caller.
                Dim iOrderNumber As Long = lstOrders.SelectedItems.Item(0).GetItem(m_iSearchOrderNumberColumn).Text
                Dim iOrderNumberText As String = iOrderNumber
                If iOrderNumberText IsNot Nothing AndAlso iOrderNumberText.Trim.Length > 0 Then
                    Clipboard.SetDataObject(iOrderNumberText)
                End If
            Else
                MessageBox.Show(Me, DALNOTIXMsg.MODIFY_ERROR_NO_COLUMN_SELECTED, gstrMyTitle, "Modify Order", MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show(Me, DALNOTIXMsg.SELECT_ORDER_TO_MODIFY, gstrMyTitle, "Modify Order", MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' iTradeNumber serves only as the column index 0 of the first selected row, not as a trade
    ''' number.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim iTradeNumber As Integer = -1
        Dim iTradeNumberText As String

        If lstOrders.SelectedItems.Count > 0 Then
            iTradeNumber = 0
            iTradeNumberText = lstOrders.SelectedItems.Item(0).GetItem(iTradeNumber).Text
            If iTradeNumberText IsNot Nothing AndAlso iTradeNumberText.Trim.Length > 0 Then
                Clipboard.SetDataObject(iTradeNumberText)
            End If
        Else
            MessageBox.Show(Me, DALNOTIXMsg.SELECT_ORDER_TO_CANCEL, gstrMyTitle, "Cancel/Modify Trade", MessageBoxIcon.Information)
        End If
    End Sub

#Region " Enable / Disable Modules on Sub Window Closing "
    Private Delegate Sub EnableDisableWindowDeleg(ByVal bEnable As Boolean)

    ''' <summary>
    ''' When called off the UI thread, BeginInvoke queues this same method there. The caller polls
    ''' every 5 ms until it completes, then EndInvoke rethrows any exception raised during the call.
    ''' </summary>
    Private Sub EnableDisableWindow(ByVal bEnable As Boolean)
        If Me.InvokeRequired Then
            Dim th As IAsyncResult = BeginInvoke(New EnableDisableWindowDeleg(AddressOf EnableDisableWindow), New Object() {bEnable})
            While Not th.IsCompleted
                Thread.Sleep(5)
            End While
            EndInvoke(th)
        Else
            mLeftPnlCtrl.Enabled = bEnable
            mLeftPnlCtrl.Enabled = bEnable
        End If
    End Sub

    Public Sub RefreshControls()
        mLeftPnlCtrl.RefreshControls()
    End Sub


    Private Function IsTradeDisabled() As Boolean
        ' Or evaluates both operands; trading counts as disabled when either the search control or
        ' the trade control is disabled.
        If Not Me.GetSearchCtrl.Enabled Or Not Me.TradeControl.Enabled Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    ''' <summary>
    ''' Slots are assigned out of line order (14 before 2, 4 before 3), so a parameter's position is
    ''' fixed by its index here, not by where its line appears.
    ''' </summary>
    Private Sub FillSearchArray()
        MySpecialSearchParams(0) = PARAMEXCHANGE
        MySpecialSearchParams(1) = PARAMSEGMENT
        MySpecialSearchParams(14) = PARAMTOKEN
        MySpecialSearchParams(2) = PARAMSYMBOL
        MySpecialSearchParams(4) = PARAMSERIES
        MySpecialSearchParams(3) = PARAMMARKET
        MySpecialSearchParams(5) = PARAMINSTRUMENTTYPE
        MySpecialSearchParams(6) = PARAMOPTIONTYPE
        MySpecialSearchParams(7) = PARAMUSER
        MySpecialSearchParams(8) = PARAMACCOUNT
        MySpecialSearchParams(9) = PARAMINTRADAY
        MySpecialSearchParams(10) = PARAMBUYSELLINDICATOR
        MySpecialSearchParams(11) = PARAMGROUP
        MySpecialSearchParams(12) = f_BookType
        MySpecialSearchParams(13) = PARAMAGGREGATE
        MySpecialSearchParams(15) = PARAMEXPIRYDATE
        MySpecialSearchParams(16) = PARAMORDERNUMBER
        MySpecialSearchParams(17) = f_Number
        MySpecialSearchParams(18) = PARAMTRADETIME
        MySpecialSearchParams(19) = PARAMUSERNAME
        MySpecialSearchParams(20) = PARAMSTRIKEPRICE
        MySpecialSearchParams(21) = PARAMPARTICIPANTTYPE
        MySpecialSearchParams(22) = PARAM_HAS_NORM_TRADE
    End Sub

End Class
