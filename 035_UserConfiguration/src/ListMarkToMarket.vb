' A user control that lists mark-to-market percentage records fetched from a server and lets the
' user add, edit, delete and reload them. The search control supplies the filters;
' FillInheritedListView packs them with the profile fields into parallel key and value arrays,
' sends them to the view servlet, reformats each returned row and hands the parsed reply to the
' list. Add and edit either show CalledForm with its MarkToMarket object or, when no form is set,
' dock the embedded ctlMarkToMarket editor and give it add mode or the selected record id. Setting
' BackofficeId or ProfileId locks the search controls and reloads at once, which relies on the
' GetDataForStocks instance taken in Load.
Imports GUI
Imports CommonDialog
Imports Constants
Imports DataForStocks
Imports RecordSplitter
Imports Utilities
Imports Infrastructure

Public Class ListMarkToMarket

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "declarations"
    ''' <summary>
    ''' Holds the last parsed server reply; Load clears it and each FillInheritedListView call
    ''' replaces it.
    ''' </summary>
    Private mobjrecordhelper As RecordHelper
    Private mgetdataforstocks As GetDataForStocks
    Private mParentForm As Form ' Form on which the usercontrol is added
    Private mobjBusinessLogic As BusinessLogic

    ''' <summary>
    ''' Editor object used only on the CalledForm path; add and edit skip it when it is Nothing.
    ''' </summary>
    Private mMarkToMarket As MarkToMarket
    ''' <summary>
    ''' Last value written to DoRefresh; nothing else reads it.
    ''' </summary>
    Private mDefaultValues As Boolean

    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mfrmCalledForm As Form
    Private mblnIsMdiChild As Boolean
    Private mblnShowMarkToMarket As Boolean
    Private mstrBackofficeId As String
    Private mstrLoginId As String
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' Both default to True, so OnParentChanged claims the host form's accept and cancel buttons
    ''' unless they are switched off before the control is parented.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed is called; while False, ListMarkToMarket_Closing
    ''' refuses to let CalledForm close.
    ''' </summary>
    Private mblnMTMbeenClosed As Boolean

    Public mstrExchange As String
    Public mstrMarket As String
    Public mstrProduct As String
    Public mstrUserID As String

    ''' <summary>
    ''' The ordinals are used twice: as slots in the request arrays of FillInheritedListView and as
    ''' field columns of each reply row, e.g. MTMPId is 6 in both. Column 7 is read by number as the
    ''' margin percentage.
    ''' </summary>
    Enum MTMPERCENTAGE
        Exchange
        Market
        Segment
        BackOfficeId
        ProfileName
        ProfileId
        MTMPId
    End Enum

#End Region


    ''' <summary>
    ''' Checks the Dock of ctlMarkToMarket itself, not of pnlMarkToMarket, which ShowMarkToMarket
    ''' changes; Nothing means the editor has no accept button to offer.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Windows.Forms.Button
        Get
            If ctlMarkToMarket.Dock <> Windows.Forms.DockStyle.None Then
                Return ctlMarkToMarket.GetAcceptButton
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The host form is shared with the editor; error messages here read mParentForm.Text, so this
    ''' must be set before Load or any button is used.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Windows.Forms.Form
        Set(ByVal value As Windows.Forms.Form)
            mParentForm = value
            ctlMarkToMarket.GetParentForm = mParentForm
        End Set
    End Property

