' Searches derivative contracts for the exchange and market given by EX_NSE_VALUE and
' MKT_DERIVATIVE_VALUE, and shows the chosen contract's details. The search criteria go to a
' server search servlet, and the reply is parsed by a RecordHelper and listed in lvwContracts.
' Selecting a row stores its item code in mlngToken. FetchContractDetails then asks the server for
' that id, and LoadControlValues fills the tpDetails controls from the result. frmContract_Load
' must run before any search or reset, because it assigns the mobjGetData and mobjScript
' singletons those paths use. ShowContracts drives the same search and select path from code.
Imports System.Windows.Forms.ComboBox
Imports ExpiryDateControl
Imports DataForStocks
Imports DockSample.Customization
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Utilities
Imports InheritedList.InheritedList
Imports Constants
Imports CommonDialog
Imports InheritedList
Imports Infrastructure
Imports GUI
Imports Contracts.ContractsHelper


Partial Public Class frmContract
    Inherits cmpForm

#Region "Enums"

    ''' <summary>
    ''' The members take values 0 to 5, so SIZE equals the count of the five criteria listed before
    ''' it.
    ''' </summary>
    Public Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum


#End Region

#Region "Variables"

    ''' <summary>
    ''' Holds the parsed detail reply from the last successful FetchContractDetails call, and
    ''' btnSelect_Click reads it to fill the details tab.
    ''' </summary>
    Private mobjRecHelper As RecordHelper
    ''' <summary>
    ''' Holds the id of the contract whose details are wanted; FetchContractDetails makes no server
    ''' call unless it is above zero.
    ''' </summary>
    Private mlngToken As Long
    ''' <summary>
    ''' Both singletons stay Nothing until frmContract_Load assigns them.
    ''' </summary>
    Private mobjGetData As DataForStocks.GetDataForStocks
    Private mobjScript As UtilityScript
    ''' <summary>
    ''' Holds the last clicked column so a second click on it reverses the sort; it starts at 0 like
    ''' any Integer field.
    ''' </summary>
    Private columnIndex As Integer

#End Region

#Region " Properties "

    ''' <summary>
    ''' Reads or writes mlngToken directly; setting it fetches nothing until FetchContractDetails
    ''' runs.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
        End Set
    End Property

#End Region

