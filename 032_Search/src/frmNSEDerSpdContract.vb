' Searches contracts for one exchange's derivative segment and shows the details of one chosen
' contract. Find sends the search-panel fields to a server, parses the reply with a header
' inserted, and fills a list view; the Get button, a double-click or Enter on the list then
' fetches that row's record by id and loads it into the detail tab. ShowContracts skips the list:
' it fills the search fields from its arguments, hides the docked panel and loads details by
' token. Both detail paths set mlngIdentifier before calling SearchSPDForthComingContracts, which
' leaves the parsed reply in recFISEDerivative for LoadControlValues. The helper objects are
' obtained in Load, so the server calls rely on the form having loaded.
Imports Utilities.UtilitiesHelper
Imports InheritedList
Imports CommonDialog
Imports Constants.SearchConstants
Imports Constants
Imports CommonDialog.MyMessage
Imports Infrastructure

Public Class frmNSEDerSpdContract : Inherits GUI.cmpForm

#Region "Variables"

    ''' <summary>
    ''' Parsed detail reply from the last successful SearchSPDForthComingContracts; it is read by
    ''' LoadControlValues only after that function returns True.
    ''' </summary>
    Private recFISEDerivative As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Id sent to the server as f_SPId. It is set from the selected row's ItemCode, from the
    ''' ShowContracts token or through Id; a value of zero or below stops the detail search before
    ''' any server call.
    ''' </summary>
    Private mlngIdentifier As Long
    Private mobjGetForStocks As DataForStocks.GetDataForStocks
    Private mobjScript As UtilityScript

    ''' <summary>
    ''' Column last sorted the normal way, or -1 after a repeat click. Clicks on column 2, then 2,
    ''' then 2 give a normal sort, then AltSort with a reset to -1, then a normal sort again.
    ''' </summary>
    Private mintSortColumn As Integer

#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeVariables()
    End Sub

#Region " Get Objects "

    ''' <summary>
    ''' Gets the data and script helpers, fills the expiry dates and symbol choices for the
    ''' exchange's derivative market, keeps the detail tab read-only and docks the search panel.
    ''' </summary>
    Private Sub frmRootForZALVITRO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get objects of dataforstocks and utilities objects
        mobjGetForStocks = DataForStocks.GetDataForStocks.GetInstance
        mobjScript = UtilityScript.GetInstance

        Me.ctlExpiryDate.ExpiryDates = mobjScript.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Me.txtSymbol.Choices = mobjScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), 200, My.Resources.StringTable.NoValue(), My.Resources.StringTable.NoValue(), False, False, My.Resources.StringTable.NoValue(), My.Resources.StringTable.NoValue())
        ' The detail tab only displays loaded values, so its controls stay disabled.
        Common.EnableControls(tapNSEContract.Controls, False)

        Common.AddDockingContent(Me, pnlFindContract, My.Resources.StringTable.AssignControlsText(), 3, pnlAllControls, dockmanger)
    End Sub

#End Region

    Public Property Id() As Long
        Get
            Return mlngIdentifier
        End Get
        Set(ByVal Value As Long)
            mlngIdentifier = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so every control named here already
    ''' exists.
    ''' </summary>
    Private Sub InitializeVariables()

        txtNCNSPTOKEN1.Tag = Constants.General.NUMERIC_TAG
        txtNCNSPBOARDLOTQTY1.Tag = Constants.General.NUMERIC_TAG
        txtNCNSPTICKSIZE1.Tag = Constants.General.NUMERIC_TAG
        txtNCNSPOPLOWPRICEDIFFERENCERANGE.Tag = Constants.General.NUMERIC_TAG
        txtNCNSpInstrumentName2.Tag = Constants.General.NUMERIC_TAG
        txtNCNSPSTRIKEPRICE2.Tag = Constants.General.NUMERIC_TAG
        txtNCNSpSymbol2.Tag = Constants.General.NUMERIC_TAG
        txtNCNSpSeries2.Tag = Constants.General.NUMERIC_TAG
        ' Stays disabled until a Find returns data, because before that the list has no rows to
        ' pick.
        btnGetSelectedContract.Enabled = False
        Common.EnableControls(tapNSEContract.Controls, False)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub ClearAllControls()
        Common.ClearAllControls(tapNSEContract.Controls)
    End Sub

    ''' <summary>
    ''' Undoes ShowContracts for reuse: it empties the detail tab and search fields, reloads symbol
    ''' choices and shows the docked panel that ShowContracts hid.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ClearAllControls()
        txtSymbol.Text = My.Resources.StringTable.NoValue()
        txtSymbol.Choices = mobjScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), 200, My.Resources.StringTable.NoValue(), My.Resources.StringTable.NoValue(), False, False, My.Resources.StringTable.NoValue(), My.Resources.StringTable.NoValue())
        txtInstrumentName.Text = My.Resources.StringTable.NoValue()
        ctlExpiryDate.Text = My.Resources.StringTable.NoValue()
        txtOptionType.Text = My.Resources.StringTable.NoValue()
        txtToken.Text = My.Resources.StringTable.NoValue()
        dockmanger.ShowAllContents()
    End Sub

    'Sub to split the SPD forthcoming search data to record helper object
    Private Function SearchSPDForthComingContracts() As Boolean

        ' Upper bound 3 gives four slots; only index 0 is filled with the id name and value.
        Dim strParameters(3) As String
        Dim strDataValues(3) As String
        Dim strSearchData As String

        ' A non-positive id ends the search here, so ShowContracts with token 0 loads no details.
        If (mlngIdentifier <= 0) Then
            Return False
        Else
            Cursor = Cursors.WaitCursor
            strParameters(0) = Constants.NSEContractBean.f_SPId
            strDataValues(0) = CStr(mlngIdentifier)
            Try
                strSearchData = mobjGetForStocks.GetDataFromServer _
                (Constants.NSEContractBean.SERVLET_NAME_LIST_NSE_SPD_CONTRACT, strParameters, strDataValues, False, Nothing)
            Catch ex As Exception
                ' The failure is logged and shown; returning False keeps callers from refilling the
                ' detail fields.
                Logger.WriteLog(My.Resources.StringTable.LogSearchSpdContracts() & ex.Message)
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(ex.Message, My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                Return False
            Finally
                Cursor = Cursors.Default
            End Try

            ' A reply that starts with the error prefix carries its message from the second
            ' character on.
            If strSearchData.Substring(0, 1) = My.Resources.StringTable.ErrorPrefix() Then
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(strSearchData.Substring(1), My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                Return False
            Else
                ' Stored in the field rather than returned, so the caller passes recFISEDerivative
                ' on to LoadControlValues.
                recFISEDerivative = New RecordSplitter.RecordHelper(strSearchData)
                Cursor = Cursors.Default
                Return True
            End If
        End If
    End Function

    'Sub to fill the List with search result
    Private Overloads Sub FillContractList(ByRef pobjContracts As RecordSplitter.RecordHelper)
        ' Layout is suspended while the list is cleared and refilled row by row.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            'Create all columns for listview
            CreateColumnHeadings()

            'Check if record returns 
            If pobjContracts.numberOfRecords > Constants.General.ROW_DATA_START Then
                'assign data to fields
                Dim i As Integer
                Dim strIdentifier, strInstrumentType, strToken, strPrice, strOptionType, strSymbol, strExpiryDate As String
                ' The fields are read by name, so the order of columns in the reply does not
                ' matter.
                For i = Constants.General.ROW_DATA_START To pobjContracts.numberOfRecords - 1

                    strIdentifier = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_Id)
                    strToken = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_Token)
                    strInstrumentType = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_InstrumentType)
                    strSymbol = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_Symbol)
                    strExpiryDate = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_ExpiryDate)
                    strPrice = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = pobjContracts.getFieldByName(i, Constants.NSEContractBean.f_OptionType)
                    ' Argument order follows the headings from CreateColumnHeadings. The id goes
                    ' into the zero-width first column and is read back as ItemCode on selection.
                    lstContract.Items.Add(New Common.ContractListViewItem(strIdentifier, strSymbol, strInstrumentType, strExpiryDate, strPrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()

        Catch ex As Exception
            Logger.WriteLog(My.Resources.StringTable.LogFillContractList() & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click

        Try
            ' With nothing selected the user is told to pick a row, and the detail tab is left as
            ' it was.
            If lstContract.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show(My.Resources.StringTable.MsgSelectContract(), My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            End If
            If lstContract.SelectedItems.Count > 0 Then
                tapNSEContract.Enabled = True
                ' MultiSelect is off, so item 0 is the only selection. The cast relies on
                ' FillContractList adding only ContractListViewItem rows.
                Dim objContract As Common.ContractListViewItem = CType(lstContract.SelectedItems(0), Common.ContractListViewItem)
                ' The hidden id column becomes the identifier for the detail search; a non-numeric
                ' id makes CLng throw, and the Catch below shows the message.
                mlngIdentifier = CLng(objContract.ItemCode)
                If SearchSPDForthComingContracts() Then
                    Common.LoadControlValues(tapNSEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, recFISEDerivative, Me)
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays indexed by SearchParameters, sends them to the search
    ''' servlet and fills the list from the reply. Only slots 0 to 4 of the eight are filled.
    ''' </summary>
    Private Sub Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim strParameters(7) As String
        Dim strDataValues(7) As String
        Dim rec As RecordSplitter.RecordHelper
        Dim strSearchData As String = My.Resources.StringTable.NoValue()

        Cursor = Cursors.WaitCursor
        Try

            ' Symbol is the only required field; the rest are sent even when blank.
            If txtSymbol.Text = My.Resources.StringTable.NoValue() Then
                CommonDialog.MyMessage.Show(My.Resources.StringTable.MsgSymbolRequired(), My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtSymbol.Focus()
                Return
            End If

            strParameters(SearchParameters.Symbol) = PARAMSYMBOL
            strDataValues(SearchParameters.Symbol) = txtSymbol.Text
            strParameters(SearchParameters.InstrumentName) = PARAMINSTRUMENTTYPE
            strDataValues(SearchParameters.InstrumentName) = txtInstrumentName.Text
            strParameters(SearchParameters.ExpiryDate) = PARAMEXPIRYDATE
            ' The picked expiry is turned into the long form for this exchange before it is sent.
            strDataValues(SearchParameters.ExpiryDate) = mobjScript.GetLongExpiryDateForScript(CInt(General.EX_NSE_VALUE), ctlExpiryDate.ExpiryDate, My.Resources.StringTable.NoValue())
            strParameters(SearchParameters.OptionType) = PARAMOPTIONTYPE
            strDataValues(SearchParameters.OptionType) = txtOptionType.Text
            strParameters(SearchParameters.Token) = PARAMCONTRACTID
            strDataValues(SearchParameters.Token) = txtToken.Text

            Try
                ' A failed call is logged and shown here, and the search stops without the checks
                ' below.
                strSearchData = mobjGetForStocks.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_NSE_SPD_CONTRACTS_SEARCH, strParameters, strDataValues, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog(My.Resources.StringTable.LogFindServer() & ex.Message)
                lstContract.Items.Clear()
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(ex.Message, My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                Return
            Finally
                Cursor = Cursors.Default
            End Try

            ' A response shorter than six characters without the error prefix makes Substring(2, 4)
            ' throw; the outer Catch logs that and no list or message is shown.
            If strSearchData.Substring(0, 1) <> My.Resources.StringTable.ErrorPrefix() AndAlso strSearchData.Substring(2, 4).ToUpper() <> My.Resources.StringTable.ResponseMarker() Then
                ' InsertedHeader is spliced in just before the first RecordDelimiter, so a reply
                ' "A", delimiter, "B" becomes "A", header, delimiter, "B". With no delimiter,
                ' IndexOf gives -1, Substring throws, and the outer Catch only logs it.
                rec = New RecordSplitter.RecordHelper(strSearchData.Substring(0, strSearchData.IndexOf(My.Resources.StringTable.RecordDelimiter())) & My.Resources.StringTable.InsertedHeader() & strSearchData.Substring(strSearchData.IndexOf(My.Resources.StringTable.RecordDelimiter())))
                ' Enabled only once a parsed result reaches the list.
                btnGetSelectedContract.Enabled = True
                FillContractList(rec)
            Else
                ' Reached for an error-prefixed reply or one whose marker at characters 2 to 5
                ' matches ResponseMarker; the text from index 2 on is shown.
                CommonDialog.MyMessage.Show(strSearchData.Substring(2), My.Resources.StringTable.NoValue(), Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            End If

        Catch ex As Exception
            Logger.WriteLog(My.Resources.StringTable.LogFindContracts() & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ClearAllControls()

    End Sub

    ''' <summary>
    ''' Rebuilt on every fill. The id column has width 0, so it is kept for ItemCode but not seen.
    ''' </summary>
    Private Sub CreateColumnHeadings()
        With Me.lstContract
            .Columns.Clear()
            .Columns.Add(My.Resources.StringTable.ColumnIdHeader(), 0, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.StringTable.LblSymbolText(), 100, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.StringTable.ColumnInstrumentHeader(), 120, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.StringTable.ColumnExpiryHeader(), 100, HorizontalAlignment.Right)
            .Columns.Add(My.Resources.StringTable.ColumnPriceHeader(), 50, HorizontalAlignment.Right)
            .Columns.Add(My.Resources.StringTable.ColumnOptionHeader(), 50, HorizontalAlignment.Center)
            .Columns.Add(My.Resources.StringTable.ColumnTokenHeader(), 50, HorizontalAlignment.Left)
        End With
    End Sub

    ''' <summary>
    ''' A fresh comparer is built per click and assigning it to ListViewItemSorter makes the list
    ''' sort at once; a second click on the same column sets AltSort.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objComparer As New InheritedList.InheritedList.SortClass
        Try
            objComparer.column = e.Column

            If mintSortColumn = e.Column Then
                objComparer.AltSort = True
                mintSortColumn = -1
            Else
                mintSortColumn = e.Column
            End If

            Me.lstContract.ListViewItemSorter = objComparer

        Catch ex As Exception
            Logger.WriteLog(My.Resources.StringTable.LogColumnClick() & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for callers that already know the contract: the arguments are shown in the
    ''' search fields, the docked panel is hidden, and the token is used as the detail id.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
    ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try

            'assign the control values
            txtSymbol.Text = pstrSymbol

            txtInstrumentName.Text = pstrInstrument

            'expiry date
            ctlExpiryDate.ExpiryDate = pstrExpiryDate

            'option type
            txtOptionType.Text = pstrOptionType

            ' Token 0 shows a blank token box, and the id check in SearchSPDForthComingContracts
            ' then stops the load.
            If (plngToken = 0) Then
                txtToken.Text = My.Resources.StringTable.NoValue()
            Else
                txtToken.Text = CStr(plngToken)
            End If
            ' The caption is changed because this path shows details rather than the search.
            Me.MyText = My.Resources.StringTable.ContractDetailsText()

            'close the DockManager
            Me.dockmanger.HideAllContents()

            'set the identifier
            mlngIdentifier = plngToken

            'get the data from the server
            If SearchSPDForthComingContracts() Then
                Common.LoadControlValues(tapNSEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, recFISEDerivative, Me)
            End If

        Catch ex As Exception
            Logger.WriteLog(My.Resources.StringTable.LogShowContracts() & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the whole form.
    ''' </summary>
    Private Sub InstrumentSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' A double-click and Enter both go through the button's handler, so all selection paths share
    ''' its checks.
    ''' </summary>
    Private Sub InstrumentSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub InstrumentSearch_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Refreshes the expiry list for the typed symbol and instrument when focus leaves the symbol
    ''' box; the check skips this until Load has set mobjScript.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not (mobjScript Is Nothing) Then
            ctlExpiryDate.ExpiryDates = mobjScript.GetExpiryDates(CInt(General.EX_NSE_VALUE), 200, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Values index the parameter arrays in Find_Click: Symbol is 0 through Token at 4, and SIZE
    ''' equals 5.
    ''' </summary>
    Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum

End Class
