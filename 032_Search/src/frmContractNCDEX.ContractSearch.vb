' Searches NCDEX commodity contracts and shows the details of a chosen one, using a list view and
' an input panel inside a docking layout. FillListView sends the symbol, instrument, expiry,
' option type and contract id from the input panel to a search servlet, and LoadData turns the
' reply into rows of lsvNCDEX. Choosing a row and pressing the fetch button, or double-clicking
' the row, copies its id into mlngId. GetContract then asks a second servlet for that contract,
' and LoadControlValues copies the reply, held in objRecord, into the panel. ShowContracts runs
' both steps from outside the form, and replies starting with MSG_SMALL_n are treated as errors
' whose text is shown to the user.
Imports Infrastructure
Imports DataForStocks
Imports Utilities
Imports Constants
Imports RecordSplitter
Imports CommonDialog
Imports ExpiryDateControl
Imports Constants.General
Imports Common
Imports MagicLibrary

Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the single contract returned by the last successful GetContract; BtnFetchRecords_Click
    ''' reads it right after that call.
    ''' </summary>
    Private objRecord As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract to fetch. GetContract refuses any value of zero or below, so it must be
    ''' set from a list row or through Id first.
    ''' </summary>
    Private mlngId As Long
    ''' <summary>
    ''' Column last sorted in normal order, or -1 after a reversed sort, so that clicks on one
    ''' column alternate between the two orders.
    ''' </summary>
    Private mintSortColumn As Integer
    Private mstrWindowText As String
    Private objGetDataForStocks As GetDataForStocks
    Private objScripts As UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' Slots in the search parameter arrays of FillListView. Those arrays have eight elements, so
    ''' any slot these members don't fill stays Nothing.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    ''' <summary>
    ''' This handler also handles KeyDown, so every key press on the form reruns this setup and
    ''' reloads the expiry and symbol lists. The fetch button stays disabled until FillListView has
    ''' loaded at least one search result.
    ''' </summary>
    Private Sub frmContractNCDEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load, Me.KeyDown


        objGetDataForStocks = GetDataForStocks.GetInstance
        objScripts = UtilitiesHelper.UtilityScript.GetInstance
        ucExpiry.ExpiryDates = objScripts.FetchScriptExpiryDates(General.EX_NCDEX_VALUE, General.MKT_COMMODITIES_VALUE)
        fillScripts.Choices = objScripts.GetScriptSymbols(General.EX_NCDEX_VALUE, General.MKT_COMMODITIES_VALUE)
        ClearControls(pnlInput.Controls)

        btnFetchRecords.Enabled = False

        AddDockingContent(Me, cntxtMnuNCDEXBSE, mstrWindowText + LocaleInfo.Messages.NCDEX_FILE_NAME, 3, lsvNCDEX, dockmanger)

    End Sub


    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal value As Long)
            mlngId = value
        End Set
    End Property

    ''' <summary>
    ''' Exceptions while building the title are swallowed, so the numeric tags and the key mapping
    ''' below are still applied. The title changes only when NCDEX is a valid exchange.
    ''' </summary>
    Private Sub DisplayTitle()

        Dim objUtility As UtilitiesHelper.UtilityEMS
        Try
            objUtility = UtilitiesHelper.UtilityEMS.GetInstance
            If objUtility.IsValidExchange(General.EX_NCDEX_VALUE) Then
                mstrWindowText = objUtility.GetExchangeString(General.EX_NCDEX_VALUE) + LocaleInfo.Messages.FAO_TITLE
                MyBase.MyText = mstrWindowText
                Me.Text = mstrWindowText
                pnlInput.MyText = mstrWindowText
                pnlInput.Text = mstrWindowText
            End If

            objUtility = Nothing
        Catch exp As Exception

        End Try
        txtContractId.Tag = NUMERIC_TAG
        txtceLastTradedPrice.Tag = NUMERIC_TAG
        txtceBuyPrice.Tag = NUMERIC_TAG
        txtceSellPrice.Tag = NUMERIC_TAG
        txtceVolumeTradedTotal.Tag = NUMERIC_TAG
        txtceOpenInterest.Tag = NUMERIC_TAG
        txtceNoOfTrades.Tag = NUMERIC_TAG
        txtceTickValue.Tag = NUMERIC_TAG
        txtcePriceOpen.Tag = NUMERIC_TAG
        txtcePriceHigh.Tag = NUMERIC_TAG
        txtcePriceLow.Tag = NUMERIC_TAG
        txtcePriceClose.Tag = NUMERIC_TAG
        txtceExtensionOpenInterest.Tag = NUMERIC_TAG
        txtceMarketWidePosLimitPct.Tag = NUMERIC_TAG
        txtceCOVLimitPct.Tag = NUMERIC_TAG
        txtNCDAssetGradeSpec.Tag = NUMERIC_TAG
        UtilityKeyEvents.MapSpecialKeyPressEvent(MyBase.Controls)
    End Sub

    ''' <summary>
    ''' Only a trimmed "Y" or "y" (MSG_Y or MSG_SMALL_y) checks the box. Any other text, an empty
    ''' string, or Nothing (VB's Trim turns it into an empty string) clears it.
    ''' </summary>
    Private Sub MapFieldsBoolean(ByRef cb As System.Windows.Forms.CheckBox, ByVal strCharacter As String)

        If Trim(strCharacter) = MSG_Y OrElse Trim(strCharacter) = MSG_SMALL_y Then
            cb.Checked = True
        Else
            cb.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only the input panel. The search criteria and the list are left as they are.
    ''' </summary>
    Private Sub ShowHideNextTab()
        Dim objControls As Control.ControlCollection
        objControls = Me.pnlInput.Controls
        ClearControls(objControls)
    End Sub


    ''' <summary>
    ''' Fully resets the search: it clears the panel, blanks every criterion, reloads the symbol
    ''' choices and shows all docked contents again, which ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()
        Dim objControls As Control.ControlCollection
        objControls = Me.pnlInput.Controls
        ClearControls(objControls)
        fillScripts.Text = LocaleInfo.General.NONE_TEXT
        fillScripts.Choices = objScripts.GetScriptSymbols(General.EX_NCDEX_VALUE, General.MKT_COMMODITIES_VALUE)
        cboInstrument.Text = LocaleInfo.General.NONE_TEXT
        txtOptType.Text = LocaleInfo.General.NONE_TEXT
        txtContractId.Text = LocaleInfo.General.NONE_TEXT

        ucExpiry.Text = LocaleInfo.General.NONE_TEXT

        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only when the server gives a non-error reply for mlngId; that reply then
    ''' replaces objRecord. Errors are logged or shown here, and False is returned.
    ''' </summary>
    Private Function GetContract() As Boolean

        ' Four slots are declared, but only slot 0, the contract id, is sent.
        Dim paramNames(3) As String
        Dim paramValues(3) As String

        If (mlngId <= 0) Then
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor
        paramNames(0) = NCDEXContractBean.f_Id
        paramValues(0) = mlngId

        Dim response As String

        Try
            response = objGetDataForStocks.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_LIST_NCDEX_CONTRACT, paramNames, paramValues, False)

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            Logger.WriteLog(LocaleInfo.Messages.GETDATAFORSTOCKS_LOG_READ_DATA_LOAD + ex.Message)

            Return False

        Finally

            Me.Cursor = Cursors.Default

        End Try


        ' A reply whose first character is MSG_SMALL_n is a failure; the remaining text is the
        ' message shown to the user.
        If (response.Substring(0, 1) = MSG_SMALL_n) Then
            Me.Cursor = Cursors.Default

            MyMessage.Show(response.Substring(1), LocaleInfo.General.NONE_TEXT, Me.Text, CustomDialogIcons.ERROR_)

            Return False
        Else

            objRecord = New RecordHelper(response)
            Me.Cursor = Cursors.Default
            Return True
        End If



    End Function

    ''' <summary>
    ''' Rebuilds the whole list from records. Records before ROW_DATA_START are skipped, so a reply
    ''' with no more records than ROW_DATA_START leaves the list empty but with its column headings.
    ''' </summary>
    Private Sub LoadData(ByRef records As RecordSplitter.RecordHelper)

        lsvNCDEX.SuspendLayout()
        lsvNCDEX.Items.Clear()

        Try
            FillColumnHeadings()

            If (records.numberOfRecords > ROW_DATA_START) Then

                Dim strId As String
                Dim strToken As String
                Dim strInstrumentType As String
                Dim strSymbol As String
                Dim strExpiryDate As String
                Dim strStrikePrice As String
                Dim strOptionType As String

                For intIndex As Integer = ROW_DATA_START To records.numberOfRecords - 1
                    strId = records.getFieldByName(intIndex, NCDEXContractBean.f_Id)
                    strToken = records.getFieldByName(intIndex, NCDEXContractBean.f_Token)
                    strInstrumentType = records.getFieldByName(intIndex, NCDEXContractBean.f_InstrumentType)
                    strSymbol = records.getFieldByName(intIndex, NCDEXContractBean.f_Symbol)
                    strExpiryDate = records.getFieldByName(intIndex, NCDEXContractBean.f_ExpiryDate)
                    strStrikePrice = records.getFieldByName(intIndex, NCDEXContractBean.f_StrikePrice)
                    strOptionType = records.getFieldByName(intIndex, NCDEXContractBean.f_OptionType)
                    ' Each row keeps the contract id; BtnFetchRecords_Click reads it back as
                    ' ItemCode.
                    lsvNCDEX.Items.Add(New ContractListViewItem(strId, strSymbol, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lsvNCDEX.ResumeLayout()
        Catch ex As Exception

            Logger.WriteLog(LocaleInfo.Messages.GETDATAFORSTOCKS_LOG_READ_DATA_LOAD + ex.Message)

        Finally

            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ''' <summary>
    ''' Uses only the first selected row. When GetContract fails, the panel keeps its previous
    ''' values.
    ''' </summary>
    Private Sub BtnFetchRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchRecords.Click


        Try


            If (lsvNCDEX.SelectedItems.Count > 0) Then
                pnlInput.Enabled = True
                Dim objSearchListViewItem As ContractListViewItem = lsvNCDEX.SelectedItems(0)
                ' CLng throws on an id that isn't numeric, and the Catch below logs it.
                mlngId = CLng(objSearchListViewItem.ItemCode)
                If (GetContract()) Then
                    LoadControlValues(pnlInput.Controls, ROW_DATA_START, ROW_COLUMN_NAME, objRecord, Me)
                End If
            End If
        Catch ex As Exception

            Logger.WriteLog(LocaleInfo.Messages.NCDEX_BTNFETCHRECORDS_LOG + ex.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub showContractsInList(ByVal sender As Object, ByVal e As System.EventArgs)
        FillListView()
    End Sub

    ''' <summary>
    ''' Runs the contract search from the current criteria. A symbol is required; Exit Sub inside
    ''' the Try still passes through Finally, so the wait cursor is reset.
    ''' </summary>
    Public Sub FillListView()


        Dim tmpParamNames(7) As String
        Dim tmpParamValue(7) As String
        Dim response As String = LocaleInfo.General.NONE_TEXT
        Me.Cursor = Cursors.WaitCursor

        lsvNCDEX.Items.Clear()
        Try
            If (fillScripts.Text = LocaleInfo.General.NONE_TEXT) Then
                MyMessage.Show(LocaleInfo.Messages.SELECT_SYMBOL, LocaleInfo.General.NONE_TEXT, Me.Text, CustomDialogIcons.INFORMATION_)
                fillScripts.Focus()
                Exit Sub
            End If

            tmpParamNames(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            tmpParamValue(FetchParameters.Symbol) = fillScripts.Text

            tmpParamNames(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            tmpParamValue(FetchParameters.InstrumentType) = cboInstrument.Text

            tmpParamNames(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The selected expiry is converted to the script's long expiry form before it is sent.
            tmpParamValue(FetchParameters.ExpiryDate) = objScripts.GetLongExpiryDateForScript(General.EX_NCDEX_VALUE, ucExpiry.ExpiryDate, General.MKT_COMMODITIES_VALUE)

            tmpParamNames(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            tmpParamValue(FetchParameters.OptionType) = txtOptType.Text

            tmpParamNames(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            tmpParamValue(FetchParameters.ContractID) = txtContractId.Text

            Try
                ' If this call fails, the user sees its message and response keeps its initial
                ' value.
                response = objGetDataForStocks.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, tmpParamNames, tmpParamValue, False)
            Catch exp As Exception
                MyMessage.Show(exp.Message, LocaleInfo.General.NONE_TEXT, Me.Text, CustomDialogIcons.ERROR_)
            End Try

            ' The reply is rejected if it starts with MSG_SMALL_n or if its four characters from
            ' index 2, in upper case, equal ERROR_CONNECTION.
            If (Not (response.Substring(0, 1) = MSG_SMALL_n OrElse response.Substring(2, 4).ToUpper = ERROR_CONNECTION)) Then
                Dim str As String
                ' Puts RECORD_DELIMITER just before the first COLUMN_DELIMITER, so the text ahead
                ' of it becomes a record of its own. For example, "head" followed by
                ' COLUMN_DELIMITER and "rest" becomes "head", RECORD_DELIMITER, COLUMN_DELIMITER,
                ' "rest".
                str = response.Substring(0, response.IndexOf(COLUMN_DELIMITER)) + RECORD_DELIMITER + response.Substring(response.IndexOf(COLUMN_DELIMITER))
                Dim tmpRecords As New RecordHelper(str)
                LoadData(tmpRecords)
                ' Fetching is allowed only after a successful search, so ShowContracts'
                ' PerformClick can take effect.
                btnFetchRecords.Enabled = True
            Else

                ' The first two characters of the reply are left out of the error text.
                MyMessage.Show(response.Substring(2), LocaleInfo.General.NONE_TEXT, Me.Text, CustomDialogIcons.ERROR_)
            End If


        Catch ex As Exception

            Logger.WriteLog(LocaleInfo.Messages.NCDEX_SHOWCONTRACTSINLIST_LOG + ex.Message)

        Finally

            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub ResetSearchPanel(ByVal sender As Object, ByVal e As System.EventArgs)

        ShowHideNextTab()


    End Sub

    Private Sub FillColumnHeadings()
        lsvNCDEX.Columns.Clear()
        ' The id column has width 0, so it is hidden but still holds each row's id.
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.NCDEX_ID, 0, HorizontalAlignment.Left)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.NCDEX_INSTRUMENT_TYPE, 100, HorizontalAlignment.Left)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.SYMBOL, 120, HorizontalAlignment.Left)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.NCDEX_EXPIRY_MONTH_YEAR, 100, HorizontalAlignment.Right)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.STRIKE_PRICE, 50, HorizontalAlignment.Right)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.OPTION_TYPE, 50, HorizontalAlignment.Center)
        lsvNCDEX.Columns.Add(LocaleInfo.ListViewFields.TOKEN, 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Example: the first click on column 2 sorts it normally and stores 2; a second click reverses
    ''' the order and stores -1; a third click sorts normally again. mintSortColumn starts at 0, so
    ''' the first click on the hidden id column is a reversed sort.
    ''' </summary>
    Private Sub LsvColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvNCDEX.ColumnClick
        Dim objSort As New InheritedList.InheritedList.SortClass

        Try
            objSort.column = e.Column
            If mintSortColumn = e.Column Then
                objSort.AltSort = True
                mintSortColumn = -1
            Else
                mintSortColumn = e.Column
            End If
            ' Setting a new sorter makes the ListView re-sort its items at once.
            lsvNCDEX.ListViewItemSorter = objSort
        Catch ex As Exception

            Logger.WriteLog(LocaleInfo.Messages.NCDEX_LSVCOLUMNCLICK_LOG + ex.Message)

        Finally

            Me.Cursor = Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' Fills the criteria from the caller and runs the search. If anything matches, it selects the
    ''' first row and fetches its details; if not, it clears the input panel.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try


            fillScripts.Text = pstrSymbol
            cboInstrument.Text = pstrInstrument
            ucExpiry.ExpiryDate = pstrExpiryDate
            txtOptType.Text = pstrOptionType
            ' A token of 0 means no contract id filter, so the field is left blank.
            If (plngToken = 0) Then
                txtContractId.Text = LocaleInfo.General.NONE_TEXT
            Else
                txtContractId.Text = plngToken
            End If
            dockmanger.HideAllContents()
            FillListView()

            If (lsvNCDEX.Items.Count > 0) Then

                dockmanger.HideAllContents()
                lsvNCDEX.Items.Item(0).Selected = True
                ' PerformClick does nothing on a disabled button; FillListView enables it only
                ' after a successful search.
                btnFetchRecords.PerformClick()

            Else
                ShowHideNextTab()
            End If

        Catch ex As Exception
            Logger.WriteLog(LocaleInfo.Messages.EXCEPTION_FREECONTRACT_SEARCH + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Calls the handler directly, so a double-click fetches details even while the button is
    ''' disabled.
    ''' </summary>
    Private Sub LsvDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvNCDEX.DoubleClick
        If (lsvNCDEX.SelectedItems.Count > 0) Then
            BtnFetchRecords_Click(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form.
    ''' </summary>
    Private Sub CheckInput(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub



    ''' <summary>
    ''' Routes the event through the button, so the fetch happens only while the button is enabled.
    ''' </summary>
    Private Sub FetchRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnFetchRecords.PerformClick()
    End Sub
    ''' <summary>
    ''' Narrows the expiry list to the chosen symbol and instrument. The Nothing check skips this if
    ''' it fires before Load has obtained objScripts.
    ''' </summary>
    Private Sub SetAutomInstrumentType(ByVal sender As Object, ByVal e As System.EventArgs)

        If objScripts IsNot Nothing Then
            ucExpiry.ExpiryDates = objScripts.GetExpiryDates(General.EX_NCDEX_VALUE, General.MKT_COMMODITIES_VALUE, fillScripts.Text, cboInstrument.Text)
        End If

    End Sub
End Class