#Region "Functions"



    Private Sub ClearSearchPanel()

        ' Gives each listed detail field NUMERIC_TAG before the details tab is cleared below.
        txtToken.Tag = Constants.General.NUMERIC_TAG
        txtInstrumentName.Tag = Constants.General.NUMERIC_TAG
        txtExpiryDate.Tag = Constants.General.NUMERIC_TAG
        txtOptionType.Tag = Constants.General.NUMERIC_TAG
        ctExchange.Tag = Constants.General.NUMERIC_TAG
        txtIndustry.Tag = Constants.General.NUMERIC_TAG
        txtGroup.Tag = Constants.General.NUMERIC_TAG
        txtHighPrice.Tag = Constants.General.NUMERIC_TAG
        txtLowPrice.Tag = Constants.General.NUMERIC_TAG
        txtOpenPrice.Tag = Constants.General.NUMERIC_TAG
        txtSecurityName.Tag = Constants.General.NUMERIC_TAG
        txtSymbol.Tag = Constants.General.NUMERIC_TAG
        txtASSETMIN.Tag = Constants.General.NUMERIC_TAG
        txtASSETMAX.Tag = Constants.General.NUMERIC_TAG
        txtLCMIN.Tag = Constants.General.NUMERIC_TAG
        txtLCMAX.Tag = Constants.General.NUMERIC_TAG
        btnSelect.Enabled = False

        'Clear all the detail fields
        Dim controlCollection As Control.ControlCollection
        controlCollection = Me.tpDetails.Controls
        Common.ClearAllControls(controlCollection, False)

        controlCollection = Me.Controls
        ' Key mapping is applied over the whole form's controls, not only the details tab.
        UtilityKeyEvents.MapSpecialKeyPressEvent(controlCollection)

    End Sub

    ''' <summary>
    ''' Clears only the details tab; the search criteria and the result list keep their contents.
    ''' </summary>
    Private Sub ClearDetails()

        Dim controlCollection As Control.ControlCollection = Me.tpDetails.Controls
        Common.ClearControls(controlCollection)

    End Sub

    ''' <summary>
    ''' Restores the search panel to its load state, reloading the symbol choices with the same
    ''' arguments as frmContract_Load, and shows again the docking content that ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ClearDetails()
        cboSymbol.Text = Constants.Common.BLANK
        cboSymbol.Choices = mobjScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), Constants.Common.BLANK, Constants.Common.BLANK, False, False, Constants.Common.BLANK, Constants.Common.BLANK)
        txtSearchInstrument.Text = Constants.Common.BLANK
        ctlExpiryDate.Text = Constants.Common.BLANK
        txtSearchOptionType.Text = Constants.Common.BLANK
        txtSearchContractId.Text = Constants.Common.BLANK
        dockmanger.ShowAllContents()

    End Sub

    'Fetching the details of the selected contract from server
    Private Function FetchContractDetails() As Boolean

        ' Each array has four slots, but only slot 0 is filled, with the id parameter and its
        ' value.
        Dim params(3), values(3) As String
        Dim strResult As String

        ' A token of zero or below, such as an Id never set, returns False at once.
        If Not (mlngToken > 0) Then
            Return False
        Else
            Cursor = Cursors.WaitCursor
            params(0) = Constants.NSEContractBean.f_Id
            values(0) = CStr(mlngToken)

            Try
                ' A failed call logs and returns False, and the Finally block still resets the
                ' cursor before the return.
                strResult = mobjGetData.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_LIST_NSE_CONTRACT, params, values, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog("Error while fetching contract details : " & ex.Message)
                Return False
            Finally
                Cursor = Cursors.Default
            End Try

            ' The first character of the reply is the error flag, and the text after it is shown
            ' as the message; an exception here reaches btnSelect_Click's Catch, which shows its
            ' message.
            If strResult.Substring(0, 1) = Constants.NSEContractBean.SERVLET_RESPONSE_ERROR_TRUE Then
                Cursor = Cursors.Default
                MyMessage.Show(strResult.Substring(1), Constants.Common.BLANK, Text, CustomDialogIcons.Error)
                Return False
            Else
                ' mobjRecHelper is replaced only on success, so a failed fetch leaves the previous
                ' record in place.
                mobjRecHelper = New RecordHelper(strResult)
                Cursor = Cursors.Default
                Return True
            End If
        End If

    End Function

    'Filling the searched contracts to the list
    Private Sub FillSearchList(ByRef pobjRecords As RecordHelper)

        lvwContracts.SuspendLayout()
        lvwContracts.Items.Clear()
        Try
            SetListColumns()
            ' Rows before ROW_DATA_START are header rows, so a reply holding only those adds
            ' nothing to the list.
            If pobjRecords.numberOfRecords() > Constants.General.ROW_DATA_START Then
                Dim strId, strToken, strInstrumentType, strSymbol, strExpiryDate, strStrikePrice, strOptionType As String
                Dim intRow As Integer

                ' Fields are read by name, so the order of columns in the reply does not matter
                ' here.
                For intRow = Constants.General.ROW_DATA_START To pobjRecords.numberOfRecords() - 1
                    strId = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_Id)
                    strToken = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_Token)
                    strInstrumentType = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_InstrumentType)
                    strSymbol = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_Symbol)
                    strExpiryDate = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecords.getFieldByName(intRow, Constants.NSEContractBean.f_OptionType)
                    lvwContracts.Items.Add(New Common.ContractListViewItem(strId, strSymbol, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lvwContracts.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error while filling contract list : " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The columns are rebuilt on every fill; Id has width 0, so it stays in each item but is
    ''' hidden.
    ''' </summary>
    Private Sub SetListColumns()

        lvwContracts.Columns.Clear()
        lvwContracts.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwContracts.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwContracts.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lvwContracts.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lvwContracts.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lvwContracts.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lvwContracts.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Fills the criteria from the arguments, runs the search through its handler, then selects the
    ''' first result and loads its details; if there are no results, the details are cleared
    ''' instead.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            cboSymbol.Text = pstrSymbol
            txtSearchInstrument.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtSearchOptionType.Text = pstrOptionType
            ' A token of 0 leaves the contract id criterion blank rather than sending "0".
            If plngToken = 0 Then
                txtSearchContractId.Text = Constants.Common.BLANK
            Else
                txtSearchContractId.Text = CStr(plngToken)
            End If
            MyBase.MyText = "Contract Details"
            ' Hides the docking content; ResetSearchPanel shows it again.
            dockmanger.HideAllContents()
            cmdBtnSearch_Click(Me, EventArgs.Empty)
            If lvwContracts.Items.Count > 0 Then
                lvwContracts.Items(0).Selected = True
                btnSelect_Click(Me, EventArgs.Empty)
            Else
                btnClear_Click(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while showing contracts : " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Event Handlers"


    'Search contracts
    Private Sub cmdBtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBtnSearch.Click

        ' Each array has eight slots, and five criteria are filled below.
        Dim params(7), values(7), strSymbols, strError As String
        Dim objRecordHelper As RecordHelper

        strError = Constants.Common.BLANK

        Cursor = Cursors.WaitCursor
        Try
            lvwContracts.Items.Clear()
            btnSelect.Enabled = False
            ' The symbol is the only required criterion; a blank one shows a message, sets focus
            ' to the combo and ends the search.
            If cboSymbol.Text = Constants.Common.BLANK Then
                MyMessage.Show(Constants.SearchMessages.MIN_ONE_SYMBOL, Constants.Common.BLANK, Text, CustomDialogIcons.Information)
                cboSymbol.Focus()
                Return
            End If
            params(0) = Constants.SearchConstants.PARAMSYMBOL
            values(0) = cboSymbol.Text

            params(1) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            values(1) = txtSearchInstrument.Text

            params(2) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is converted by GetLongExpiryDateForScript before it is sent.
            values(2) = mobjScript.GetLongExpiryDateForScript(CInt(Constants.General.EX_NSE_VALUE), ctlExpiryDate.ExpiryDate, Constants.Common.BLANK)

            params(3) = Constants.SearchConstants.PARAMOPTIONTYPE
            values(3) = txtSearchOptionType.Text

            params(4) = Constants.SearchConstants.PARAMCONTRACTID
            values(4) = txtSearchContractId.Text

            Try
                strError = mobjGetData.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, params, values, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog(Constants.SearchMessages.EXC_SEARCH & ex.Message)
            Finally

                'Finally Block will execute even if Exception occurs
                Cursor = Cursors.Default
            End Try

            ' The first character is the error flag, and characters 2 to 5 are checked for the
            ' no-records text, which needs at least six characters; a shorter response without the
            ' flag or a blank one (blank when the call above threw) raises in Substring and is
            ' logged by the outer Catch. On success the branch id column name is
            ' inserted just before the first ENDGROUP, so the header row gains that column before
            ' RecordHelper parses it.
            If strError.Substring(0, 1) <> Constants.NSEContractBean.SERVLET_RESPONSE_ERROR_TRUE AndAlso strError.Substring(2, 4).ToUpper <> Constants.Messages.NO_RECORDS_FOUND Then

                ''Adding Branch Information before Sending to RecordHelper

                strSymbols = strError.Substring(0, strError.IndexOf(Constants.Common.ENDGROUP)) & _
                    Constants.SearchConstants.COLUMNNAME_BRANCHID & Constants.Common.RECORD & _
                    strError.Substring(strError.IndexOf(Constants.Common.ENDGROUP))

                ''Creating RecordHelper object to display Symbols information
                objRecordHelper = New RecordHelper(strSymbols)

                'Select Button is Enabled
                btnSelect.Enabled = True

                'Filling Symbols to ListView
                FillSearchList(objRecordHelper)
            Else
                ' Shows the reply from its third character on, which for a no-records reply is
                ' that text.
                MyMessage.Show(strError.Substring(2), Constants.Common.BLANK, Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.SearchMessages.EXC_SEARCH & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub

    'Select contract from the search result
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Try
            If lvwContracts.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select a contract.", Constants.Common.BLANK, Text, CustomDialogIcons.Information)
                Return
            End If
            If lvwContracts.SelectedItems.Count > 0 Then
                ' Enables the details tab before the fetch, so it stays enabled even if the fetch
                ' fails.
                tpDetails.Enabled = True
                Dim selectedItem As Common.ContractListViewItem = CType(lvwContracts.SelectedItems(0), Common.ContractListViewItem)
                ' A non-numeric item code makes CLng throw, and the Catch shows that exception's
                ' message.
                mlngToken = CLng(selectedItem.ItemCode)
                If FetchContractDetails() Then
                    Dim detailControls As Control.ControlCollection = tpDetails.Controls
                    ' Fills the details controls from mobjRecHelper, using its ROW_COLUMN_NAME row
                    ' for names and its ROW_DATA_START row for values.
                    Common.LoadControlValues(detailControls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecHelper, Me)
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, Constants.Common.BLANK, Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' ShowContracts calls this handler directly when the search returns no rows.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearDetails()
    End Sub

    Private Sub lvwContracts_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwContracts.ColumnClick

        ' A new sorter is built on each click, and assigning it to ListViewItemSorter re-sorts the
        ' list at once.
        Dim sorter As New SortClass
        Try
            sorter.column = e.Column
            ' Clicking column 2 twice sets columnIndex to 2 and then to -1, with the second sort
            ' reversed, so a third click sorts forward again. Because columnIndex starts at 0, a
            ' first click on column 0 already takes the reversed branch.
            If columnIndex = e.Column Then
                sorter.AltSort = True
                columnIndex = -1
            Else
                columnIndex = e.Column
            End If
            lvwContracts.ListViewItemSorter = sorter
        Catch ex As Exception
            Logger.WriteLog("Error while sorting contract list : " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContract_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form from any focused control only if the form's KeyPreview is set.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lvwContracts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwContracts.DoubleClick
        ' Double-clicking and pressing Enter both go through btnSelect, so they follow the same
        ' checks and fetch as the button.
        btnSelect.PerformClick()
    End Sub

    Private Sub lvwContracts_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwContracts.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then btnSelect.PerformClick()
    End Sub

    Private Sub lvwContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Refreshes the expiry choices for the current symbol and instrument; the guard skips this
    ''' while mobjScript is still unset.
    ''' </summary>
    Private Sub UpdateExpiryDates(ByVal sender As Object, ByVal e As System.EventArgs)
        If mobjScript IsNot Nothing Then ctlExpiryDate.ExpiryDates = mobjScript.GetExpiryDates(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), cboSymbol.Text, txtSearchInstrument.Text, False, False)
    End Sub

    ''' <summary>
    ''' Assigns the data and script singletons first, because every later step here and in the
    ''' search, select and reset paths uses them.
    ''' </summary>
    Private Sub frmContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Object for Getting data
        mobjGetData = GetDataForStocks.GetInstance
        mobjScript = UtilityScript.GetInstance

        Me.ctlExpiryDate.ExpiryDates = mobjScript.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)

        Me.cboSymbol.Choices = mobjScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), Constants.Common.BLANK, Constants.Common.BLANK, False, False, Constants.Common.BLANK, Constants.Common.BLANK)

        Dim controlCollection As Control.ControlCollection
        controlCollection = Me.tpDetails.Controls
        Common.ClearAllControls(controlCollection, False)

        ' Places pnlSearch and pnlResult under dockmanger, which ShowContracts and
        ' ResetSearchPanel later hide and show.
        Common.AddDockingContent(Me, pnlSearch, Constants.SearchConstants.CONTRACT_SEARCH_PANEL, 3, pnlResult, dockmanger)

    End Sub

#End Region


End Class
