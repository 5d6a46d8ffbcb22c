' Implements a search window where the user picks exchange, market, instrument type, symbol,
' expiry and numeric thresholds. The window sends these as a market statistics request through
' DataForStocks and fills a list from the reply. Lookups for the combos come from the shared
' BusinessLogic script details, or from the UtilityScritSql instance when ISLDB is true; both
' BusinessLogic and ISLDB must be set before Load runs. Choosing rows resolves them to script
' objects and hands them to the caller through SelectionFinished and SelectionFinishedOnInterface,
' along with Caller and ReceiveFunctionName. Closing without a choice raises both events with no
' collection, and a user close only hides the form so the instance is reused.
Imports Finisar.SQLite
Imports System.Runtime.InteropServices
Imports GetDataForStocks
Imports Utilities.UtilitiesHelper
Imports Utilities.ScriptBase
Imports System.Text
Imports Utilities
Imports Constants.ScreenConstants
Imports Constants.Errors

Public Class frmMarketStatistics
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Matches the signature of SelectionFinishedOnInterface; both events are always raised
    ''' together with the same args object, so a listener on either receives identical data.
    ''' </summary>
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)

    Public Event SelectionFinished As SelectionDone
    Public Event SelectionFinishedOnInterface(ByVal sender As Object, ByVal e As ISearchEventArgs)
    ''' <summary>
    ''' One instance shared by every form of this class; Load, the combo handlers and
    ''' SetParameterArr use it directly, so it must be assigned before the form loads.
    ''' </summary>
    Public Shared mobjBusinessLogic As Utilities.BusinessLogic

    ''' <summary>
    ''' Shared and assigned only in Load when ISLDB is true; every branch taken on mblnIsZALRORO
    ''' uses it.
    ''' </summary>
    Private Shared mobjSQLServer As UtilityScritSql
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    Private mintExchangeCode As Integer
    ''' <summary>
    ''' Filled for the equity market by CreateScriptCollection; the committee collection is filled
    ''' for every other market, and each is cleared right after the events are raised.
    ''' </summary>
    Private mSelectedContracts As New ScriptCollection
    Private mSelectedCommittees As New ScriptCollection
    Private mobjScriptDetails As RecordSplitter.RecordHelper
    Private mobjDataForStocks As DataForStocks.GetDataForStocks
    Private mCaller As Object
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    Public Shared mobjSQLLiteCon As SQLiteConnection
    Private mSQlConnection As SqlClient.SqlConnection
    ''' <summary>
    ''' Set through ISLDB; selects the SQL Server helper instead of BusinessLogic.ScriptDetails for
    ''' symbols, instruments, expiries and script lookups.
    ''' </summary>
    Private mblnIsZALRORO As Boolean
    Private mstrReceiveFunctionName As String
    Private mobjStringBuilder As StringBuilder
    ''' <summary>
    ''' Raised only just before Me.Close after a successful selection, so the closing handler hides
    ''' the form without raising the events a second time.
    ''' </summary>
    Private mblnSelectionRaised As Boolean
    ''' <summary>
    ''' Both arrays hold slots 0 to 10; SetHeaderArr and SetParameterArr fill slots 0 to 7, and the
    ''' whole arrays go to GetDataFromServer.
    ''' </summary>
    Private mstrHeaderArr(10) As String
    Private mstrParameterArr(10) As String

    ''' <summary>
    ''' Copied from frmSearchContracts each time the form loads; FillSymbolCombo uses the symbol
    ''' arrays whenever the equity market is chosen.
    ''' </summary>
    Public Shared mobjZALVITRO_EQ_Symbols As String()
    Public Shared mobjNSE_EQ_Symbols As String()
    Public Shared mobjZALVITRO_EQ_CompanyNames As String()
    Public Shared mobjNSE_EQ_CompanyNames As String()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Properties"
    Public Declare Function GetInputState Lib "user32" () As Integer

    ''' <summary>
    ''' Sends a message to this form's own window from WndProc.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function APISendMessage(ByVal hWnd As IntPtr, ByVal msg As UInt32, ByVal wParam As Int32, ByVal lParam As Int32) As Integer
    End Function

    ''' <summary>
    ''' IS_MinimizeSet is raised by WndProc on the menu command with WParam &amp;HF020 and cleared
    ''' by the next non-client mouse press; IS_BringingBackFromMinimize is set when such a press
    ''' restores a minimized form.
    ''' </summary>
    Private IS_MinimizeSet As Boolean = False
    Private IS_BringingBackFromMinimize As Boolean = False

    Public Shared WriteOnly Property ZALVITRO_EQ_Symbols() As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_Symbols = Value
        End Set
    End Property

    Public Shared WriteOnly Property ZALVITRO_EQ_CompanyNames() As String()
        Set(ByVal Value As String())
            mobjZALVITRO_EQ_CompanyNames = Value
        End Set
    End Property

    Public Shared WriteOnly Property NSE_EQ_Symbols() As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_Symbols = Value
        End Set
    End Property

    Public Shared WriteOnly Property NSE_EQ_CompanyNames() As String()
        Set(ByVal Value As String())
            mobjNSE_EQ_CompanyNames = Value
        End Set
    End Property

    Public Shared Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    Public WriteOnly Property ISLDB() As Boolean
        Set(ByVal Value As Boolean)
            mblnIsZALRORO = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the id also shows the matching exchange text in cboExchange, but only once
    ''' BusinessLogic is assigned; before that only the field changes.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            mintExchangeId = Value
            If Not mobjBusinessLogic Is Nothing Then
                cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId.ToString)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as ExchangeId: the market text in cboMarket is updated only when BusinessLogic
    ''' is already set.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            Return mintMarketId
        End Get
        Set(ByVal Value As Integer)
            mintMarketId = Value
            If Not mobjBusinessLogic Is Nothing Then
                cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(CStr(mintMarketId))
            End If
        End Set
    End Property

    Public WriteOnly Property LongExpiryDates() As String()
        Set(ByVal Value As String())
            mstrLongExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike LongExpiryDates, which only stores the array, this also pushes the list into the
    ''' expiry control.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal Value As String())
            mstrExpiryDates = Value
            ctlExpiryDate.ExpiryDates = Value
        End Set
    End Property


    Public WriteOnly Property MultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            lvwMarketStatistics.MultiSelect = Value
        End Set
    End Property
