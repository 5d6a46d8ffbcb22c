' Searches MCX currency contracts and shows one chosen contract's details on this form.
' FillListView sends the search panel's symbol, instrument type, expiry, option type and contract
' ID to the server, wraps the reply in a RecordHelper, and DisplayContractDetails lists one row
' per contract. tabContractDetails_Click, btnAdd_Click and ShowContracts call
' GetSelectedContractDetails, which stores the selected row's ID in lngContractId, fetches that
' contract into mRecordHelper through GetContractDetails, and loads the panel controls from it.
' ShowContracts runs the search and selection for a caller, and ResetSearchPanel clears the fields
' and shows the docked content that ShowContracts hides.
Imports GUI
Imports DataForStocks
Imports Utilities
Imports Constants
Imports CommonDialog
Imports Infrastructure
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports Constants.General
Imports Constants.MCXCurrencyContractBean
Imports Common

Partial Public Class frmContractMCXCurrency
	Inherits cmpForm

	''' <summary>
	''' Holds the single-contract detail record from the last successful GetContractDetails call;
	''' GetSelectedContractDetails reads it to fill the search panel.
	''' </summary>
	Private mRecordHelper As RecordHelper
	''' <summary>
	''' ID of the selected contract, written by GetSelectedContractDetails or the Id property and
	''' sent to the server by GetContractDetails.
	''' </summary>
	Private lngContractId As Long
	''' <summary>
	''' Last column sorted in normal order, or -1 after a reverse sort, so repeated clicks on one
	''' column alternate the direction.
	''' </summary>
	Private mintSortColumn As Integer
	Private objGetSearchedContracts As GetDataForStocks
	Private objUtilityScript As UtilityScript


	''' <summary>
	''' Slot positions in the parameter name and value arrays built by FillListView; SIZE is the
	''' count of search parameters, five.
	''' </summary>
	Public Enum FetchParameters
		Symbol = 0
		InstrumentType = 1
		ExpiryDate = 2
		OptionType = 3
		ContractID = 4
		SIZE = 5
	End Enum
	Private Sub frmContractMCXCurrency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		objGetSearchedContracts = GetDataForStocks.GetInstance
		objUtilityScript = UtilityScript.GetInstance
		' The expiry list and symbol list are filled once here for the MCX currency market;
		' RefreshExpiryDates later narrows expiries to the typed symbol and instrument.
		cmbExpiryDate.ExpiryDates = objUtilityScript.FetchScriptExpiryDates(EX_MCX_VALUE, MKT_CURRENCY_VALUE)
		CmbSymbolCode.Choices = objUtilityScript.GetScriptSymbols(EX_MCX_VALUE, MKT_CURRENCY_VALUE, STRING_VALUE, STRING_VALUE, False, False, STRING_VALUE, STRING_VALUE)
		' Add stays disabled until a search returns rows, so nothing is selected from an empty
		' list.
		btnAdd.Enabled = False
		Dim oConts As Control.ControlCollection = tabSearchPanel.Controls
		ClearAllControls(oConts, False)
		AddDockingContent(Me, pnlTop, MKT_FNO_CURRENCY_TOP_FILLER_HEIGHT, 3, pnlTopFiller, dockmanger)
	End Sub

#Region "Properties"
	Public Property Id() As Long
		Get
			Return lngContractId
		End Get
		Set(ByVal Value As Long)
			lngContractId = Value
		End Set
	End Property

#End Region