#Region "Properties"

    Public Property MarkToMarket() As MarkToMarket
        Get
            Return mMarkToMarket
        End Get
        Set(ByVal Value As MarkToMarket)
            mMarkToMarket = Value
        End Set
    End Property

    ''' <summary>
    ''' Writing True reloads the list immediately; writing False only stores the flag.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mDefaultValues = Value
            If mDefaultValues Then
                btnRefresh_Click(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return mstrBackofficeId
        End Get

        Set(ByVal Value As String)
            mstrBackofficeId = Value
            ' A Nothing account leaves the search control unchanged, but EnableDisableControls
            ' still runs and clears the list when the profile id is also Nothing.
            If Not mstrBackofficeId Is Nothing Then
                ctlSearch.SelectedAccount = mstrBackofficeId
            End If

            EnableDisableControls()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get

        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get

        Set(ByVal Value As String)
            mstrProfileId = Value
            ' Nothing skips everything; otherwise the reload runs before the editor gets its
            ' back-reference and profile id.
            If Not mstrProfileId Is Nothing Then
                EnableDisableControls()
                ctlMarkToMarket.ListMarkToMarket = Me
                ctlMarkToMarket.ProfileId = mstrProfileId
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get

        Set(ByVal Value As String)
            mstrProfileName = Value
            ctlMarkToMarket.ProfileName = mstrProfileName
        End Set
    End Property

    Public Property CalledForm() As Form
        Get
            Return mfrmCalledForm
        End Get

        Set(ByVal Value As Form)
            If Not mfrmCalledForm Is Nothing Then
                RemoveHandler mfrmCalledForm.Closing, AddressOf Me.ListMarkToMarket_Closing
            End If
            mfrmCalledForm = Value
            If Not mfrmCalledForm Is Nothing Then
                ' The handler is taken off the previous form first, so the current form has the
                ' closing handler once.
                AddHandler mfrmCalledForm.Closing, AddressOf Me.ListMarkToMarket_Closing
            End If
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIsMdiChild = Value
            ctlMarkToMarket.IsMdiChild = mblnIsMdiChild
        End Set
    End Property

    Public Property ShowMarkToMarket() As Boolean
        Get
            Return mblnShowMarkToMarket
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMarkToMarket = Value
            ' False frees the search panel and undocks the editor panel without a border; True
            ' locks the search controls and docks the editor panel at the bottom with a 3D border.
            If Not mblnShowMarkToMarket Then
                pnlSearch.Enabled = True
                pnlMarkToMarket.BorderStyle = Windows.Forms.BorderStyle.None
                pnlMarkToMarket.Dock = Windows.Forms.DockStyle.None
            Else
                ctlSearch.EnableControls(False)
                pnlMarkToMarket.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                pnlMarkToMarket.Dock = Windows.Forms.DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlMarkToMarket.ProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property


#End Region

#Region "Form Event"

    ''' <summary>
    ''' Runs once the control loads: takes the shared GetDataForStocks instance used by every server
    ''' call below, links the search control to the login details and sets which search fields show.
    ''' </summary>
    Private Sub ListMarkToMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlSearch.ShowProfile = mblnProfileVisible
        mgetdataforstocks = GetDataForStocks.GetInstance

        'get reference from the login details
        ctlSearch.LoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance()

        Try
            With ctlSearch
                .ShowExchange = True
                .DisableBuyIntra = False
                .ShowIntraDay = False
                .ShowBuySell = False
            End With
            mobjrecordhelper = Nothing
            ' Back-reference so the editor can call FillInheritedListView after it saves.
            ctlMarkToMarket.ListMarkToMarket = Me
            ctlInheritedList.ShowSelectColumns = False
        Catch ex As Exception
            MyMessage.Show(ex.Message, SetString, mParentForm.Text, CustomDialogIcons.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Captures the chosen login and account first so the editor can read them through LoginId and
    ''' BackofficeId.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mstrLoginId = ctlSearch.SelectedLoginId
        mstrBackofficeId = ctlSearch.SelectedAccount

        If Not mfrmCalledForm Is Nothing Then
            ' Makes the called form a child of the same MDI parent as the host form.
            If mblnIsMdiChild Then
                mfrmCalledForm.MdiParent = mParentForm.MdiParent
            End If
            mfrmCalledForm.Show()
            mfrmCalledForm.Activate()

            If Not mMarkToMarket Is Nothing Then
                mMarkToMarket.CallingForm = mParentForm
                ' MTMID doubles as a mode flag: General.ADD_MODE here, a record id in
                ' btnEdit_Click; CheckMode reads it to prepare the editor.
                mMarkToMarket.MTMID = General.ADD_MODE
                mMarkToMarket.CheckMode()
            End If
        Else
            ShowMarkToMarket = True
            ctlMarkToMarket.ListMarkToMarket = Me
            ctlMarkToMarket.MTMID = General.ADD_MODE
            ctlMarkToMarket.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Needs a non-empty list and a selected row, otherwise a message is shown. The id comes from
    ''' the first selected item's text through CInt, which throws on non-numeric text; from a
    ''' double-click that exception is logged, from the button it is not caught here.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                mstrLoginId = ctlSearch.SelectedLoginId
                mstrBackofficeId = ctlSearch.SelectedAccount

                If Not mfrmCalledForm Is Nothing Then
                    If mblnIsMdiChild Then
                        mfrmCalledForm.MdiParent = mParentForm.MdiParent
                    End If
                    mfrmCalledForm.Show()
                    mfrmCalledForm.Activate()

                    If Not mMarkToMarket Is Nothing Then
                        mMarkToMarket.CallingForm = mParentForm
                        mMarkToMarket.MTMID = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mMarkToMarket.CheckMode()
                    End If
                Else
                    ShowMarkToMarket = True
                    ctlMarkToMarket.ListMarkToMarket = Me
                    ctlMarkToMarket.MTMID = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlMarkToMarket.CheckMode()
                End If
            Else
                MyMessage.Show(SetString, SetString, mParentForm.Text, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show(SetString, SetString, mParentForm.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Turns any server, parse or conversion error from the reload into a message box instead of an
    ''' unhandled exception.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            FillInheritedListView()
        Catch exp As Exception
            MyMessage.Show(exp.Message, SetString, mParentForm.Text, CustomDialogIcons.Information)
        End Try

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If Not mParentForm Is Nothing Then
            mParentForm.Close()
        End If
    End Sub

#End Region

#Region " My Methods"

    ''' <summary>
    ''' With neither account nor profile set, the list is emptied and the account reset. Otherwise
    ''' the search is locked, refresh and exit are disabled, and the list is loaded by calling the
    ''' click handler directly, which works even though the button is now disabled.
    ''' </summary>
    Private Sub EnableDisableControls()
        If mstrBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearch.SelectedAccount = SetString
            ctlInheritedList.Items.Clear()
        Else
            ctlSearch.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnRefresh.Enabled = False
            btnExit.Enabled = False
            pnlSearch.Enabled = True
            btnRefresh_Click(Me, New EventArgs)
        End If
    End Sub


    Public Sub FillInheritedListView()
        ' An upper bound of 8 gives nine slots; only 0 through 6 are filled, by the MTMPERCENTAGE
        ' ordinals.
        Dim strKeys(8) As String
        Dim strValues(8) As String
        Dim strReply As String

        strKeys(MTMPERCENTAGE.Exchange) = SearchConstants.PARAMEXCHANGE
        strValues(MTMPERCENTAGE.Exchange) = ctlSearch.SelectedExchangeId
        strKeys(MTMPERCENTAGE.Market) = SearchConstants.PARAMMARKET
        strValues(MTMPERCENTAGE.Market) = ctlSearch.SelectedMarketId
        strKeys(MTMPERCENTAGE.Segment) = SearchConstants.PARAMSEGMENT
        strValues(MTMPERCENTAGE.Segment) = ctlSearch.SelectedSegmentId
        strKeys(MTMPERCENTAGE.BackOfficeId) = SearchConstants.PARAMACCOUNT
        strValues(MTMPERCENTAGE.BackOfficeId) = ctlSearch.SelectedAccount
        strKeys(MTMPERCENTAGE.ProfileName) = SearchConstants.PARAMPROFILENAME
        strValues(MTMPERCENTAGE.ProfileName) = mstrProfileName
        strKeys(MTMPERCENTAGE.ProfileId) = Constants.MTMPercentage.f_MTMPPFID
        strValues(MTMPERCENTAGE.ProfileId) = mstrProfileId
        strKeys(MTMPERCENTAGE.MTMPId) = Constants.MTMPercentage.f_MTMPID
        strValues(MTMPERCENTAGE.MTMPId) = ctlSearch.SelectedId

        strReply = mgetdataforstocks.GetDataFromServer(Constants.MTMPercentage.SERVLET_VIEW_MTMPERCENTAGE, strKeys, strValues, False, Nothing)

        mobjrecordhelper = New RecordHelper(strReply)
        Dim intCnt As Int32
        Dim strWarning As String
        Dim dblMarginPercentage As Double

        ' Rows before General.ROW_DATA_START + 2 are not reformatted; row 0 carries the status
        ' code in field 0 and a message in field 1, as read below.
        For intCnt = General.ROW_DATA_START + 2 To mobjrecordhelper.records.Length - 1
            ' Field 6 of each row holds comma-separated warning values and is rewritten in scaled
            ' form.
            strWarning = mobjrecordhelper.getField(intCnt, MTMPERCENTAGE.MTMPId)
            strWarning = GetWarningPercentString(strWarning)
            mobjrecordhelper.setField(intCnt, MTMPERCENTAGE.MTMPId, strWarning)
            ' Column 7 is parsed as a Double and written back, which normalises its text; a
            ' non-numeric value throws to the caller's handler.
            dblMarginPercentage = Convert.ToDouble(mobjrecordhelper.getField(intCnt, 7))
            mobjrecordhelper.setField(intCnt, 7, dblMarginPercentage)
            ' Empty segment, account or profile name fields are replaced with SetString so every
            ' row shows a value.
            If String.IsNullOrEmpty(mobjrecordhelper.getField(intCnt, MTMPERCENTAGE.Segment)) Then
                mobjrecordhelper.setField(intCnt, MTMPERCENTAGE.Segment, SetString)
            End If

            If String.IsNullOrEmpty(mobjrecordhelper.getField(intCnt, MTMPERCENTAGE.BackOfficeId)) Then
                mobjrecordhelper.setField(intCnt, MTMPERCENTAGE.BackOfficeId, SetString)
            End If

            If String.IsNullOrEmpty(mobjrecordhelper.getField(intCnt, MTMPERCENTAGE.ProfileName)) Then
                mobjrecordhelper.setField(intCnt, MTMPERCENTAGE.ProfileName, SetString)
            End If
        Next

        ' Rows are reformatted before the status is checked; only status 0 fills the list, any
        ' other shows the server's message from field 1.
        If Convert.ToInt16(mobjrecordhelper.getField(0, 0)) = 0 Then
            ctlInheritedList.AutoAdjustSize = False
            FillInheritedListView(mobjrecordhelper)
        Else
            MyMessage.Show(mobjrecordhelper.getField(0, 1), SetString, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        End If
    End Sub
    Public Function GetWarningPercentString(ByVal lstrWarningPercent As String) As String
        Dim lintCount As Integer
        Dim lstrValue As String = SetString
        Dim larrValueArray() As String

        ' Nothing or a zero-length input returns SetString unchanged.
        If Not lstrWarningPercent Is Nothing Then
            If Trim(lstrWarningPercent.Length > 0) Then
                larrValueArray = lstrWarningPercent.Split(",")
                For lintCount = 1 To larrValueArray.Length
                    If Not SetString = lstrValue Then
                        lstrValue += SetString
                    End If
                    ' A non-numeric item throws out of this function and on to the caller of
                    ' FillInheritedListView.
                    lstrValue &= Convert.ToDouble(larrValueArray.GetValue(lintCount - 1)) / 10000
                Next
                Return lstrValue
            End If
        End If
        Return SetString
    End Function
    ''' <summary>
    ''' Renders an already parsed reply without any server call; the parameter hides the field of
    ''' the same name.
    ''' </summary>
    Public Sub FillInheritedListView(ByVal mobjrecordhelper As RecordHelper)

        ctlInheritedList.ForeColor = Drawing.Color.Black
        ctlInheritedList.SetMessage(mobjrecordhelper)
    End Sub

    ''' <summary>
    ''' Called when the host really closes, so the closing handler then lets CalledForm close
    ''' instead of keeping it alive.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnMTMbeenClosed = True
    End Sub

#End Region

    ''' <summary>
    ''' Until MainFormIsActuallyClosed runs, closing CalledForm is cancelled: ClearThisForm is
    ''' called late-bound on the sender, so the sender must have that method, and the host form is
    ''' shown again.
    ''' </summary>
    Private Sub ListMarkToMarket_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        If Not mblnMTMbeenClosed Then
            sender.ClearThisForm()
            e.Cancel = True
            If Not IsNothing(mParentForm) Then
                mParentForm.Show()
            End If
        Else
            e.Cancel = False
        End If

    End Sub

    ''' <summary>
    ''' Runs each time the control gets a new parent. With no accept or cancel button set, the host
    ''' gets refresh and exit; if they already point at these buttons and the flag is off, they are
    ''' released. Buttons are matched by window handle. Without a parent form, refresh and exit are
    ''' hidden. The base call comes last so ParentChanged subscribers see the final state.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not ParentForm Is Nothing Then
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    ParentForm.AcceptButton = btnRefresh
                End If
            Else
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnRefresh.Handle.ToInt32 Then
                    If mblnUseAcceptButton = False Then
                        ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    ParentForm.CancelButton = btnExit
                End If
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnExit.Handle.ToInt32 Then
                    If mblnUseCancelButton = False Then
                        ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            btnRefresh.Visible = False
            btnExit.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' An empty list is ignored silently; no selection shows a stop message; otherwise the user
    ''' must confirm before the selected id is sent to the delete servlet.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lstrResponse As String
        Dim lobjrecordhelperResponse As RecordHelper = Nothing
        Dim lstrRequest(3) As String
        Dim lstrValue(3) As String

        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show(SetString, SetString, GUI.Constants.MY_TITLE, CustomDialogIcons.Stop)
        Else

            Try
                If MyMessage.Show(SetString, SetString, GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then

                    lstrRequest(0) = Constants.MTMPercentage.f_MTMPID
                    lstrValue(0) = ctlInheritedList.SelectedItems(0).Text

                    lstrResponse = mgetdataforstocks.GetDataFromServer(Constants.MTMPercentage.SERVLET_DELETE_MTMPERCENTAGE, lstrRequest, lstrValue, False, Nothing)

                    lobjrecordhelperResponse = New RecordHelper(lstrResponse)

                    ' On General.SUCCESS_FLAG the list is reloaded from the server; any other
                    ' status shows the reply's message field.
                    If Convert.ToInt16(lobjrecordhelperResponse.getField(0, 0)) = General.SUCCESS_FLAG Then
                        FillInheritedListView()
                    Else
                        MyMessage.Show(lobjrecordhelperResponse.getField(0, 1), SetString, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                    End If

                End If
            Catch ex As Exception
                ' If the reply was already parsed, its message field is shown instead of the
                ' exception text, for example when the status field fails to convert.
                If lobjrecordhelperResponse Is Nothing Then
                    MyMessage.Show(ex.Message, SetString, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                Else
                    MyMessage.Show(lobjrecordhelperResponse.getField(0, 1), SetString, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row runs the same path as the edit button; exceptions are only written to
    ''' the log, not shown.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Try
            btnEdit_Click(sender, e)
        Catch ex As Exception
            Logger.WriteLog("UserDefinedAlert->View List->Add\Edit" + ex.Message)
        End Try
    End Sub
End Class
