' Implements the contract search and detail view for commodity contracts of one exchange and
' market, as part of a form class. Load fills the symbol and expiry choices and disables the
' results tab. FillListView sends the search fields to the server and lists the returned rows.
' Selecting a row and pressing Get Info, double-clicking it or pressing Enter calls
' GetSelectedContractDetails, which stores the row's ID in mlngID and fetches that contract's
' record into rcdComm to fill the details tab. ShowContracts runs the same path for a caller that
' supplies the search values.
Imports Common
Imports RecordSplitter

Imports DataForStocks

Imports Constants
Imports Utilities
Imports Infrastructure

Imports CommonDialog

Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

#Region "Members"
    ''' <summary>
    ''' Holds the last successful detail response from FetchCommContractDetails;
    ''' GetSelectedContractDetails reads it right after that call returns True.
    ''' </summary>
    Private rcdComm As RecordHelper
    ''' <summary>
    ''' ID of the contract whose details are fetched; set from the selected list row or through Id,
    ''' and values of zero or below make the fetch return False.
    ''' </summary>
    Private mlngID As Long

#End Region
    ''' <summary>
    ''' Last column sorted ascending, or -1 after a reverse sort; it starts at 0, so the first click
    ''' on column 0 sorts in reverse.
    ''' </summary>
    Private mintSortedColumn As Integer

    Private objDataForStocks As GetDataForStocks
    Private objScript As UtilitiesHelper.UtilityScript

#Region "Enums"

    ''' <summary>
    ''' Positions of the search values; SIZE, at 5, equals the count of the positions 0 to 4 above
    ''' it.
    ''' </summary>
    Public Enum FetchParameters
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum

