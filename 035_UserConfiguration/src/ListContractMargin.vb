' Lists contract margin records from a server, filtered by a search control, and opens an editor
' to add, edit or delete them. A search fills a fixed set of named parameters, sends them
' asynchronously, and gets the reply in a callback that marshals a grid fill onto the list's UI
' thread. The editor is either an external calling form driven through a ContractMargin object or
' the embedded ctlContractMargin panel, which is docked when ShowContractMargin is set. The Load
' handler must run first: it gets the server helper, fills the parameter names, and sets the flag
' that lets callbacks through. Closing of the calling form is cancelled until
' MainFormIsActuallyClosed has been called.
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Infrastructure

Public Class ListContractMargin
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' Members count up from 0 and follow the same order as the indices of mstrParamNames and
    ''' mstrParamValues, so SIZE is 15, the number of entries before it.
    ''' </summary>
    Enum CONTRACT_MARGIN
        Exchange = 0
        Segment
        Market
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        ProfileName
        ProfileId
        ContractMarginId
        ExpiryDate
        StrikePrice
        SIZE
    End Enum

#Region " Private Declarations "
    ''' <summary>
    ''' Assigned only in the Load handler, so GetResponse and btnDelete_Click depend on Load having
    ''' run.
    ''' </summary>
    Private getResponseFromServer As DataForStocks.GetDataForStocks
    Private mobjContractMargin As ContractMargin
    ''' <summary>
    ''' Supplies the MdiParent for the calling form, is closed by btnClose, and is shown again when
    ''' closing of the calling form is cancelled.
    ''' </summary>
    Dim mParentFormOfCM As Form
    Private mbChildWindow As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mCallingForm As Form
    ''' <summary>
    ''' Although the property is named ShowContractMargin, True docks and shows the embedded editor
    ''' panel and False undocks it.
    ''' </summary>
    Private mHideContractMargin As Boolean

    Private mbDoRefresh As Boolean
    Private mstrBackOfficeId As String
    Private mstrLoginId As String
    ''' <summary>
    ''' Holds 18 slots; Load fills indices 0 to 14 with the server's parameter names, in
    ''' CONTRACT_MARGIN order.
    ''' </summary>
    Private mstrParamNames(17) As String
    ''' <summary>
    ''' Kept parallel to mstrParamNames; ResetSearchParams sets every slot to ALL before each search
    ''' fills in its own values.
    ''' </summary>
    Private mstrParamValues(17) As String
    Private mbProfile As Boolean
    Private mbUseAcceptButton As Boolean = True
    Private mbUseCancelButton As Boolean = True
    Private mbMakeSearchPnlDockable As Boolean = True
    ''' <summary>
    ''' Set at the end of Load; until then GetResponseCallback ignores any reply.
    ''' </summary>
    Private mbDataLoaded As Boolean
    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed is called; while it is False, CalledForm_Closing
    ''' cancels every close.
    ''' </summary>
    Private mbMainFormCanBeClosed As Boolean
#End Region
#Region "Code added for DelegateToGet Message and display"
    ''' <summary>
    ''' Its signature matches the private fillGrid here and the fillGrid on ctlInheritedList, which
    ''' GetResponseCallback binds to by name.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

