' Windows Forms user control that lists rights-and-limits records fetched from a server and lets
' the user add, edit or delete them. Search criteria from ctlLimitsSearchControl and cboProduct
' are copied into the parallel listOfParameters and listOfValues arrays, sent through
' GetDataForStocks, and the parsed RecordHelper reply is shown in ctlInheritedList. Add, edit and
' menu actions either show the embedded ctlRightsLimits control or, when CalledForm is set, show
' that separate form and drive the RightsLimits object. Both paths use the same sequence: set the
' caller name, then the Id, then call CheckMode. The Load handler must run before any search,
' because it fills the parameter names and obtains the server helper.
Option Explicit On

Imports InheritedList
Imports SearchControl
Imports DataForStocks
Imports RecordSplitter
Imports Utilities
Imports GUI
Imports CommonDialog

Public Class ListRightLimits
    Inherits cmpUserControl

#Region "Declarations"

#Region "constants"

    Public Const SERVELET_NAME_LIST_RIGHT_LIMITS As String = "ListRightLimit"

    ''' <summary>
    ''' Member values match the array slots used by the Load handler and ShowEditMode. Exchange is 0
    ''' and the members count up to Group at 12; RLID jumps to 18, the slot that carries the record
    ''' id.
    ''' </summary>
    Public Enum RIGHT_LIMITS
        Exchange
        Market
        Segment
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        ProfileName
        ProfileId
        Group
        RLID = 18
        SIZE = 19
    End Enum
#End Region

    ''' <summary>
    ''' Backing fields for the public properties. Several setters also forward the value to
    ''' ctlRightsLimits or trigger a server query.
    ''' </summary>
    Private isMdiCHild_Renamed As Boolean
    Private dataToSegmentServer As GetDataForStocks
    Private parentFormRef As Form
    Private objRightsLimits As RightsLimits
    Private mblnDataRefresh As Boolean
    Private callingFormRef As Form
    Private newFormRef As Form
    Private ProfileId_Renamed As String
    Private profileName_Renamed As String
    Private showRightsLimits_Renamed As Boolean
    Private BackofficeId_Renamed As String
    Private loginId_Renamed As String
    ''' <summary>
    ''' Parameter names, filled once in the Load handler. Slots 0 to 12 and 18 are used; the rest
    ''' stay Nothing.
    ''' </summary>
    Private listOfParameters(21) As String
    ''' <summary>
    ''' Values sent alongside listOfParameters, slot for slot. ShowEditMode resets every slot to
    ''' STR_ALL before filling the ones it uses, so slot 8 (user) always goes out as STR_ALL.
    ''' </summary>
    Private listOfValues(21) As String
    Private loginBackOfficeIdControl As BusinessLogic
    Private profileVisible_Renamed As Boolean
    ''' <summary>
    ''' These three flags are read when the control is parented. To take effect, UseAcceptButton and
    ''' UseCancelButton must be set before the control is added to its form.
    ''' </summary>
    Private bUseAcceptButton As Boolean = True
    Private bUseCancelButton As Boolean = True
    Private bMakeDockableSearchPnl As Boolean = True

    ''' <summary>
    ''' Order matters: ShowEditMode sends the combo's selected index, not its text. Picking the
    ''' third entry (PARAMACCOUNT) sends "2".
    ''' </summary>
    Private listOfProductName() As String = {Constants.SearchConstants.PARAMSEGMENT, _
    Constants.SearchConstants.PARAMGROUP, Constants.SearchConstants.PARAMACCOUNT, STR_ALL, STR_CLIENT} ''RI_NEW

    ''' <summary>
    ''' Set by MainFormIsActuallyClosed. While it is False, CalledFormClosing cancels every close of
    ''' the called form. No code in this class sets it back to False.
    ''' </summary>
    Private blnFormCloseFromRightMeth As Boolean
#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Stores the host form and passes it on to ctlRightsLimits. The host form is also the MDI
    ''' source and the title used for messages.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            parentFormRef = Value
            Me.ctlRightsLimits.GetParentForm = Me.parentFormRef
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return isMdiCHild_Renamed
        End Get
        Set(ByVal Value As Boolean)
            Me.isMdiCHild_Renamed = Value
            Me.ctlRightsLimits.IsMdiChild = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning True runs an immediate search, passing Me as the sender so FindClicked takes the
    ''' list-refresh branch. Assigning False only stores the flag.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDataRefresh = Value
            If mblnDataRefresh Then
                Me.FindClicked(Me, New System.EventArgs())
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each assignment of a non-null form hooks its Closing event, so the close can be intercepted
    ''' and the list shown again.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return Me.newFormRef
        End Get
        Set(ByVal Value As Form)
            Me.newFormRef = Value
            If (Not Me.newFormRef Is Nothing) Then
                AddHandler Me.newFormRef.Closing, AddressOf CalledFormClosing
            End If
        End Set
    End Property

    Public Property RightsLimits() As RightsLimits
        Get
            Return Me.objRightsLimits
        End Get
        Set(ByVal Value As RightsLimits)
            Me.objRightsLimits = Value
        End Set
    End Property

    ''' <summary>
    ''' The account is pushed into the search control before GetData runs. That way the query that
    ''' follows filters on it. Assigning Nothing skips the push but still calls GetData.
    ''' </summary>
    Public Property BackofficeId() As String
        Get
            Return Me.BackofficeId_Renamed
        End Get
        Set(ByVal Value As String)
            Me.BackofficeId_Renamed = Value
            If Me.BackofficeId_Renamed IsNot Nothing Then
                Me.ctlLimitsSearchControl.SelectedAccount = Me.BackofficeId_Renamed
            End If
            Me.GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return Me.loginId_Renamed
        End Get
        Set(ByVal Value As String)
            Me.loginId_Renamed = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-null profile id triggers a query and then binds ctlRightsLimits to this list and the
    ''' new id. Assigning Nothing only clears the stored value.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return Me.ProfileId_Renamed
        End Get
        Set(ByVal Value As String)
            Me.ProfileId_Renamed = Value
            If Me.ProfileId_Renamed IsNot Nothing Then
                Me.GetData()
                Me.ctlRightsLimits.ListRightLimits = Me
                Me.ctlRightsLimits.ProfileId = Me.ProfileId_Renamed
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return Me.profileName_Renamed
        End Get
        Set(ByVal Value As String)
            Me.profileName_Renamed = Value
            Me.ctlRightsLimits.ProfileName = Me.profileName_Renamed
        End Set
    End Property

    ''' <summary>
    ''' True locks the product combo and search controls and docks the detail panel at the bottom
    ''' with a 3D border. False re-enables pnlSearch and undocks the panel; it does not re-enable
    ''' cboProduct.
    ''' </summary>
    Public Property ShowRightsLimits() As Boolean
        Get
            Return Me.showRightsLimits_Renamed
        End Get
        Set(ByVal Value As Boolean)
            Me.showRightsLimits_Renamed = Value

            If Not Me.showRightsLimits_Renamed Then
                Me.pnlSearch.Enabled = True
                Me.pnlRightLimits.BorderStyle = BorderStyle.None
                Me.pnlRightLimits.Dock = DockStyle.None
            Else
                Me.cboProduct.Enabled = False
                Me.ctlLimitsSearchControl.EnableControls(False)
                Me.pnlRightLimits.BorderStyle = BorderStyle.Fixed3D
                Me.pnlRightLimits.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return Me.profileVisible_Renamed
        End Get
        Set(ByVal value As Boolean)
            Me.profileVisible_Renamed = value
            Me.ctlRightsLimits.ProfileVisible = value
        End Set
    End Property