#End Region

#Region "Form Properties and Methods"

    Public Overloads Property MdiParent() As System.Windows.Forms.Form
        Get
            Return MyBase.MdiParent()
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            MyBase.MdiParent = value
        End Set
    End Property

    Public Property Caller() As Object
        Get
            Return mCaller
        End Get
        Set(ByVal Value As Object)
            mCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' The cursor is reset first; the close still passes through FormClosing, which cancels a user
    ''' close and hides the form.
    ''' </summary>
    Public Overloads Sub Close()
        Me.Cursor = Cursors.Default
        MyBase.Close()
    End Sub

    Public Overloads Sub Show()
        MyBase.Show()
    End Sub

    Public Overloads Function Focus() As Boolean
        Return MyBase.Focus()
    End Function

    ''' <summary>
    ''' Resets filters and results but leaves cboMarket and the instrument list's items alone, so
    ''' the enabled state set by FillScriptInfo stays as it was.
    ''' </summary>
    Public Sub Clear()
        cboInstType.SelectedIndex = -1
        cboInstType.Text = EMPTY_STRING
        cboExchange.SelectedIndex = -1
        cboExchange.Text = EMPTY_STRING
        txtSymbol.Text = EMPTY_STRING
        ctlExpiryDate.ExpiryDate = EMPTY_STRING
        ctlExpiryDate.Text = EMPTY_STRING
        lvwMarketStatistics.Items.Clear()
        txtPerChange.Text = EMPTY_STRING
        txtOpenIntrest.Text = EMPTY_STRING
        txtTradedVolume.Text = EMPTY_STRING
    End Sub

