' A user control that lists trading-rights records fetched from the server and opens an editor to
' add or edit them. Load fills the request field names, the level and permission combos and the
' data-access instance. btnFind_Click resets every criterion to "All", overlays the chosen search
' filters and sends both parallel arrays to the list servlet, then hands the raw reply to the
' list. Setting BackOfficeId or ProfileId runs GetData, which locks the filters and runs that
' search. The editor is either the embedded ctlTradingRights docked at the bottom or a separate
' CalledForm, and that form is only hidden on close until MainFormIsActuallyClosed sets
' mblnClickClose.
Imports System.ComponentModel
Imports Constants
Imports Constants.General
Imports GUI.Constants
Imports CommonDialog
Imports GUI
Imports DataForStocks
Imports Infrastructure

Imports SearchControl
Imports RecordSplitter

Public Class ListTradingRights

    Inherits GUI.cmpUserControl
#Region "Inherited List Row Position "
    ''' <summary>
    ''' Member order is the index into both mstrGridRecord and mstrSelectedData, so a name and its
    ''' value share a position. SIZE is the arrays' upper bound, so a member added before SIZE grows
    ''' both arrays, but Load must also give it a field name.
    ''' </summary>
    Public Enum TRADING_RIGHTS
        Exchange
        Segment
        Market
        BackOfficeId
        Symbol
        InstrumentName
        Series
        OptionType
        ProfileName
        ProfileId
        TRID
        TRPermissions
        TRUserLevel

        SIZE
    End Enum
#End Region

#Region "User Defined Data Types"
    ''' <summary>
    ''' These numbers match the IDs of the User, Group and System entries that Load puts in
    ''' cboTRLevel.
    ''' </summary>
    Public Enum LEVEL
        RIGHTS_FOR_INDIVIDUAL = 1
        RIGHTS_FOR_GROUP = 2
        RIGHTS_FOR_SYSTEM = 3
    End Enum

    ''' <summary>
    ''' These numbers match the IDs that Load gives the permission entries in cboTRPermission: 1
    ''' blocked, 3 unblocked, 2 partial.
    ''' </summary>
    Public Enum PERMISSION
        COMPLETELY_BLOCKED = 1
        PARTILLY_BLOCKED = 2
        COMPLETE_GRANT = 3
    End Enum
#End Region
    ''' <summary>
    ''' Server field names for the list request, indexed by TRADING_RIGHTS and filled once in Load.
    ''' </summary>
    Dim mstrGridRecord(TRADING_RIGHTS.SIZE) As String
    ''' <summary>
    ''' Filter values sent with the list request, in the same positions as mstrGridRecord, rebuilt
    ''' on each search.
    ''' </summary>
    Dim mstrSelectedData(TRADING_RIGHTS.SIZE) As String
    Dim mGetDataforstock As GetDataForStocks
    ''' <summary>
    ''' The form hosting this list. It is closed by cmdClose, shown again when the called form is
    ''' hidden, and its MdiParent is used to place the called form.
    ''' </summary>
    Dim mfrmParent As System.Windows.Forms.Form
    ''' <summary>
    ''' The editor instance driven by Add and Edit. It is set apart from CalledForm, which is the
    ''' form actually shown.
    ''' </summary>
    Dim mfrmTradingRights As TradingRights
    Dim mfrmParentForm As Form
    Dim mblnIsMdiChild As Boolean = False
    Dim mblnDoRefresh As Boolean
    Dim mstrProfileId, mstrProfileName As String
    Dim mblnShowTradingRights As Boolean
    Dim mstrloginID, mstrbackoffice As String
    Private objBusiness As Utilities.BusinessLogic
    Dim mblnProfileVisible As Boolean
    Dim mblnUseAcceptButton As Boolean = True

    ''' <summary>
    ''' Backs UseCancelButton and decides whether OnParentChanged makes cmdClose the parent form's
    ''' cancel button.
    ''' </summary>
    Dim mblnUserControl As Boolean = True
    Dim mblnMakeSearchPnlDockable As Boolean = True
    ''' <summary>
    ''' Labels for cboProduct. Their position matters, because btnFind_Click turns indexes 1 to 4
    ''' into segment offsets 50, 60, 70 and 80.
    ''' </summary>
    Dim mintTradingRightLevels() As String = {"[All]", "Group Trading Rights", "Individual TradingRights", "Common Trading Rights", "By Input"}
    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed, so MainFormIsClosing keeps cancelling the close
    ''' of the called form.
    ''' </summary>
    Dim mblnClickClose As Boolean

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get

            ' The panel is docked only while ShowTradingRights is True, so the embedded editor's
            ' accept button is exposed only while that editor is visible.
            If pnlTradingRights.Dock <> DockStyle.None Then Return ctlTradingRights.GetAcceptButton
            Return Nothing
        End Get
    End Property
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mfrmParent = Value
            ' Passed straight on so the embedded editor refers to the same host form.
            ctlTradingRights.GetParentForm = mfrmParent
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIsMdiChild = Value
            ctlTradingRights.IsMdiChild = mblnIsMdiChild
        End Set
    End Property
    Public Property CalledForm() As System.Windows.Forms.Form
        Get
            Return mfrmParentForm
        End Get

        Set(ByVal Value As System.Windows.Forms.Form)
            mfrmParentForm = Value
            If Not (mfrmParentForm Is Nothing) Then
                ' From now on, closing the called form goes through MainFormIsClosing, which hides
                ' the form instead of closing it.
                AddHandler mfrmParentForm.Closing, AddressOf MainFormIsClosing

            End If
        End Set
    End Property

    Public Property TradingRights() As TradingRights
        Get
            Return mfrmTradingRights
        End Get
        Set(ByVal Value As TradingRights)
            mfrmTradingRights = Value
        End Set
    End Property
    Public WriteOnly Property DoRefresh() As Boolean
        Set(Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then
                ' True re-runs the current search at once. False only stores the flag.
                btnFind_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrbackoffice
        End Get
        Set(ByVal Value As String)
            mstrbackoffice = Value
            ' Nothing skips updating the search control, but GetData still runs. With no profile
            ' bound either, it resets the account to "All" and clears the list.
            If Not mstrbackoffice Is Nothing Then
                ctlSearchControl.SelectedAccount = mstrbackoffice
            End If
            GetData()

        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrloginID
        End Get
        Set(Value As String)
            mstrloginID = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ' Nothing only stores the value. Otherwise the list is loaded for the profile first
            ' and then the embedded editor gets the back-reference and the profile.
            If Not mstrProfileId Is Nothing Then
                GetData()
                ctlTradingRights.ListTradingRights = Me
                ctlTradingRights.ProfileId = mstrProfileId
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
                ctlTradingRights.ProfileName = mstrProfileName
            End If
        End Set
    End Property

    Public Property ShowTradingRights() As Boolean
        Get
            Return mblnShowTradingRights
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTradingRights = Value
            If Not mblnShowTradingRights Then
                pnlFind.Enabled = True
                ' A list bound to an account or profile keeps its search fields locked, as GetData
                ' left them.
                If mstrbackoffice Is Nothing And mstrProfileId Is Nothing Then ctlSearchControl.EnableControls(True)
                cboProduct.Enabled = True
                cboTrLevel.Enabled = True
                cbotrPermission.Enabled = True
                pnlTradingRights.BorderStyle = BorderStyle.None
                pnlTradingRights.Dock = DockStyle.None
            Else
                ctlSearchControl.EnableControls(False)
                cboProduct.Enabled = False
                cboTrLevel.Enabled = False
                cbotrPermission.Enabled = False
                ' Fixed height of 380 pixels for the editor panel while it is docked at the bottom
                ' of the control.
                pnlTradingRights.Height = 380
                ctlTradingRights.Dock = DockStyle.Fill
                pnlTradingRights.BorderStyle = BorderStyle.Fixed3D
                pnlTradingRights.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean

        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlTradingRights.ProfileVisible = Value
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
            Return mblnUserControl
        End Get
        Set(ByVal Value As Boolean)
            mblnUserControl = Value
        End Set
    End Property


    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblnMakeSearchPnlDockable
        End Get
        Set(ByVal Value As Boolean)
            mblnMakeSearchPnlDockable = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' With no account and no profile bound, it resets the account filter and empties the list
    ''' without calling the server. Otherwise it locks the search fields, disables Find and Close,
    ''' and runs btnFind_Click directly, so the query still goes out although the button is
    ''' disabled.
    ''' </summary>
    Public Sub GetData()
        If (mstrbackoffice Is Nothing And mstrProfileId Is Nothing) Then
            ctlSearchControl.SelectedAccount = "All"
            ctlInheritedList.Items.Clear()
        Else
            Me.pnlFind.Enabled = True
            ctlSearchControl.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False
            btnFind_Click(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The Contains check stops repeated Loads from adding the labels twice. The order of the
    ''' labels fixes the indexes that btnFind_Click maps to segment offsets.
    ''' </summary>
    Private Sub initializetrlevel()
        Dim imax As Integer = mintTradingRightLevels.Length - 1
        For i As Integer = 0 To imax
            If Not cboProduct.Items.Contains(mintTradingRightLevels(i)) Then
                cboProduct.Items.Add(mintTradingRightLevels(i))
            End If
        Next
        ' Index 0 is "[All]", which adds no offset to the segment.
        cboProduct.SelectedIndex = 0
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strData As String


        Dim TRSegmentHelper As RecordHelper
        Dim selitem As TRItem
        Dim selindex As Integer
        Try
            ' Enter pressed while the list has focus reaches this handler through the parent
            ' form's AcceptButton, so in that case it opens the selected record for editing
            ' instead of searching.
            If Not ctlInheritedList.Focused Then
                Cursor = Cursors.WaitCursor
                ' Every criterion starts as "All", so any filter left unset goes to the server as
                ' a wildcard.
                InitMSelectedData()
                ctlInheritedList.Items.Clear()

                If ctlSearchControl.SelectedExchangeId <> "0" Then mstrSelectedData(TRADING_RIGHTS.Exchange) = ctlSearchControl.SelectedExchangeId
                ' A level offset is added to the segment id. For example, segment 3 with
                ' "Individual TradingRights" (index 2) gives 63, and no segment with "Common
                ' Trading Rights" (index 3) gives 70.
                If ctlSearchControl.SelectedSegmentId <> 0 Then
                    selindex = ctlSearchControl.SelectedSegmentId
                    If cboProduct.SelectedIndex <> 0 Then
                        If cboProduct.SelectedIndex = 1 Then
                            selindex += 50
                        ElseIf cboProduct.SelectedIndex = 2 Then
                            selindex += 60
                        ElseIf cboProduct.SelectedIndex = 3 Then
                            selindex += 70
                        ElseIf cboProduct.SelectedIndex = 4 Then
                            selindex += 80
                        End If
                    End If
                Else

                    If cboProduct.SelectedIndex <> 0 Then
                        If cboProduct.SelectedIndex = 1 Then
                            selindex = 50
                        ElseIf cboProduct.SelectedIndex = 2 Then
                            selindex = 60
                        ElseIf cboProduct.SelectedIndex = 3 Then
                            selindex = 70
                        ElseIf cboProduct.SelectedIndex = 4 Then
                            selindex = 80
                        End If
                    End If
                End If

                ' Zero, meaning no segment and the "[All]" level, leaves the segment as "All".
                If selindex <> "0" Then mstrSelectedData(TRADING_RIGHTS.Segment) = selindex
                If ctlSearchControl.SelectedMarketId <> "0" Then mstrSelectedData(TRADING_RIGHTS.Market) = ctlSearchControl.SelectedMarketId


                ' The account is always sent as it stands, including the search control's "All"
                ' value.
                mstrSelectedData(TRADING_RIGHTS.BackOfficeId) = ctlSearchControl.SelectedAccount

                If ctlSearchControl.SelectedSymbol <> "All" Then mstrSelectedData(TRADING_RIGHTS.Symbol) = ctlSearchControl.SelectedSymbol
                If ctlSearchControl.SelectedInstrumentName <> "All" Then mstrSelectedData(TRADING_RIGHTS.InstrumentName) = ctlSearchControl.SelectedInstrumentName
                If ctlSearchControl.SelectedSeries <> "All" Then mstrSelectedData(TRADING_RIGHTS.Series) = ctlSearchControl.SelectedSeries
                If ctlSearchControl.SelectedOptionType <> "All" Then mstrSelectedData(TRADING_RIGHTS.OptionType) = ctlSearchControl.SelectedOptionType
                ' Profile name, profile id and record id replace the "All" default with whatever
                ' is currently stored, without any check.
                mstrSelectedData(TRADING_RIGHTS.ProfileName) = mstrProfileName
                mstrSelectedData(TRADING_RIGHTS.ProfileId) = mstrProfileId
                mstrSelectedData(TRADING_RIGHTS.TRID) = ctlSearchControl.SelectedId

                ' The first entry of each combo has ID "All", so choosing it sends the same value
                ' as the default. No selection at all leaves the default in place.
                selitem = cboTRPermission.SelectedItem
                If Not selitem Is Nothing Then mstrSelectedData(TRADING_RIGHTS.TRPermissions) = selitem.ID

                selitem = Nothing
                selitem = cboTRLevel.SelectedItem
                If Not selitem Is Nothing Then mstrSelectedData(TRADING_RIGHTS.TRUserLevel) = selitem.ID
                ' Field names and values are sent as two parallel arrays of the same length.
                strData = mGetDataforstock.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT, mstrGridRecord, mstrSelectedData, False, Nothing)
                TRSegmentHelper = New RecordHelper(strData)
                ' Row 0 of the reply is a status row: field 0 is the flag and field 1 the message.
                ' A failure or an empty result shows that message and leaves the list empty,
                ' because it was cleared above.
                If TRSegmentHelper.getField(0, 0) <> SUCCESS_FLAG Or TRSegmentHelper.getField(0, 1) = STR_NO_RECORD_FOUND Then
                    MyMessage.Show(TRSegmentHelper.getField(0, 1), "All", MY_TITLE, CustomDialogIcons.Error)
                Else
                    ctlInheritedList.SetMessage(strData)
                End If

                Cursor = Cursors.Default
            Else
                ' An exception thrown from the edit path, such as a non-numeric id in CInt, is
                ' caught by this handler's Catch.
                btnEdit_Click(sender, e)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "All", MY_TITLE, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub InitMSelectedData()
        Dim iCount As Integer
        For iCount = 0 To mstrSelectedData.Length - 1
            mstrSelectedData(iCount) = "All"
        Next
    End Sub

    ''' <summary>
    ''' Does nothing on an empty list. The first selected item's text must be a numeric id for CInt.
    ''' With a CalledForm the separate form is shown, otherwise the embedded editor is docked in.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If mfrmParentForm IsNot Nothing Then
                    If mblnIsMdiChild Then mfrmParentForm.MdiParent = mfrmParent.MdiParent

                    ' Each edit enlarges the editor form by 40 pixels high and 10 wide before it
                    ' is shown.
                    mfrmTradingRights.Height += 40
                    mfrmTradingRights.Width += 10
                    mfrmParentForm.Show()
                    mfrmParentForm.Activate()
                    If Not mfrmTradingRights Is Nothing Then
                        mfrmTradingRights.CallingForm = mfrmParent
                        mfrmTradingRights.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mfrmTradingRights.CheckMode()
                    End If
                Else
                    Me.ShowTradingRights = True
                    ctlTradingRights.ListTradingRights = Me
                    ctlTradingRights.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlTradingRights.CheckMode()
                End If

            Else
                MyMessage.Show(STR_SELECT_ONE_TRADING_RIGHT_ID, "All", MY_TITLE, CustomDialogIcons.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing the host form can reach MainFormIsClosing only for the called form, not for this
    ''' host.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If Not mfrmParent Is Nothing Then
            mfrmParent.Close()

        End If
    End Sub

    ''' <summary>
    ''' The account and login chosen in the search control are stored first, so the new record
    ''' starts from the current selection.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mstrbackoffice = ctlSearchControl.SelectedAccount
        mstrloginID = ctlSearchControl.SelectedLoginId

        If Not mfrmParentForm Is Nothing Then
            If Not mfrmParentForm.MdiParent Is Nothing Then
                ' The called form is matched by window handle among the MDI children. If it is
                ' already open, it is activated, reset with no Id, and the method returns without
                ' resizing it again.
                For Each Form As Form In mfrmParent.MdiParent.MdiChildren
                    If mfrmParentForm.Handle.GetHashCode = Form.Handle.GetHashCode Then
                        Form.Activate()
                        If Not mfrmTradingRights Is Nothing Then
                            mfrmTradingRights.CallingForm = mfrmParent
                            mfrmTradingRights.Id = Nothing
                            mfrmTradingRights.CheckMode()
                        End If
                        Exit Sub
                    End If
                Next
            End If
            ' Reached when the called form is not yet an MDI child. It is placed under the host's
            ' MDI parent, grown by 140 by 10 pixels and shown with the Id cleared.
            If mblnIsMdiChild Then mfrmParentForm.MdiParent = mfrmParent.MdiParent
            mfrmTradingRights.Height += 140
            mfrmTradingRights.Width += 10
            mfrmParentForm.Show()
            mfrmParentForm.Activate()
            If Not mfrmTradingRights Is Nothing Then
                mfrmTradingRights.CallingForm = mfrmParent
                mfrmTradingRights.Id = Nothing
                mfrmTradingRights.CheckMode()
            End If
        Else
            ' Without a separate form, the embedded editor is docked in and given no Id.
            Me.ShowTradingRights = True
            ctlTradingRights.ListTradingRights = Me
            ctlTradingRights.Id = Nothing
            ctlTradingRights.CheckMode()
        End If

    End Sub

    Private Sub ListTradingRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The data-access instance, the login details and the level labels are set only when the
        ' static connection flag is off. The searches depend on mGetDataforstock set here.
        If Not General.GetStaticConnectionStringFlag Then
            mGetDataforstock = GetDataForStocks.GetInstance
            ctlSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            initializetrlevel()
        End If
        ctlSearchControl.ShowProfile = mblnProfileVisible
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADINGRIGHTS

        ' Each TRADING_RIGHTS position gets the server field name that its value in
        ' mstrSelectedData is sent under.
        mstrGridRecord(TRADING_RIGHTS.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrGridRecord(TRADING_RIGHTS.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrGridRecord(TRADING_RIGHTS.Market) = Constants.SearchConstants.PARAMMARKET
        mstrGridRecord(TRADING_RIGHTS.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrGridRecord(TRADING_RIGHTS.Symbol) = Constants.TradingRights.f_Symbol
        mstrGridRecord(TRADING_RIGHTS.InstrumentName) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrGridRecord(TRADING_RIGHTS.Series) = Constants.SearchConstants.PARAMSERIES
        mstrGridRecord(TRADING_RIGHTS.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrGridRecord(TRADING_RIGHTS.ProfileName) = Constants.SearchConstants.PARAMPROFILENAME
        mstrGridRecord(TRADING_RIGHTS.ProfileId) = Constants.TradingRights.f_PfId
        mstrGridRecord(TRADING_RIGHTS.TRID) = Constants.TradingRights.f_Id
        mstrGridRecord(TRADING_RIGHTS.TRPermissions) = Constants.AccesscontrolConstants.PARAMTRADINGRIGHTPERMISSIONS
        mstrGridRecord(TRADING_RIGHTS.TRUserLevel) = Constants.TradingRights.f_UserLevel

        ctlTradingRights.ListTradingRights = Me

        ' Both combos show TRItem.Display, and btnFind_Click sends TRItem.ID.
        cboTRLevel.DisplayMember = "Display"
        cboTRPermission.DisplayMember = "Display"
        cboTRLevel.Items.Clear()
        cboTRLevel.Items.Add(New TRItem("All", "All Permissions"))
        ' The listed order is Group, User, System, while the IDs 2, 1 and 3 follow the LEVEL enum.
        cboTRLevel.Items.Add(New TRItem(2, "Group"))
        cboTRLevel.Items.Add(New TRItem(1, "User"))
        cboTRLevel.Items.Add(New TRItem(3, "System"))
        cboTRPermission.Items.Clear()
        cboTRPermission.Items.Add(New TRItem("All", "All Permissions"))
        cboTRPermission.Items.Add(New TRItem(1, "Completely Blocked"))
        ' "Completely Unblocked" is ID 3 and comes before "Partially Unblocked" (ID 2), matching
        ' PERMISSION values rather than list order.
        cboTRPermission.Items.Add(New TRItem(3, "Completely Unblocked"))
        cboTRPermission.Items.Add(New TRItem(2, "Partially Unblocked"))

    End Sub
    Public Sub setThemeColors(ByVal gintFontR As Integer, ByVal gintFontG As Integer, ByVal gintFontB As Integer)

        ' CByte throws for any component outside 0 to 255.
        lblLevel.ForeColor = Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
        lblPermission.ForeColor = Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
    End Sub
    ''' <summary>
    ''' The flag must be set before the editor closes, so MainFormIsClosing lets a real close
    ''' through.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnClickClose = True
        ctlTradingRights.Close()

    End Sub

    ''' <summary>
    ''' Until mblnClickClose is set, closing the called form is cancelled: the form is hidden and
    ''' the host is shown again, so Add and Edit reuse the same form instance.
    ''' </summary>
    Private Sub MainFormIsClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If mblnClickClose = False Then
            Call sender.Hide
            e.Cancel = True
            If Not IsNothing(mfrmParent) Then
                mfrmParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' On a parent form, Find and Close become its accept and cancel buttons only if those slots
    ''' are empty and the flags allow it. If the slots already hold these same buttons, compared by
    ''' window handle, and a flag is off, they are released. With no parent form, both buttons are
    ''' hidden.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not ParentForm Is Nothing Then

            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then ParentForm.AcceptButton = btnFind
            Else
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then ParentForm.AcceptButton = Nothing
                End If
            End If
            If ParentForm.CancelButton Is Nothing Then
                If mblnUserControl Then ParentForm.CancelButton = cmdClose
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = cmdClose.Handle.ToInt32 Then
                    If Not mblnUserControl Then ParentForm.CancelButton = Nothing
                End If
            End If
        Else
            btnFind.Visible = False
            cmdClose.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes up to 25 selected records in one request. Their ids are joined with SPLIT_TEXT into
    ''' the Id field, for example ids 4, 7 and 9 become 4, SPLIT_TEXT, 7, SPLIT_TEXT, 9. The
    ''' confirmation is asked before the limit is checked.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim strData As String
        Dim helper As RecordHelper = Nothing
        Dim Fieldname(3) As String
        Dim FieldValue(3) As String
        Dim tempstr As String

        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                MyMessage.Show(STR_SELECT_ONE_TRADING_RIGHT_ID, "All", MY_TITLE, CustomDialogIcons.Warning)
            Else
                Try
                    If MyMessage.Show(STR_CONFIRM_DELETE, "All", MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                        ' split data
                        Fieldname(0) = Constants.TradingRights.f_Id
                        FieldValue(0) = ctlInheritedList.SelectedItems(0).Text
                        Dim count As Integer
                        tempstr = "All"
                        count = ctlInheritedList.SelectedItems.Count
                        ' More than 25 selected rows ends the delete after the user has confirmed,
                        ' and nothing is sent to the server.
                        If count > 25 Then

                            MyMessage.Show(STR_LIMIT_EXCEEDED_DELETE, "All", MY_TITLE, CustomDialogIcons.Error)

                            Exit Sub
                        End If
                        For i As Integer = 0 To count - 1
                            If i <> 0 Then
                                tempstr = tempstr + SPLIT_TEXT + ctlInheritedList.SelectedItems(i).Text
                            Else
                                tempstr = ctlInheritedList.SelectedItems(i).Text
                            End If
                        Next
                        FieldValue(0) = tempstr


                        'Send request with UserDetails for Validation & Connect to the Database. 
                        strData = mGetDataforstock.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_DELETE_TRADING_RIGHT, Fieldname, FieldValue, False, Nothing)
                        helper = New RecordHelper(strData)
                        ' On success the search is re-run so the deleted rows disappear. A
                        ' non-numeric status makes CInt throw, and the Catch then shows the
                        ' reply's message.
                        If CInt(helper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            btnFind_Click(Me, New EventArgs)
                        Else
                            MyMessage.Show(helper.getField(0, 1), "All", MY_TITLE, CustomDialogIcons.Error)
                        End If
                    End If
                Catch ex As Exception
                    ' Once a reply has been parsed, its message is shown rather than the exception
                    ' text.
                    If helper Is Nothing Then
                        MyMessage.Show(ex.Message, "All", MY_TITLE, CustomDialogIcons.Error)
                    Else
                        MyMessage.Show(helper.getField(0, 1), "All", MY_TITLE, CustomDialogIcons.Error)
                    End If
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Double-clicking a row opens it the same way as the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        btnEdit_Click(sender, e)
    End Sub
    ''' <summary>
    ''' After a column resize or move finishes, the list is re-queried from the server with the
    ''' current filters.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs)
    End Sub
End Class
