' Searches repo contracts for one exchange, lists the matches, and loads the full details of a
' chosen contract into the detail tab. Load gets the shared helper instances and fills the symbol
' choices and expiry dates. Find packs the criteria into name/value arrays for a server call,
' patches the reply with a success code and passes it to FillList. FillData takes the selected
' row's ID into m_lngToken, IsRecordExists fetches that record again into m_objRecord, and the tab
' controls are filled from it. ShowContracts runs the same chain for an outside caller, so Load
' must have run first because Find and IsRecordExists use the helpers it sets.
Option Explicit On

#Region " Imports "

Imports Constants
Imports Infrastructure
Imports Constants.ZALVITRORepoContractBean
Imports DataForStocks
Imports RecordSplitter
Imports ContractSelector.SearchConstants
Imports ContractSelector.SearchMessages
Imports Common

#End Region

Public Class frmContractZALVITRORepo
    Inherits GUI.cmpForm

#Region " Enums "

    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

#End Region

#Region " Member Variables "

#Region " Form Variables "

    ''' <summary>
    ''' Holds the record fetched by the most recent successful IsRecordExists call. FillData reads
    ''' the detail controls from it, and it is replaced only when the server reply does not start
    ''' with NO_CHAR.
    ''' </summary>
    Private m_objRecord As RecordHelper
    ''' <summary>
    ''' ID of the contract whose details are shown. It is set from the selected row in FillData or
    ''' through the Id property, and IsRecordExists makes no server call while it is zero or
    ''' negative.
    ''' </summary>
    Private m_lngToken As Long
    ''' <summary>
    ''' Column clicked last, or -1 after a repeat click. Clicking column 2 three times in a row
    ''' sorts normally, then with AltSort (the value resets to -1), then normally again. Because the
    ''' field starts at 0, the very first click on column 0 already uses AltSort.
    ''' </summary>
    Private m_intLastSortColumn As Integer

#End Region

#Region " BackEnd Server Components "

    ''' <summary>
    ''' Shared instances assigned in Load; they stay Nothing until the form has loaded.
    ''' </summary>
    Private objDataForStocks As GetDataForStocks
    Private objScript As Utilities.UtilitiesHelper.UtilityScript
    Private objEMS As Utilities.UtilitiesHelper.UtilityEMS

#End Region

#End Region

