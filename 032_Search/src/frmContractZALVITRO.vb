' Lets a user search the exchange's derivative contracts by symbol and other filters, then view
' one contract in detail. Load fills the symbol and expiry choices and disables the detail tab's
' controls. btnFind runs GetAllContracts, which sends the filters to the search servlet and passes
' the parsed reply to RefreshData to fill lstContract. Picking a row, by button or double click,
' runs LoadContract: it takes that row's id, calls FetchData to keep the full record in
' m_objRecordHelper, and copies the record into the tab's controls. ShowContracts chains these
' steps for callers that already know the filters.
Imports Utilities
Imports Utilities.ZALVITROContract
Imports Utilities.UtilitiesHelper
Imports DataForStocks.GetDataForStocks
Imports RecordSplitter.RecordHelper
Imports Infrastructure
Imports CommonDialog
Public Class frmContractZALVITRO
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the parsed detail record from the last successful FetchData, and LoadContract reads it
    ''' right after that call; a failed fetch leaves the previous record in place.
    ''' </summary>
    Private m_objRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract id to fetch, set through Id or by LoadContract from the selected row; FetchData
    ''' does nothing unless it is above zero.
    ''' </summary>
    Private m_lngId As Long
    ''' <summary>
    ''' Last column sorted in normal order, or -1 after a reverse sort, so that repeated clicks on
    ''' one column alternate; it starts at 0, so a first click on column 0 sorts in reverse.
    ''' </summary>
    Private m_intSortingColumn As Integer
    Private m_objGetDataForStocks As DataForStocks.GetDataForStocks
    Private m_objScriptUtilities As UtilitiesHelper.UtilityScript
    Private m_objEMSUtilities As UtilitiesHelper.UtilityEMS
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        InitializeControlMandatoryProperty()
    End Sub

    ''' <summary>
    ''' The helpers are fetched here rather than in New, so handlers that run earlier, such as
    ''' txtSymbol_LostFocus, must check them for Nothing.
    ''' </summary>
    Private Sub frmContractZALVITRO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_objGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        m_objScriptUtilities = UtilitiesHelper.UtilityScript.GetInstance
        m_objEMSUtilities = UtilitiesHelper.UtilityEMS.GetInstance

        ctlExpiryDate.ExpiryDates = m_objScriptUtilities.FetchScriptExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)

        txtSymbol.Choices = m_objScriptUtilities.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, cstrEmpty, cstrEmpty, False, False, cstrEmpty, cstrEmpty)

        ' The detail controls stay disabled until LoadContract enables the tab, and the load
        ' button stays off until a search returns rows.
        Dim oControls = tapZALVITROContract.Controls
        Common.EnableControls(oControls, False)

        btnGetSelectedContract.Enabled = False

        Dim strExchValue As String = cstrEmpty
        strExchValue = m_objEMSUtilities.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE)
        tapZALVITROContract.Text = strExchValue & cstrSpace & StaticStore.cstrContract

        ' Puts the search panel into the docking manager, titled with the exchange name;
        ' ShowContracts later hides it once a contract is loaded.
        Common.AddDockingContent(Me, pnlFindContract, strExchValue & cstrSpace & cControlProperty, 3, pnlAllControls, dockmanger)

    End Sub
    ''' <summary>
    ''' This property has to be set to get the id of the Contract to be opened
    ''' </summary>
    Public Property Id() As Long
        Get
            Return m_lngId
        End Get
        Set(ByVal value As Long)
            m_lngId = value
        End Set
    End Property

    ''' <summary>
    ''' Marks the token, market lot and tick size boxes with the numeric tag, then maps special key
    ''' handling across all of the form's controls.
    ''' </summary>
    Private Sub InitializeControlMandatoryProperty()
        txtBCNToken.Tag = Constants.General.NUMERIC_TAG
        txtBCNMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtBCNTickSize.Tag = Constants.General.NUMERIC_TAG
        Dim oControl As Control.ControlCollection = Me.Controls
        UtilityKeyEvents.MapSpecialKeyPressEvent(oControl)
    End Sub

    ''' <summary>
    ''' Checks the box when the trimmed value equals cstrF or cstrONE and clears it for any other
    ''' value, including an empty one.
    ''' </summary>
    Private Sub CheckToClear(ByRef pobjControl As CheckBox, ByVal pstrControlValue As String)

        If Trim(pstrControlValue) = cstrF OrElse Trim(pstrControlValue) = cstrONE Then
            pobjControl.Checked = True
        Else
            pobjControl.Checked = False
        End If
    End Sub
    Private Sub ClearContractControls()
        Dim oControl As Control.ControlCollection = tapZALVITROContract.Controls
        Common.ClearControls(oControl)
    End Sub
    Private Function FetchData() As Boolean
        Dim faultCode As String
        ' Four slots are declared but only slot 0, the id, is filled before the request.
        Dim idParameterName(3), idParameterValue(3) As String
        If m_lngId <= 0 Then
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor
        idParameterName(0) = Constants.ZALVITROContractBean.f_Id
        idParameterValue(0) = CType(m_lngId, String)
        ' The Finally block resets the cursor on every path, so the extra resets before each
        ' return do no more than repeat it.
        Try
            faultCode = m_objGetDataForStocks.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS, idParameterName, idParameterValue, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("" & ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' The reply's first character flags failure when it equals cstrF, and the error text shown
        ' is everything after it; any other reply is parsed as the record.
        If faultCode.Substring(0, 1) = cstrF Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(faultCode.Substring(1), cstrEmpty, Text, CustomDialogIcons.Error)
            Return False
        End If

        m_objRecordHelper = New RecordSplitter.RecordHelper(faultCode)
        Me.Cursor = Cursors.Default
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds lstContract from a parsed search reply. Rows before ROW_DATA_START are skipped, so
    ''' data rows exist only when numberOfRecords is larger; for example, with ROW_DATA_START = 1
    ''' and 4 records, rows 1 to 3 become list items.
    ''' </summary>
    Private Sub RefreshData(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strToken As String
        Dim strInstrumentType As String
        Dim strSeriesCode As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptionStyle As String
        Dim strId As String
        Dim iRowIndex As Integer
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            'TO SET UP THE COLUMNS
            AddColumnHeaders()
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For iRowIndex = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    'TO ADD DATA
                    strId = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_InstrumentType)
                    strSeriesCode = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_StrikePrice)
                    strOptionStyle = pobjRecordHelper.getFieldByName(iRowIndex, Constants.ZALVITROContractBean.f_OptionStyle)
                    ' The argument order is id, series code, instrument type, expiry, strike,
                    ' option style, token, and the item's ItemCode is later used as the contract
                    ' id.
                    lstContract.Items.Add(New Common.ContractListViewItem(strId, strSeriesCode, strInstrumentType, strExpiryDate, strStrikePrice, strOptionStyle, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row is loaded. The freeze quantity is not in the servlet record, so
    ''' it comes from the script cache, and the box keeps its old text when no script is found.
    ''' </summary>
    Private Sub LoadContract()
        Try
            If lstContract.SelectedItems.Count > 0 Then
                tapZALVITROContract.Enabled = True
                Dim objItem As Common.ContractListViewItem = lstContract.SelectedItems(0)
                m_lngId = objItem.ItemCode
                If FetchData() Then
                    Common.LoadControlValues(tapZALVITROContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, m_objRecordHelper, Me)
                    Dim objZALVITROContract As ZALVITROContract
                    objZALVITROContract = m_objScriptUtilities.GetScript(Constants.General.EX_ZALVITRO_VALUE, objItem.ItemCode, Constants.General.MKT_DERIVATIVE_VALUE)
                    If Not objZALVITROContract Is Nothing Then
                        txtFreezeQuantity.Text = objZALVITROContract.FreezeQty
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        LoadContract()
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        GetAllContracts()
    End Sub
    Private Sub GetAllContracts()
        ' Eight slots are declared; indices 0 to 4 follow the order of FetchParameters.
        Dim idParameterName(7), idParameterValue(7), faultCode As String
        Dim objScriptDetailsRecordHelper As RecordSplitter.RecordHelper
        Dim strResponse As String
        faultCode = cstrEmpty
        Me.Cursor = Cursors.WaitCursor
        ' CLEAR LISTVIEW
        lstContract.Items.Clear()
        Try
            ' An empty symbol stops the search before any request; the Finally block still resets
            ' the cursor.
            If txtSymbol.Text = cstrEmpty Then
                MyMessage.Show("M_E_VALID_SYMBOL", cstrEmpty, Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If
            ' TO FETCH CONTRACTS
            idParameterName(0) = Constants.SearchConstants.PARAMSYMBOL
            idParameterValue(0) = txtSymbol.Text
            idParameterName(1) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            idParameterValue(1) = txtInstrumentName.Text
            idParameterName(2) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is converted to the long form the search expects before it is
            ' sent.
            idParameterValue(2) = m_objScriptUtilities.GetLongExpiryDateForScript(Constants.General.EX_ZALVITRO_VALUE, ctlExpiryDate.ExpiryDate, cstrEmpty)
            idParameterName(3) = Constants.SearchConstants.PARAMOPTIONTYPE
            idParameterValue(3) = txtOptionType.Text
            idParameterName(4) = Constants.SearchConstants.PARAMCONTRACTID
            idParameterValue(4) = txtToken.Text
            Try

                faultCode = m_objGetDataForStocks.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, idParameterName, idParameterValue, False, Nothing)
            Catch ex3 As Exception
                ' A failed call leaves faultCode empty, so the checks below throw and the outer
                ' handler only logs the error.
                MyMessage.Show(ex3.Message, cstrEmpty, Text, CustomDialogIcons.Error)
            End Try
            'Show the error message if got one from the server
            If faultCode.Substring(0, 1) = cstrF OrElse faultCode.Substring(2, 4).ToUpper = "ZERO" Then
                MyMessage.Show(faultCode.Substring(2), cstrEmpty, Text, CustomDialogIcons.Error)
            Else
                ' Splices the equals, zero and comma constants in front of the first equals sign
                ' in the reply; the text before that sign is kept unchanged, and the rest of the
                ' reply is appended starting from that sign.
                strResponse = faultCode.Substring(0, faultCode.IndexOf(cstrEquals)) & (cstrEquals & cstrZero & cstrComma) & faultCode.Substring(faultCode.IndexOf(cstrEquals))
                ' TO EXTRACT THE RECORDS RETRIEVED
                objScriptDetailsRecordHelper = New RecordSplitter.RecordHelper(strResponse)

                ' TO REFRESH
                RefreshData(objScriptDetailsRecordHelper)
                ' The load button is enabled only after a reply that passes the checks, even when
                ' that reply holds no data rows.
                btnGetSelectedContract.Enabled = True
            End If
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ClearContractControls()
    End Sub

    ''' <summary>
    ''' Column 0 has width 0, so it stays hidden, and every header has empty text.
    ''' </summary>
    Private Sub AddColumnHeaders()
        lstContract.Columns.Clear()
        lstContract.Columns.Add("", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objlistViewItemComparer As InheritedList.InheritedList.SortClass
        objlistViewItemComparer = New InheritedList.InheritedList.SortClass
        Try
            ' TO SORT BASED ON PARAMETERS
            objlistViewItemComparer.column = e.Column
            ' A second click on the same column sorts it in reverse and resets the memory to -1,
            ' so a third click sorts it normally again.
            If m_intSortingColumn = e.Column Then
                objlistViewItemComparer.AltSort = True
                m_intSortingColumn = -1
            Else
                m_intSortingColumn = e.Column
            End If
            ' TO SORT - ATTACH THE METHOD
            lstContract.ListViewItemSorter = objlistViewItemComparer

        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Fills the filters, runs the search, and loads the first result, or clears the detail tab
    ''' when there are none. A token of 0 means no token filter.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' TO GET CONTRACTS
            If plngToken = 0 Then
                txtToken.Text = cstrEmpty
            Else
                txtToken.Text = plngToken
            End If
            GetAllContracts()
            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True
                LoadContract()
            Else
                ClearContractControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Members name the search parameters in the same order as their array indices in
    ''' GetAllContracts; SIZE equals the count of those parameters.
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
    ''' Escape closes the form.
    ''' </summary>
    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        LoadContract()
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not m_objScriptUtilities Is Nothing Then
            ' Narrows the expiry list to the typed symbol and instrument. Load filled it with
            ' every ZALVITRO derivative expiry.
            ctlExpiryDate.ExpiryDates = m_objScriptUtilities.GetExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
