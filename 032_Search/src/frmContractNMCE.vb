' Searches commodity contracts for the exchange and market given by EX_NMCE_VALUE and
' MKT_COMMODITIES_VALUE, then shows one contract's details. FindContracts sends the symbol and the
' optional instrument, expiry, option type and token to the search servlet, and fills lstContract
' with one row per returned record. Picking a row, by button or double-click, runs ShowContract.
' It copies the row's id into mlngContractId, fetches the details through FetchNMCEConract, and
' loads them into the controls of tapNMCEContract. The detail tab starts disabled and is enabled
' by the first selection; ShowContracts lets callers run the whole search-then-show sequence in
' one call.
Imports Constants.NMCEContractBean
Imports InheritedList.InheritedList
Imports GUI

Public Class frmContractNMCE
    Inherits cmpForm

    ''' <summary>
    ''' Holds the parsed detail response from the last successful FetchNMCEConract; ShowContract
    ''' reads it right after that call returns True.
    ''' </summary>
    Dim mrhRSHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched; set through Id or from the selected list row,
    ''' and only values above zero reach the server.
    ''' </summary>
    Private mlngContractId As Long

    Dim mGetDataForStocks As DataForStocks.GetDataForStocks
    Dim mScriptMaster As Utilities.UtilitiesHelper.UtilityScript

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must follow InitializeComponent, since the text boxes it tags and the Me.Controls
        ' collection it passes on exist only after the designer code has run.
        MapSpecialKeyEvents()
    End Sub

    Private Sub frmContractNMCE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        mScriptMaster = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ' Expiry dates and symbol choices are loaded for this exchange and market only;
        ' txtSymbol_LostFocus later narrows the expiry dates to the chosen symbol.
        ctlExpiryDate.ExpiryDates = mScriptMaster.FetchScriptExpiryDates(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mScriptMaster.GetScriptSymbols(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        ' The detail tab stays read-only and the show button stays disabled until a search returns
        ' rows; FindContracts enables the button and ShowContract enables the tab.
        Common.EnableControls(tapNMCEContract.Controls, False)
        btnGetSelectedContract.Enabled = False
        Common.AddDockingContent(Me, pnlFindContract, "Contract", 3, pnlAllControls, dockmanger)
    End Sub

    Public Property Id() As Long
        Get
            Return mlngContractId
        End Get
        Set(ByVal Value As Long)
            mlngContractId = Value
        End Set
    End Property

    Private Sub MapSpecialKeyEvents()
        ' The three detail fields are tagged as numeric before the whole control collection is
        ' handed to MapSpecialKeyPressEvent.
        txtNMToken.Tag = Constants.General.NUMERIC_TAG
        txtNMMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtNMTickSize.Tag = Constants.General.NUMERIC_TAG

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub MapCheckBoxes(ByRef pcbCheckBox As CheckBox, ByVal pstrValue As String)
        ' The value is trimmed before comparing, so surrounding spaces still match; any other
        ' value, including an empty one, leaves the box unchecked.
        If Trim(pstrValue) = Constants.General.STR_Y OrElse _
            Trim(pstrValue) = Constants.General.STR_YES Then
            pcbCheckBox.Checked = True
        Else
            pcbCheckBox.Checked = False
        End If
    End Sub

    Private Sub ExpandSearchPanel()
        ' Clears only the detail tab's controls; the search criteria, the result list and the
        ' docking layout are left as they are.
        Common.ClearAllControls(tapNMCEContract.Controls)
    End Sub

    Public Sub ResetSearchPanel()
        Common.ClearAllControls(tapNMCEContract.Controls)
        txtSymbol.Text = ""
        ' Symbol choices are reloaded after the text is cleared, and ShowAllContents brings back
        ' docking content that ShowContracts hides.
        txtSymbol.Choices = mScriptMaster.GetScriptSymbols(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()

    End Sub

    Private Function FetchNMCEConract() As Boolean
        Dim AstrImpParams(3) As String
        Dim AstrVals(3) As String
        Dim strResponse As String
        ' With an id of zero or less nothing is sent and the function falls through to its default
        ' result, False, leaving mrhRSHelper unchanged.
        If mlngContractId > 0 Then
            Me.Cursor = Cursors.WaitCursor
            AstrImpParams(0) = Constants.NMCEContractBean.f_Id
            ' Only the first slot of each four-slot array is filled; the Long id is converted to
            ' its string form on assignment.
            AstrVals(0) = mlngContractId
            Try
                strResponse = mGetDataForStocks.GetDataFromServer(Constants.NMCEContractBean.SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS, AstrImpParams, AstrVals)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Infrastructure.Logger.WriteLog("Error in PicToken: " & ex.Message)
                Return False
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' A first character equal to STR_ERROR marks a server error; the rest of the string is
            ' the message shown to the user.
            If strResponse.Substring(0, 1) = Constants.General.STR_ERROR Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(strResponse.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.cdiError)
                Return False
            End If
            mrhRSHelper = New RecordSplitter.RecordHelper(strResponse)
            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function


    Private Sub LoadDetailTabWithRecord(ByRef pRSHelper As RecordSplitter.RecordHelper)

        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            SetListViewCoulmnHeader()

            ' Row ROW_DATA_START is the first data row, so when numberOfRecords equals
            ' ROW_DATA_START the list keeps its headers and gets no items.
            If pRSHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                Dim l_Id, l_Token, l_InstrumentType, l_SeriesCode, l_ExpiryDate, l_StrikePrice, l_OptionStyle As String
                For i As Integer = Constants.General.ROW_DATA_START To pRSHelper.numberOfRecords - 1
                    l_Id = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_Id)
                    l_Token = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_Token)
                    l_InstrumentType = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_InstrumentType)
                    l_SeriesCode = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_SeriesCode)
                    l_ExpiryDate = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_ExpiryDate)
                    l_StrikePrice = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_StrikePrice)
                    l_OptionStyle = pRSHelper.getFieldByName(i, Constants.NMCEContractBean.f_OptionStyle)

                    ' The arguments follow the constructor's order, not the order the fields were
                    ' read; the id stored here is what ShowContract later reads as ItemCode.
                    Dim lvwItem As New Common.ContractListViewItem(l_Id, l_SeriesCode, l_InstrumentType, l_ExpiryDate, l_StrikePrice, l_OptionStyle, l_Token)
                    lstContract.Items.Add(lvwItem)
                    lvwItem = Nothing
                Next
            End If

            lstContract.ResumeLayout()
        Catch Exc As Exception
            Infrastructure.Logger.WriteLog("Error in LoadDetailTabWithRecord: " & Exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ShowContract()
        Try
            If lstContract.SelectedItems.Count > 0 Then
                tapNMCEContract.Enabled = True
                ' MultiSelect is off, so this is the only selected item. The cast relies on the
                ' list holding only ContractListViewItem items, which LoadDetailTabWithRecord adds.
                Dim lvwItm As Common.ContractListViewItem = lstContract.SelectedItems(0)
                mlngContractId = lvwItm.ItemCode

                ' Controls are loaded only when the fetch succeeded, so after an error the tab
                ' keeps whatever values it showed before.
                If FetchNMCEConract() Then
                    Common.LoadControlValues(tapNMCEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mrhRSHelper, Me)
                End If

            End If
        Catch Exc As Exception
            Infrastructure.Logger.WriteLog("Error in ShowContract: " & Exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        ShowContract()
    End Sub
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindContracts()
    End Sub


    Private Sub FindContracts()
        Dim AstrImpParams(7) As String
        Dim AstrVals(7) As String
        Dim strResponse As String = ""
        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()
        Try
            ' An empty symbol stops the search before any server call; the Finally block below
            ' still restores the cursor after Exit Sub.
            If txtSymbol.Text = "" Then
                CommonDialog.MyMessage.Show(Constants.SearchConstants.ERRORINVALIDSYMBOL, "", Me.Text, CommonDialog.CustomDialogIcons.cdiExclamation)
                txtSymbol.Focus()
                Exit Sub
            End If
            'carry out the usaul stuff
            AstrImpParams(0) = Constants.SearchConstants.PARAMSYMBOL
            AstrVals(0) = txtSymbol.Text
            AstrImpParams(1) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            AstrVals(1) = txtInstrumentName.Text
            AstrImpParams(2) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The expiry picked in the control is converted to the form the server expects through
            ' the script helper.
            AstrVals(2) = mScriptMaster.GetLongExpiryDateForScript(Constants.General.EX_NMCE_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)
            AstrImpParams(3) = Constants.SearchConstants.PARAMOPTIONTYPE
            AstrVals(3) = txtOptionType.Text
            AstrImpParams(4) = Constants.SearchConstants.PARAMCONTRACTID
            AstrVals(4) = txtToken.Text

            Try
                ' If this call throws, the message is shown and strResponse stays empty, so the
                ' Substring checks below throw and the outer handler logs the failure.
                strResponse = mGetDataForStocks.GetDataFromServer(Constants.NMCEContractBean.SERVLET_NAME_NMCE_CONTRACTS_SEARCH, AstrImpParams, AstrVals)
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            End Try

            ' A response counts as results only when its first character is not STR_ERROR and its
            ' characters at indexes 2 to 5, uppercased, differ from CMTYP_SC; otherwise everything
            ' from index 2 on is shown as the message.
            If strResponse.Substring(0, 1) <> Constants.General.STR_ERROR AndAlso strResponse.Substring(2, 4).ToUpper <> Constants.SearchConstants.CMTYP_SC Then
                ' RESULT_COUNT is inserted just before the first record delimiter: with delimiter
                ' D, a response "headDrest" becomes "head" + RESULT_COUNT + "Drest". A response
                ' without a delimiter makes IndexOf return -1, and the Substring call throws.
                Dim strFormatedResponse As String = _
                strResponse.Substring(0, strResponse.IndexOf(Constants.General.RECORD_DELIMITER)) + Constants.NMCEContractBean.RESULT_COUNT + strResponse.Substring(strResponse.IndexOf(Constants.General.RECORD_DELIMITER))

                Dim lRecHandleSocket As New RecordSplitter.RecordHelper(strFormatedResponse)

                LoadDetailTabWithRecord(lRecHandleSocket)
                btnGetSelectedContract.Enabled = True
            Else
                CommonDialog.MyMessage.Show(strResponse.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            End If
        Catch Exc As Exception
            Infrastructure.Logger.WriteLog("Error in find: " & Exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ExpandSearchPanel()
    End Sub


    Private Sub SetListViewCoulmnHeader()
        lstContract.Columns.Clear()
        ' The id column has zero width, so it is hidden while still holding each row's id;
        ' clearing the columns first stops repeated loads from stacking duplicate headers.
        lstContract.Columns.Add(Constants.SEARCH_COL_ID, 0, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.SEARCH_COL_TOKEN, 100, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.SEARCH_COL_INSTRUMENT, 120, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.SEARCH_COL_EXPIRY, 100, HorizontalAlignment.Right)
        lstContract.Columns.Add(Constants.SEARCH_COL_STRIKEPRICE, 50, HorizontalAlignment.Right)
        lstContract.Columns.Add(Constants.SEARCH_COL_OPTIONTYPE, 50, HorizontalAlignment.Center)
        lstContract.Columns.Add(Constants.SEARCH_COL_SERIESCODE, 50, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Last column clicked for sorting, or -1 after a reversed sort.
    ''' </summary>
    Dim intCol As Integer
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim mIndex As New InheritedList.InheritedList.SortClass
        Try
            mIndex.column = e.Column
            ' Repeated clicks alternate the order: clicking column 2 sorts normally and stores 2,
            ' a second click sets AltSort and stores -1, and a third click sorts normally again.
            ' Assigning ListViewItemSorter makes the ListView sort at once.
            If intCol = e.Column Then
                mIndex.AltSort = True
                intCol = -1
            Else
                intCol = e.Column
            End If
            lstContract.ListViewItemSorter = mIndex
        Catch Exc As Exception
            Infrastructure.Logger.WriteLog("Error Occured While Sorting Colums" & _
                                           Exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of zero means no token filter and leaves the field blank; any other value is
            ' converted to its text.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If


            ' Docking content is hidden before the search; ResetSearchPanel shows it again.
            dockmanger.HideAllContents()
            FindContracts()

            ' When the search returns rows, the first one is selected and shown automatically;
            ' otherwise the detail tab is only cleared.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                ShowContract()
            Else
                ExpandSearchPanel()
            End If
        Catch Exc As Exception
            Infrastructure.Logger.WriteLog("Error in ShowContracts: " & Exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub frmContractNMCE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ShowContract()
    End Sub


    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' LostFocus can fire before Load has assigned mScriptMaster, so the expiry list is not
        ' refreshed until then.
        If mScriptMaster Is Nothing Then Exit Sub
        ' Expiry choices are narrowed to the current symbol and instrument, so they match what
        ' FindContracts will send.
        ctlExpiryDate.ExpiryDates = mScriptMaster.GetExpiryDates(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text)
    End Sub

    ''' <summary>
    ''' The member values 0 to 4 match the array slots FindContracts fills for these parameters, and
    ''' SIZE equals the count of parameters, 5.
    ''' </summary>
    Public Enum FetchParameters
        Symbol          'S for Searchlogic class
        InstrumentType
        ExpiryDate      'E for Searchlogic class
        OptionType      'OT for Searchlogic class
        ContractID      'CI for Searchlogic class
        SIZE
    End Enum


End Class