#Region "Code for Using Local Database"
    ''' <summary>
    ''' Opens one shared SQLite connection to the masters database file in the application start-up
    ''' folder. On any exception, or when an existing connection does not reach Open, the shared
    ''' field is left as Nothing.
    ''' </summary>
    Private Sub ConnectSQLLite()
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New SQLiteConnection
                mobjSQLLiteCon.ConnectionString = LITERAL_DATASOURCE & _
                Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & LITERAL_LDBFILEEXT
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If
                If Not mobjSQLLiteCon.State = ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                End If
            End If
        Catch ex As System.Exception
            mobjSQLLiteCon = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns True also when there was no connection; False only if closing throws, and then the
    ''' shared field keeps its old value.
    ''' </summary>
    Public Function DisConnectSQLLite() As Boolean
        Try
            If Not mobjSQLLiteCon Is Nothing Then
                If Not mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Close()
                End If
                mobjSQLLiteCon = Nothing
            End If
            Return True
        Catch ex As System.Exception
            Return False
        End Try

    End Function

#End Region

    Public Property ReceiveFunctionName() As String
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal Value As String)
            mstrReceiveFunctionName = Value
        End Set
    End Property

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Order matters: combos are filled from BusinessLogic, the numeric key filter is attached, the
    ''' DataForStocks singleton is taken once, and the SQL helper is taken only in ZALRORO mode.
    ''' </summary>
    Private Sub frmSearchContracts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)

        Me.lvwMarketStatistics.ScreenId = SCREEN_LIST_MOSTACTIVEBYVOLUME

        AddHandler txtPerChange.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtTradedVolume.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtOpenIntrest.KeyPress, AddressOf TextBox_Numeric_KeyPress

        Me.sbarStatusStrip.Visible = True
        If mobjDataForStocks Is Nothing Then
            mobjDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        End If
        ' Enter runs Refresh until results arrive; ReceiveStockData switches it to Add, and the
        ' list losing focus switches it back.
        Me.AcceptButton = Me.btnRefresh
        txtSymbol.Text = EMPTY_STRING
        cboExchange.Focus()

        If mblnIsZALRORO Then
            mobjSQLServer = UtilityScritSql.GetInstance
            mSQlConnection = UtilityScritSql.MastersConnection
        End If

        ' Copies the array references held in frmSearchContracts' shared fields, so both forms see
        ' the same arrays.
        frmMarketStatistics.ZALVITRO_EQ_Symbols = frmSearchContracts.mobjZALVITRO_EQ_Symbols
        frmMarketStatistics.ZALVITRO_EQ_CompanyNames = frmSearchContracts.mobjZALVITRO_EQ_CompanyNames
        frmMarketStatistics.NSE_EQ_Symbols = frmSearchContracts.mobjNSE_EQ_Symbols
        frmMarketStatistics.NSE_EQ_CompanyNames = frmSearchContracts.mobjNSE_EQ_CompanyNames

        MyBase.Size = MyBase.MaximumSize()
    End Sub

    ''' <summary>
    ''' Every close lands here, including Me.Close after a selection. A user close is cancelled and
    ''' the form is only hidden, so the same instance is reused. After a selection it is hidden
    ''' without raising a second SelectionFinished. Closes from the parent or the application proceed.
    ''' </summary>
    Private Sub frmSearchContracts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Dim objClosingArgs As FormClosingEventArgs = TryCast(e, FormClosingEventArgs)
        ' e is declared as CancelEventArgs and is cast back; if the cast fails the close is
        ' handled as a user close.
        If objClosingArgs IsNot Nothing AndAlso objClosingArgs.CloseReason <> CloseReason.UserClosing Then
            Exit Sub
        End If
        If mblnSelectionRaised Then
            mblnSelectionRaised = False
            Me.txtPerChange.Text = EMPTY_STRING
            MyBase.Hide()
        Else
            ' A plain user close goes through btnClose so the caller still gets the events with no
            ' collection.
            btnClose.PerformClick()
        End If
        e.Cancel = True
    End Sub

    Private Sub FillSymbolCombo(ByVal intExchangeCode As Integer, ByVal intMarketId As Integer)

        ' For equity the symbols come from the preloaded arrays: the ZALVITRO list for the ZALVITRO code and
        ' the NSE list for any other exchange.
        If intMarketId = Constants.General.MKT_EQUITY_VALUE Then
            If intExchangeCode = Constants.General.EX_ZALVITRO_VALUE Then
                txtSymbol.ChoiceswithBlank = mobjZALVITRO_EQ_Symbols
            Else
                txtSymbol.ChoiceswithBlank = mobjNSE_EQ_Symbols
            End If
        Else
            ' For non-equity markets the symbols come from the active source with no instrument
            ' filter; cboInstType_SelectedIndexChanged narrows them later.
            If Not mblnIsZALRORO Then
                txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails. _
                        GetScriptSymbols(intExchangeCode, intMarketId, EMPTY_STRING, EMPTY_STRING, False, False, EMPTY_STRING, EMPTY_STRING)
            Else
                txtSymbol.ChoiceswithBlank = mobjSQLServer.GetScriptSymbols(intExchangeCode, intMarketId, EMPTY_STRING, EMPTY_STRING, False, False)

            End If
        End If

        ' Only non-equity markets reload instrument names and expiry dates; for equity,
        ' FillScriptInfo has already cleared and disabled those inputs.
        If intMarketId <> Constants.General.MKT_EQUITY_VALUE Then

            cboInstType.Items.Clear()
            If Not mblnIsZALRORO Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails. _
                              FetchScriptExpiryDates(CStr(intExchangeCode), CStr(intMarketId))
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(intExchangeCode, intMarketId, 0))
            Else
                ctlExpiryDate.ExpiryDates = mobjSQLServer.FetchScriptExpiryDates(CStr(intExchangeCode), CStr(intMarketId))
                cboInstType.Items.AddRange(mobjSQLServer.FetchInstrumentNames(intExchangeCode, intMarketId, 0))
            End If
        Else

        End If


    End Sub

    ''' <summary>
    ''' strMarket is the market id as text, compared with MKT_EQUITY_VALUE; equity clears and
    ''' disables the instrument and expiry inputs, and any other market enables them.
    ''' </summary>
    Private Sub FillScriptInfo(ByVal strExchange As String, ByVal strMarket As String)
        If strMarket = Constants.General.MKT_EQUITY_VALUE Then
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ctlExpiryDate.ExpiryDate = EMPTY_STRING
            ctlExpiryDate.Enabled = False
        Else
            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Returns the selected contracts to the caller
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lvwMarketStatistics.DoubleClick
        ' The equity branch is chosen by comparing the market text with MKT_EQUITY and yields
        ' SecurityBase objects; every other market yields ContractBase objects.
        If lvwMarketStatistics.SelectedItems.Count > 0 Then
            If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.Trim.ToUpper Then

                CreateScriptCollection()
                ' If no selected row resolves to a script, a message is shown and the form stays
                ' open.
                If mSelectedContracts.Count > 0 Then
                    Dim args As New SearchEventArgs(mSelectedContracts, mCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, args)
                    RaiseEvent SelectionFinishedOnInterface(Me, args)
                    mSelectedContracts.Clear()
                    ' Raised before Close so FormClosing only hides the form instead of running
                    ' btnClose, which would raise the events again with Nothing.
                    mblnSelectionRaised = True
                    Me.Close()
                Else
                    CommonDialog.MyMessage.Show(MESSAGE_EQUITY_NOT_SELECTED_FROM_SEARCH, EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_EXCLAMATION)
                End If
            Else
                CreateCommitteeCollection()
                ' Here an empty result shows no message and the form stays open.
                If mSelectedCommittees.Count > 0 Then
                    Dim args As New SearchEventArgs(mSelectedCommittees, mCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, args)
                    RaiseEvent SelectionFinishedOnInterface(Me, args)
                    mSelectedCommittees.Clear()
                    mblnSelectionRaised = True
                    Me.Close()
                End If
            End If
            'reset the dropdown if user selects a symbol
            txtSymbol.Text = EMPTY_STRING

        Else
            CommonDialog.MyMessage.Show(MESSAGE_NO_CONTRACT_SELECTED_FROM_SEARCH, EMPTY_STRING, GUI.Constants.MY_TITLE, _
                    CommonDialog.CustomDialogIcons.MY_EXCLAMATION)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The args carry Nothing in place of a collection, with the same caller and function name
        ' as a real selection.
        Dim args As New SearchEventArgs(Nothing, mCaller, mstrReceiveFunctionName)
        RaiseEvent SelectionFinished(Me, args)
        RaiseEvent SelectionFinishedOnInterface(Me, args)
        Me.txtPerChange.Text = EMPTY_STRING
        MyBase.Hide()
    End Sub

    ''' <summary>
    ''' EMS refills cboMarket for the newly chosen exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        mobjBusinessLogic.EMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Enables or disables the instrument and expiry inputs first, then reloads symbols,
    ''' instruments and expiries for the new exchange and market pair, and clears the percent change
    ''' filter.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lngExchangeCode As Integer
        Dim lngMarketId As Integer
        lngExchangeCode = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lngMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        FillScriptInfo(CStr(lngExchangeCode), CStr(lngMarketId))
        FillSymbolCombo(lngExchangeCode, lngMarketId)
        txtPerChange.Text = EMPTY_STRING

    End Sub

    ''' <summary>
    ''' Both combos must have a selection; then both request arrays are rebuilt and the request is
    ''' started with ReceiveStockData as the reply callback. Only exceptions thrown while starting
    ''' the request reach the message box here.
    ''' </summary>
    Public Sub FillListView()
        Dim asyncDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
        If cboExchange.SelectedIndex < 0 Then
            CommonDialog.MyMessage.Show(MESSAGE_SELECT_ANY_EXCHANGE, EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_EXCLAMATION)
            Exit Sub
        End If

        If cboMarket.SelectedIndex < 0 Then
            CommonDialog.MyMessage.Show(MESSAGE_SELECT_ANY_MARKET, EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_EXCLAMATION)
            Exit Sub
        End If
        'Set Header Array mstrHeaderArr
        SetHeaderArr()
        'Set Parameter Array mstrParameterArr
        SetParameterArr()

        asyncDelegate = AddressOf ReceiveStockData

        Try
            ''Request Server
            mobjDataForStocks.GetDataFromServer(GET_DATA_MARKET_STATISTICS, mstrHeaderArr, mstrParameterArr, False, asyncDelegate)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CommonDialog.CustomDialogIcons.MY_ERROR)
        End Try
    End Sub


    ''' <summary>
    ''' Handler for ReceiveStockData Event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReceiveStockData(ByVal strData As String)
        ' A reply arriving on another thread is passed to the UI thread before any control is touched.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ReceiveStockData), strData)
            Exit Sub
        End If
        Me.lvwMarketStatistics.ClearObjects()
        Dim objScriptDetails As New RecordSplitter.RecordHelper(strData)
        ' ''before displaying data validate for error message
        If Convert.ToInt16(objScriptDetails.getField(0, 0)) = 0 Then
            Me.lvwMarketStatistics.SetMessage(strData)
            sbarTotal.Text = MESSAGE_TEXT_TYPE & Me.lvwMarketStatistics.GetItemCount()
        End If
        ' After a non-empty load the first row is selected and Enter switches to Add, so a second
        ' Enter returns that row.
        If Me.lvwMarketStatistics.Items.Count > 0 Then
            Me.lvwMarketStatistics.Items(0).Selected = True
            Me.AcceptButton = btnAdd
        End If
    End Sub
#Region "Header Array"

    ''' <summary>
    ''' set string array of Column Header
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHeaderArr()
        mstrHeaderArr(0) = ""
        mstrHeaderArr(1) = ""
        mstrHeaderArr(2) = ""
        mstrHeaderArr(3) = ""
        mstrHeaderArr(4) = ""
        mstrHeaderArr(5) = ""
        mstrHeaderArr(6) = ""
        mstrHeaderArr(7) = ""
    End Sub

  
#End Region

    ''' <summary>
    ''' Function that adds the script in a ScriptCollection 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateScriptCollection()
        Dim strToken As String
        Dim lngExchangeCode As Integer
        Dim lngMarketId As Integer
        Dim objScript As SecurityBase
        lngExchangeCode = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lngMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        For Each objServerListItem As System.Windows.Forms.ListViewItem In lvwMarketStatistics.SelectedItems
            strToken = (objServerListItem.Text).Trim
            If Not mblnIsZALRORO Then
                objScript = mobjBusinessLogic.ScriptDetails.GetScript(lngExchangeCode, CType(strToken, Long), lngMarketId)
            Else
                objScript = mobjSQLServer.GetScript(lngExchangeCode, CType(strToken, Long), lngMarketId)
            End If

            If Not objScript Is Nothing Then
                objScript.ExchangeId = lngExchangeCode
                objScript.MarketId = lngMarketId
                mSelectedContracts.Add(objScript)
            End If
        Next

    End Sub

    Private Sub CreateCommitteeCollection()
        Dim strToken As String
        Dim lngExchangeCode As Integer
        Dim lngMarketId As Integer
        lngExchangeCode = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lngMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        Dim objScript As ContractBase

        ' Replaced with a new collection on every call, unlike mSelectedContracts, which is
        ' appended to.
        mSelectedCommittees = New ScriptCollection()


        For Each objServerListItem As System.Windows.Forms.ListViewItem In lvwMarketStatistics.SelectedItems
            strToken = (objServerListItem.Text).Trim
            If Not mblnIsZALRORO Then
                objScript = mobjBusinessLogic.ScriptDetails.GetScript(lngExchangeCode, CType(strToken, Long), lngMarketId)
            Else
                objScript = mobjSQLServer.GetScript(lngExchangeCode, CType(strToken, Long), lngMarketId)
            End If

            If Not objScript Is Nothing Then
                objScript.ExchangeId = lngExchangeCode
                objScript.MarketId = lngMarketId
                mSelectedCommittees.Add(objScript)
            End If
        Next

    End Sub

#End Region

#Region "Control events"

    ''' <summary>
    ''' Refreshes the expiry dates for the chosen symbol and instrument type from the active source.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim arrCoName() As String
        Dim lngExchangeCode As Integer
        Dim lngMarketId As Integer
        lngExchangeCode = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lngMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        If Not mblnIsZALRORO Then
            ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(lngExchangeCode, lngMarketId, txtSymbol.Text, _
                                                        cboInstType.Text, False, False)
            arrCoName = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lngExchangeCode, lngMarketId, txtSymbol.Text)
        Else

            ctlExpiryDate.ExpiryDates = mobjSQLServer.GetExpiryDates(lngExchangeCode, lngMarketId, txtSymbol.Text, _
                                                        cboInstType.Text, False, False)
            arrCoName = mobjSQLServer.GetScriptCompanyName(lngExchangeCode, lngMarketId, txtSymbol.Text)

        End If

    End Sub

    ''' <summary>
    ''' Starts by rejecting the key, then accepts digits, Backspace, '.', Tab and '/'. A '.' is
    ''' rejected again when the box already contains LITERAL_PERIOD. A key already handled by
    ''' another handler is left untouched. Being shared, it can serve any TextBox, and sender must
    ''' be one, or the cast throws.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True
            ' The double negation reads as: the key is a digit, Backspace, '.' or Tab; '/' is
            ' allowed separately.
            If Not (Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> ChrW(46) AndAlso e.KeyChar <> ChrW(Keys.Tab)) OrElse _
                e.KeyChar = "/"c Then
                e.Handled = False
                'Period symbol can only be entered once
                If e.KeyChar = ChrW(46) Then
                    If InStr(CType(sender, TextBox).Text, LITERAL_PERIOD) > 0 Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' FixExchange and FixMarket lock the combos so the search stays on the ExchangeId and MarketId
    ''' set by the caller.
    ''' </summary>
    Public Sub FixExchange()
        Me.cboExchange.Enabled = False
    End Sub

    Public Sub FixMarket()
        Me.cboMarket.Enabled = False
    End Sub