#End Region
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Property Procedures "

    ''' <summary>
    ''' Gives the embedded editor's accept button only while its panel is docked; an undocked editor
    ''' yields Nothing.
    ''' </summary>
    ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            If ctlContractMargin.Dock <> DockStyle.None Then
                Return ctlContractMargin.GetAcceptButton()
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The form is also passed on to the embedded editor, so both controls refer to the same host
    ''' form.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mParentFormOfCM = Value
            ctlContractMargin.GetParentForm = mParentFormOfCM
        End Set
    End Property
    Public Property ContractMargin() As ContractMargin
        Get
            Return mobjContractMargin
        End Get
        Set(ByVal Value As ContractMargin)
            mobjContractMargin = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mbChildWindow
        End Get
        Set(ByVal Value As Boolean)
            mbChildWindow = Value
            ctlContractMargin.IsMdiChild = mbChildWindow
        End Set
    End Property

    Public Property CalledForm() As Form
        Get
            Return mCallingForm
        End Get
        Set(ByVal Value As Form)
            ' The Closing handler is taken off the previous form before it is added to the form given.
            If Not mCallingForm Is Nothing Then
                RemoveHandler mCallingForm.Closing, AddressOf CalledForm_Closing
            End If
            mCallingForm = Value
            If Not mCallingForm Is Nothing Then
                AddHandler mCallingForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting True runs a search at once, through the same path as the Find button; setting False
    ''' only stores the flag.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mbDoRefresh = Value
            If Me.mbDoRefresh Then
                Call btnFind_Click(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return Me.mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            ' GetData runs even when the value is Nothing; if the profile id is also Nothing, the
            ' list is cleared and the account is reset to ALL.
            Me.mstrBackOfficeId = Value
            If Not Me.mstrBackOfficeId Is Nothing Then ctlSearchControl.SelectedAccount = Me.mstrBackOfficeId
            GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return Me.mstrLoginId
        End Get
        Set(ByVal Value As String)
            Me.mstrLoginId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            ' A Nothing value is stored but skips both the push to the editor and the reload.
            mstrProfileId = Value
            If Not mstrProfileId Is Nothing Then
                ctlContractMargin.ProfileId = mstrProfileId
                GetData()
            End If
        End Set
    End Property
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If Not mstrProfileName Is Nothing Then
                ctlContractMargin.ProfileName = mstrProfileName
            End If
        End Set
    End Property
    Public Property ShowContractMargin() As Boolean
        Get
            Return mHideContractMargin
        End Get
        Set(ByVal Value As Boolean)
            ' When True, the search controls are disabled and the editor panel is docked at the
            ' bottom; when False, pnlSearch is re-enabled and the panel is undocked.
            mHideContractMargin = Value
            If Not mHideContractMargin Then
                pnlSearch.Enabled = True
                pnlContractMargin.BorderStyle = BorderStyle.None
                pnlContractMargin.Dock = DockStyle.None
            Else
                ctlSearchControl.EnableControls(False)
                pnlContractMargin.BorderStyle = BorderStyle.Fixed3D
                pnlContractMargin.Dock = DockStyle.Bottom
            End If
        End Set
    End Property
    Public Property ProfileVisible() As Boolean
        Get
            Return mbProfile
        End Get
        Set(ByVal Value As Boolean)
            mbProfile = Value
            ctlContractMargin.ProfileVisible = Value
        End Set
    End Property
    Public Property UseAcceptButton() As Boolean
        Get
            Return mbUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            ' Read only in OnParentChanged, so a change made after the control is parented takes
            ' effect only when the parent changes again.
            mbUseAcceptButton = Value

        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mbUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mbUseCancelButton = Value

        End Set
    End Property
    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return Me.mbMakeSearchPnlDockable
        End Get
        Set(ByVal Value As Boolean)
            Me.mbMakeSearchPnlDockable = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Does nothing but reset when neither a back-office id nor a profile id is set; otherwise it
    ''' locks the search inputs and the Find and Close buttons and runs a search at once.
    ''' </summary>
    Public Sub GetData()
        If Me.mstrBackOfficeId Is Nothing And Me.mstrProfileId Is Nothing Then
            ctlSearchControl.SelectedAccount = GUI.Constants.ALL
            ctlInheritedList.Items.Clear()
        Else
            pnlSearch.Enabled = True
            ctlSearchControl.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            btnClose.Enabled = False
            Call btnFind_Click(Me, New EventArgs)
            MyBase.Enabled = True
            ' Re-links the embedded editor to this list, so it can refer back to it after the
            ' reload.
            ctlContractMargin.ListContractMargin = Me
        End If
    End Sub

    Private Sub FillSearchParams()
        ' Login details and the screen Id are set only when IsPelralixScreen is False.
        If Not CommonConfiguration.IsPelralixScreen Then
            ctlSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_CONTRACTMARGIN
        End If

    End Sub
    ''' <summary>
    ''' Builds the parameter values from the search control, then starts the asynchronous request.
    ''' </summary>
    Private Sub Search()
        ResetSearchParams()
        ' An id of "0" means nothing is selected, so that slot keeps ALL. For example, exchange
        ' "0" and segment "2" send ALL and "2".
        If ctlSearchControl.SelectedExchangeId <> "0" Then mstrParamValues(0) = ctlSearchControl.SelectedExchangeId
        If ctlSearchControl.SelectedSegmentId <> "0" Then mstrParamValues(1) = ctlSearchControl.SelectedSegmentId
        If ctlSearchControl.SelectedMarketId <> "0" Then mstrParamValues(2) = ctlSearchControl.SelectedMarketId

        mstrParamValues(3) = ctlSearchControl.SelectedSymbol
        mstrParamValues(4) = ctlSearchControl.SelectedSeries
        mstrParamValues(5) = ctlSearchControl.SelectedBuySell
        mstrParamValues(6) = ctlSearchControl.SelectedInstrumentName
        mstrParamValues(7) = ctlSearchControl.SelectedOptionType
        ' Slot 8, the user, is never assigned here, so it is always sent as ALL.
        mstrParamValues(9) = ctlSearchControl.SelectedAccount
        mstrParamValues(10) = mstrProfileName
        mstrParamValues(11) = mstrProfileId
        mstrParamValues(12) = ctlSearchControl.SelectedId
        mstrParamValues(13) = ctlSearchControl.SelectedLongExpiryDate
        mstrParamValues(14) = ctlSearchControl.SelectedDisplayStrikePrice
        Call GetResponse()
    End Sub
    ''' <summary>
    ''' Returns True once the request is handed to the helper, not when the data arrives; the reply
    ''' comes later in GetResponseCallback. False means the send threw, and the exception was
    ''' logged.
    ''' </summary>
    Private Function GetResponse() As Boolean
        Try
            Dim _displaycode As New ResponseReturned(AddressOf GetResponseCallback)
            Cursor = Cursors.WaitCursor
            ' The wait cursor set above is reset by the callback's Finally block, or on the error
            ' branch before the message box.
            getResponseFromServer.GetDataFromServer(Constants.ContractMarginBean.SERVLET_NAME_LIST_CONTRACT_MARGIN, mstrParamNames, mstrParamValues, False, _displaycode)
            Return True
        Catch ex As Exception
            Logger.WriteLog(GUI.Constants.MSG_RESPONSE + ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Handles the server reply. Field (0,0) above zero is treated as an error code with its
    ''' message in field (0,1); otherwise the whole record goes to the list's fillGrid.
    ''' </summary>
    Private Sub GetResponseCallback(ByVal respData As String)
        If mbDataLoaded Then
            ' Serialises callbacks on this instance, so two replies cannot fill the grid at the
            ' same time.
            SyncLock Me
                Try

                    Dim objRecord = New RecordSplitter.RecordHelper(respData)
                    Dim setdelegatedmsg As SetDelegatedMessage
                    Dim createdDelegate As [Delegate]
                    Dim resp As IAsyncResult

                    ' CInt throws on a non-numeric status; the Catch below logs it and the grid is
                    ' left unchanged.
                    If CInt(objRecord.getField(0, 0)) > 0 Then
                        Cursor = Cursors.Default
                        Call CommonDialog.MyMessage.Show(objRecord.getField(0, 1), GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information_Icon)

                        ' Binds by name to the private fillGrid on this control, which only clears
                        ' the list, so an error reply leaves the grid empty.
                        createdDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "fillGrid")
                        If createdDelegate IsNot Nothing Then
                            setdelegatedmsg = CType(createdDelegate, SetDelegatedMessage)
                            ' BeginInvoke queues the fill on the control's UI thread. The loop
                            ' polls every 5 ms until it finishes, then EndInvoke rethrows any
                            ' exception from the fill into the Catch below.
                            resp = MyBase.BeginInvoke(setdelegatedmsg, objRecord)
                            Do Until resp.IsCompleted
                                Threading.Thread.Sleep(5)
                            Loop
                            MyBase.EndInvoke(resp)
                        End If
                    Else
                        ' On success, the same name-based binding targets the fillGrid method of
                        ' ctlInheritedList, which receives the parsed record.
                        createdDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "fillGrid")
                        If createdDelegate IsNot Nothing Then
                            setdelegatedmsg = CType(createdDelegate, SetDelegatedMessage)
                            resp = ctlInheritedList.BeginInvoke(setdelegatedmsg, objRecord)
                            Do Until resp.IsCompleted
                                Threading.Thread.Sleep(5)
                            Loop
                            ctlInheritedList.EndInvoke(resp)
                        End If
                    End If
                    createdDelegate = Nothing

                Catch ex As Exception
                    Logger.WriteLog(GUI.Constants.MSG_CALLBACK + ex.Message)
                Finally
                    ' Runs on every path, so a failed parse does not leave the wait cursor
                    ' showing.
                    Cursor = Cursors.Default
                End Try
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' Ignores its argument and only empties the list; it is the error-path target of
    ''' GetResponseCallback.
    ''' </summary>
    Private Sub fillGrid(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub
    ''' <summary>
    ''' Public entry point that reruns the current search with whatever the search control now
    ''' holds.
    ''' </summary>
    Public Sub RefreshMe()
        Search()
    End Sub

    ''' <summary>
    ''' Must complete before any search: it creates the server helper, sets up the search control,
    ''' names each parameter slot, and finally opens the callback gate.
    ''' </summary>
    Private Sub ListContractMargin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        getResponseFromServer = DataForStocks.GetDataForStocks.GetInstance
        ctlSearchControl.ShowDeliverySegments = True
        ctlSearchControl.ShowProfile = mbProfile
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ctlContractMargin.ListContractMargin = Me
        ' The order here must match the value indices in Search, because the server pairs names
        ' and values by position.
        mstrParamNames(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrParamNames(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrParamNames(2) = Constants.SearchConstants.PARAMMARKET
        mstrParamNames(3) = Constants.SearchConstants.PARAMSYMBOL
        mstrParamNames(4) = Constants.SearchConstants.PARAMSERIES
        mstrParamNames(5) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrParamNames(6) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrParamNames(7) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrParamNames(8) = Constants.SearchConstants.PARAMUSER
        mstrParamNames(9) = Constants.SearchConstants.PARAMACCOUNT
        mstrParamNames(10) = Constants.SearchConstants.PARAMPROFILENAME
        mstrParamNames(11) = Constants.ContractMarginBean.f_PfId
        mstrParamNames(12) = Constants.ContractMarginBean.f_Id
        mstrParamNames(13) = Constants.ContractMarginBean.f_ExpiryDate
        mstrParamNames(14) = Constants.ContractMarginBean.f_StrikePrice

        FillSearchParams()
        ' Set last, so a reply cannot be processed before the names and helper are ready.
        mbDataLoaded = True

    End Sub
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        Call Search()
    End Sub

    ''' <summary>
    ''' Also handles a double-click on the list. Each selected row's first column text is used as
    ''' the record id, so it must convert with CInt.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click, ctlInheritedList.DoubleClick
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If Not mCallingForm Is Nothing Then

                    If mbChildWindow Then
                        ' Makes the calling form a sibling MDI child of the host form when running
                        ' inside an MDI parent.
                        mCallingForm.MdiParent = mParentFormOfCM.MdiParent
                    End If
                    mCallingForm.Show()
                    mCallingForm.Activate()
                    If Not mobjContractMargin Is Nothing Then
                        mobjContractMargin.CallingForm = mParentFormOfCM
                        ' Only the first selected row is edited, even when several are selected.
                        mobjContractMargin.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                        mobjContractMargin.CheckMode()
                    End If
                Else
                    ' With no calling form set, editing happens in the embedded panel, which this
                    ' setter docks at the bottom.
                    ShowContractMargin = True
                    ctlContractMargin.ListContractMargin = Me
                    ctlContractMargin.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                    ctlContractMargin.CheckMode()
                End If
            Else
                CommonDialog.MyMessage.Show(Constants.ASerror.SELECT_ONE_ROW, GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information_Icon)
            End If
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' Records the account and login currently chosen in the search control before opening the
        ' editor, so they can be read back through BackofficeId and LoginId.
        mstrBackOfficeId = ctlSearchControl.SelectedAccount
        mstrLoginId = ctlSearchControl.SelectedLoginId

        If Not mCallingForm Is Nothing Then
            If mbChildWindow Then
                mCallingForm.MdiParent = mParentFormOfCM.MdiParent
            End If
            mCallingForm.Show()
            mCallingForm.Activate()

            If Not mobjContractMargin Is Nothing Then
                mobjContractMargin.CallingForm = mParentFormOfCM
                ' ADD_MODE is passed in place of a real id, so CheckMode opens the editor for a
                ' new record.
                mobjContractMargin.Id = Constants.General.ADD_MODE
                mobjContractMargin.CheckMode()
            End If
        Else
            ShowContractMargin = True
            ctlContractMargin.ListContractMargin = Me
            ctlContractMargin.ProfileVisible = Me.ProfileVisible
            ctlContractMargin.Id = Constants.General.ADD_MODE
            ctlContractMargin.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Closes the host form rather than this control; nothing happens if no host form was given.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        If Not mParentFormOfCM Is Nothing Then
            mParentFormOfCM.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reruns the search after a column resize finishes, so the list is refilled with fresh data.
    ''' </summary>
    Private Sub RefreshData() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Covers all 18 slots, including those that Search leaves untouched.
    ''' </summary>
    Private Sub ResetSearchParams()
        Dim i As Integer
        For i = 0 To mstrParamValues.Length - 1
            mstrParamValues(i) = GUI.Constants.ALL
        Next
    End Sub


    ''' <summary>
    ''' Opens the gate in CalledForm_Closing, so the next close of the calling form is allowed to go
    ''' through.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mbMainFormCanBeClosed = True
    End Sub
    ''' <summary>
    ''' Turns a close of the calling form into a hide-and-return: the form is reset, its close is
    ''' cancelled, and the host form is shown again.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ''Set e.Cancel to True to cancel the form closure.
        If Not mbMainFormCanBeClosed Then
            ' A late-bound call, so the calling form must expose a public Reset method, or a
            ' runtime error is raised.
            sender.Reset()
            e.Cancel = True
            If Not IsNothing(mParentFormOfCM) Then
                mParentFormOfCM.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Registers btnFind and btnClose as the parent form's Accept and Cancel buttons only where
    ''' those slots are empty, and clears them only when they hold these buttons and the matching
    ''' Use flag is off.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If (Not ParentForm Is Nothing) Then
            If (ParentForm.AcceptButton Is Nothing) Then
                If mbUseAcceptButton Then
                    ParentForm.AcceptButton = btnFind
                End If
            Else
                ' Identifies the current accept button by comparing window handles, so another
                ' control's accept button is left alone.
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not mbUseAcceptButton Then
                        ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
            If (ParentForm.CancelButton Is Nothing) Then
                If mbUseCancelButton Then
                    ParentForm.CancelButton = btnClose
                End If
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If Not mbUseCancelButton Then
                        ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            ' Without a parent form there is nothing for Find or Close to act on, so both buttons
            ' are hidden.
            btnFind.Visible = False
            btnClose.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes the first selected row by id with a synchronous server call, then reruns the search
    ''' on success or shows the server's message.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim resp As String
        Dim objRecordHelper As RecordHelper = Nothing
        ' Four slots are allocated but only index 0, the id, is filled.
        Dim paramNames As String() = New String(3) {}
        Dim paramValues As String() = New String(3) {}
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show(Constants.ASerror.SELECT_ONE_ROW, GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Warning_Icon)

                Exit Sub
            End If
            Try
                If (CommonDialog.MyMessage.Show(Constants.ASerror.DELETE_CONFIRMATION, GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question_Icon) = CommonDialog.CustomDialogResults.Yes) Then

                    paramNames(0) = Constants.ContractMarginBean.f_Id
                    paramValues(0) = ctlInheritedList.SelectedItems.Item(0).Text
                    ' Passing Nothing as the callback makes the call return the reply directly, so
                    ' the delete finishes before the list is refreshed.
                    resp = getResponseFromServer.GetDataFromServer(Constants.ContractMarginBean.SERVLET_NAME_DELETE_CONTRACT_MARGIN, paramNames, paramValues, False, Nothing)
                    objRecordHelper = New RecordHelper(resp)

                    ' Only an exact SUCCESS_FLAG counts as success; any other status shows the
                    ' server's message from field (0,1).
                    If (CInt(objRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG) Then

                        Search()
                    Else
                        CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Warning_Icon)
                    End If
                End If
            Catch ex As Exception
                ' If the failure happened before the reply was parsed, the exception text is
                ' shown; otherwise the server's message is shown.
                If objRecordHelper Is Nothing Then
                    CommonDialog.MyMessage.Show(ex.Message, GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information_Icon)
                Else
                    CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), GUI.Constants.COMMAND, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information_Icon)
                End If
            End Try
        End If
    End Sub
End Class