#Region "subs and functions"
	Private Sub KeyReleased()
		Dim objControls As System.Windows.Forms.Control.ControlCollection
		objControls = Controls
		UtilityKeyEvents.MapSpecialKeyPressEvent(objControls)
	End Sub
	Private Sub ClearSearchPanelView()
		Dim oConts As Windows.Forms.Control.ControlCollection
		oConts = tabSearchPanel.Controls
		ClearAllControls(oConts)
	End Sub

	Public Sub ResetSearchPanel()
		Dim objControls As Windows.Forms.Control.ControlCollection
		objControls = tabSearchPanel.Controls
		ClearAllControls(objControls)
		CmbSymbolCode.Text = STRING_VALUE
		CmbSymbolCode.Choices = objUtilityScript.GetScriptSymbols(EX_MCX_VALUE, MKT_CURRENCY_VALUE, STRING_VALUE, STRING_VALUE, False, False, STRING_VALUE, STRING_VALUE)
		txtInstrumentType.Text = STRING_VALUE
		txtOptionType.Text = STRING_VALUE
		txtContractID.Text = STRING_VALUE

		cmbExpiryDate.Text = STRING_VALUE
		dockmanger.ShowAllContents()
	End Sub

	Private Function GetContractDetails() As Boolean
		Dim strFetchFields(3) As String
		Dim strFetchFieldValues(3) As String
		Dim strRecord As String
		' An ID of zero or less, such as the default before any selection, skips the server call.
		If lngContractId <= 0 Then Return False
		Cursor = Cursors.WaitCursor


		strFetchFields(0) = f_Id
		' The contract ID is the only parameter; the other three array slots are not set.
		strFetchFieldValues(0) = lngContractId

		Try
			strRecord = objGetSearchedContracts.GetDataFromServer(SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS, _
			   strFetchFields, strFetchFieldValues, False, Nothing)
		Catch ex As Exception
			Logger.WriteLog(My.Resources.Log_FetchingContractDetails + ex.Message)
			Return False
		Finally
			Cursor = Cursors.Default
		End Try

		' A reply whose first character is NEGATIVE_VAL is an error, and the text after that
		' character is shown. An empty reply throws here, outside the Try, so the caller's handler
		' reports it.
		If strRecord.Substring(0, 1) = NEGATIVE_VAL Then
			Cursor = Cursors.Default
			MyMessage.Show(strRecord.Substring(1), STRING_VALUE, Text, CustomDialogIcons.Error)
			Return False
		Else
			' Kept in the field so GetSelectedContractDetails can pass it to LoadControlValues.
			mRecordHelper = New RecordHelper(strRecord)
			Cursor = Cursors.Default
			Return True
		End If

	End Function


	Private Sub DisplayContractDetails(ByRef pobjRecordSplitter As RecordHelper)
		tabContractDetails.SuspendLayout()
		tabContractDetails.Items.Clear()
		Try
			GetColumns()
			' Rows before ROW_DATA_START are header rows, so a record with no more rows than that
			' yields an empty list with only its columns.
			If pobjRecordSplitter.numberOfRecords() > ROW_DATA_START Then
				' This local shadows the form field of the same name, so filling the list does not
				' change the selected contract.
				Dim lngContractId As String
				Dim lngToken As String
				Dim strInstrumentType As String
				Dim strSymbol As String
				Dim strExpiryDate As String
				Dim strStrikePrice As String
				Dim strOptionType As String

				For i = ROW_DATA_START To pobjRecordSplitter.numberOfRecords() - 1
					lngContractId = pobjRecordSplitter.getFieldByName(i, f_Id)
					lngToken = pobjRecordSplitter.getFieldByName(i, f_Token)
					strInstrumentType = pobjRecordSplitter.getFieldByName(i, f_InstrumentType)
					strSymbol = pobjRecordSplitter.getFieldByName(i, f_ContractCode)
					strExpiryDate = pobjRecordSplitter.getFieldByName(i, f_ExpiryDate)
					strStrikePrice = pobjRecordSplitter.getFieldByName(i, f_StrikePrice)
					strOptionType = pobjRecordSplitter.getFieldByName(i, f_OptionType)


					tabContractDetails.Items.Add(New ContractListViewItem(lngContractId, _
					 strSymbol, strInstrumentType, _
					 strExpiryDate, strStrikePrice, _
					 strOptionType, lngToken))
				Next
			End If
			tabContractDetails.ResumeLayout()

		Catch ex As Exception
			Logger.WriteLog(My.Resources.LograFetchingContractDetails + ex.Message)
		Finally
			Cursor = Cursors.Default
		End Try


	End Sub

	Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		ClearSearchPanelView()
	End Sub
	Private Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs)
		FillListView()
	End Sub

	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		GetSelectedContractDetails()
	End Sub

	Private Sub GetColumns()
		tabContractDetails.Columns.Clear()
		' The contract ID column has width 0, hidden from view while still present on each row.
		tabContractDetails.Columns.Add(My.Resources.Tab_CONTRACTID, 0, HorizontalAlignment.Left)
		tabContractDetails.Columns.Add(My.Resources.Tab_Symbol, 100, HorizontalAlignment.Left)
		tabContractDetails.Columns.Add(My.Resources.Tab_ExpiryDate, 120, HorizontalAlignment.Left)
		tabContractDetails.Columns.Add(My.Resources.Tab_Strike, 100, HorizontalAlignment.Right)
		tabContractDetails.Columns.Add(My.Resources.Tab_OptType, 50, HorizontalAlignment.Right)
		tabContractDetails.Columns.Add(My.Resources.Tab_InstType, 50, HorizontalAlignment.Center)
		tabContractDetails.Columns.Add(My.Resources.Tab_Token, 50, HorizontalAlignment.Left)
	End Sub

	Private Sub tabContractDetails_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
		Dim objSort As New InheritedList.InheritedList.SortClass
		Try
			objSort.column = e.Column
			' The sort direction follows the click count on one column. Clicking column 2 first
			' gives a normal sort and stores 2; a second click gives AltSort and stores -1; a
			' third sorts normally again. Because the field starts at 0, the first click on column
			' 0 already sorts in reverse.
			If mintSortColumn = e.Column Then
				objSort.AltSort = True
				mintSortColumn = -1
			Else
				mintSortColumn = e.Column
			End If
			tabContractDetails.ListViewItemSorter = objSort

		Catch ex As Exception
			Logger.WriteLog(My.Resources.Log_SorttabContractDetails + ex.Message)
		Finally
			Cursor = Cursors.Default
		End Try
	End Sub

	Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
		Try
			CmbSymbolCode.Text = pstrSymbol
			txtInstrumentType.Text = pstrInstrument
			cmbExpiryDate.ExpiryDate = pstrExpiryDate
			txtOptionType.Text = pstrOptionType
			' A token of 0 means no contract ID filter, so the field is left empty rather than
			' showing "0".
			If plngToken = 0 Then
				txtContractID.Text = STRING_VALUE
			Else
				txtContractID.Text = plngToken
			End If

			' Docked content is hidden while results are shown for a caller; ResetSearchPanel
			' shows it again.
			dockmanger.HideAllContents()
			FillListView()

			' The first result is selected and its details loaded at once; with no results, the
			' panel is cleared.
			If tabContractDetails.Items.Count > 0 Then
				tabContractDetails.Items(0).Selected = True
				GetSelectedContractDetails()
			Else
				ClearSearchPanelView()

			End If

		Catch ex As Exception
			Logger.WriteLog(My.Resources.Log_DisplayContracts + ex.Message)
		Finally
			Cursor = Cursors.Default
		End Try


	End Sub
	Public Sub FillListView()

		Dim strFetchFields(7) As String
		Dim strFetchFieldValues(7) As String
		Dim strRecord As String = STRING_VALUE
		Dim mContractsRecordHelper As RecordHelper
		Dim strTemp As String

		Cursor = Cursors.WaitCursor
		Try
			' A symbol is required; without it no request is sent.
			If CmbSymbolCode.Text = STRING_VALUE Then
				MyMessage.Show(My.Resources.Msg_SelectSymbolName, STRING_VALUE, Text, CustomDialogIcons.Information)
				CmbSymbolCode.Focus()
				Exit Sub
			End If

			strFetchFields(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
			strFetchFieldValues(FetchParameters.Symbol) = CmbSymbolCode.Text

			strFetchFields(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
			strFetchFieldValues(FetchParameters.InstrumentType) = txtInstrumentType.Text

			strFetchFields(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
			' The displayed expiry is converted to the script's long expiry form before it is
			' sent.
			strFetchFieldValues(FetchParameters.ExpiryDate) = objUtilityScript.GetLongExpiryDateForScript(EX_MCX_VALUE, cmbExpiryDate.ExpiryDate, MKT_CURRENCY_VALUE)

			strFetchFields(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
			strFetchFieldValues(FetchParameters.OptionType) = txtOptionType.Text

			strFetchFields(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
			strFetchFieldValues(FetchParameters.ContractID) = txtContractID.Text

			Try
				strRecord = objGetSearchedContracts.GetDataFromServer(Constants.MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH, _
				 strFetchFields, strFetchFieldValues, False, Nothing)

			Catch ex As Exception
				Logger.WriteLog(My.Resources.LogFetchingContracts + ex.Message)
				' On a failed request, the old rows and the Add button are cleared so no stale
				' result can be added.
				tabContractDetails.Items.Clear()
				btnAdd.Enabled = False
				MyMessage.Show(ex.Message, STRING_VALUE, Text, CustomDialogIcons.Error)
				Exit Sub
			Finally
				' The inner Finally restores the cursor before the reply is parsed.
				Cursor = Cursors.Default
			End Try

			' The reply is parsed only when it is not an error and characters 2 to 5 are not
			' NO_SYMBOL. A reply shorter than six characters throws here, and the outer handler
			' only logs it.
			If strRecord.Substring(0, 1) <> NEGATIVE_VAL AndAlso strRecord.Substring(2, 4).ToUpper <> NO_SYMBOL Then
				' MCX_CONTRACTSEARCH_GUIFILLER is inserted just before the first
				' GENERAL_LIST_SEPERATOR; the text before and after the separator is kept
				' unchanged around it.
				strTemp = strRecord.Substring(0, strRecord.IndexOf(GENERAL_LIST_SEPERATOR)) + MCX_CONTRACTSEARCH_GUIFILLER + strRecord.Substring(strRecord.IndexOf(GENERAL_LIST_SEPERATOR))

				mContractsRecordHelper = New RecordHelper(strTemp)
				btnAdd.Enabled = True
				DisplayContractDetails(mContractsRecordHelper)
			Else
				' Unlike GetContractDetails, the message shown here starts at the third character
				' of the reply.
				MyMessage.Show(strRecord.Substring(2), STRING_VALUE, Text, CustomDialogIcons.Error)
			End If

		Catch ex As Exception
			Logger.WriteLog(My.Resources.Log_Getting_Contract_List + ex.Message)
		Finally
			Cursor = Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' Handles  the actions when user chooses a specification
	''' once selected the details are displayed in the tabSearchPanel
	''' </summary>
	Public Sub GetSelectedContractDetails()

		Try
			If tabContractDetails.SelectedItems.Count = 0 Then
				MyMessage.Show(My.Resources.MSg_NoSpecification, STRING_VALUE, Text, CustomDialogIcons.Information)
				Exit Sub
			End If
			If tabContractDetails.SelectedItems.Count > 0 Then
				tabSearchPanel.Enabled = True
				Dim objContractListViewItem As ContractListViewItem = CType(tabContractDetails.SelectedItems(0), ContractListViewItem)
				' ItemCode of the first selected row becomes the contract to fetch; with several
				' rows selected, the rest are ignored.
				lngContractId = CType(objContractListViewItem.ItemCode, Long)
				If GetContractDetails() Then
					Dim objControls As Control.ControlCollection
					objControls = tabSearchPanel.Controls
					' Panel controls are filled from mRecordHelper using ROW_DATA_START as the
					' data row and ROW_COLUMN_NAME as the header row.
					LoadControlValues(objControls, ROW_DATA_START, ROW_COLUMN_NAME, mRecordHelper, Me)
				End If
			End If

		Catch ex As Exception
			Cursor = Cursors.Default
			MyMessage.Show(ex.Message, STRING_VALUE, Text, CustomDialogIcons.Error)
		Finally
			Cursor = Cursors.Default
		End Try

	End Sub
	Private Sub frmContractMCXCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub

	Private Sub tabContractDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		GetSelectedContractDetails()
	End Sub

	Private Sub tabContractDetails_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' Enter routes through the Add button's click, so the keyboard and the button load details
		' the same way.
		If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then btnAdd.PerformClick()

	End Sub

	Private Sub RefreshExpiryDates(ByVal sender As Object, ByVal e As System.EventArgs)
		' objUtilityScript is set only in Load, so an earlier call is skipped rather than failing
		' on Nothing.
		If Not objUtilityScript Is Nothing Then
			cmbExpiryDate.ExpiryDates = objUtilityScript.GetExpiryDates(EX_MCX_VALUE, MKT_CURRENCY_VALUE, CmbSymbolCode.Text, txtInstrumentType.Text, False, False)
		End If
	End Sub

#End Region

End Class