#Region "Button Accept/Cancel Properties"
    Public Property UseAcceptButton() As Boolean
        Get
            Return bUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            bUseAcceptButton = value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return bUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            bUseCancelButton = value
        End Set
    End Property
#End Region

#Region "Make Dockable Search Panel Visibility Property"
    Public Property MakeDockableSearchPnl() As Boolean
        Get
            Return bMakeDockableSearchPnl
        End Get
        Set(ByVal value As Boolean)
            bMakeDockableSearchPnl = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns the detail control's accept button only while ctlRightsLimits is docked; otherwise
    ''' it returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            If Me.ctlRightsLimits.Dock <> DockStyle.None Then
                Return Me.ctlRightsLimits.GetAcceptButton
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' With neither a back office id nor a profile id, the list is emptied and the account filter
    ''' is reset to STR_ALL. Otherwise the search inputs and the Find and Close buttons are
    ''' disabled, then a search runs through FindClicked with Me as sender, so ShowEditMode queries
    ''' the server.
    ''' </summary>
    Public Sub GetData()
        If Me.BackofficeId_Renamed Is Nothing And Me.ProfileId_Renamed Is Nothing Then
            Me.ctlInheritedList.Items.Clear()
            Me.ctlLimitsSearchControl.SelectedAccount = STR_ALL
            Return
        End If
        Me.ctlLimitsSearchControl.EnableControls(False)
        Me.ctlInheritedList.Enabled = True
        Me.btnFind.Enabled = False
        Me.cmdClose.Enabled = False
        Me.FindClicked(Me, New System.EventArgs())

    End Sub

    'Added for RI
    Public WriteOnly Property SetID() As String
        Set(ByVal Value As String)
            Me.ctlLimitsSearchControl.SelectedId = Value
            Me.ShowEditMode()
        End Set
    End Property

    ''' <summary>
    ''' Opens the record whose id is pstrID, but only when the list already has rows and the id is
    ''' non-blank. A non-numeric id makes CInt throw; the exception is only logged, and the user
    ''' sees nothing.
    ''' </summary>
    Public Sub DefaultOpenSelectedID(ByVal pstrID As String)
        Try
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Not String.IsNullOrEmpty(pstrID) Then
                    Me.loginId_Renamed = Me.ctlLimitsSearchControl.SelectedLoginId
                    Me.BackofficeId_Renamed = Me.ctlLimitsSearchControl.SelectedAccount
                    ' No separate form was given, so the embedded detail control is shown and
                    ' switched into edit mode for this id.
                    If Me.newFormRef Is Nothing Then
                        Me.ShowRightsLimits = True
                        Me.ctlRightsLimits.ListRightLimits = Me
                        Me.ctlRightsLimits.GetCallerName = Nothing
                        Me.ctlRightsLimits.Id = CInt(pstrID)
                        Me.ctlRightsLimits.CheckMode()
                    Else
                        If Me.isMdiCHild_Renamed Then
                            ' The called form joins the same MDI container as the host form.
                            Me.newFormRef.MdiParent = Me.parentFormRef.MdiParent
                        End If
                        Me.newFormRef.Show()
                        If (Not Me.objRightsLimits Is Nothing) Then
                            Me.objRightsLimits.GetCallerName = Nothing
                            Me.objRightsLimits.CallingForm = Me.parentFormRef
                            Me.objRightsLimits.Id = CInt(pstrID)
                            Me.objRightsLimits.CheckMode() 'EDIT_MODE
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while showing message on ListRigthLimits :default open " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Login details come from loginBackOfficeIdControl only when it and its LoginDetails are set.
    ''' The product combo is filled in either case.
    ''' </summary>
    Private Sub LoadListOfBackOfficeIds()
        If Me.loginBackOfficeIdControl IsNot Nothing Then
            If Me.loginBackOfficeIdControl.LoginDetails IsNot Nothing Then
                Me.ctlLimitsSearchControl.LoginDetails = Me.loginBackOfficeIdControl.LoginDetails
            End If
        End If
        Me.LoadProductName()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole query from the current search inputs, sends it, and reloads the list.
    ''' dataToSegmentServer must already be set by the Load handler, or the call fails.
    ''' </summary>
    Private Sub ShowEditMode()
        Me.ClearSearchValues()
        Me.listOfValues(0) = Me.ctlLimitsSearchControl.SelectedExchangeId
        Me.listOfValues(1) = Me.ctlLimitsSearchControl.SelectedMarketId
        ' Sends the product combo's position, not its text. With the default selection this is
        ' "0".
        Me.listOfValues(2) = CStr(cboProduct.SelectedIndex)   ''RI_NEW
        Me.listOfValues(3) = Me.ctlLimitsSearchControl.SelectedSymbol
        Me.listOfValues(4) = Me.ctlLimitsSearchControl.SelectedSeries
        Me.listOfValues(5) = Me.ctlLimitsSearchControl.SelectedBuySell
        Me.listOfValues(6) = Me.ctlLimitsSearchControl.SelectedInstrumentName
        Me.listOfValues(7) = Me.ctlLimitsSearchControl.SelectedOptionType
        Me.listOfValues(9) = Me.ctlLimitsSearchControl.SelectedAccount
        Me.listOfValues(10) = Me.profileName_Renamed
        Me.listOfValues(11) = Me.ProfileId_Renamed
        Me.listOfValues(12) = Me.ctlLimitsSearchControl.SelectedGroup 'RI_NEW
        Me.listOfValues(18) = Me.ctlLimitsSearchControl.SelectedId
        Dim mstrReply As String
        mstrReply = Me.dataToSegmentServer.GetDataFromServer( _
                        Constants.ListRightLimits.SERVELET_NAME_LIST_RIGHT_LIMITS, _
                        Me.listOfParameters, Me.listOfValues, False, Nothing)
        Dim rhResponse As New RecordHelper(mstrReply)
        ' Field 0 of row 0 is the status code, where 0 means success. Data rows start at
        ' ROW_DATA_START.
        If CInt(rhResponse.getField(0, 0)) = 0 Then
            Me.ctlInheritedList.AutoAdjustSize = False
            For intLoopCounter As Integer = Constants.General.ROW_DATA_START To rhResponse.records.Length - 1
                ' Columns 5 to 9 are shown as STR_OPEN instead of STR_ALL. A row holding STR_ALL
                ' in column 7 therefore displays STR_OPEN there.
                If (rhResponse.getField(intLoopCounter, 5) = STR_ALL) Then
                    rhResponse.setField(intLoopCounter, 5, STR_OPEN)
                End If
                If (rhResponse.getField(intLoopCounter, 6) = STR_ALL) Then
                    rhResponse.setField(intLoopCounter, 6, STR_OPEN)
                End If
                If (rhResponse.getField(intLoopCounter, 7) = STR_ALL) Then
                    rhResponse.setField(intLoopCounter, 7, STR_OPEN)
                End If
                If (rhResponse.getField(intLoopCounter, 8) = STR_ALL) Then
                    rhResponse.setField(intLoopCounter, 8, STR_OPEN)
                End If
                If (rhResponse.getField(intLoopCounter, 9) = STR_ALL) Then
                    rhResponse.setField(intLoopCounter, 9, STR_OPEN)
                End If
            Next
            Me.ctlInheritedList.SetMessage(rhResponse)
        Else
            'Message is returned from the server here
            CommonDialog.MyMessage.Show(rhResponse.getField(0, 1), STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_Error)
        End If
    End Sub

    ''' <summary>
    ''' Opens a blank record in add mode. The current login and account from the search control are
    ''' captured first, so the detail view can read them back through this control.
    ''' </summary>
    Private Sub AddClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.loginId_Renamed = Me.ctlLimitsSearchControl.SelectedLoginId
        Me.BackofficeId_Renamed = Me.ctlLimitsSearchControl.SelectedAccount

        If Me.newFormRef Is Nothing Then
            Me.ShowRightsLimits = True
            Me.ctlRightsLimits.ListRightLimits = Me
            Me.ctlRightsLimits.GetCallerName = STR_ADD
            Me.ctlRightsLimits.Id = Constants.General.ADD_MODE
            Me.ctlRightsLimits.CheckMode()
        Else
            If Me.isMdiCHild_Renamed Then
                Me.newFormRef.MdiParent = Me.parentFormRef.MdiParent
            End If
            Me.newFormRef.Show()
            Me.newFormRef.Activate()
            ' The called form is still shown when no RightsLimits object was supplied; it just is
            ' not put into add mode.
            If (Not Me.objRightsLimits Is Nothing) Then
                Me.objRightsLimits.GetCallerName = STR_ADD
                Me.objRightsLimits.CallingForm = Me.parentFormRef
                Me.objRightsLimits.Id = Constants.General.ADD_MODE
                Me.objRightsLimits.CheckMode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the first selected row, taking its id from that row's first column. Nothing happens on
    ''' an empty list, and a list with no selection shows a prompt.
    ''' </summary>
    Private Sub EditClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If Me.ctlInheritedList.Items.Count > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                Me.loginId_Renamed = Me.ctlLimitsSearchControl.SelectedLoginId
                Me.BackofficeId_Renamed = Me.ctlLimitsSearchControl.SelectedAccount
                If Me.newFormRef Is Nothing Then
                    Me.ShowRightsLimits = True
                    Me.ctlRightsLimits.ListRightLimits = Me
                    Me.ctlRightsLimits.GetCallerName = Nothing
                    Me.ctlRightsLimits.Id = CInt(Me.ctlInheritedList.SelectedItems(0).Text)
                    Me.ctlRightsLimits.CheckMode()
                Else
                    If Me.isMdiCHild_Renamed Then
                        Me.newFormRef.MdiParent = Me.parentFormRef.MdiParent
                    End If
                    Me.newFormRef.Show()
                    Me.newFormRef.Activate()
                    If (Not Me.objRightsLimits Is Nothing) Then
                        Me.objRightsLimits.GetCallerName = Nothing
                        Me.objRightsLimits.CallingForm = Me.parentFormRef
                        Me.objRightsLimits.Id = CInt(Me.ctlInheritedList.SelectedItems(0).Text) 'Extract from the listview.
                        Me.objRightsLimits.CheckMode() 'EDIT_MODE
                    End If
                End If
            Else
                CommonDialog.MyMessage.Show(Constants.ListRightLimits.MessageConstants.SELECT_ROW_EDIT, STR_ALL, Me.parentFormRef.Text, CommonDialog.CustomDialogIcons.MY_Error)

            End If
        End If
    End Sub

    ''' <summary>
    ''' A search needs either a specific record id or a specific login. When both are STR_ALL or
    ''' Nothing, the user is told to pick one and no query is sent.
    ''' </summary>
    Private Sub FindClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        If Me.ctlLimitsSearchControl.SelectedId = STR_ALL OrElse Me.ctlLimitsSearchControl.SelectedId Is Nothing Then
            If Me.ctlLimitsSearchControl.SelectedLoginId = STR_ALL OrElse Me.ctlLimitsSearchControl.SelectedLoginId Is Nothing Then
                CommonDialog.MyMessage.Show(Constants.ListRightLimits.MessageConstants.SELECT_LOGINID_ACCOUNT_BRANCH_SEARCH, STR_ALL, Me.parentFormRef.Text, CommonDialog.CustomDialogIcons.MY_Error)
                Return
            End If
        End If

        ' Programmatic calls pass Me, so they always refresh. A button press arrives with btnFind
        ' as sender; if the list still has focus, for example when Enter triggers the accept
        ' button, the selected row is opened for editing instead.
        If Not CType(Me.ctlInheritedList, Control).Focused OrElse sender.GetType() = Me.GetType() _
        Then
            Me.ShowEditMode()
        Else
            Me.EditClicked(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Public entry point for other screens to requery with the current inputs. It skips
    ''' FindClicked's selection check.
    ''' </summary>
    Public Sub RefreshMe()
        Me.ShowEditMode()
    End Sub

    Private Sub CloseClicked(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        If Me.parentFormRef IsNot Nothing Then
            Me.parentFormRef.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared by three context menu items. The clicked item's text becomes the caller name, telling
    ''' the detail view which kind of record to add.
    ''' </summary>
    Private Sub AddSecurityClicked(ByVal sender As Object, ByVal e As EventArgs) Handles mntContextUserDetail.Click, mntContextUserGroup.Click, mntContextSecurity.Click
        Me.loginId_Renamed = Me.ctlLimitsSearchControl.SelectedLoginId
        Me.BackofficeId_Renamed = Me.ctlLimitsSearchControl.SelectedAccount
        If Me.newFormRef Is Nothing Then
            Me.ShowRightsLimits = True
            Me.ctlRightsLimits.ListRightLimits = Me
            Me.ctlRightsLimits.GetCallerName = CType(sender, System.Windows.Forms.MenuItem).Text
            Me.ctlRightsLimits.Id = Constants.General.ADD_MODE
            Me.ctlRightsLimits.CheckMode()
        Else
            If Me.isMdiCHild_Renamed Then
                Me.newFormRef.MdiParent = Me.parentFormRef.MdiParent
            End If
            Me.newFormRef.Show()
            If Not Me.objRightsLimits Is Nothing Then
                Me.objRightsLimits.GetCallerName = CType(sender, System.Windows.Forms.MenuItem).Text
                Me.objRightsLimits.CallingForm = Me.parentFormRef
                Me.objRightsLimits.Id = Constants.General.ADD_MODE
                Me.objRightsLimits.CheckMode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the search after the user resizes a column, which sends a new server query.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        Me.FindClicked(Me, New System.EventArgs())
    End Sub

    'Added for RI_NEW
    ''' <summary>True only while the forms designer hosts the list, where no server is reached.</summary>
    Private ReadOnly Property IsServerConnected As Boolean
        Get
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property

    ''' <summary>
    ''' At design time no server helper or login details are fetched; only the display settings and
    ''' parameter names below are applied.
    ''' </summary>
    Private Sub ListRightLimits_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsServerConnected Then
            dataToSegmentServer = GetDataForStocks.GetInstance
            ctlLimitsSearchControl.LoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
            LoadListOfBackOfficeIds()
        End If
        ctlLimitsSearchControl.ShowDeliverySegments = True
        ctlLimitsSearchControl.ShowProfile = profileVisible_Renamed
        ctlLimitsSearchControl.DisableBuyIntra = False
        ctlLimitsSearchControl.ShowIntraDay = False
        ctlLimitsSearchControl.ShowBuySell = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_RIGHTLIMITS
        ctlRightsLimits.ListRightLimits = Me
        ' Each name's slot must match the slot ShowEditMode fills in listOfValues, because the
        ' server pairs the two arrays by position.
        listOfParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        listOfParameters(1) = Constants.SearchConstants.PARAMMARKET
        listOfParameters(2) = Constants.SearchConstants.PARAMSEGMENT
        listOfParameters(3) = Constants.SearchConstants.PARAMSYMBOL
        listOfParameters(4) = Constants.SearchConstants.PARAMSERIES
        listOfParameters(5) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        listOfParameters(6) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        listOfParameters(7) = Constants.SearchConstants.PARAMOPTIONTYPE
        listOfParameters(8) = Constants.SearchConstants.PARAMUSER
        listOfParameters(9) = Constants.SearchConstants.PARAMACCOUNT
        listOfParameters(10) = Constants.SearchConstants.PARAMPROFILENAME
        listOfParameters(11) = Constants.RightLimitBean.f_PfId
        listOfParameters(12) = Constants.SearchConstants.PARAMGROUP
        listOfParameters(18) = Constants.RightLimitBean.f_Id
    End Sub  'RI_NEW

    ''' <summary>
    ''' Every slot becomes STR_ALL, so any criterion not set later in ShowEditMode means no filter.
    ''' </summary>
    Private Sub ClearSearchValues()
        Dim i As Integer
        For i = 0 To listOfValues.Length - 1
            listOfValues(i) = STR_ALL
        Next i
    End Sub

    ''' <summary>
    ''' Must be called before closing the called form for real; otherwise CalledFormClosing keeps
    ''' that form open.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        Me.blnFormCloseFromRightMeth = True
    End Sub

    ''' <summary>
    ''' Unless the real close was announced, the close is cancelled and the host form is shown
    ''' again. Before that, ShowDeleteParameter is called late-bound on the closing form, so that
    ''' form's type must expose it.
    ''' </summary>
    Private Sub CalledFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not Me.blnFormCloseFromRightMeth Then
            sender.ShowDeleteParameter()
            e.Cancel = True
            If Not IsNothing(Me.parentFormRef) Then
                Me.parentFormRef.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the control is placed in or removed from a form. It claims the form's accept
    ''' and cancel buttons when the form has none and the matching Use flag is set. It releases them
    ''' when they are already this control's buttons and the flag is off. Buttons are compared by
    ''' window handle.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If bUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Me.btnFind
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnFind.Handle.ToInt32 AndAlso Not bUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If bUseCancelButton Then
                    Me.ParentForm.CancelButton = Me.cmdClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.cmdClose.Handle.ToInt32 AndAlso Not bUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If


        Else
            ' Without a parent form, Find and Close have nothing to act on, so they are hidden.
            Me.btnFind.Visible = False
            Me.cmdClose.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    'Added for RI_NEW -- Load Product Name
    Private Sub LoadProductName()
        ' Items already in the combo are skipped, so repeated calls do not duplicate entries.
        ' Selecting index 0 makes the first entry (PARAMSEGMENT) the default.
        Dim _len As Integer = listOfProductName.Length - 1
        For count As Integer = 0 To _len
            If Not cboProduct.Items.Contains(listOfProductName(count)) Then
                cboProduct.Items.Add(listOfProductName(count))
            End If
        Next
        cboProduct.SelectedIndex = 0
    End Sub

    'RI_NEW
    Private Sub DeleteClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Deletes the first selected row after a Yes/No confirmation, sending only slot 0 of the
        ' four-slot arrays: the row's id.
        Dim rhResultSet As RecordSplitter.RecordHelper = Nothing
        Dim message As String = Nothing
        Dim strFields() As String = New String(3) {}
        Dim strFieldValues() As String = New String(3) {}
        If Me.ctlInheritedList.Items.Count > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show(Constants.ListRightLimits.MessageConstants.SELECT_RECORD_DELETE, STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_Information)
            Else
                Try
                    If CommonDialog.MyMessage.Show(Constants.ListRightLimits.MessageConstants.CONFIR_DELETE_RECORD, STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogButtons.MY_Yes_No, CommonDialog.CustomDialogIcons.MY_Question) = CommonDialog.CustomDialogResults.MY_Yes Then

                        strFields(0) = Constants.RightLimitBean.f_Id
                        strFieldValues(0) = Me.ctlInheritedList.SelectedItems(0).Text 'AccountId
                        message = Me.dataToSegmentServer.GetDataFromServer( _
                        Constants.RightsLimits.SERVLET_NAME_DELETE_RIGHTSLIMITS, _
                        strFields, strFieldValues, False, Nothing)
                        rhResultSet = New RecordSplitter.RecordHelper(message)
                        ' On success the list is requeried so the deleted row disappears. Any
                        ' other status shows the server's message from field 1 of row 0.
                        If CInt(rhResultSet.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                            Me.ShowEditMode()
                        Else
                            'Message is returned from the server here
                            CommonDialog.MyMessage.Show(rhResultSet.getField(0, 1), STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_Error)
                        End If
                    End If
                Catch ex As Exception
                    ' If the reply was already parsed when the error occurred, the server's
                    ' message is shown; otherwise the exception text is shown.
                    If rhResultSet IsNot Nothing Then
                        CommonDialog.MyMessage.Show(rhResultSet.getField(0, 1), STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_Error)
                    Else
                        CommonDialog.MyMessage.Show(ex.Message, STR_ALL, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.MY_Error)
                    End If
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row behaves like the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ctlInheritedList.DoubleClick
        Me.EditClicked(sender, e)
    End Sub

End Class
