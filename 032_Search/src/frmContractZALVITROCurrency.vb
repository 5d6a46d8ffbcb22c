' Searches an exchange's currency contracts and shows the full details of one chosen contract.
' Load reads expiry dates and symbol choices for the exchange named by Exchange, then docks the
' search panel. FindContract sends the filter fields to one of two servlets, chosen by
' Is_USECurrency, and turns the reply into list rows through SetGridView. Picking a row, by button
' or double-click, stores its code in mlngLatestContractID, which FetchContractDetails sends to
' fetch one record into mobjRecordHelper before LoadControlValues fills the detail tab.
' ShowContracts drives the same chain from outside with preset filters.
Imports CommonDialog
Imports Infrastructure
Imports Common

Public Class frmContractZALVITROCurrency
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Holds the parsed detail reply from the last successful FetchContractDetails; a failed fetch
    ''' leaves the previous value in place, and FillContractDetails reads it only after a fetch
    ''' returns True.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract ID that FetchContractDetails sends; set from the selected row in
    ''' FillContractDetails or through the Id property, and a value of 0 or below makes the fetch do
    ''' nothing.
    ''' </summary>
    Private mlngLatestContractID As Long
    ''' <summary>
    ''' Last column sorted in normal order, or -1 after a reversed sort; since it starts at 0, the
    ''' very first click on column 0 sorts reversed.
    ''' </summary>
    Private mintColumToSort As Integer
    'For making request to Server
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Assigned in Load, so txtSymbol_LostFocus checks it for Nothing before using it.
    ''' </summary>
    Private mobjScript As Utilities.UtilitiesHelper.UtilityScript
    Private mobjEMS As Utilities.UtilitiesHelper.UtilityEMS


    ''' <summary>
    ''' InitializeComponent must run first because MapScreenEvents sets Tag on controls it creates.
    ''' </summary>
    Public Sub New()


        '  Add any initialization after the InitializeComponent() call.
        InitializeComponent()

        'Mapping key events as soon as screen loads
        MapScreenEvents()

    End Sub

    Private Sub frmOptionsContractZALVITROCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
        mobjScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance()
        mobjEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance()

        ' Both lists are for the currency market of the exchange whose id is looked up from the
        ' Exchange property, so Exchange must be set before the form loads.
        ctlExpiryDate.ExpiryDates = mobjScript.FetchScriptExpiryDates(mobjEMS.GetExchangeId(Exchange), Constants.General.MKT_CURRENCY_VALUE)
        txtSymbol.Choices = mobjScript.GetScriptSymbols(mobjEMS.GetExchangeId(Exchange), Constants.General.MKT_CURRENCY_VALUE)
        Dim pnlRightPanel As Control.ControlCollection = Me.tabZALVITROCurrencyContract.Controls
        ClearAllControls(pnlRightPanel, False)

        ' Stays disabled until FindContract fills the list, so there is a row to pick.
        btnGetSelectedContract.Enabled = False

        Dim strExchange As String = String.Empty

        'Custom part for dockpanel caption

        strExchange = mobjEMS.GetExchangeString(mobjEMS.GetExchangeId(Exchange))
        ' The caption is the exchange string from mobjEMS followed by " CR Contract"; the docking
        ' caption below uses the same string in upper case.
        tabZALVITROCurrencyContract.Text = strExchange & " CR Contract"

        AddDockingContent(Me, pnlFindContract, strExchange.ToUpper() & " CR Futures", 3, pnlAllControls, dockmanger)

    End Sub


    ''' <summary>
    ''' Lets a caller preset the contract ID that FetchContractDetails reads.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngLatestContractID
        End Get
        Set(ByVal Value As Long)
            mlngLatestContractID = Value
        End Set
    End Property

    Private Sub MapScreenEvents()
        'Mapping the Numeric data for following controls for Special Key Press
        txtBCCToken.Tag = Constants.General.NUMERIC_TAG
        txtBCCMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtBCCTickSize.Tag = Constants.General.NUMERIC_TAG

        'Method for Mapping special event for controls having numeric data for these screens
        Dim clnInputControls As Control.ControlCollection = Me.Controls
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(clnInputControls)

    End Sub

    ''' <summary>
    ''' Trims the value and ticks the box only for TRUE_VALUE or YES_DISPLAY_VALUE; any other text,
    ''' including blank, leaves it unticked.
    ''' </summary>
    Private Sub SetAuctionSessionType(ByRef lpCheckbox As CheckBox, ByVal lsSessionType As String)
        Select Case Trim(lsSessionType)
            Case Constants.General.TRUE_VALUE, Constants.General.YES_DISPLAY_VALUE
                lpCheckbox.Checked = True
            Case Else
                lpCheckbox.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Clears only the detail tab; used by Clear All and by ShowContracts when a search finds
    ''' nothing.
    ''' </summary>
    Private Sub ResetRightPanel()
        Dim pnlRightPanel As Control.ControlCollection = Me.tabZALVITROCurrencyContract.Controls
        ClearAllControls(pnlRightPanel)
    End Sub

    ''' <summary>
    ''' Besides clearing the tab, blanks each filter, reloads the symbol choices and shows again any
    ''' dock contents that ShowContracts hid.
    ''' </summary>
    Public Sub ResetSearchPanel()
        'Clear all controls in the panel

        Dim pnlLeftPanel As Control.ControlCollection = Me.tabZALVITROCurrencyContract.Controls
        ClearAllControls(pnlLeftPanel)


        txtSymbol.Text = Constants.General.EMPTY_STRING
        txtSymbol.Choices = mobjScript.GetScriptSymbols(mobjEMS.GetExchangeId(Exchange), Constants.General.MKT_CURRENCY_VALUE)
        txtInstrumentName.Text = Constants.General.EMPTY_STRING
        txtToken.Text = Constants.General.EMPTY_STRING
        txtOptionType.Text = Constants.General.EMPTY_STRING
        ctlExpiryDate.Text = Constants.General.EMPTY_STRING
        'Restore the dock panel contents
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Sends only the contract ID, in slot 0 of four-slot arrays, with the other slots left
    ''' Nothing. Returns True only after a non-error reply is parsed into mobjRecordHelper; an
    ''' exception or error flag returns False, and when the ID is 0 or below no Return runs, so the
    ''' result is the Boolean default False.
    ''' </summary>
    Private Function FetchContractDetails() As Boolean

        Dim strFieldNames(3) As String
        Dim strFieldValues(3) As String

        Dim lngSelectedContractID As Long = mlngLatestContractID
        If lngSelectedContractID > 0 Then
            Me.Cursor = Cursors.WaitCursor

            '''Now this will call the request function.
            Dim lstrServer As String

            strFieldNames(0) = Constants.ZALVITROCurrencyContractBean.f_Id
            strFieldValues(0) = CStr(lngSelectedContractID)

            Try

                ' Is_USECurrency is a string read with CBool. ShowContracts fills it from a Long,
                ' so a nonzero number selects the ZALVITRO servlet and 0 selects the other one.
                If CBool(Is_USECurrency) Then
                    lstrServer = mobjGetDataForStocks.GetDataFromServer(Constants.ZALVITROCurrencyContractBean.SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS, strFieldNames, strFieldValues, False, Nothing)
                Else
                    lstrServer = mobjGetDataForStocks.GetDataFromServer(Constants.ZALVITROCurrencyContractBean.SERVLET_NAME_GET_CURRENCY_CONTRACT_DETAILS, strFieldNames, strFieldValues, False, Nothing)
                End If
            Catch ex As System.Exception
                Me.Cursor = Cursors.Default
                Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_FETCH_CONTRACT + ex.Message)
                Return False
            Finally
                ' Runs on both the success and failure paths, so the cursor is restored even
                ' though the Catch has already reset it.
                Me.Cursor = Cursors.Default
            End Try

            ' Same error-flag check as in FindContract, and here too the message is taken from the
            ' third character on.
            If lstrServer.Substring(0, 1) = Constants.General.TRUE_VALUE Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(lstrServer.Substring(2), Constants.General.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Return False
            Else

                'We are here that no error occurs while fetching
                'contract details from the database.

                mobjRecordHelper = New RecordSplitter.RecordHelper(lstrServer)
                Me.Cursor = Cursors.Default
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Clears the list and rebuilds its columns on every call. With N records, rows ROW_DATA_START
    ''' to N−1 each become one list item; if N is not above ROW_DATA_START, the columns are still
    ''' set but the list stays empty. Errors are logged, not raised.
    ''' </summary>
    Private Sub SetGridView(ByRef lpobjRecordHelper As RecordSplitter.RecordHelper)
        Me.lstContract.SuspendLayout()

        Me.lstContract.Items.Clear()
        'Display data on grid.
        Try
            SetColumnHeader()

            If lpobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then

                'Put values in the grid.
                Dim lngCount As Integer

                Dim strID As String
                Dim strToken As String
                Dim strExpiryDate As String
                Dim strStrikePrice As String
                Dim strOptionStyle As String
                Dim strSeriesName As String
                Dim strInstrumentType As String

                For lngCount = Constants.General.ROW_DATA_START To lpobjRecordHelper.numberOfRecords - 1

                    strID = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_Id)
                    strToken = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_Token)
                    strInstrumentType = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_InstrumentType)
                    strSeriesName = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_SeriesCode)
                    strExpiryDate = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_ExpiryDate)
                    strStrikePrice = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_StrikePrice)
                    strOptionStyle = lpobjRecordHelper.getFieldByName(lngCount, Constants.ZALVITROCurrencyContractBean.f_OptionStyle)

                    ' The constructor takes the values in a different order from the reads above
                    ' (ID, series, instrument type, expiry, strike, option style, token), so keep
                    ' this argument order when adding fields.
                    Me.lstContract.Items.Add(New ContractListViewItem(strID, strSeriesName, strInstrumentType, strExpiryDate, strStrikePrice, strOptionStyle, strToken))
                Next lngCount


            End If

            Me.lstContract.ResumeLayout()

        Catch ex As System.Exception
            Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_DISPLAY_CONTRACT + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing unless a row is selected. It enables the detail tab, takes the first selected
    ''' item's ItemCode as the contract ID, fetches that contract, and loads the tab controls only
    ''' when the fetch returns True. Any failure, including converting ItemCode to Long, is logged.
    ''' </summary>
    Private Sub FillContractDetails()
        Try
            If Me.lstContract.SelectedItems.Count > 0 Then
                Me.tabZALVITROCurrencyContract.Enabled = True

                Dim lvItem As ContractListViewItem = CType(Me.lstContract.SelectedItems.Item(0), ContractListViewItem)
                ' The selected row's code becomes the ID that FetchContractDetails reads.
                mlngLatestContractID = lvItem.ItemCode
                If FetchContractDetails() = True Then

                    Dim pnlRightPanel As Control.ControlCollection = Me.tabZALVITROCurrencyContract.Controls
                    'Method for putting data on controls
                    LoadControlValues(pnlRightPanel, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)

                End If
            End If
        Catch ex As System.Exception
            Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_SELECT_CONTRACT + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        FillContractDetails()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        FillContractDetails()
    End Sub


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindContract()
    End Sub

    ''' <summary>
    ''' The list is cleared before checking the symbol, so an empty symbol leaves an empty list,
    ''' shows a warning and moves focus to the symbol box; the Finally still restores the cursor
    ''' after that early exit.
    ''' </summary>
    Private Sub FindContract()
        Dim strFields(7) As String
        Dim strValues(7) As String
        Dim strContractDetails As String = Constants.General.EMPTY_STRING

        Me.Cursor = Cursors.WaitCursor
        'Clear list view before displaying new definitions on it.
        Me.lstContract.Items.Clear()

        Try
            If txtSymbol.Text = Constants.General.EMPTY_STRING Then
                MyMessage.Show(Constants.ZALVITROCurrencyContractBean.INSERT_SYMBOL, Constants.General.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtSymbol.Focus()
                Exit Sub
            End If
            'Making request through getDataforStock()
            strFields(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            strValues(FetchParameters.Symbol) = txtSymbol.Text()
            strFields(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            strValues(FetchParameters.InstrumentType) = txtInstrumentName.Text()
            strFields(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry is turned into the long form that the script helper returns for
            ' this exchange before it is sent.
            strValues(FetchParameters.ExpiryDate) = (mobjScript.GetLongExpiryDateForScript(mobjEMS.GetExchangeId(Exchange), ctlExpiryDate.ExpiryDate, Constants.General.EMPTY_STRING))
            strFields(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            strValues(FetchParameters.OptionType) = txtOptionType.Text()
            strFields(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            strValues(FetchParameters.ContractID) = txtToken.Text()


            Try

                ' A request failure is shown to the user here, and then the checks below run on
                ' whatever strContractDetails still holds.
                If CBool(Is_USECurrency) Then
                    strContractDetails = mobjGetDataForStocks.GetDataFromServer(Constants.ZALVITROCurrencyContractBean.SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH, strFields, strValues, False, Nothing)
                Else
                    strContractDetails = mobjGetDataForStocks.GetDataFromServer(Constants.SearchConstants.SERVLET_NAME_CURRENCY_CONTRACTS_SEARCH, strFields, strValues, False, Nothing)
                End If
            Catch ex As System.Exception
                MyMessage.Show(ex.Message, Constants.General.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try

            ' The reply's first character is the error flag, and its message starts at the third
            ' character. The ElseIf upper-cases characters two to five and compares them with
            ' EMPTY_SERVLET_RESULT to spot a reply with no matches, which is shown the same way.
            If strContractDetails.Substring(0, 1) = Constants.General.TRUE_VALUE Then
                MyMessage.Show(strContractDetails.Substring(2), Constants.General.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
            ElseIf strContractDetails.Substring(2, 4).ToUpper = Constants.General.EMPTY_SERVLET_RESULT Then
                MyMessage.Show(strContractDetails.Substring(2), Constants.General.EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                Dim strPresentationInput As String
                Dim myRecordHelper As RecordSplitter.RecordHelper
                ' Puts NUM_REC_CURRENCY_CONTRACTS just before the first FIELD_SEPERATOR and keeps
                ' the rest, so a reply "H" + separator + rest becomes "H" +
                ' NUM_REC_CURRENCY_CONTRACTS + separator + rest. If the reply has no separator,
                ' IndexOf returns -1, Substring throws, and the outer Catch logs it.
                strPresentationInput = strContractDetails.Substring(0, strContractDetails.IndexOf(Constants.General.FIELD_SEPERATOR)) & Constants.ZALVITROCurrencyContractBean.NUM_REC_CURRENCY_CONTRACTS & strContractDetails.Substring(strContractDetails.IndexOf(Constants.General.FIELD_SEPERATOR))

                myRecordHelper = New RecordSplitter.RecordHelper(strPresentationInput)
                SetGridView(myRecordHelper)
                ' Enabled only here, after a successful parse, so FillContractDetails can be
                ' reached through the button.
                btnGetSelectedContract.Enabled = True
            End If
        Catch ex As System.Exception
            Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_FIND_CONTRACT + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Leaves the search fields and the result list as they are.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetRightPanel()

    End Sub

    Private Sub SetColumnHeader()
        Me.lstContract.Columns.Clear()
        ' Width 0 keeps this first column hidden; the other widths and alignments set the visible
        ' layout.
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_Series, 0, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_ExpiryDate, 100, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_SeriesName, 120, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_InstrumentName, 100, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_StrikePrice, 50, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_OptionType, 50, HorizontalAlignment.Center)
        Me.lstContract.Columns.Add(Constants.ZALVITROCurrencyContractBean.ColumnHeaders_SIZE_ID, 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A new sorter is made on each click. Assigning ListViewItemSorter sorts the list at once.
    ''' Clicking column 2 sorts it normally and stores 2; clicking it again sorts it reversed and
    ''' stores -1; a third click sorts it normally again.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lpColumnSorter As New InheritedList.InheritedList.SortClass
        Try
            lpColumnSorter.column = e.Column
            If mintColumToSort = e.Column Then
                lpColumnSorter.AltSort = True
                mintColumToSort = -1
            Else
                mintColumToSort = e.Column
            End If
            Me.lstContract.ListViewItemSorter = lpColumnSorter
        Catch ex As System.Exception
            Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_SORT_COLUMN + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private mstrExchange As String
    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            mstrExchange = Value
        End Set
    End Property

    Private mstrZALVITROCurrency As String
    ''' <summary>
    ''' A string that both fetch methods read with CBool to choose the servlet; text that CBool
    ''' cannot convert throws, and the surrounding Catch handles it.
    ''' </summary>
    Public Property Is_USECurrency() As String
        Get
            Return mstrZALVITROCurrency
        End Get
        Set(ByVal Value As String)
            mstrZALVITROCurrency = Value
        End Set
    End Property

    'Used for Signal from Trader View
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long, ByVal pIs_USECurrency As Long)
        ' Stores the mode flag as text and fills the filters; a token of 0 leaves the token box
        ' blank. It hides the dock contents, which ResetSearchPanel shows again, then runs the
        ' search and auto-selects and loads the first row. If no rows come back, it clears the
        ' detail tab.
        Try
            Is_USECurrency = CStr(pIs_USECurrency)
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = Constants.General.EMPTY_STRING
            Else
                txtToken.Text = CStr(plngToken)
            End If

            If Not dockmanger Is Nothing Then
                dockmanger.HideAllContents()
            End If

            FindContract()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                FillContractDetails()
            Else
                ResetRightPanel()
            End If

        Catch ex As System.Exception
            Logger.WriteLog(Constants.ZALVITROCurrencyContractBean.ERROR_IN_SHOW_CONTRACT + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractZALVITROCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ''Close the Form if Escape is pressed.
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form from any control because this handler is attached to the
            ' form's own KeyDown.
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Gives the slot index of each filter in FindContract's arrays; SIZE equals the five members
    ''' before it, and the arrays have eight slots, so slots 5 to 7 stay Nothing.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE

    End Enum

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjScript Is Nothing Then
            ' Refreshes the expiry list for the symbol and instrument just typed, and skips this
            ' until Load has assigned mobjScript.
            ctlExpiryDate.ExpiryDates = mobjScript.GetExpiryDates(mobjEMS.GetExchangeId(Exchange), Constants.General.MKT_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

End Class
