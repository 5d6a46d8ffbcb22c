' Lists a user's risk preferences fetched from a server and opens the chosen entry for adding,
' editing or deleting. Loading the control sets up the request parameter names and the product
' combo; autoListRiskPreferences then sends the search control's selections plus the product index
' and fills the list from the parsed reply. Add, Edit, double-click and the context menu each use
' one of two editors. The first is a separate CalledForm whose RiskPreferences object receives the
' ID. The second is the embedded ctlRiskPreferences panel, docked below the list through
' ShowRiskPreferences. Closing a CalledForm only hides it until MainFormIsActuallyClosed is
' called.
#Region "Imports"
Imports DataForStocks
Imports Utilities.CommonFunctions
Imports RecordSplitter
Imports CommonDialog
Imports InheritedList
Imports Constants
Imports Constants.RiskPreferences
Imports Infrastructure
#End Region

Partial Public Class ListRiskPreferences
    Inherits GUI.cmpUserControl
#Region "Parameters"
    ''' <summary>True only while the forms designer hosts the list, where no server is reached.</summary>
    Private ReadOnly Property blnIsInDesignMode As Boolean
        Get
            ' LicenseManager reports Designtime only while the designer builds the control, so
            ' Load uses this to skip the server and login singletons.
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property
    ''' <summary>
    ''' Source entries for the product combo; SetupExchange skips any entry already present, so the
    ''' repeated empty strings collapse into a single blank item.
    ''' </summary>
    Private CboURPProductList() As String = {ResourceConstants.ALL, "", "", "", ""}
#End Region

#Region "Variables"
    ' The icons, buttons and result of this list's message boxes.
    Private Const YES As CustomDialogIcons = CustomDialogIcons.Information
    ''' <summary>
    ''' The Information icon (YES) marks "no record selected" prompts and the Error icon (NO) marks
    ''' failures reported by the server.
    ''' </summary>
    Private Const NO As CustomDialogIcons = CustomDialogIcons.Error
    Private Const YESNO_ICON As CustomDialogIcons = CustomDialogIcons.Question
    Private Const OKCANCEL_BUTTON As CustomDialogButtons = CustomDialogButtons.OKCancel
    Private Const OK_RESULT As CustomDialogResults = CustomDialogResults.OK
    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed runs; while False, mainFormClosing turns a close
    ''' of the CalledForm into a hide.
    ''' </summary>
    Private isMainFormProbablyClosing As Boolean
    Private gcltGetDataForStocks As GetDataForStocks
    Private gfrmParentForm As Form
    Private boolIsMdiChild As Boolean
    ''' <summary>
    ''' When set, the Add/Edit/menu handlers show this form and pass data through gRiskPreferences;
    ''' when Nothing, they use the embedded ctlRiskPreferences editor instead.
    ''' </summary>
    Private gfrmCalledForm As Form
    Private gRiskPreferences As RiskPreferences
    Private boolRefresh As Boolean
    Private gstrBackOfficeId As String
    Private gstrLoginId As String
    Private gstrProfileName As String
    Private gstrProfileId As String
    ''' <summary>
    ''' Parallel request arrays indexed by RISK_PREFERENCES: Load fills names 0 to 3, and
    ''' InitializeParams blanks every value before each list request.
    ''' </summary>
    Private gstrParam(7) As String
    Private gstrValue(7) As String
    Private clsBusinessLogic As Utilities.BusinessLogic
    Private gblnProfileVisible As Boolean
    ''' <summary>
    ''' Read by OnParentChanged, so a change only takes effect when the control is next parented.
    ''' </summary>
    Private gblnUseAcceptButton As Boolean = True
    Private gblnUseCancelButton As Boolean = True
#End Region

