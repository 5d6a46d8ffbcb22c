' Searches a server for NSE currency contracts and shows the chosen contract's fields on a detail
' tab. Load caches two shared helpers, fills the symbol and expiry choices and locks the detail
' tab. btnFind_Click sends the filters to the search servlet, turns the reply into a RecordHelper
' and lists one row per contract. Picking a row by button, double-click or Enter sets
' _lngNSECurrSpdContractID, GetInstrumentDetails fetches that contract, and LoadControlValues
' fills the tab from m_RcdHlpNSECurrSpdContracts. ShowContracts skips the list and loads a
' contract straight from a token.
Imports GUI
Imports DataForStocks
Imports Utilities
Imports RecordSplitter
Imports Infrastructure
Imports CommonDialog
Imports Helpers

Public Class frmNSECurrSpdContract
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Symbol through Token follow the same order as the five filters btnFind_Click sends, and SIZE
    ''' evaluates to their count, 5.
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
    ''' Holds the column last sorted normally, or -1 after an alternate sort. It starts at 0, so the
    ''' very first click on column 0 sorts alternately.
    ''' </summary>
    Private _intSelectedColumn As Integer
    ''' <summary>
    ''' Holds the detail record set for the loaded contract. It is replaced only when a fetch
    ''' succeeds, so after a failed fetch it still holds the previous contract.
    ''' </summary>
    Private m_RcdHlpNSECurrSpdContracts As RecordHelper
    ''' <summary>
    ''' Holds the id sent to the detail servlet. It is set from the list's ItemCode or from
    ''' ShowContracts' token, and a value of zero or less makes GetInstrumentDetails return False
    ''' without any server call.
    ''' </summary>
    Private _lngNSECurrSpdContractID As Long
    ''' <summary>
    ''' Both helpers are assigned only in the Load handler, so code that runs before Load sees
    ''' Nothing.
    ''' </summary>
    Private objSearch As DataForStocks.GetDataForStocks
    Private objUtilityScript As UtilitiesHelper.UtilityScript


    ''' <summary>
    ''' InitialiseForm must come after InitializeComponent because it sets properties on the
    ''' designer-created controls.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitialiseForm()
    End Sub