#End Region

#Region "Windows Procedure"

    ''' <summary>
    ''' The base window procedure runs first and the cases below only add to it.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case 15 'Windows message to repaint
                If lvwMarketStatistics.View = View.Details Then
                    If lvwMarketStatistics.Columns.Count > 0 Then
                        ' A width of -2 makes the list view stretch the last column over the
                        ' remaining width after each repaint.
                        lvwMarketStatistics.Columns(lvwMarketStatistics.Columns.Count - 1).Width = -2
                    End If
                End If
            Case &H112 'Windows message for menu command 
                ' Only this WParam raises IS_MinimizeSet and swaps in the tool-window border,
                ' which Form_Activated and the restore path below undo.
                If m.WParam.ToInt32() = &HF020 Then
                    IS_MinimizeSet = True
                    MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case &HA1 ' message for mouse pressed on non client area of the form
                ' With the flag clear, presses other than 2 and 20 with WParam 10 to 17 leave at
                ' once. A 20 closes the form, which FormClosing turns into a hide. A 2 restores a
                ' minimized form to normal size with a sizable border. All other paths clear the
                ' flag.
                If Not IS_MinimizeSet AndAlso m.WParam <> New IntPtr(2) AndAlso m.WParam <> New IntPtr(20) Then
                    If m.WParam.ToInt32 >= 10 AndAlso m.WParam.ToInt32 <= 17 Then
                        Exit Sub
                    End If
                ElseIf m.WParam = New IntPtr(20) Then
                    Me.Close()
                ElseIf m.WParam = New IntPtr(2) Then
                    If MyBase.WindowState = FormWindowState.Minimized Then
                        IS_BringingBackFromMinimize = True
                        MyBase.WindowState = FormWindowState.Normal
                        MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()
                    End If
                End If
                IS_MinimizeSet = False
            Case 279
                ' When the high word of LParam is 1 and the pointer lies further right of the
                ' form's left edge than one menu button width, message &H1F is sent to the form;
                ' the result is zeroed for every message 279.
                If m.LParam.ToInt32 >> 16 = 1 Then
                    If ((MousePosition.X - MyBase.Bounds.X) > (SystemInformation.MenuButtonSize.Width)) Then
                        APISendMessage(MyBase.Handle, &H1F, 0, 0)
                    End If
                End If
                m.Result = System.IntPtr.Zero
        End Select
    End Sub
