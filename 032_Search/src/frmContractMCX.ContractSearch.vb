' Runs a search form for MCX commodity contracts. Form load fills the symbol and expiry pickers.
' FillListView sends the search criteria to a server servlet and turns the reply into list rows.
' GetSelectedContractDetails fetches the full record for the chosen row and loads it back into the
' criteria panel. ShowContracts chains these steps for callers that already know the criteria, and
' ResetSearchPanel undoes them. Server replies are plain strings that RecordHelper parses. A
' leading error indicator marks a failed reply, and the rest of its text is shown to the user.
Imports DataForStocks
Imports RecordSplitter
Imports Constants.General
Imports Constants.MCXContractBean
Imports Constants.SearchConstants
Imports CommonDialog
Imports Constants.UserMessages
Imports Infrastructure

Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the detail record for the selected contract. getDetailsFromServer fills it and
    ''' GetSelectedContractDetails reads it to fill the criteria panel.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched. GetSelectedContractDetails sets it from the
    ''' selected row, and getDetailsFromServer treats zero or a negative value as no contract.
    ''' </summary>
    Private mlngContractId As Long
    ''' <summary>
    ''' Last column sorted ascending, or -1 after a reverse sort. It starts at 0, so the very first
    ''' click on column 0 already sorts in reverse.
    ''' </summary>
    Private mintLastColumnSorted As Int32
    ''' <summary>
    ''' Set in form load. ResetSearchPanel and FillListView use it without checking, so they depend
    ''' on load having run first.
    ''' </summary>
    Private objUtil As Utilities.UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' Each member's position is the slot used in FillListView's parameter name and value arrays,
    ''' which keeps each name paired with its value.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        ''' <summary>
        ''' Equals 5, the count of the members above it.
        ''' </summary>
        SIZE
    End Enum

    Private Sub frmContractNSEStocks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers are fetched as shared instances before the pickers are filled, because the
        ' next lines call into objUtil.
        GetDataForStocks = GetDataForStocks.GetInstance
        objUtil = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ' Both lists are scoped to the MCX exchange and the commodities market. The empty strings
        ' and False flags ask for symbols without further filtering.
        cntlExpiryDate.ExpiryDates = objUtil.FetchScriptExpiryDates(EX_MCX_VALUE, MKT_COMMODITIES_VALUE)
        cmbScriptName.Choices = objUtil.GetScriptSymbols(EX_MCX_VALUE, MKT_COMMODITIES_VALUE, "", "", False, False, "", "")

        btnExerciseOption.Enabled = False
        Common.ClearAllControls(pnlSearchCriteria.Controls, False)

        ' Code for updating the status strip
        Common.AddDockingContent(Me, stsSearch, "", 3, _
            statusDockPanel, dockmanger)
    End Sub
#Region " Properties "
    ''' <summary>
    ''' Exposes the contract id read by getDetailsFromServer, so setting it lets details load
    ''' without a row being selected.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngContractId
        End Get
        Set(ByVal value As Long)
            mlngContractId = value
        End Set
    End Property
#End Region