#Region " Constructor / Destructor "

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()
        ' Needs the controls that InitializeComponent creates, so it must run after that call.
        SetNumericTag()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

    Private Sub frmListZALVITRORepoScript_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        objDataForStocks = GetDataForStocks.GetInstance
        objScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        objEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        'Fill ExpiryDate Array in Controls.
        ctlExpiryDate.ExpiryDates = objScript.FetchScriptExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_REPO_VALUE)
        ' Symbol choices and expiry dates are both limited to this exchange and the repo market,
        ' the same pair that Find and txtSymbol_LostFocus use.
        txtSymbol.Choices = objScript.GetScriptRepoSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_REPO_VALUE, COMBO_BOX_ALL)

        ClearAllControls(tapZALVITRORepoContract.Controls, False)

        ' Stays disabled until Find has parsed a successful reply into the list.
        btnGetSelectedContract.Enabled = False

        Dim strNewText As String
        Dim exchange_name As String
        strNewText = COMBO_BOX_ALL
        exchange_name = objEMS.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE)
        ' The caption is built from the exchange name, the search label and the market. It is
        ' reused for the tab title and for the docking pane title.
        strNewText = exchange_name + SEARCH_MKT + Constants.General.MKT_REPO

        tapZALVITRORepoContract.Text = strNewText + CONTRACT

        ' The find panel is added as docking content and then hidden straight away; ShowContracts
        ' hides it again whenever it loads results.
        Common.AddDockingContent(Me, pnlFindContract, strNewText + TBL_COPY, 3, pnlAllControls, dockmanger)
        dockmanger.HideAllContents()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get/Set the ID of the Script
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Property Id() As Long
        Get
            Return m_lngToken
        End Get
        Set(ByVal Value As Long)
            m_lngToken = Value
        End Set
    End Property

    Private Sub SetNumericTag()

        'Set numeric tag for controls that expect only digits
        txtBRCToken.Tag = General.NUMERIC_TAG
        txtBRCSecurityType.Tag = General.NUMERIC_TAG
        txtBRCStartDate.Tag = General.NUMERIC_TAG

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Checks the box when the trimmed text equals NO_CHAR or CHECKED_CHAR_TEXT, and clears it for
    ''' any other text, including blank text.
    ''' </summary>
    Private Sub SetCheckBoxText(ByRef chkBox As System.Windows.Forms.CheckBox, ByVal strText As String)

        If Trim(strText) = NO_CHAR OrElse Trim(strText) = CHECKED_CHAR_TEXT Then
            chkBox.Checked = True
        Else
            chkBox.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Clears every control on the detail tab. Clear All uses it, and so does ShowContracts when a
    ''' search returns no rows.
    ''' </summary>
    Private Sub EnableTabs()

        ClearAllControls(tapZALVITRORepoContract.Controls)

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Cehck if the aspecific record in the List was NOT deleted
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function IsRecordExists() As Boolean

        Dim strResult As String
        ' A bound of (3) gives four elements; only index 0 is filled, and the others remain
        ' Nothing when passed to the server call.
        Dim strParamNames(3) As String
        Dim strParamValues(3) As String

        ' A record can exist only for a positive token, so the call is skipped and the record is
        ' treated as missing.
        If m_lngToken <= 0 Then Return False


        Me.Cursor = Cursors.WaitCursor

        strParamNames(0) = f_Id
        strParamValues(0) = CStr(m_lngToken)

        ' A failed call is logged and reported as a missing record; the Finally block restores the
        ' cursor on both paths.
        Try
            strResult = objDataForStocks.GetDataFromServer(SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT, strParamNames, strParamValues, False, Nothing)
        Catch excPMS As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog(LOGMSG_IS_EXISTS & excPMS.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A reply starting with NO_CHAR means the record was not found, and the text after that
        ' first character is the message shown. Any other reply is parsed as the record itself.
        If strResult.Substring(0, 1) = NO_CHAR Then

            'Record has been deleted so show message of no Records.
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(strResult.Substring(1), COMBO_BOX_ALL, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        Else

            'Get the record from the result
            m_objRecord = New RecordHelper(strResult)

            Me.Cursor = Cursors.Default

            Return True
        End If

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill the Contract List
    ''' </summary>
    ''' <param name="pobjRecords"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub FillList(ByRef pobjRecords As RecordHelper)

        Dim strContractid As String
        Dim strToken As String
        Dim strSymbol As String
        Dim strInstrument As String
        Dim strMaturityDate As String
        Dim strIssurerIdentifier As String
        Dim strSeries As String

        ' Layout is suspended while the list is cleared and refilled one item at a time.
        lstContract.SuspendLayout()

        'Clear the List first.
        lstContract.Items.Clear()

        Try

            ' Columns are rebuilt on every fill. Their order matches the argument order of
            ' SearchResultLVItem: ID, instrument, symbol, expiry, issuer, series, token.
            ConfigureColumns()

            ' Rows before ROW_DATA_START are not data, so items are added only from that row up to
            ' the last row.
            If pobjRecords.numberOfRecords() > General.ROW_DATA_START Then

                For rowId As Integer = General.ROW_DATA_START To pobjRecords.numberOfRecords() - 1

                    strContractid = pobjRecords.getFieldByName(rowId, f_Id)
                    strToken = pobjRecords.getFieldByName(rowId, f_Token)
                    strSymbol = pobjRecords.getFieldByName(rowId, f_Symbol)
                    strInstrument = pobjRecords.getFieldByName(rowId, f_Symbol)
                    strMaturityDate = pobjRecords.getFieldByName(rowId, f_MaturityDate)

                    lstContract.Items.Add(New ContractSelector.SearchResultLVItem(strContractid, strInstrument, strSymbol, strMaturityDate, strIssurerIdentifier, strSeries, strToken))

                Next

            End If

            lstContract.ResumeLayout()

        Catch exc As Exception

            Logger.WriteLog(LOGMSG_FILL_LIST & exc.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Uses only the first selected row. A non-numeric ID makes CLng throw, and the exception is
    ''' logged. The detail controls change only when IsRecordExists succeeds, so a failed fetch
    ''' leaves the earlier values shown.
    ''' </summary>
    Private Sub FillData()

        Try

            If lstContract.SelectedItems.Count > 0 Then

                tapZALVITRORepoContract.Enabled = True

                Dim objSelectedItem As ContractSelector.SearchResultLVItem = lstContract.SelectedItems(0)

                m_lngToken = CLng(objSelectedItem.ID)

                If Me.IsRecordExists() Then

                    ' Controls take their values from the data row ROW_DATA_START, matched by the
                    ' names in row ROW_COLUMN_NAME of the freshly fetched record.
                    LoadControlValues(tapZALVITRORepoContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, m_objRecord, Me)

                End If

            End If

        Catch exc As Exception
            Logger.WriteLog(LOGMSG_SHOW_SELECTED_RECORD & exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Handles the button click, giving the same result as double-clicking a row.
    ''' </summary>
    Private Sub lstMScript_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click

        FillData()

    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Find()

    End Sub
    Private Sub Find()

        ' Eight slots are declared. Only indexes 0 and 2 to 4 are filled, so indexes 1 and 5 to 7
        ' are sent as Nothing.
        Dim strParamNames(7) As String
        Dim strParamValues(7) As String

        Dim strResult As String = COMBO_BOX_ALL

        Me.Cursor = Cursors.WaitCursor

        lstContract.Items.Clear()

        Try

            ' A symbol is required because the search sends no request without one. The user gets
            ' a warning, and focus moves back to the symbol box.
            If txtSymbol.Text = COMBO_BOX_ALL Then
                CommonDialog.MyMessage.Show(SYMBOL_REQUIRED, COMBO_BOX_ALL, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtSymbol.Focus()
            Else

                strParamNames(0) = SearchConstants.PARAMSYMBOL
                strParamValues(0) = txtSymbol.Text

                strParamNames(2) = SearchConstants.PARAMEXPIRYDATE
                ' The selected expiry date is converted by the script helper before it is sent.
                strParamValues(2) = objScript.GetLongExpiryDateForScript(General.EX_ZALVITRO_VALUE, ctlExpiryDate.ExpiryDate, COMBO_BOX_ALL)

                strParamNames(3) = SearchConstants.PARAMOPTIONTYPE
                strParamValues(3) = txtOptionType.Text

                strParamNames(4) = SearchConstants.PARAMCONTRACTID
                strParamValues(4) = txtToken.Text

                Try
                    strResult = objDataForStocks.GetDataFromServer(SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, strParamNames, strParamValues, False, Nothing)
                Catch objException As Exception
                    CommonDialog.MyMessage.Show(objException.Message, COMBO_BOX_ALL, Me.Text, CommonDialog.CustomDialogIcons.Error)
                End Try

                ' A reply counts as a success only when it does not start with NO_CHAR and the
                ' four characters from index 2 are not EXCEPTION in any letter case. Otherwise the
                ' text from index 2 onward is shown as the error.
                If strResult.Substring(0, 1) <> NO_CHAR _
                    AndAlso strResult.Substring(2, 4).ToUpper() <> EXCEPTION Then

                    ' Inserts SUCCESS_TRANSACTION_CODE_CSV just before the first RECORD_SEPARATOR,
                    ' so the reply "H<sep>rows" becomes "H" + code + "<sep>rows". If the reply has
                    ' no separator, Substring throws, the outer Catch logs it, and the list stays
                    ' empty.
                    Dim strFinalRecord As String = strResult.Substring(0, strResult.IndexOf(RECORD_SEPARATOR)) & SUCCESS_TRANSACTION_CODE_CSV & strResult.Substring(strResult.IndexOf(RECORD_SEPARATOR))

                    Dim objRecords As New RecordHelper(strFinalRecord)
                    FillList(objRecords)

                    ' Enabled only after a successful parse; the button remains off after a failed
                    ' search.
                    btnGetSelectedContract.Enabled = True

                Else
                    CommonDialog.MyMessage.Show(strResult.Substring(2), COMBO_BOX_ALL, Me.Text, CommonDialog.CustomDialogIcons.Error)
                End If

            End If


        Catch exc As Exception
            Logger.WriteLog(LOGMSG_FIND & exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        EnableTabs()
    End Sub


    Private Sub ConfigureColumns()

        'Add the columns in List for ZALVITRO Contracts

        lstContract.Columns.Clear()

        ' A width of 0 hides the ID column, but the item keeps its ID, and FillData reads it from
        ' there.
        lstContract.Columns.Add(COLUMN_ID, 0, HorizontalAlignment.Left)
        lstContract.Columns.Add(LBL_INSTRUMENT_TYPE, 100, HorizontalAlignment.Left)
        lstContract.Columns.Add(COLUMN_SYMBOL, 120, HorizontalAlignment.Left)
        lstContract.Columns.Add(COLUMN_EXPIRY_DATE, 100, HorizontalAlignment.Right)
        lstContract.Columns.Add(COLUMN_ISSURER_IDENTIFIER, 50, HorizontalAlignment.Right)
        lstContract.Columns.Add(COLUMNSERIES, 50, HorizontalAlignment.Center)
        lstContract.Columns.Add(COLUMN_TOKEN, 50, HorizontalAlignment.Left)


    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sort the List Based on the Header being clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub lstMScript_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim objSorter As New InheritedList.InheritedList.SortClass

        Try

            objSorter.column = e.Column

            If m_intLastSortColumn = e.Column Then
                objSorter.AltSort = True
                m_intLastSortColumn = -1
            Else

                'Save the last Sorted Column
                m_intLastSortColumn = e.Column
            End If

            'Sort the List
            lstContract.ListViewItemSorter = objSorter

        Catch exc As Exception
            Logger.WriteLog(LOGMSG_SORT_COLUMN & exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Fills in the criteria and runs the search. When rows come back, it selects the first one and
    ''' loads its details. A zero token is sent as COMBO_BOX_ALL rather than "0". Find catches its
    ''' own errors, so this method always goes on to check the item count.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument

            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            If plngToken = 0 Then
                txtToken.Text = COMBO_BOX_ALL
            Else
                txtToken.Text = CStr(plngToken)
            End If

            Find()

            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True

                FillData()
            Else
                EnableTabs()
            End If

        Catch exc As Exception
            Logger.WriteLog(LOGMSG_SHOW_CONTRACT & exc.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmListScript_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()

    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        FillData()
    End Sub

    ''' <summary>
    ''' Reloads the expiry dates for the typed symbol and instrument name. The Nothing check skips
    ''' the reload when focus leaves the box before Load has set objScript.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus

        If Not objScript Is Nothing Then

            ctlExpiryDate.ExpiryDates = objScript.GetExpiryDates(General.EX_ZALVITRO_VALUE, General.MKT_REPO_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)

        End If

    End Sub


End Class