#End Region


    Private Sub lvwMarketStatistics_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwMarketStatistics.KeyDown
        ' Keys.Enter and Keys.Return are the same value, so either test matches; with a selected
        ' row, Enter acts as Add.
        If e.KeyValue = Keys.Enter OrElse e.KeyData = Keys.Return Then
            If lvwMarketStatistics.SelectedItems.Count > 0 Then
                btnAdd.PerformClick()
            End If
        End If
    End Sub

    Private Sub lvwMarketStatistics_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMarketStatistics.LostFocus
        Me.AcceptButton = btnRefresh
    End Sub

    ''' <summary>
    ''' Activating a minimized form restores it with the sizable border that the WndProc path
    ''' replaced.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        End If
    End Sub

    ''' <summary>
    ''' set string array of Parameter value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetParameterArr()
        mstrParameterArr(0) = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        mstrParameterArr(1) = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        mstrParameterArr(2) = txtSymbol.Text.Trim.ToString

        mstrParameterArr(3) = cboInstType.Text
        If String.IsNullOrWhiteSpace(ctlExpiryDate.ExpiryDate) Then
            mstrParameterArr(4) = 0
        Else
            ' The long expiry is always looked up through BusinessLogic, even in ZALRORO mode,
            ' using the ids just stored in slots 0 and 1.
            mstrParameterArr(4) = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mstrParameterArr(0)), ctlExpiryDate.ExpiryDate, mstrParameterArr(1))
        End If

        If String.IsNullOrWhiteSpace(txtPerChange.Text.Trim) Then
            mstrParameterArr(5) = 0
        Else
            mstrParameterArr(5) = txtPerChange.Text.Trim
        End If

        If String.IsNullOrWhiteSpace(txtTradedVolume.Text.Trim) Then
            mstrParameterArr(6) = 0
        Else
            mstrParameterArr(6) = txtTradedVolume.Text.Trim
        End If

        If String.IsNullOrWhiteSpace(txtOpenIntrest.Text.Trim) Then
            mstrParameterArr(7) = 0
        Else
            mstrParameterArr(7) = txtOpenIntrest.Text.Trim
        End If

    End Sub

    ''' <summary>
    ''' Reloads the symbol list filtered by the chosen instrument type for the current exchange and
    ''' market.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged

        If Not mblnIsZALRORO Then
            txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                                    mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, _
                                    EMPTY_STRING, False, False, EMPTY_STRING, EMPTY_STRING)
        Else
            txtSymbol.ChoiceswithBlank = mobjSQLServer.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                                    mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, _
                                    EMPTY_STRING, False, False)
        End If

    End Sub

    ''' <summary>
    ''' A symbol left in the box by typing also refreshes the expiry dates; an empty box skips the
    ''' lookup.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

#Region "Enums"
    ''' <summary>
    ''' Enum for Column IDs Corresponding to NSE
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum enumHeaderCol
        Symbol = 0
        SecurityName = 1
        Open = 2
        High = 3
        Low = 4
        LTP = 5
        ClosePrice = 6
        NetChg = 7
        PerChg = 8
        TotalTradedQty = 9
        SeriesId = 10
        TotalTradedValue = 11
        HigH52 = 12
        LowL52 = 13
        InstrumentName = 14
        ExpiryDate = 15
        StrikePrice = 16
        OptionType = 17
        OpenInterest = 18
    End Enum

    ''' <summary>
    ''' Enum for Column IDs Corresponding to ZALVITRO
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum enumZALVITROHeaderCol
        PerChange = 0
        Symbol = 1
        ExpiryDate = 2
        ExchangeName = 3
        SymbelName = 4
        TradedVolume = 5
        OpenInterest = 6
        LTP = 7
        NetChange = 8
        High = 9
        Low = 10
        ClosePrice = 11
        TradedValue = 12
    End Enum

#End Region

End Class