#Region " Functions and Procedures "

    Private Sub FnbtnReset()
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub FnResetForm()
        Common.ClearAllControls(pnlSearchCriteria.Controls)
    End Sub

    ''' <summary>
    ''' Reloads the symbol list as load does and shows all docked panes again. This reverses the
    ''' HideAllContents call in ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        Common.ClearAllControls(pnlSearchCriteria.Controls)
        cmbScriptName.Text = ""
        cmbScriptName.Choices = objUtil.GetScriptSymbols(EX_MCX_VALUE, MKT_COMMODITIES_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtContractLimit.Text = ""
        cntlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub
    ''' <summary>
    ''' Returns True only when a non-error reply was parsed into mobjRecordHelper. Only slot 0 of
    ''' the four-slot arrays is filled, with the contract id; the other slots stay Nothing.
    ''' </summary>
    Private Function getDetailsFromServer() As Boolean
        Dim m_strParamNames(3) As String
        Dim m_strParamValues(3) As String
        ' Returns before any cursor change or server call when no contract is chosen.
        If mlngContractId <= 0 Then
            Return False
        End If
        Cursor = Cursors.WaitCursor
        m_strParamNames(0) = Constants.MCXContractBean.f_Id
        m_strParamValues(0) = mlngContractId
        Dim strDouble As String
        Try
            strDouble = GetDataForStocks.GetDataFromServer(SERVLET_NAME_GET_MCX_CONTRACT_DETAILS, _
                m_strParamNames, m_strParamValues, False, Nothing)
        Catch ex As Exception
            Logger.WriteLog(MSG_RETRIEVE_CONTRACT_DATA_PROBLEM + ex.Message)
            ' The Finally below still restores the cursor on this early return.
            Return False
        Finally
            Cursor = Cursors.Default
        End Try
        ' The indicator sits in the first character, and the text after it is the message shown in
        ' the dialog.
        If strDouble.Substring(0, 1) = ERROR_INDICATOR_VALUE Then
            Cursor = Cursors.Default
            Dim objError As New MyMessage
            objError.Show(strDouble.Substring(1), HEADER_ERROR, Me.Text, CustomDialogIcons.msError)
            Return False
        Else
            ' Replaces any earlier record, so the panel always loads the contract most recently
            ' fetched.
            mobjRecordHelper = New RecordHelper(strDouble)
            Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rows before ROW_DATA_START are skipped, so a reply with ROW_DATA_START rows or fewer leaves
    ''' only the column headers. For example, if ROW_DATA_START were 2 and the reply had 5 rows,
    ''' rows 2, 3 and 4 would become list items.
    ''' </summary>
    Private Sub PopulateListView(ByRef paramRecordHelper As RecordHelper)
        'Populates the list view.
        lvwContracts.SuspendLayout()
        lvwContracts.Items.Clear()
        Try
            ' Columns are rebuilt on every fill, so header text and widths never build up across
            ' searches.
            columnhead()

            If paramRecordHelper.numberOfRecords > ROW_DATA_START Then

                Dim strContractID As String
                Dim strToken As String
                Dim strContractName As String
                Dim strContractCode As String
                Dim strExpiryDate As String
                Dim strStrikePrice As String
                Dim strOptionType As String
                Dim intRowCount As Int32
                Dim intCount As Int32

                intRowCount = paramRecordHelper.numberOfRecords

                For intCount = ROW_DATA_START To intRowCount - 1
                    strContractID = paramRecordHelper.getFieldByName(intCount, f_Id)
                    strToken = paramRecordHelper.getFieldByName(intCount, f_Token)
                    strContractName = paramRecordHelper.getFieldByName(intCount, f_InstrumentName)
                    strContractCode = paramRecordHelper.getFieldByName(intCount, f_ContractCode)
                    strExpiryDate = paramRecordHelper.getFieldByName(intCount, f_ExpiryDate)
                    strStrikePrice = paramRecordHelper.getFieldByName(intCount, f_StrikePrice)
                    strOptionType = paramRecordHelper.getFieldByName(intCount, f_OptionType)
                    ' Argument order is id, code, name, expiry, strike price, option type, token.
                    ' GetSelectedContractDetails later reads the id back through ItemCode.
                    lvwContracts.Items.Add(New Common.ContractListViewItem(strContractID, strContractCode, strContractName, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lvwContracts.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog(MSG_ERR_OCCURED_WHEN_POPULATING_CONTRACT_DETAILS + ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnExerciseOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExerciseOption.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FillListView()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'This button should empty the Search panel and set default values for the fields
        FnResetForm()
    End Sub
    Private Sub columnhead()
        'Sets the column header for the listview
        lvwContracts.Columns.Clear()
        ' Width 0 keeps the id column present for sorting and lookup but hidden from view.
        lvwContracts.Columns.Add(HEADER_COLUMNID, 0, HorizontalAlignment.Left)
        lvwContracts.Columns.Add(HEADER_COMMODITY, 100, HorizontalAlignment.Left)
        lvwContracts.Columns.Add(HEADER_INSTRUMENTNAME, 120, HorizontalAlignment.Left)
        lvwContracts.Columns.Add(HEADER_EXPIRYDATE, 100, HorizontalAlignment.Right)
        lvwContracts.Columns.Add(HEADER_STRIKEPRICE, 50, HorizontalAlignment.Right)
        lvwContracts.Columns.Add(HEADER_OPTIONTYPE, 50, HorizontalAlignment.Center)
        lvwContracts.Columns.Add(HEADER_TOKEN, 50, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Makes a new sorter on each click. Clicking the same column twice in a row reverses the sort;
    ''' a third click sorts normally again. Example: click column 2 and the list sorts normally,
    ''' last becomes 2; click 2 and it reverse-sorts, last becomes -1; click 2 and it sorts
    ''' normally, last is 2 again.
    ''' </summary>
    Private Sub ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        'Sets the functionality of sorting on clicking the column header
        Dim mobjSorter As New InheritedList.InheritedList.SortClass
        Try
            mobjSorter.column = e.Column
            If Me.mintLastColumnSorted = e.Column Then
                mobjSorter.AltSort = True
                Me.mintLastColumnSorted = -1
            Else
                Me.mintLastColumnSorted = e.Column
            End If
            ' In Windows Forms, assigning ListViewItemSorter sorts the list at once.
            Me.lvwContracts.ListViewItemSorter = mobjSorter
        Catch ex As Exception
            Logger.WriteLog(MSG_ERR_OCCURED_WITH_LISTVIEW + ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Lets a caller open the form on known criteria. It fills the fields, searches, and either
    ''' loads the first hit or clears the panel when nothing matches.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
     ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            cmbScriptName.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            cntlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no contract filter, so the field is left blank rather than set to
            ' "0".
            If plngToken = 0 Then
                txtContractLimit.Text = ""
            Else
                txtContractLimit.Text = plngToken
            End If

            ' Hides the docked panes, which ResetSearchPanel shows again.
            dockmanger.HideAllContents()
            lvwContracts.Items.Clear()
            FillListView()
            If lvwContracts.Items.Count > 0 Then
                lvwContracts.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                FnResetForm()
            End If
        Catch ex As Exception
            Logger.WriteLog(MSG_ERROR_IN_SHOW_OPTIONCONTRACT + ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Needs a symbol. The parameter arrays have eight slots, but only the five FetchParameters
    ''' slots are filled.
    ''' </summary>
    Public Sub FillListView()
        Dim m_strParamNames(7) As String
        Dim m_strParamValues(7) As String
        Dim strDouble As String = ""
        Cursor = Cursors.WaitCursor
        Try
            If cmbScriptName.Text = "" Then
                Dim objError As New MyMessage
                objError.Show(MSG_SYMBOL_MUST_BE_SEL, HEADER_ERROR, Me.Text, CustomDialogIcons.msInformation)
                cmbScriptName.Focus()
                Exit Sub
            End If

            m_strParamNames(FetchParameters.Symbol) = PARAMSYMBOL
            m_strParamValues(FetchParameters.Symbol) = cmbScriptName.Text

            m_strParamNames(FetchParameters.InstrumentType) = PARAMINSTRUMENTTYPE
            m_strParamValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            m_strParamNames(FetchParameters.ExpiryDate) = PARAMEXPIRYDATE
            ' The expiry shown in the picker is turned into the long form the servlet expects,
            ' through the same exchange and market scope used at load.
            m_strParamValues(FetchParameters.ExpiryDate) = objUtil.GetLongExpiryDateForScript(EX_MCX_VALUE, cntlExpiryDate.ExpiryDate, _
                                                                                      MKT_COMMODITIES_VALUE)

            m_strParamNames(FetchParameters.OptionType) = PARAMOPTIONTYPE
            m_strParamValues(FetchParameters.OptionType) = txtOptionType.Text

            m_strParamNames(FetchParameters.ContractID) = PARAMCONTRACTID
            m_strParamValues(FetchParameters.ContractID) = txtContractLimit.Text

            Try
                strDouble = GetDataForStocks.GetDataFromServer(Constants.MCXContractBean.SERVLET_NAME_MCX_CONTRACTS_SEARCH, _
                                       m_strParamNames, m_strParamValues, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog(MSG_ERR_GET_DATA_FROM_SERVER + ex.Message)
                ' Clears the list so old rows are not mistaken for results of this failed search.
                lvwContracts.Items.Clear()
                Cursor = Cursors.Default
                Dim objServerError As New MyMessage
                objServerError.Show(MSG_ERR_GET_DATA_FROM_SERVER + ex.Message, HEADER_ERROR, Me.Text, CustomDialogIcons.msError)
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try


            ' A reply shorter than six characters, including an empty reply, makes Substring
            ' throw; the outer Catch only logs it and no dialog
            ' appears.
            If strDouble.Substring(0, 1) <> ERROR_INDICATOR_VALUE AndAlso strDouble.Substring(2, 4).ToUpper <> MSG_NODATAFOUND Then

                ' Puts pnlGridList just before the first header separator. For example, a reply
                ' "H" + separator + "rows" becomes "H" + pnlGridList + separator + "rows" before
                ' parsing.
                Dim strPriceRecord As String = strDouble.Substring(0, strDouble.IndexOf(HEADER_RECORD_SEPARATOR)) + _
                pnlGridList + strDouble.Substring(strDouble.IndexOf(HEADER_RECORD_SEPARATOR))
                Dim objRecordHelper As New RecordHelper(strPriceRecord)
                ' Exercise stays disabled from load until a search succeeds.
                btnExerciseOption.Enabled = True
                PopulateListView(objRecordHelper)

            Else
                Dim objError As New MyMessage
                ' Shows the reply from its third character on, the same offset at which the
                ' no-data marker is checked.
                objError.Show(strDouble.Substring(2), HEADER_ERROR, Me.Text, CustomDialogIcons.msError)
            End If

        Catch ex As Exception
            Logger.WriteLog(MSG_ERR_GET_DATA_FROM_SERVER + ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Public Sub GetSelectedContractDetails()
        ' Retrieves the details of the contract selected in the list
        ' and populates the controls with them.

        Try

            If lvwContracts.SelectedItems.Count = 0 Then
                Dim objerror As New MyMessage
                objerror.Show(MSG_PLEASE_SELECT_VALUE_FROMLIST, HEADER_WARNING, Me.Text, CustomDialogIcons.msInformation)
                Exit Sub
            End If

            ' Always true here, since the empty case has already exited above.
            If lvwContracts.SelectedItems.Count > 0 Then
                pnlSearchCriteria.Enabled = True

                Dim objNewItem As Common.ContractListViewItem
                ' Only the first selected row is used when several are selected.
                objNewItem = lvwContracts.SelectedItems(0)
                mlngContractId = objNewItem.ItemCode

                If getDetailsFromServer() = True Then
                    ' Fills the panel controls from the fetched record, starting at ROW_DATA_START
                    ' and matching by the ROW_COLUMN_NAME row.
                    Common.LoadControlValues(pnlSearchCriteria.Controls, ROW_DATA_START, _
                                                                 ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            Dim objError As New MyMessage
            ' Any failure while loading details is shown to the user rather than only logged.
            objError.Show(ex.Message, HEADER_ERROR, Me.Text, CustomDialogIcons.msError)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    Private Sub frmContractNSEStocks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads the selected row's details, as the exercise button does.
    ''' </summary>
    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetSelectedContractDetails()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Return on this box acts like clicking the exercise button.
        If e.KeyCode = Keys.Return Then
            btnExerciseOption.PerformClick()
        ElseIf e.KeyCode = Keys.Return Then
            btnExerciseOption.PerformClick()
        End If
    End Sub


    Private Sub ExpiryDate1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The guard skips the refresh when this runs before form load has set objUtil. Otherwise
        ' the expiry list is narrowed to the current symbol and instrument.
        If Me.objUtil IsNot Nothing Then
            cntlExpiryDate.ExpiryDates = objUtil.GetExpiryDates(EX_MCX_VALUE, _
                                                              MKT_COMMODITIES_VALUE, cmbScriptName.Text, _
                                                              txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