#Region " Enumerators "
    ''' <summary>
    ''' Each member's position is the slot in gstrParam/gstrValue used for that request parameter,
    ''' for example Product = 2.
    ''' </summary>
    Public Enum RISK_PREFERENCES
        Exchange
        Market
        Product
        UserId
        RPID
        SIZE
    End Enum
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Hands out the embedded editor's accept button only while that editor is docked, which
    ''' happens when ShowRiskPreferences is True. Otherwise it returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Windows.Forms.Button
        Get
            If ctlRiskPreferences.Dock <> DockStyle.None Then
                Return ctlRiskPreferences.GetAcceptButton()
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal value As Form)
            gfrmParentForm = value
            ' The embedded editor gets the same parent form so it can act on the hosting window
            ' too.
            ctlRiskPreferences.GetParentForm = gfrmParentForm
        End Set
    End Property

    ''' <summary>
    ''' Its set when the control is being used in MDI container
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return boolIsMdiChild
        End Get
        Set(ByVal value As Boolean)
            boolIsMdiChild = value
            ' Forwarded so the embedded editor follows the same MDI rule as the CalledForm
            ' branches here.
            ctlRiskPreferences.IsMdiChild = boolIsMdiChild
        End Set
    End Property

    Public Property CalledForm() As Form
        Get
            Return gfrmCalledForm
        End Get
        Set(ByVal value As Form)
            gfrmCalledForm = value
            If gfrmCalledForm IsNot Nothing Then
                ' Hooks Closing so mainFormClosing can cancel the close and hide the form, keeping
                ' the instance for the next Show.
                AddHandler gfrmCalledForm.Closing, AddressOf mainFormClosing
            End If
        End Set
    End Property

    Public Property RiskPreferences() As RiskPreferences
        Get
            Return gRiskPreferences
        End Get
        Set(ByVal value As RiskPreferences)
            gRiskPreferences = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning True reloads the list at once; False is only stored.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal value As Boolean)
            boolRefresh = value
            If boolRefresh Then
                cmdRiskPreferences_Refresh(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property BackofficeId() As String
        Get
            Return gstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            ' GetData runs for every assignment; with both this and ProfileId still Nothing, it
            ' clears the list instead of querying.
            gstrBackOfficeId = Value
            If (gstrBackOfficeId IsNot Nothing) Then
                ctlRPSearchControl.SelectedAccount = gstrBackOfficeId
            End If
            GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return gstrLoginId
        End Get
        Set(ByVal Value As String)
            gstrLoginId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return gstrProfileId
        End Get
        Set(ByVal Value As String)
            gstrProfileId = Value
            ' A Nothing profile is only stored; otherwise the list reloads and the embedded editor
            ' is bound to this list before it receives the profile.
            If gstrProfileId IsNot Nothing Then
                GetData()
                ctlRiskPreferences.ListRiskPreferences = Me
                ctlRiskPreferences.ProfileId = gstrProfileId
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return gstrProfileName
        End Get
        Set(ByVal Value As String)
            gstrProfileName = Value
            ctlRiskPreferences.ProfileName = gstrProfileName
        End Set
    End Property

    Public Property ShowRiskPreferences() As Boolean
        Get
            Return gblnShowRiskPreferences
        End Get
        Set(ByVal Value As Boolean)
            gblnShowRiskPreferences = Value
            ' Hidden editor: the search panel stays usable and the editor panel is undocked.
            ' Shown: search is disabled and the editor docks at the bottom, so criteria cannot
            ' change mid-edit.
            If Not gblnShowRiskPreferences Then
                pnlSearch.Enabled = True
                pnlRiskPreferences.BorderStyle = BorderStyle.None
                pnlRiskPreferences.Dock = DockStyle.None
            Else
                pnlSearch.Enabled = False
                pnlRiskPreferences.BorderStyle = BorderStyle.Fixed3D
                pnlRiskPreferences.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Private gblnShowRiskPreferences As Boolean

    Public Property ProfileVisible() As Boolean
        Get
            Return gblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            gblnProfileVisible = Value
            ctlRiskPreferences.ProfileVisible = Value
        End Set
    End Property
    Public Property UseAcceptButton() As Boolean
        Get
            Return gblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            gblnUseAcceptButton = value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return gblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            gblnUseCancelButton = value
        End Set
    End Property
    Public Property MakeDockableSearchPnl() As Boolean
        Get
            Return gblnMakeDockableSearchPnl
        End Get
        Set(ByVal value As Boolean)
            gblnMakeDockableSearchPnl = value
        End Set
    End Property
    Private gblnMakeDockableSearchPnl As Boolean = True
#End Region

#Region " Methods "

    ''' <summary>
    ''' With neither a back-office ID nor a profile ID, the list and account selection are cleared.
    ''' Otherwise the search criteria, Find and Close are locked and the list is reloaded for the
    ''' given account or profile.
    ''' </summary>
    Public Sub GetData()
        ' And rather than AndAlso is harmless here because both operands are plain Nothing tests.
        If gstrBackOfficeId Is Nothing And gstrProfileId Is Nothing Then
            ctlInheritedList.Items.Clear()
            ctlRPSearchControl.SelectedAccount = MagicLibrary.MagicNumbers.EMPTYSTRING
        Else
            ctlRPSearchControl.Enabled = False
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False
            ' Passing Me as sender makes cmdRiskPreferences_Refresh reload instead of switching to
            ' edit.
            cmdRiskPreferences_Refresh(Me, New EventArgs)
        End If
    End Sub

    Public WriteOnly Property SetID() As String
        Set(ByVal Value As String)
            ' The new ID becomes the search control's selection before the list is reloaded with
            ' it.
            ctlRPSearchControl.SelectedId = Value
            RefreshMe()
        End Set
    End Property

    ''' <summary>
    ''' Opens the given ID the way Edit does, but only if the list has rows. It does not check that
    ''' the ID is in the list, and it makes no PreEditUserRiskPreferences call.
    ''' </summary>
    Public Sub DefaultOpenSelectedID(ByVal pstrID As String)
        Try
            If ctlInheritedList.Items.Count > NumericConstants.ZERO Then

                If Not String.IsNullOrEmpty(pstrID) Then
                    ' Login and account are captured from the current search before the editor
                    ' opens.
                    gstrLoginId = ctlRPSearchControl.SelectedLoginId
                    gstrBackOfficeId = ctlRPSearchControl.SelectedAccount
                    If gfrmCalledForm IsNot Nothing Then

                        If boolIsMdiChild Then
                            ' The editor joins the same MDI container as the form hosting this
                            ' list.
                            gfrmCalledForm.MdiParent = gfrmParentForm.MdiParent
                        End If

                        gfrmCalledForm.Show()

                        If gRiskPreferences IsNot Nothing Then
                            gRiskPreferences.GetCallerName = Nothing
                            gRiskPreferences.CallingForm = gfrmParentForm
                            ' A non-numeric ID makes CInt throw here; the Catch below logs the
                            ' message and leaves without showing anything.
                            gRiskPreferences.Id = CInt(pstrID)
                        End If

                    Else
                        ShowRiskPreferences = True
                        ctlRiskPreferences.ListRiskPreferences = Me
                        ctlRiskPreferences.GetCallerName = Nothing
                        ctlRiskPreferences.Id = CInt(pstrID)
                    End If
                Else
                    MyMessage.Show(ResourceConstants.NO_RECORD_OPEN,
                     MagicLibrary.MagicNumbers.EMPTYSTRING, gfrmParentForm.Text, YES)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(ResourceConstants.METHOD_DEFAULT_OPEN_STRING + ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Prefers login details from the business-logic object when it has them, replacing those Load
    ''' set from the utility singleton, then fills the product combo.
    ''' </summary>
    Private Sub Before_Task()
        If Not clsBusinessLogic Is Nothing Then
            If Not clsBusinessLogic.LoginDetails Is Nothing Then
                ctlRPSearchControl.LoginDetails = clsBusinessLogic.LoginDetails
            End If
        End If
        SetupExchange()
    End Sub

    ''' <summary>
    ''' On a first run, the array {ALL, "", "", "", ""} adds two items, ALL and one blank, because
    ''' Contains rejects the three later blanks; later runs add none. Index 0, ALL, is then
    ''' selected.
    ''' </summary>
    Private Sub SetupExchange()
        Dim intCount1 As Integer
        For intCount1 = 0 To CboURPProductList.Length - 1
            If Not cboURPProduct.Items.Contains(CboURPProductList(intCount1)) Then
                cboURPProduct.Items.Add(CboURPProductList(intCount1))
            End If
        Next
        cboURPProduct.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds and sends the list request, then shows the rows or the server's error message.
    ''' </summary>
    Private Sub autoListRiskPreferences()
        ' Blanking all values first stops a slot from keeping a value from an earlier request.
        InitializeParams()
        gstrValue(0) = ctlRPSearchControl.SelectedExchangeId
        gstrValue(1) = ctlRPSearchControl.SelectedMarketId
        gstrValue(3) = ctlRPSearchControl.SelectedLoginId
        ' The product is sent as the combo index converted to text, so the default ALL selection
        ' is sent as "0".
        gstrValue(2) = cboURPProduct.SelectedIndex
        Dim lstrResponse As String = gcltGetDataForStocks.GetDataFromServer(SERVLET_NAME_LIST_RISKPREFERENCES, gstrParam, gstrValue, False, Nothing)
        Dim records As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
        ' Record 0 is a status row: field 0 is a code where 0 means success and anything else an
        ' error, and field 1 holds the message shown in the Else branch.
        If (CInt(records.getField(0, NumericConstants.ZERO))) = 0 Then ' Value greater than zero implies errors

            ' Data rows start at ROW_DATA_START; in each row, an empty field 2, 3 or 4 is
            ' displayed as ALL rather than left blank.
            For rowsCount As Integer = Constants.General.ROW_DATA_START To records.records.Length - 1

                If records.getField(rowsCount, 2) = MagicLibrary.MagicNumbers.EMPTYSTRING Then
                    records.setField(rowsCount, 2, ResourceConstants.ALL)
                End If
                If records.getField(rowsCount, 3) = MagicLibrary.MagicNumbers.EMPTYSTRING Then
                    records.setField(rowsCount, 3, ResourceConstants.ALL)
                End If
                If records.getField(rowsCount, 4) = MagicLibrary.MagicNumbers.EMPTYSTRING Then
                    records.setField(rowsCount, 4, ResourceConstants.ALL)
                End If
            Next rowsCount
            ' Auto-sizing is turned off before the records are loaded into the list.
            ctlInheritedList.AutoAdjustSize = False
            ctlInheritedList.SetMessage(records)

        Else
            MyMessage.Show(records.getField(0, 1), MagicLibrary.MagicNumbers.EMPTYSTRING, GUI.Constants.MY_TITLE, NO)
        End If

    End Sub

    ''' <summary>
    ''' Opens an editor in add mode: the ID is ADD_MODE and the caller name is the ADD resource
    ''' string. PreEditUserRiskPreferences then runs on whichever editor is used.
    ''' </summary>
    Private Sub cmdRiskPreferences_Add(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        gstrLoginId = ctlRPSearchControl.SelectedLoginId
        gstrBackOfficeId = ctlRPSearchControl.SelectedAccount

        If gfrmCalledForm IsNot Nothing Then

            If boolIsMdiChild Then
                gfrmCalledForm.MdiParent = gfrmParentForm.MdiParent
            End If

            gfrmCalledForm.Show()
            ' Activate brings an already open, hidden or background CalledForm to the front.
            gfrmCalledForm.Activate()
            If gRiskPreferences IsNot Nothing Then
                gRiskPreferences.GetCallerName = ResourceConstants.ADD
                gRiskPreferences.CallingForm = gfrmParentForm
                gRiskPreferences.Id = Constants.General.ADD_MODE
                gRiskPreferences.PreEditUserRiskPreferences()
            End If
        Else
            ShowRiskPreferences = True
            ctlRiskPreferences.ListRiskPreferences = Me
            ctlRiskPreferences.GetCallerName = ResourceConstants.ADD
            ctlRiskPreferences.Id = Constants.General.ADD_MODE
            ctlRiskPreferences.PreEditUserRiskPreferences()
        End If
    End Sub

    ''' <summary>
    ''' Edits the first selected row. That row's Text must hold a numeric preference ID, because
    ''' CInt converts it. With no rows, or no selection, the "no record" prompt appears.
    ''' </summary>
    Private Sub cmdRiskPreferences_Edit(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count > NumericConstants.ZERO Then

            If ctlInheritedList.SelectedItems.Count > NumericConstants.ZERO Then
                gstrLoginId = ctlRPSearchControl.SelectedLoginId
                gstrBackOfficeId = ctlRPSearchControl.SelectedAccount
                If gfrmCalledForm IsNot Nothing Then

                    If boolIsMdiChild Then
                        gfrmCalledForm.MdiParent = gfrmParentForm.MdiParent

                    End If
                    gfrmCalledForm.Show()
                    gfrmCalledForm.Activate()
                    If gRiskPreferences IsNot Nothing Then
                        gRiskPreferences.GetCallerName = Nothing
                        gRiskPreferences.CallingForm = gfrmParentForm
                        gRiskPreferences.Id = CInt(ctlInheritedList.SelectedItems(NumericConstants.ZERO).Text)

                        gRiskPreferences.PreEditUserRiskPreferences()
                    End If
                Else
                    ShowRiskPreferences = True
                    ctlRiskPreferences.ListRiskPreferences = Me
                    ctlRiskPreferences.GetCallerName = Nothing
                    ctlRiskPreferences.Id = CInt(ctlInheritedList.SelectedItems(NumericConstants.ZERO).Text)
                    ctlRiskPreferences.PreEditUserRiskPreferences()
                End If
            Else
                MyMessage.Show(ResourceConstants.NO_RECORD_OPEN,
                      MagicLibrary.MagicNumbers.EMPTYSTRING, gfrmParentForm.Text, YES)
            End If
        Else
            MyMessage.Show(ResourceConstants.NO_RECORD_OPEN,
                        MagicLibrary.MagicNumbers.EMPTYSTRING, gfrmParentForm.Text, YES)
        End If
    End Sub

    ''' <summary>
    ''' Find and Enter both land here. A programmatic call (sender is this control) or a click while
    ''' the list lacks focus reloads. If the list has focus, for example when Enter fires btnFind as
    ''' the form's AcceptButton, the focused row is edited instead.
    ''' </summary>
    Private Sub cmdRiskPreferences_Refresh(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click

        If ctlInheritedList.Focused = False OrElse sender.GetType Is Me.GetType Then
            autoListRiskPreferences()
        Else
            cmdRiskPreferences_Edit(sender, e)
        End If

    End Sub

    Public Sub RefreshMe()
        autoListRiskPreferences()
    End Sub

    Private Sub cmdRiskPreferences_Close(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        If gfrmParentForm IsNot Nothing Then
            gfrmParentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each of the three context-menu items opens the editor in add mode with the clicked item's
    ''' text as the caller name, so the editor can tell which menu was used.
    ''' </summary>
    Private Sub cmdRiskPreferences_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mntContextUserDetail.Click, mntContextUserGroup.Click, mntContextSecurity.Click
        gstrLoginId = ctlRPSearchControl.SelectedLoginId
        gstrBackOfficeId = ctlRPSearchControl.SelectedAccount

        If gfrmCalledForm IsNot Nothing Then

            If boolIsMdiChild Then
                gfrmCalledForm.MdiParent = gfrmParentForm.MdiParent


            End If
            gfrmCalledForm.Show()
            If gRiskPreferences IsNot Nothing Then
                gRiskPreferences.GetCallerName = CType(sender, MenuItem).Text
                gRiskPreferences.CallingForm = gfrmParentForm
                gRiskPreferences.Id = Constants.General.ADD_MODE
            End If
        Else
            ShowRiskPreferences = True
            ctlRiskPreferences.ListRiskPreferences = Me
            ctlRiskPreferences.GetCallerName = CType(sender, MenuItem).Text
            ctlRiskPreferences.Id = Constants.General.ADD_MODE
        End If
    End Sub

    ''' <summary>
    ''' Reloads after a column resize finishes; passing Me forces the reload path even if the list
    ''' has focus.
    ''' </summary>
    Private Sub lsvRiskPreferences_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        Call cmdRiskPreferences_Refresh(Me, New EventArgs)

    End Sub
    ''' <summary>
    ''' 'Sets a global instance of getDataForStocks object for getting data from server.
    ''' </summary>
    ''' <param name="sender">Type of object</param>
    ''' <param name="e">User control event arguments</param>
    ''' <remarks>The exchange of values between client(user interface) and server(Data layer) are facilitated 
    ''' by the methods in this classs</remarks>
    Private Sub ctlRiskPreferences_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Server client, login details and the product combo are set up only at run time; the
        ' display options below also apply in the designer.
        If Not blnIsInDesignMode Then

            gcltGetDataForStocks = GetDataForStocks.GetInstance
            ctlRPSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            Before_Task()
        End If
        'Set display options for the search control
        ctlRPSearchControl.ShowDeliverySegments = True
        ' The profile selector shows only if ProfileVisible was set before Load.
        ctlRPSearchControl.ShowProfile = gblnProfileVisible
        ctlRPSearchControl.DisableBuyIntra = False
        ctlRPSearchControl.ShowIntraDay = False
        ctlRPSearchControl.ShowBuySell = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_RiskPreferences
        ctlRiskPreferences.ListRiskPreferences = Me

        'Set parameters name and values
        gstrParam(RISK_PREFERENCES.Exchange) = PARAMEXCHANGE
        gstrParam(RISK_PREFERENCES.Market) = PARAMMARKET
        gstrParam(RISK_PREFERENCES.UserId) = PARAMBACKOFFICEID
        gstrParam(RISK_PREFERENCES.Product) = PARAMPRODUCT
    End Sub

    Private Sub InitializeParams()
        Dim count As Integer
        For count = 0 To gstrValue.Length - 1
            gstrValue(count) = ResourceConstants.EMPTYSTRING
        Next count

    End Sub

    ''' <summary>
    ''' After this call, mainFormClosing lets the CalledForm close for real instead of hiding it,
    ''' for example when the application shuts down.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        isMainFormProbablyClosing = True
    End Sub

    Private Sub mainFormClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Cancelling the close and hiding the form keeps the CalledForm alive for reuse and brings
        ' back the list's own form.
        If (Not isMainFormProbablyClosing) Then
            sender.hide()
            e.Cancel = True
            If (Not IsNothing(gfrmParentForm)) Then
                gfrmParentForm.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Registers Find as the host form's AcceptButton and Close as its CancelButton, only when the
    ''' form has none and the matching Use flag is on. If the form already uses these buttons but
    ''' the flag is now off, the link is removed.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)

        If MyBase.ParentForm IsNot Nothing Then
            '/////////////////////// Accept Button ///////////////////////
            If MyBase.ParentForm.AcceptButton Is Nothing Then
                If gblnUseAcceptButton Then
                    MyBase.ParentForm.AcceptButton = btnFind
                End If
            Else
                ' The window handles are compared to recognise this control's own buttons; reading
                ' Handle creates it if it does not exist yet.
                If CType(MyBase.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not gblnUseAcceptButton Then
                        MyBase.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            '/////////////////////// Cancel Button ///////////////////////
            If MyBase.ParentForm.CancelButton Is Nothing Then
                If gblnUseCancelButton Then
                    MyBase.ParentForm.CancelButton = cmdClose
                End If
            Else
                If CType(MyBase.ParentForm.CancelButton, Button).Handle.ToInt32 = cmdClose.Handle.ToInt32 Then
                    If Not gblnUseCancelButton Then
                        MyBase.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            ' Without a parent form, Find and Close are hidden.
            btnFind.Visible = False
            cmdClose.Visible = False
        End If

        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes the first selected row after an OK/Cancel confirmation. The row's Text is sent as
    ''' the f_Id value, and the list reloads only when status field 0 equals SUCCESS_FLAG. With an
    ''' empty list, nothing is shown at all.
    ''' </summary>
    Private Sub cmdRiskPreferences_Delete(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim records As RecordHelper = Nothing
        Dim lstrParam(3) As String
        Dim lstrValue(3) As String

        If ctlInheritedList.Items.Count > NumericConstants.ZERO Then

            If ctlInheritedList.SelectedItems.Count > NumericConstants.ZERO Then

                Try
                    If MyMessage.Show(ResourceConstants.DELETE_CONFIRM, MagicLibrary.MagicNumbers.EMPTYSTRING,
                            GUI.Constants.MY_TITLE, OKCANCEL_BUTTON, YESNO_ICON) = OK_RESULT Then

                        lstrParam(NumericConstants.ZERO) = f_Id
                        lstrValue(NumericConstants.ZERO) = ctlInheritedList.SelectedItems(NumericConstants.ZERO).Text
                        Dim responseFromServer As String = gcltGetDataForStocks.GetDataFromServer(SERVLET_NAME_DELETE_RISKPREFERENCES, lstrParam, lstrValue, False, Nothing)
                        records = New RecordHelper(responseFromServer)
                        If CInt(records.getField(NumericConstants.ZERO, NumericConstants.ZERO)) = Constants.General.SUCCESS_FLAG Then
                            autoListRiskPreferences()

                        Else
                            MyMessage.Show(records.getField(NumericConstants.ZERO, NumericConstants.ONE),
                                    MagicLibrary.MagicNumbers.EMPTYSTRING, GUI.Constants.MY_TITLE, NO)

                        End If
                    End If

                Catch ex As Exception
                    ' If the reply was already parsed, its message field is shown; if the request
                    ' or parsing failed first, the exception message is shown instead.
                    MyMessage.Show(If(records IsNot Nothing, records.getField(NumericConstants.ZERO, NumericConstants.ONE), ex.Message),
                                     MagicLibrary.MagicNumbers.EMPTYSTRING, GUI.Constants.MY_TITLE, NO)
                End Try
            Else
                MyMessage.Show(ResourceConstants.NO_RECORD_OPEN,
                        MagicLibrary.MagicNumbers.EMPTYSTRING, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row edits it, the same way the Edit button does.
    ''' </summary>
    Private Sub lsvRiskPreferences_ContextMenu(ByVal sender As Object, ByVal e As EventArgs) Handles ctlInheritedList.DoubleClick
        cmdRiskPreferences_Edit(sender, e)
    End Sub
#End Region

End Class