#End Region
    ''' <summary>
    ''' Both helpers are fetched here first, because every later server call and choice list goes
    ''' through them.
    ''' </summary>
    Private Sub frmContractZALVITROComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objDataForStocks = GetDataForStocks.GetInstance
        objScript = UtilitiesHelper.UtilityScript.GetInstance()

        cmbExpirDate.ExpiryDates = objScript.FetchScriptExpiryDates(General.EX_ZALVITRO_VALUE, General.MKT_COMMODITIES_VALUE)

        cmbSymbol.Choices = objScript.GetScriptSymbols(General.EX_ZALVITRO_VALUE, General.MKT_COMMODITIES_VALUE, _
                                                           NULL_STRING, NULL_STRING, False, False, NULL_STRING, NULL_STRING)

        ' Stays disabled until FillListView gets a usable search response.
        tpgResult.Enabled = False

        ClearAllControls(tpgDetails.Controls, False)

        AddDockingContent(Me, pnlMain, txttitleText, 3, TitleStrip, dockmanger)
    End Sub

    Public Property Id() As Long
        Get
            Return mlngID
        End Get
        Set(ByVal Value As Long)
            mlngID = Value
        End Set
    End Property

    ''' <summary>
    ''' Hands the form's controls to the shared key mapper so special keys act the same as on other
    ''' forms.
    ''' </summary>
    Private Sub ChildFormKeyDown()
        UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)
    End Sub

    Private Sub ClearSearchPanel()
        ClearControls(tpgContSearch.Controls)
    End Sub

    ''' <summary>This function clears the Contract Search panel</summary>
    Public Sub ResetSearchPanel()
        ' Unlike ClearSearchPanel, this also reloads the symbol choices, clears each filter field
        ' and shows the docked content again.
        ClearControls(tpgContSearch.Controls)
        cmbSymbol.Text = NULL_STRING
        cmbSymbol.Choices = objScript.GetScriptSymbols(General.EX_ZALVITRO_VALUE, General.MKT_COMMODITIES_VALUE, _
                                                           NULL_STRING, NULL_STRING, False, False, NULL_STRING, NULL_STRING)
        txtInstrument.Text = NULL_STRING
        txtOptionType.Text = NULL_STRING
        txtToken.Text = NULL_STRING
        cmbExpirDate.Text = NULL_STRING
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only when the server answers without the error marker; on True, rcdComm holds
    ''' the new record, and on False it keeps its earlier value.
    ''' </summary>
    Private Function FetchCommContractDetails() As Boolean
        Dim strParam(3) As String
        Dim strValue(3) As String
        Dim strServerData As String
        If (mlngID <= 0) Then Return False

        Me.Cursor = Cursors.WaitCursor
        strParam(0) = ZALVITROCommContractBean.f_Id
        ' mlngID is converted to text, because the request takes only string values.
        strValue(0) = mlngID

        Try
            strServerData = objDataForStocks.GetDataFromServer(ZALVITROCommContractBean.SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS, _
                        strParam, strValue, False, Nothing)
        Catch ex As Exception
            Logger.WriteLog(My.Resources.LOG_ERROR_GET_COMM_CONTID & ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A leading ERROR_IDENTIFIER marks a server error; the text after that first character is
        ' shown as the message.
        If (strServerData.Substring(0, 1) = ERROR_IDENTIFIER) Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strServerData.Substring(1), NULL_STRING, Me.Text, CustomDialogIcons.Information)
            Return False
        Else
            rcdComm = New RecordHelper(strServerData)
        End If
        Me.Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns and then adds one row per data record, starting at ROW_DATA_START, so
    ''' rows before it are never listed.
    ''' </summary>
    Private Sub ShowContractsInListControl(ByRef prcd As RecordHelper)
        lsvContracts.SuspendLayout()
        lsvContracts.Items.Clear()

        Try
            InitializeContractResults()
            If prcd.numberOfRecords() > General.ROW_DATA_START Then
                Dim strId, strToken, strInstrument, strContractCode, strExpiryDate, strStrikePrice, strOptionType As String
                Dim iCtrl As Integer

                For iCtrl = General.ROW_DATA_START To prcd.numberOfRecords() - 1
                    strId = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_Id)
                    strToken = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_Token)
                    strInstrument = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_InstrumentName)
                    strContractCode = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_ContractCode)
                    strExpiryDate = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_ExpiryDate)
                    strStrikePrice = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_StrikePrice)
                    strOptionType = prcd.getFieldByName(iCtrl, ZALVITROCommContractBean.f_OptionType)
                    ' Argument order matches the columns set up in InitializeContractResults, from
                    ' the ID to the token.
                    lsvContracts.Items.Add(New ContractListViewItem(strId, strContractCode, strInstrument, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If

            lsvContracts.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog(My.Resources.ERR_SHOW_CONTRACTS_LIST & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "CONTRACT SEARCH PANEL"
    Private Sub cmdGetInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetInfo.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FillListView()
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearSearchPanel()
    End Sub
#End Region

    Private Sub InitializeContractResults()
        lsvContracts.Columns.Clear()

        ' Width 0 hides the ID column while keeping the ID on each row for
        ' GetSelectedContractDetails.
        lsvContracts.Columns.Add(My.Resources.COLUMN_CONTRACTID, 0, HorizontalAlignment.Left)
        lsvContracts.Columns.Add(My.Resources.COLUMN_CONTRACTCODE, 100, HorizontalAlignment.Left)
        lsvContracts.Columns.Add(My.Resources.COLUMN_INSTRUMENT_NAME, 120, HorizontalAlignment.Left)
        lsvContracts.Columns.Add(My.Resources.COLUMN_EXPIRY_DATE, 100, HorizontalAlignment.Right)
        lsvContracts.Columns.Add(My.Resources.COLUMN_STRIKE_PRICE, 50, HorizontalAlignment.Right)
        lsvContracts.Columns.Add(My.Resources.COLUMN_OPTION_TYPE, 50, HorizontalAlignment.Center)
        lsvContracts.Columns.Add(My.Resources.COLUMN_TOKEN, 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Clicking the same column twice in a row reverses the order; e.g. a click on column 2 sorts
    ''' normally and stores 2, a second click sorts in reverse and stores -1, and a third sorts
    ''' normally again.
    ''' </summary>
    Private Sub lsvContracts_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Dim lvwcolSorter As New InheritedList.InheritedList.SortClass

        Try
            lvwcolSorter.column = e.Column

            If mintSortedColumn = e.Column Then
                lvwcolSorter.AltSort = True
                mintSortedColumn = -1
            Else
                mintSortedColumn = e.Column
            End If
            ' Setting the sorter on a ListView sorts its items at once.
            lsvContracts.ListViewItemSorter = lvwcolSorter

        Catch ex As Exception
            Logger.WriteLog(My.Resources.ERROR_FOR_CONT_SORT & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A token of 0 leaves the token filter empty. After the search, the first row is selected and
    ''' its details loaded; with no rows, the search panel is cleared and the docked content is
    ''' shown again.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            cmbSymbol.Text = pstrSymbol
            txtInstrument.Text = pstrInstrument
            cmbExpirDate.ExpiryDate = pstrExpiryDate

            txtOptionType.Text = pstrOptionType

            If (plngToken = 0) Then
                txtToken.Text = NULL_STRING
            Else
                txtToken.Text = plngToken
            End If

            dockmanger.HideAllContents()
            FillListView()

            If (lsvContracts.Items.Count > 0) Then
                lsvContracts.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ClearSearchPanel()
                dockmanger.ShowAllContents()
            End If

        Catch ex As Exception
            Logger.WriteLog(My.Resources.ERR_SHOW_CONTRACTS & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The symbol is required; the other filters are sent even when empty. Only five of the eight
    ''' slots in each array are filled.
    ''' </summary>
    Public Sub FillListView()
        Dim strParam(7) As String
        Dim strValue(7) As String
        Dim strServerData As String = NULL_STRING
        Dim rcdContracts As RecordHelper

        Me.Cursor = Cursors.WaitCursor

        Try
            If (cmbSymbol.Text = NULL_STRING) Then
                MyMessage.Show(My.Resources.MSG_INPUT_SYMBOL, NULL_STRING, Me.Text, CustomDialogIcons.Exclamation)
                cmbSymbol.Focus()
                Exit Sub
            End If

            strParam(0) = SearchConstants.PARAMSYMBOL
            strValue(0) = cmbSymbol.Text

            strParam(1) = SearchConstants.PARAMINSTRUMENTTYPE
            strValue(1) = txtInstrument.Text

            strParam(2) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry shown in the picker is converted to the exchange's long date form before
            ' it is sent.
            strValue(2) = objScript.GetLongExpiryDateForScript(General.EX_ZALVITRO_VALUE, cmbExpirDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)

            strParam(3) = SearchConstants.PARAMOPTIONTYPE
            strValue(3) = txtOptionType.Text

            strParam(4) = SearchConstants.PARAMCONTRACTID
            strValue(4) = txtToken.Text


            ' If the call fails, the error is logged and shown, and no further checks run.
            Try
                strServerData = objDataForStocks.GetDataFromServer(ZALVITROCommContractBean.SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH, _
                            strParam, strValue, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog(My.Resources.LOG_ERROR_CONTRACT_SEARCH & ex.Message)
                lsvContracts.Items.Clear()
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, NULL_STRING, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' A reply counts as data unless it starts with the error marker or its characters at
            ' positions 2 to 5 read "DATA" in any case; otherwise the text from position 2 on is
            ' shown as a message.
            If (Not strServerData.Substring(0, 1) = ERROR_IDENTIFIER) AndAlso (Not strServerData.Substring(2, 4).ToUpper() = "DATA") Then

                Dim ssAlpha As String
                ' Inserts custToken as a new second record. For a reply "H|R1|R2" with | as the
                ' delimiter, the result is "H|custToken|R1|R2". A reply without a delimiter makes
                ' IndexOf return -1, so Substring throws and the outer handler logs it.
                ssAlpha = strServerData.Substring(0, strServerData.IndexOf(RECORD_DELIMITER)) & RECORD_DELIMITER & custToken & strServerData.Substring(strServerData.IndexOf(RECORD_DELIMITER))
                rcdContracts = New RecordHelper(ssAlpha)
                tpgResult.Enabled = True
                ShowContractsInListControl(rcdContracts)

            Else
                MyMessage.Show(strServerData.Substring(2), NULL_STRING, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog(My.Resources.ERR_CONTRACT & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Details always come from the first selected row, even when more rows are selected.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Try
            If (lsvContracts.SelectedItems.Count = 0) Then
                MyMessage.Show(My.Resources.MSG_SELECT_CONTRACT, NULL_STRING, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            If (lsvContracts.SelectedItems.Count > 0) Then
                tpgDetails.Enabled = True
                Dim objContract As ContractListViewItem = lsvContracts.SelectedItems(0)
                mlngID = objContract.ItemCode
                If FetchCommContractDetails() Then
                    ' Fills the details tab from rcdComm, starting at the data row and matching
                    ' fields by the column-name row.
                    LoadControlValues(tpgDetails.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, rcdComm, Me)
                End If

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, NULL_STRING, Me.Text, CustomDialogIcons.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractZALVITROComm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lsvContracts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' Enter goes through the Get Info button, so it runs the same path as a click on that button.
    ''' </summary>
    Private Sub lsvContracts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.Return) OrElse (e.KeyCode = Keys.Enter) Then
            cmdGetInfo.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Expiry dates are narrowed by the current symbol and instrument text. The check is needed
    ''' because objScript is set only when the form loads.
    ''' </summary>
    Private Sub cmbExpirDate_RequestDates(ByVal sender As Object, ByVal e As System.EventArgs)
        If objScript IsNot Nothing Then
            cmbExpirDate.ExpiryDates = objScript.GetExpiryDates(General.EX_ZALVITRO_VALUE, General.MKT_COMMODITIES_VALUE, cmbSymbol.Text, txtInstrument.Text, False, False)
        End If
    End Sub
End Class
