' Searches NSE commodity contracts on a server and shows one contract's full details. The user
' enters a symbol and, optionally, an instrument, expiry, option type and token; FillListView
' sends these as a search and fills the result list. Choosing a row copies that item's id into
' mlngContractId, GetContractDetails stores the server's reply in oRecHelper, and
' LoadControlValues then reads it into the details tab. Load must run first because it sets
' mobjScript and mobjGetDataFromServer, which the search and reset paths use without checking for
' Nothing. ShowContracts presets the fields and runs the whole path in one call.
Imports System.Windows
Imports Constants
Imports CommonDialog
Imports Common

Public Class frmContractNSEComm
    ''' <summary>
    ''' Parsed reply of the last successful details fetch. It is replaced only when
    ''' GetContractDetails succeeds, so a failed fetch leaves the previous contract's record in
    ''' place.
    ''' </summary>
    Dim oRecHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched. GetContractDetails makes no server call while
    ''' this is 0 or below.
    ''' </summary>
    Private mlngContractId As Long
    ''' <summary>
    ''' Column last sorted in normal order, or -1 after a reverse sort. For example, clicking column
    ''' 2 sorts normally and stores 2, clicking it again sorts with AltSort and stores -1, and a
    ''' third click sorts normally again. Because the field starts at 0, the first click on column 0
    ''' gives the reverse sort.
    ''' </summary>
    Private mintSortingColumnIndex As Integer
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjScript As Utilities.UtilitiesHelper.UtilityScript

#Region " Constructor "
    Public Sub New()
        Me.InitializeComponent()
        ' Key mapping walks Me.Controls, so it must run after InitializeComponent has created the
        ' controls.
        Me.MapSpecialKeyPressOnFormLevel()
    End Sub
#End Region

    Private Sub frmContractNSEComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
        mobjScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ' The expiry list starts with every NSE commodity expiry; txtNCCContractCode_LostFocus
        ' later narrows it to the chosen symbol.
        ctlExpiryDate.ExpiryDates = mobjScript.FetchScriptExpiryDates(General.EX_NSE_VALUE, General.MKT_COMMODITIES_VALUE)
        txtNCCContractCode.Choices = mobjScript.GetScriptSymbols(CInt(General.EX_NSE_VALUE), CInt(General.MKT_COMMODITIES_VALUE), "", "", False, False, "", "")
        ' The button stays disabled until a search reply is accepted in FillListView.
        btnGetSelectedContract.Enabled = False
        ClearAllControls(tabNSECOMMContract.Controls, False) ' to avoid the script detials past stuff
        AddDockingContent(Me, pnlFindContract, "Find", 3, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' Setting Id does not load anything; details are fetched only when GetContractDetails runs.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = Me.mlngContractId
        End Get
        Set(ByVal Value As Long)
            Me.mlngContractId = Value
        End Set
    End Property

    Private Sub MapSpecialKeyPressOnFormLevel()
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub ClearInstrumentDetailsTab()
        ClearAllControls(Me.tabNSECOMMContract.Controls)
    End Sub

    ''' <summary>
    ''' Undoes a search: clears the details tab and every search field, reloads the symbol choices,
    ''' and shows again the docked panels that ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ClearAllControls(Me.tabNSECOMMContract.Controls)
        Me.txtNCCContractCode.Text = ""
        Me.txtNCCContractCode.Choices = mobjScript.GetScriptSymbols(CInt(General.EX_NSE_VALUE), CInt(General.MKT_COMMODITIES_VALUE), "", "", False, False, "", "")
        Me.txtInstrumentName.Text = ""
        Me.txtOptionType.Text = ""
        Me.txtToken.Text = ""
        Me.ctlExpiryDate.Text = ""
        Me.dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only when the id is positive, the call does not throw, and the reply does not
    ''' begin with "E". On a thrown exception it logs, shows the message and returns False.
    ''' </summary>
    Private Function GetContractDetails() As Boolean
        ' Only slot 0, the id pair, is filled; the whole arrays are passed to the server.
        Dim strParamNames(3) As String
        Dim strParamValues(3) As String
        If Not (mlngContractId > 0) Then
            GetContractDetails = False
        Else
            Me.Cursor = Cursors.WaitCursor
            strParamNames(0) = NSECommContractBean.f_Id
            strParamValues(0) = CStr(mlngContractId)
            Dim strResult As String
            Try
                strResult = mobjGetDataFromServer.GetDataFromServer(NSECommContractBean.SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS, strParamNames, strParamValues, False, Nothing)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("frmContractNSEComm.GetContractDetails : " & ex.Message)
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                GetContractDetails = False
                Exit Function
            Finally
                Me.Cursor = Cursors.Default
            End Try
            ' The first character marks an error, and the rest is the message: a reply of "Eno
            ' record" shows "no record".
            If strResult.Substring(0, 1) = "E" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(strResult.Substring(1), "", Me.Text, CustomDialogIcons.Error)
                GetContractDetails = False
            Else
                ' Kept at form level because GetSelectedContractDetails passes it to
                ' LoadControlValues after this returns True.
                oRecHelper = New RecordSplitter.RecordHelper(strResult)
                Me.Cursor = Cursors.Default
                GetContractDetails = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the columns and replaces all items. Records below General.ROW_DATA_START are
    ''' skipped as header rows, so the list is left empty when the count does not exceed that index.
    ''' Each item carries its contract id, which GetSelectedContractDetails later reads back as
    ''' ItemCode.
    ''' </summary>
    Private Sub PopulateListView(ByRef pobjRecHelper As RecordSplitter.RecordHelper)
        ' Layout is suspended while many items are added, so the list is not redrawn for each one.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FormatListView()
            If pobjRecHelper.numberOfRecords() > General.ROW_DATA_START Then
                Dim strId, strToken, strInstrument, strSymbol, strExpiryDate, strStrikePrice, strOptionType As String
                Dim intIndex As Integer
                For intIndex = General.ROW_DATA_START To pobjRecHelper.numberOfRecords() - 1
                    strId = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_Id)
                    strToken = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_Token)
                    strInstrument = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_InstrumentName)
                    strSymbol = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_Symbol)
                    strExpiryDate = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_StrikePrice)
                    strOptionType = pobjRecHelper.getFieldByName(intIndex, NSECommContractBean.f_OptionType)
                    lstContract.Items.Add(New ContractListViewItem(strId, strSymbol, strInstrument, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContractNSEComm.PopulateListView : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ClearInstrumentDetailsTab()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden but still holds the id. Column positions are the
    ''' indexes passed to the sorter in lstContract_ColumnClick.
    ''' </summary>
    Private Sub FormatListView()
        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        ' A new sorter is built on each click; assigning it to ListViewItemSorter makes the list
        ' re-sort at once.
        Dim objSort As New InheritedList.InheritedList.SortClass
        Try
            objSort.column = e.Column
            If mintSortingColumnIndex = e.Column Then
                objSort.AltSort = True
                mintSortingColumnIndex = -1
            Else
                mintSortingColumnIndex = e.Column
            End If
            lstContract.ListViewItemSorter = objSort
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContractNSEComm.lstContract_ColumnClick : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search fields from the caller, treats a token of 0 as no token filter, hides the
    ''' docked panels, runs the search, and loads the details of the first result. When nothing is
    ''' found, the details tab is cleared instead.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtNCCContractCode.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = CStr(plngToken)
            End If
            dockmanger.HideAllContents()
            FillListView()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ClearInstrumentDetailsTab()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContractNSEComm.ShowContracts : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Requires a symbol, then sends five name/value pairs in the order given by FetchParameters.
    ''' The expiry is sent in the long form that the script helper derives from the chosen date. An
    ''' accepted reply enables the Get button and fills the list.
    ''' </summary>
    Public Sub FillListView()
        Dim strParamNames(7) As String
        Dim strParamValues(7) As String
        Dim strResult As String = ""
        Me.Cursor = Cursors.WaitCursor
        Try
            If txtNCCContractCode.Text = "" Then
                MyMessage.Show("Please enter a symbol.", "", Me.Text, CustomDialogIcons.Information)
                txtNCCContractCode.Focus()
                Exit Sub
            End If
            strParamNames(0) = SearchConstants.PARAMSYMBOL
            strParamValues(0) = txtNCCContractCode.Text
            strParamNames(1) = SearchConstants.PARAMINSTRUMENTTYPE
            strParamValues(1) = txtInstrumentName.Text
            strParamNames(2) = SearchConstants.PARAMEXPIRYDATE
            ' The date shown in the control is converted to the server's long expiry form before
            ' it is sent.
            strParamValues(2) = mobjScript.GetLongExpiryDateForScript(CInt(General.EX_NSE_VALUE), ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)
            strParamNames(3) = SearchConstants.PARAMOPTIONTYPE
            strParamValues(3) = txtOptionType.Text
            strParamNames(4) = SearchConstants.PARAMCONTRACTID
            strParamValues(4) = txtToken.Text
            Dim objRecHelper As RecordSplitter.RecordHelper
            Dim strRecords As String
            Try
                strResult = mobjGetDataFromServer.GetDataFromServer(NSECommContractBean.SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH, strParamNames, strParamValues, False, Nothing)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("frmContractNSEComm.FillListView : " & ex.Message)
                lstContract.Items.Clear()
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try
            ' An error reply starts with "E"; otherwise characters 2 to 5 are checked for
            ' "FAIL" in any case. A reply shorter than six characters makes Substring throw;
            ' the outer Catch only logs it, so no message is shown.
            If strResult.Substring(0, 1) <> "E" AndAlso strResult.Substring(2, 4).ToUpper() <> "FAIL" Then
                ' "~ID" is inserted just before the first "~": a reply "H~R1" becomes "H~ID~R1". A
                ' reply with no "~" makes IndexOf return -1, so Substring throws, and the outer
                ' Catch only logs it.
                strRecords = strResult.Substring(0, strResult.IndexOf("~")) & "~ID" & strResult.Substring(strResult.IndexOf("~"))
                objRecHelper = New RecordSplitter.RecordHelper(strRecords)
                btnGetSelectedContract.Enabled = True
                PopulateListView(objRecHelper)
            Else
                ' The text from the third character onward is shown as the error message.
                MyMessage.Show(strResult.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContractNSEComm.FillListView : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works on the first selected item only. The details tab is enabled before the fetch, and any
    ''' exception is shown to the user rather than only logged.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select a contract.", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            If lstContract.SelectedItems.Count > 0 Then
                tabNSECOMMContract.Enabled = True
                ' The cast holds because PopulateListView adds only ContractListViewItem objects.
                Dim objItem As ContractListViewItem = CType(lstContract.SelectedItems(0), ContractListViewItem)
                mlngContractId = CLng(objItem.ItemCode)
                ' Details are fetched first because LoadControlValues reads oRecHelper, which
                ' GetContractDetails sets.
                If GetContractDetails() Then
                    LoadControlValues(tabNSECOMMContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, oRecHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractNSEComm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        ' Enter goes through PerformClick, which raises Click only when the button can be
        ' selected, so nothing happens before a search has enabled it.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the expiry choices to the typed symbol and instrument. The Nothing check covers a
    ''' focus change that happens before Load has set mobjScript.
    ''' </summary>
    Private Sub txtNCCContractCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNCCContractCode.LostFocus
        If Not mobjScript Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjScript.GetExpiryDates(CInt(General.EX_NSE_VALUE), CInt(General.MKT_COMMODITIES_VALUE), txtNCCContractCode.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Values match the array slots FillListView fills, and SIZE is their count of five. The arrays
    ''' are declared with upper bound 7, so they hold eight slots, and slots 5 to 7 stay Nothing.
    ''' </summary>
    Public Enum FetchParameters As Integer
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum
End Class
