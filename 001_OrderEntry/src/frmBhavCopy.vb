' Queries the server for a bhav copy list and shows the reply in the inherited list control. The
' Load handler stores the request parameter names at the indexes given by the BhavCopy enum.
' FindBhavCopy fills values at the same indexes from the search control and sends both arrays to
' GetDataFromServer. It then parses the reply with RecordHelper: a zero status loads the list, and
' any other status shows the reply's message. The Load handler must run before a search so that
' the names line up with the values.
Imports Constants
Imports SearchControl
Imports InheritedList
Imports CommonDialog
Imports RecordSplitter

Public Class frmBhavCopy


    ''' <summary>
    ''' parameter name
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum BhavCopy
        ''' <summary>
        ''' Each member is an index into both strParamName and strParamValue, so a name and its
        ''' value share one slot.
        ''' </summary>
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        Size = 7
    End Enum

    ''' <summary>
    ''' Holds indexes 0 to 9, but only 0 to 6 are ever assigned, so the higher slots stay Nothing.
    ''' </summary>
    Private strParamName(9) As String
    Private strParamValue(9) As String

    ''' <summary>
    ''' display details from search control click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindBhavCopy()
    End Sub

    Public Sub FindBhavCopy()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Exchange and Market are read first because a search needs both; if either is Nothing
            ' or EMPTY, the user sees the criteria error and no request is sent.
            strParamValue(BhavCopy.Exchange) = ctlSearchControl.SelectedExchangeId
            strParamValue(BhavCopy.Market) = ctlSearchControl.SelectedMarketId

            If strParamValue(BhavCopy.Exchange) <> Nothing AndAlso strParamValue(BhavCopy.Exchange) <> Constants.General.EMPTY Then
                If strParamValue(BhavCopy.Market) <> Nothing AndAlso strParamValue(BhavCopy.Market) <> Constants.General.EMPTY Then
                    strParamValue(BhavCopy.InstrumentType) = ctlSearchControl.SelectedInstrumentName
                    strParamValue(BhavCopy.OptionType) = ctlSearchControl.SelectedOptionType
                    strParamValue(BhavCopy.Segment) = ctlSearchControl.SelectedSegmentId
                    strParamValue(BhavCopy.Series) = ctlSearchControl.SelectedSeries
                    strParamValue(BhavCopy.Symbol) = ctlSearchControl.SelectedSymbol
                    strParamValue(BhavCopy.Market) = ctlSearchControl.SelectedMarketId

                    Dim strInput As String
                    ' The names and values are sent as matching arrays, so the pair for index 2
                    ' (Symbol) is the name at 2 with the value at 2.
                    strInput = GetDataFromServer(OrderConstants.URL_LIST_BHAVCOPY, strParamName, strParamValue, False, Nothing, False, "")

                    Dim objBhavCopyMessage As New RecordHelper(strInput)

                    ' Row 0 carries a status code in field 0 and, when that code is not 0, a
                    ' message in field 1. Non-numeric status text throws here and is only logged
                    ' by the Catch.
                    If Convert.ToInt16(objBhavCopyMessage.getField(0, 0)) = 0 Then
                        ctlInheritedList.SetMessage(objBhavCopyMessage)
                    Else
                        MyMessage.Show(objBhavCopyMessage.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Error)
                    End If
                Else
                    MyMessage.Show(ERROR_STR_ENTER_CRITERIA, gstrMyTitle, Text, CustomDialogIcons.Error)
                End If
            Else
                MyMessage.Show(ERROR_STR_ENTER_CRITERIA, gstrMyTitle, Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            ' Errors are written to the log only, and the user gets no dialog.
            Infrastructure.Logger.WriteLog(BHAVCOPY_LOAD_ERROR & ex.Message)
        End Try
        ' Runs after the Try block, so the wait cursor is cleared whether or not an exception was
        ' logged.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BhavCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strParamName(BhavCopy.Exchange) = SearchConstants.PARAMEXCHANGE
        strParamName(BhavCopy.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        strParamName(BhavCopy.OptionType) = SearchConstants.PARAMOPTIONTYPE
        strParamName(BhavCopy.Segment) = SearchConstants.PARAMSEGMENT
        strParamName(BhavCopy.Series) = SearchConstants.PARAMSERIES
        strParamName(BhavCopy.Symbol) = SearchConstants.PARAMSYMBOL
        strParamName(BhavCopy.Market) = SearchConstants.PARAMMARKET

        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_BhavCopy
        큕.퀭.큕(Me, pnlSearch, ScreenConstants.SCREEN_LIST_BhavCopy, 3, ctlInheritedList, dockmanger)
    End Sub

    ''' <summary>
    ''' close the form when click on close button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Close()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(BHAVCOPY_LOAD_ERROR & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles the ColumnResizePositionComplete event of the ctlInheritedList control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Re-runs the search after columns are resized or moved, so the list is reloaded with the
        ' same criteria.
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' These constants hold their own names as text; the first is used as the prefix for log
    ''' entries.
    ''' </summary>
    Private Const BHAVCOPY_LOAD_ERROR As String = "BHAVCOPY_LOAD_ERROR"
    Private Const ERROR_STR_ENTER_CRITERIA As String = "ERROR_STR_ENTER_CRITERIA"
End Class
