' Searches the server for currency contracts and shows one contract's details on a docked search
' form. A search sends the symbol, instrument, expiry, option type and token filters through
' GetDataFromServer, inserts a flag into the reply and fills lstContract with one
' ContractListViewItem per data row. Go then puts the first selected row's id into mlngId, and
' FillDetailsTabWithContractInfo fetches that contract into mobjRecordHelper for LoadControlValues
' to copy onto the details tab. ShowContracts runs the same search-then-Go path from code and
' hides the search panels once details load. Both singletons are set in Load, and every method
' that uses them without a null check depends on Load having run first.
Option Explicit On
Option Strict On
Imports ExpiryDateControl
Imports GUI
Imports DataForStocks
Imports Utilities
Imports Constants
Imports CommonDialog
Imports Infrastructure
Imports Common
Partial Public Class frmContractNseCurrency
    Inherits cmpForm

    ''' <summary>
    ''' Each member's value (0 to 4) is the slot that NCCSearchButtonClick fills in strParameters
    ''' and strValues for that filter. Slots 5 to 7 of those 8-element arrays stay Nothing.
    ''' </summary>
    Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum

    ''' <summary>
    ''' Holds the parsed detail reply from the last successful FillDetailsTabWithContractInfo. A
    ''' failed fetch leaves the previous value in place, so callers read it only after a True
    ''' result.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched. A value of 0 or less makes
    ''' FillDetailsTabWithContractInfo return False without calling the server.
    ''' </summary>
    Private mlngId As Long
    ''' <summary>
    ''' Last column sorted in ascending order, or -1 after a second click on the same column, so
    ''' clicks on one column alternate between the two sort orders.
    ''' </summary>
    Private intSortBy As Integer
    Private _objGetDataForStock As GetDataForStocks
    Private _objUtilityScript As UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' The singletons must be assigned before the list loads below and before any later handler
    ''' runs, because most methods dereference them without checking.
    ''' </summary>
    Private Sub frmContractNseCurrency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _objGetDataForStock = GetDataForStocks.GetInstance
        _objUtilityScript = UtilitiesHelper.UtilityScript.GetInstance
        Me.NCCExpiryDateControl.ExpiryDates = _objUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_CURRENCY_VALUE)
        Me.NCCSymbolChoice.Choices = _objUtilityScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), strEmpty, strEmpty, False, False, strEmpty, strEmpty)
        ClearAllControls(NCCDetailsTab.Controls, False)
        ' Docks LeftOptionPanel and NCCSearchPanel under dockmanger, which ResetSearchPanel later
        ' shows and ShowContracts hides.
        AddDockingContent(Me, Me.LeftOptionPanel, "", 3, Me.NCCSearchPanel, Me.dockmanger)
    End Sub

    Public Property Id As Long
        Get
            Return mlngId
        End Get
        Set(value As Long)
            mlngId = value
        End Set
    End Property

    ''' <summary>
    ''' Marks the price and quantity boxes as numeric through their Tag, then disables Go so it
    ''' can't be pressed until a search has returned rows.
    ''' </summary>
    Private Sub Setproperties()
        Me.NCCMinPriceTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCMaxPriceTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCPriceInPaiseTextBox.Tag = Constants.General.NUMERIC_TAG

        Me.NCCPriceInRupeesTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCPriceBandPercentTextBox.Tag = Constants.General.NUMERIC_TAG

        Me.NCCOpenPriceQuoteTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCClosePriceQuoteTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCHighLowTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCMinTickTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCMinQuantityTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCMaxQuantityTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCOpenPriceQuoteTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCExercisePriceTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCBookClosureRateTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCAmountTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCImpactCostTextBox.Tag = Constants.General.NUMERIC_TAG
        Me.NCCGoButton.Enabled = False

        ClearAllControls(NCCDetailsTab.Controls, False)
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub ReSetproperties()
        ClearAllControls(NCCDetailsTab.Controls)
    End Sub
    ''' <summary>
    ''' Clears every filter and reloads the symbol list, then shows all docked contents again, which
    ''' undoes the HideAllContents call in ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ClearAllControls(NCCDetailsTab.Controls)
        Me.NCCSymbolChoice.Text = strEmpty
        Me.NCCSymbolChoice.Choices = _objUtilityScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), strEmpty, strEmpty, False, False, strEmpty, strEmpty)
        Me.NCCInstrumentName.Text = strEmpty
        Me.NCCOptionType.Text = strEmpty
        Me.NCCScriptToken.Text = strEmpty
        Me.NCCExpiryDateControl.Text = strEmpty

        CType(Me.dockmanger, Crownwood.Magic.Docking.DockingManager).ShowAllContents()
    End Sub
    ''' <summary>
    ''' Only slot 0 (the id) is sent, and slots 1 to 3 stay Nothing. A thrown call is logged, and a
    ''' reply that starts with ERROR_STARTCHAR has the rest of its text shown. Both cases return
    ''' False, and only a good reply replaces mobjRecordHelper.
    ''' </summary>
    Private Function FillDetailsTabWithContractInfo() As Boolean

        Dim strParameters(3) As String
        Dim strValues(3) As String

        If Not Me.mlngId > 0 Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor
        strParameters(0) = SearchConstants.PARAMID
        strValues(0) = CStr(Me.mlngId)
        Dim strReturnValue As String
        Try
            strReturnValue = _objGetDataForStock.GetDataFromServer(
                Constants.SchemaTypeConstants.STYPECONTRACTDTLS_NSE_CUR, strParameters, strValues, False, Nothing)

        Catch excp As Exception
            Logger.WriteLog(SearchConstants.FILLDETAILSTABWITHCONTRACTERROR & excp.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' The first character marks an error and the message follows it. For example,
        ' ERROR_STARTCHAR followed by "bad id" shows "bad id".
        If strReturnValue.Substring(0, 1) = ERROR_STARTCHAR Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strReturnValue.Substring(1), strEmpty, Me.Text,
                           CommonDialog.CustomDialogIcons.ERROR_Renamed)

            Return False
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(strReturnValue)
        Me.Cursor = Cursors.Default
        Return True
    End Function


    ''' <summary>
    ''' The columns are rebuilt on every call. With N records, rows ROW_DATA_START through N-1
    ''' become list items, and the rows before ROW_DATA_START are skipped. Any failure while reading
    ''' fields is only logged, so the list keeps the rows added up to that point.
    ''' </summary>
    Private Sub PopulateSearchResults(ByRef ByValResults As RecordSplitter.RecordHelper)
        Dim intRecCount As Integer
        Dim recCounter As Integer
        Dim strId As String
        Dim symbol As String
        Dim InstrumentName As String
        Dim expiry As String

        Dim strstrike_price As String
        Dim strOptionType As String
        Dim strToken As String

        ' Suspending layout while rows are added avoids a redraw for each item.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            Me.InitializeContractsList()
            intRecCount = ByValResults.numberOfRecords()
            If intRecCount > Constants.General.ROW_DATA_START Then
                For recCounter = Constants.General.ROW_DATA_START To intRecCount - 1
                    strId = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_Id)
                    strToken = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_Token)
                    InstrumentName = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_InstrumentType)
                    symbol = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_Symbol)
                    expiry = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_ExpiryDate)

                    strstrike_price = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = ByValResults.getFieldByName(recCounter, Constants.NSEContractBean.f_OptionType)

                    lstContract.Items.Add(New ContractListViewItem(strId, symbol, InstrumentName, expiry, strstrike_price,
                                                                  strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch excp As Exception
            Logger.WriteLog("" & excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row is used. A non-numeric ItemCode makes CLng throw, and that
    ''' exception is shown by the handler below. The details tab is filled only when the fetch
    ''' succeeds.
    ''' </summary>
    Private Sub NCCGoButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NCCGoButton.Click
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show(SearchConstants.ERRORSTR8, strEmpty, Me.Text,
                               CommonDialog.CustomDialogIcons.INFORMATION)
                Return
            ElseIf lstContract.SelectedItems.Count > 0 Then
                NCCDetailsTab.Enabled = True
                Dim objNccList As ContractListViewItem = CType(lstContract.SelectedItems(0),
                                                              ContractListViewItem)
                Me.mlngId = CLng(objNccList.ItemCode)
                If Me.FillDetailsTabWithContractInfo() Then

                    LoadControlValues(NCCDetailsTab.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, Me.mobjRecordHelper, Me)
                End If

            End If
        Catch excp As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(excp.Message, strEmpty, Me.Text, CommonDialog.CustomDialogIcons.ERROR_Renamed)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub NCCResetButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReSetproperties()
    End Sub

    ''' <summary>
    ''' A symbol is required, and the other filters may be empty. The chosen expiry is converted to
    ''' its long form for the currency market before it is sent.
    ''' </summary>
    Private Sub NCCSearchButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NCCSearchButton.Click
        Dim strParameters(7) As String
        Dim strValues(7) As String
        Dim pstrContractListOutputString As String = strEmpty

        Me.Cursor = Cursors.WaitCursor
        Try
            If NCCSymbolChoice.Text = strEmpty Then
                MyMessage.Show(SearchConstants.ERRORSTR5, strEmpty, Me.Text,
                               CommonDialog.CustomDialogIcons.INFORMATION)
                NCCSymbolChoice.Focus()
                Return
            End If
            strParameters(SearchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            strValues(SearchParameters.Symbol) = NCCSymbolChoice.Text

            strParameters(SearchParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            strValues(SearchParameters.InstrumentName) = Me.NCCInstrumentName.Text

            strParameters(SearchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            strValues(SearchParameters.ExpiryDate) = CStr(_objUtilityScript.GetLongExpiryDateForScript(
                CInt(Constants.General.EX_NSE_VALUE), Me.NCCExpiryDateControl.ExpiryDate, CInt(Constants.General.MKT_CURRENCY_VALUE)))

            strParameters(SearchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            strValues(SearchParameters.OptionType) = Me.NCCOptionType.Text

            strParameters(SearchParameters.Token) = SearchConstants.PARAMCONTRACTID
            strValues(SearchParameters.Token) = Me.NCCScriptToken.Text

            Dim pobjContractListRecordHelper As RecordSplitter.RecordHelper
            Dim strOutputString As String
            Try
                pstrContractListOutputString = _objGetDataForStock.GetDataFromServer(
                    Constants.SchemaTypeConstants.STYPECONTRACTLIST_NSE_CUR, strParameters,
                    strValues, False, Nothing)
            Catch excp As Exception
                ' If the server call throws, the error is logged and shown, the old results are
                ' cleared and Go is disabled.
                Logger.WriteLog(SearchConstants.SEARCHTHREADERROR & excp.Message)
                lstContract.Items.Clear()
                Me.NCCGoButton.Enabled = False
                MyMessage.Show(excp.Message, strEmpty, Me.Text, CommonDialog.CustomDialogIcons.ERROR_Renamed)
                Return
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' And, unlike AndAlso, evaluates both Substring calls, so a reply shorter than 6
            ' characters throws. The outer handler below only logs that exception, and no message
            ' is shown. Characters 2 to 5, uppercased, are compared with the no-record code.
            If pstrContractListOutputString.Substring(0, 1) <> ERROR_STARTCHAR And
               pstrContractListOutputString.Substring(2, 4).ToUpper() <> CONST_NORECORDREPONSECODE Then
                ' Inserts ADDITIONALDATAFLAG just before the first FIELD_DELIMITER. For example,
                ' "hdr" + delimiter + "rest" becomes "hdr" + flag + delimiter + "rest". A reply
                ' with no delimiter gives IndexOf -1, so Substring throws and the error is only
                ' logged.
                strOutputString = pstrContractListOutputString.Substring(0, pstrContractListOutputString.IndexOf(FIELD_DELIMITER)) +
                                  SearchConstants.ADDITIONALDATAFLAG +
                                  pstrContractListOutputString.Substring(pstrContractListOutputString.IndexOf(FIELD_DELIMITER))

                pobjContractListRecordHelper = New RecordSplitter.RecordHelper(strOutputString)
                ' Go becomes usable only once a reply has parsed into rows, which pairs with the
                ' disable in the server-error path above.
                Me.NCCGoButton.Enabled = True
                PopulateSearchResults(pobjContractListRecordHelper)
            Else
                ' The text from index 2 onward is shown for both the error-marker and no-record
                ' replies.
                MyMessage.Show(pstrContractListOutputString.Substring(2), strEmpty, Me.Text,
                               CommonDialog.CustomDialogIcons.ERROR_Renamed)
            End If
        Catch excp As Exception
            Logger.WriteLog(SearchConstants.SEARCHTHREADERROR & excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The id column has width 0, so it stays hidden but is still available to the item.
    ''' </summary>
    Private Sub InitializeContractsList()
        lstContract.Columns.Clear()
        lstContract.Columns.Add(ScripIdString, 0, HorizontalAlignment.Left)
        lstContract.Columns.Add(SymbolString, 100, HorizontalAlignment.Left)
        lstContract.Columns.Add(InstrumentNameString, 120, HorizontalAlignment.Left)
        lstContract.Columns.Add(ExpiryDateString, 100, HorizontalAlignment.Right)
        lstContract.Columns.Add(StrikePriceString, 50, HorizontalAlignment.Right)
        lstContract.Columns.Add(OptionTypeString, 50, HorizontalAlignment.Center)
        lstContract.Columns.Add(IndexNameString, 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' The first click on a column sorts normally and records that column. A second click on the
    ''' same column sets AltSort and resets intSortBy to -1, so a third click sorts normally again.
    ''' Assigning ListViewItemSorter makes the ListView sort at once.
    ''' </summary>
    Private Sub lstContractColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        Dim ReSorter As New InheritedList.InheritedList.SortClass

        Try
            ReSorter.column = e.Column
            If (intSortBy = e.Column) Then
                ReSorter.AltSort = True

                intSortBy = -1
            Else
                intSortBy = e.Column
            End If
            lstContract.ListViewItemSorter = ReSorter

        Catch ex As Exception
            Logger.WriteLog(SearchConstants.LSTCNTRCLKERROR & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Fills the filters from the arguments, runs the search synchronously through PerformClick,
    ''' and opens the first match as if a user had pressed Go. If the search finds nothing, the
    ''' details tab is cleared instead.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String,
                             ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            Me.NCCSymbolChoice.Text = pstrSymbol
            Me.NCCInstrumentName.Text = pstrInstrument
            Me.NCCExpiryDateControl.ExpiryDate = pstrExpiryDate
            Me.NCCOptionType.Text = pstrOptionType
            ' A token of 0 leaves the token filter empty, so the search isn't restricted to one
            ' contract.
            If plngToken = 0 Then
                Me.NCCScriptToken.Text = strEmpty
            Else
                Me.NCCScriptToken.Text = CStr(plngToken)
            End If

            ' Hides the docked search contents before searching, so a caller sees only the results
            ' and details.
            CType(Me.dockmanger, Crownwood.Magic.Docking.DockingManager).HideAllContents()

            Me.NCCSearchButton.PerformClick()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                NCCGoButtonClick(Me, EventArgs.Empty)
            Else
                NCCResetButtonClick(Me, EventArgs.Empty)
            End If

            ' The details shown at the end are fetched with the id taken from the first match
            ' above. With a token of 0, or no match, the id is cleared,
            ' FillDetailsTabWithContractInfo returns False and both panels stay visible.
            If plngToken = 0 OrElse lstContract.Items.Count = 0 Then
                Me.mlngId = 0
            End If
            ' On success, the top and left panels are hidden so the form shows only the contract
            ' details.
            If Me.FillDetailsTabWithContractInfo() Then
                Me.pnlTopLevel.Visible = False
                Me.LeftOptionPanel.Visible = False
                LoadControlValues(NCCDetailsTab.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, Me.mobjRecordHelper, Me)

            End If
        Catch excp As Exception
            Logger.WriteLog(SearchConstants.SHOWCNTRCTERROR & excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Escape closes the form.
    ''' </summary>
    Private Sub EscapeToCancel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected contract's details, like a click on Go.
    ''' </summary>
    Private Sub NameTextBoxListViewUpdate(ByVal sender As Object, ByVal e As EventArgs)
        NCCGoButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter on the filter box opens the selected contract, like a click on Go.
    ''' </summary>
    Private Sub InstrumentFilterBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            Me.NCCGoButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' When the left panel is hidden, the form shrinks by that panel's width, and the minimum size
    ''' is set to match so the form can't be dragged back wider than that. For example, a width of
    ''' 900 and a panel width of 250 give a width and minimum width of 650.
    ''' </summary>
    Private Sub LeftOptionPanVis(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.LeftOptionPanel.Visible Then
            Me.MinimumSize = New Size(Me.Width - Me.LeftOptionPanel.Width, Me.Height)
            Me.Width = Me.Width - Me.LeftOptionPanel.Width
        End If
    End Sub

    ''' <summary>
    ''' Reloads the expiry list for the current symbol and instrument each time the dropdown opens.
    ''' It does nothing if the form hasn't loaded its singleton yet.
    ''' </summary>
    Private Sub Expirydate_DropDownShowing(ByVal sender As Object, ByVal e As System.EventArgs)
        If (Me._objUtilityScript Is Nothing) = False Then
            NCCExpiryDateControl.ExpiryDates = Me._objUtilityScript.GetExpiryDates(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE), Me.NCCSymbolChoice.Text, Me.NCCInstrumentName.Text, False, False)
        End If
    End Sub
End Class