#Region "Load Event"

    Private Sub frmNSECurrSpdContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        objSearch = GetDataForStocks.GetInstance
        objUtilityScript = UtilitiesHelper.UtilityScript.GetInstance
        ' Expiry dates and symbols cover the whole NSE currency market here. The symbol list is
        ' unfiltered (empty strings, False flags), and the symbol's LostFocus handler narrows the
        ' expiry list later.
        ctlExpiryDate.ExpiryDates = objUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, _
                                                Constants.General.MKT_CURRENCY_VALUE)
        txtSymbol.Choices = objUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, _
                                                  Constants.General.MKT_CURRENCY_VALUE, "", "", False, False, "", "")

        ' The detail tab stays locked until a contract is loaded. The search panel is then moved
        ' into the docking manager under the title "Search Contract".
        Common.EnableControls(tapNSEContract.Controls, False)
        Common.AddDockingContent(Me, pnlFindContract, "Search Contract", 3, pnlAllControls, DockManger)


    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting Id stores the value but loads nothing; only selection or ShowContracts fetch
    ''' details.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return _lngNSECurrSpdContractID
        End Get
        Set(ByVal Value As Long)
            _lngNSECurrSpdContractID = Value
        End Set
    End Property

#End Region

#Region "Private Methods"

    Private Sub InitialiseForm()

        'set tags for numeric text box
        txtNCURSPTOKEN1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPBOARDLOTQTY1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPTICKSIZE1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPOPLOWPRICEDIFFERENCERANGE.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPInstrumentName2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSTRIKEPRICE2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSymbol2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSeries2.Tag = Constants.General.NUMERIC_TAG

        ' Starts disabled and is enabled only by a successful search. Because PerformClick does
        ' nothing on a disabled button, the double-click and Enter shortcuts are blocked as well.
        btnGetSelectedContract.Enabled = False

        Common.EnableControls(tapNSEContract.Controls, False)
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub DisableControls()

        Common.EnableControls(tapNSEContract.Controls, False)

    End Sub

    ''' <summary>
    ''' Clears every filter, relocks the tab and shows the docked panels again, undoing
    ''' ShowContracts' HideAllContents. It needs Load to have run, because it uses objUtilityScript.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ' Passed as the market argument in place of the MKT_CURRENCY_VALUE used at load.
        Const ResetAllControl As Integer = 400

        DisableControls()

        txtSymbol.Text = ""
        txtSymbol.Choices = objUtilityScript.GetScriptSymbols(Constants.General.EX_NSE_VALUE, _
                                                  ResetAllControl, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        ctlExpiryDate.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""

        DockManger.ShowAllContents()


    End Sub

    ''' <summary>
    ''' Sends only the id, under f_SPId, to the detail servlet; the other three array slots stay
    ''' Nothing. Returns True only after storing the reply as a RecordHelper.
    ''' </summary>
    Private Function GetInstrumentDetails() As Boolean

        Dim arrControlNames(3) As String
        Dim arrControlValues(3) As String
        Dim strResult As String

        ' A missing id such as 0 from ShowContracts ends the call here with no request and no
        ' message.
        If _lngNSECurrSpdContractID <= 0 Then

            Return False

        End If

        Cursor = Cursors.WaitCursor

        arrControlNames(0) = Constants.NSECurrencyContractBean.f_SPId
        arrControlValues(0) = _lngNSECurrSpdContractID

        Try

            strResult = objSearch.GetDataFromServer(Constants.NSECurrencyContractBean.SERVLET_NAME_LIST_NSE_CURR_SPD_CONTRACT, _
             arrControlNames, arrControlValues, False, Nothing)

        Catch ex As Exception

            ' A transport failure is only logged and returns False, so the user sees no message.
            Logger.WriteLog("While Fetching details of currency speed contract from" & _
                            "the server." & ex.Message)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try

        ' This check is outside the Try, so an empty reply throws from Substring into the caller's
        ' Catch. btnGetSelectedContract_Click shows that error, while ShowContracts only logs it.
        If strResult.Substring(0, 1) = Constants.General.MESSAGE_TAG Then

            Cursor = Cursors.Default
            MyMessage.Show(strResult.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.Error_)

            Return False

        Else

            m_RcdHlpNSECurrSpdContracts = New RecordHelper(strResult)
            Cursor = Cursors.Default
            Return True

        End If


    End Function

#End Region

#Region "Form Regarding functions "

    ''' <summary>
    ''' Rebuilds the list from a search reply. With n records, rows ROW_DATA_START through n−1
    ''' become items, and when n equals ROW_DATA_START nothing is added. Fields are read by
    ''' NSEContractBean names, not NSECurrencyContractBean ones.
    ''' </summary>
    Private Sub WriteListData(ByRef rcdHlp As RecordHelper)

        Dim _ID As String
        Dim _Token As String
        Dim _InstrumentType As String
        Dim _Symbol As String
        Dim _ExpiryDate As String
        Dim _StrikePrice As String
        Dim _OptionType As String

        lstContract.SuspendLayout()

        lstContract.Items.Clear()

        Try

            ' Columns are rebuilt on every search. Their order must match the ContractListViewItem
            ' arguments below.
            InitialiseList()

            If rcdHlp.numberOfRecords > Constants.General.ROW_DATA_START Then

                For textRows As Integer = Constants.General.ROW_DATA_START To (rcdHlp.numberOfRecords - 1)

                    _ID = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_Id)

                    _Token = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_Token)

                    _InstrumentType = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_InstrumentType)
                    _Symbol = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_Symbol)
                    _ExpiryDate = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_ExpiryDate)
                    _StrikePrice = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_StrikePrice)
                    _OptionType = rcdHlp.getFieldByName(textRows, Constants.NSEContractBean.f_OptionType)

                    lstContract.Items.Add(New Common.ContractListViewItem(_ID, _Symbol, _InstrumentType, _ExpiryDate, _
                                                            _StrikePrice, _OptionType, _Token))

                Next textRows

            End If
            lstContract.ResumeLayout()

        Catch ex As Exception

            Logger.WriteLog("Executing method 'WriteListData' " & ex.Message)

        Finally

            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected item is used. A non-numeric ItemCode makes CLng throw, and the Catch
    ''' shows that error.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click

        Dim objList As Common.ContractListViewItem

        Try
            If lstContract.SelectedItems.Count = 0 Then

                MyMessage.Show(Constants.General.CONTRACT_SELECTION_TAG, "", Me.Text, CommonDialog.CustomDialogIcons.Warning)

            ElseIf lstContract.SelectedItems.Count > 0 Then

                ' The tab page itself is enabled before the fetch, so it stays enabled even when
                ' GetInstrumentDetails returns False.
                tapNSEContract.Enabled = True
                objList = CType(lstContract.SelectedItems.Item(0), Common.ContractListViewItem)
                _lngNSECurrSpdContractID = CLng(objList.ItemCode)
                If GetInstrumentDetails() Then
                    Common.LoadControlValues(tapNSEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, m_RcdHlpNSECurrSpdContracts, Me)
                End If

            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Symbol is the only required filter. Five of the eight array slots are filled and the token
    ''' is sent as the contract id.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim arrControlNames(7) As String
        Dim arrControlValues(7) As String
        Dim strResult As String = ""

        Cursor = Cursors.WaitCursor
        Try
            ' Exit Sub inside the Try still runs the Finally, so the cursor is restored.
            If txtSymbol.Text = "" Then
                MyMessage.Show(Constants.General.SYMBOL_VALIDATION_TAG, "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtSymbol.Focus()
                Exit Sub
            End If

            arrControlNames(0) = Constants.SearchConstants.PARAMSYMBOL
            arrControlValues(0) = txtSymbol.Text


            arrControlNames(1) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            arrControlValues(1) = txtInstrumentName.Text

            arrControlNames(2) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry is converted by the helper before sending, rather than sent as the
            ' raw text.
            arrControlValues(2) = objUtilityScript.GetLongExpiryDateForScript(CInt(Constants.General.EX_NSE_VALUE), ctlExpiryDate.ExpiryDate, "")

            arrControlNames(3) = Constants.SearchConstants.PARAMOPTIONTYPE
            arrControlValues(3) = txtOptionType.Text

            arrControlNames(4) = Constants.SearchConstants.PARAMCONTRACTID
            arrControlValues(4) = txtToken.Text


            Try

                strResult = objSearch.GetDataFromServer(Constants.NSECurrencyContractBean.SERVLET_NAME_NSE_CURR_SPD_CONTRACTS_SEARCH, _
                                            arrControlNames, arrControlValues, False, Nothing)

            Catch ex As Exception

                Logger.WriteLog("Error while fetching currency expiry dates from" & _
                                "the server." & ex.Message)
                ' Clearing the list here means a failed search leaves no earlier results to
                ' select. Both Finally blocks reset the cursor.
                lstContract.Items.Clear()
                MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error_)
                Exit Sub

            Finally
                Cursor = Cursors.Default
            End Try

            ' The first character is checked for the message tag and characters 2 to 5,
            ' upper-cased, for the no-record marker. A reply shorter than 6 characters without the
            ' tag makes Substring throw; the outer Catch only logs that.
            If strResult.Substring(0, 1) <> Constants.General.MESSAGE_TAG AndAlso strResult.Substring(2, 4).ToUpper() <> Constants.General.NO_RECORD_FOUND Then

               Dim strComplete As String
               Dim rcdHl As RecordHelper

               ' Inserts GUITAGFORNSESOURCE just before the first SUCSSESFULLY_TAGGING_WITH_GUI
               ' marker. For example, reply "AB"+marker+"CD" becomes "AB"+tag+marker+"CD". A reply
               ' without the marker gives IndexOf -1, Substring throws, and the outer Catch only
               ' logs it.
               strComplete = strResult.Substring(0, strResult.IndexOf(Constants.General.SUCSSESFULLY_TAGGING_WITH_GUI)) & _
               Constants.General.GUITAGFORNSESOURCE & strResult.Substring(strResult.IndexOf(Constants.General.SUCSSESFULLY_TAGGING_WITH_GUI))

               rcdHl = New RecordHelper(strComplete)

                ' Enabled even when the reply holds no data rows, which leaves an empty list.
                btnGetSelectedContract.Enabled = True
                WriteListData(rcdHl)

            Else
                ' This branch covers both message-tag and no-record replies, and it drops the
                ' first two characters of either.
                MyMessage.Show(strResult.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.Error_)

            End If
        Catch ex As Exception
            Logger.WriteLog("Executing Find Event" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Only relocks the detail tab; the filters and the result list stay as they are.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        DisableControls()
    End Sub

    Private Sub InitialiseList()
        'Set the List view Heading before making the request
        lstContract.Columns.Clear()

        ' The ID column has width 0, so it is hidden but still present for each item and for
        ' sorting.
        lstContract.Columns.Add(Constants.General.ID_HEADER, 0, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.General.CONTRACT_HEADER, 100, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.General.INSTRUMENT_HEADER, 120, HorizontalAlignment.Left)
        lstContract.Columns.Add(Constants.General.EXPDATE_HEADER, 100, HorizontalAlignment.Right)
        lstContract.Columns.Add(Constants.General.STRIKEPRICE_HEADER, 50, HorizontalAlignment.Right)
        lstContract.Columns.Add(Constants.General.OPTIONTYPE_HEADER, 50, HorizontalAlignment.Center)
        lstContract.Columns.Add(Constants.General.TOKEN_HEADER, 50, HorizontalAlignment.Left)

    End Sub

    Private Sub lstExpiryDate_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim obj As New InheritedList.InheritedList.SortClass

        Try

            obj.column = e.Column

            ' Trace: click column 2 and it sorts normally and stores 2; click it again and AltSort
            ' is set and -1 is stored; a third click sorts normally again.
            If _intSelectedColumn = e.Column Then

                obj.AltSort = True
                _intSelectedColumn = -1

            Else

                _intSelectedColumn = e.Column

            End If

            ' Assigning a sorter to the ListView makes it sort at once.
            lstContract.ListViewItemSorter = obj

        Catch ex As Exception

            Logger.WriteLog("Executing LstKerb_ColumnClick event  " & ex.Message)

        Finally

            Cursor = Cursors.Default

        End Try

    End Sub

#End Region

#Region "Code For Show Data on grid Coming from server"

    ''' <summary>
    ''' Loads a contract for outside callers without using the search list, treating the token
    ''' itself as the detail id, whereas list selection uses ItemCode. A token of 0 leaves the token
    ''' box blank and loads no details.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            MyText = Constants.General.STR_NSE_CURRENCY_SPEED_CONTRACT

            ' Hides the search panel so only the contract details stay visible; ResetSearchPanel
            ' shows it again.
            DockManger.HideAllContents()
            _lngNSECurrSpdContractID = plngToken

            If GetInstrumentDetails() Then
                Common.LoadControlValues(tapNSEContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, m_RcdHlpNSECurrSpdContracts, Me)
            End If
        Catch ex As Exception

            Logger.WriteLog("While showing selected contract" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmNSECurrSpdContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            MyBase.Close()
        End If
    End Sub

    ''' <summary>
    ''' Routing through PerformClick keeps a single selection path and respects the button's Enabled
    ''' state.
    ''' </summary>
    Private Sub lstContract_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    Private Sub pnlFindContract_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged

    End Sub


    Private Sub AutoCompleteTextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' Skips the refresh while objUtilityScript is still Nothing, before Load has run.
        ' Otherwise it narrows the expiry dates to the current symbol and instrument.
        If Not objUtilityScript Is Nothing Then
            ctlExpiryDate.ExpiryDates = objUtilityScript.GetExpiryDates(Constants.General.EX_NSE_VALUE, _
                                Constants.General.MKT_CURRENCY_VALUE, _
                                txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

#End Region

End Class
