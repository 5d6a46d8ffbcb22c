' Lists dealer certificates in a search grid and lets the user find, add, edit and delete them
' through server requests. Load fills the parameter names in listSearchParams. Each find resets
' and refills the parallel listEncodedParamValues from the selections in ctlInheritedList, sends
' the list request and hands the raw reply to ctlSearchControl. Add and edit either open an
' external form set through CalledForm and DealerCertificate, or dock the embedded
' ctlDealerCertificate at the bottom. Setting BackOfficeId or ProfileId calls GetData and so
' queries the server, which needs the request object that only Load assigns.
Imports GUI
Imports GUI.enText
Imports DataForStocks
Imports CommonDialog
Imports RecordSplitter
Imports Utilities

Imports GUI.Constants

Public Class ListDealerCertificate
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Parameter names sent with the list request, indexed by DEALER_CERTIFICATE. New String(4)
    ''' gives five slots, 0 to 4, and Load fills slots 0 to 3.
    ''' </summary>
    Private listSearchParams() As String = New String(4) {}
    ''' <summary>
    ''' Values sent alongside listSearchParams, slot for slot. Every find clears them in
    ''' ResetGetDataForServerParams and then refills them from the current selections.
    ''' </summary>
    Private listEncodedParamValues() As String = New String(4) {}

    ''' <summary>
    ''' Server request object. Load assigns it only outside the designer, so a find made before Load
    ''' fails and is reported through the catch in DoRefreshhandler.
    ''' </summary>
    Private objGetDataForStocks As GetDataForStocks

    ''' <summary>
    ''' Form hosting this list. It is shown again when an external edit form is hidden, gives its
    ''' MdiParent to opened forms, and is handed to the edit view as CallingForm.
    ''' </summary>
    Private frmCallingForm As Form
    ''' <summary>
    ''' Edit view paired with frmNewForm. Its Id and CheckMode are set each time that form is
    ''' opened.
    ''' </summary>
    Private objDealerCertificate As DealerCertificate

    ''' <summary>
    ''' Slot positions in the two parameter arrays: Exchange 0, Market 1, BackOfficeId 2, DCID 3,
    ''' SIZE 4.
    ''' </summary>
    Public Enum DEALER_CERTIFICATE
        Exchange = 0
        Market
        BackOfficeId
        DCID
        SIZE
    End Enum


    ''' <summary>
    ''' External edit form. When set, edit and add open it; when Nothing, they use the embedded
    ''' ctlDealerCertificate instead.
    ''' </summary>
    Private frmNewForm As Form
    ''' <summary>
    ''' Last value written to DoRefresh; only that setter reads it.
    ''' </summary>
    Private updateGrid As Boolean
    Private m_profileId As String
    Private m_profileName As String
    Private m_showDealerCertificate As Boolean
    Private m_BackOfficeId As String
    Private m_LoginId As String
    ''' <summary>
    ''' When True, an opened edit form takes the calling form's MdiParent.
    ''' </summary>
    Private blnIsMdiChild As Boolean
    Private objBusinessLogic As Utilities.BusinessLogic

    ''' <summary>
    ''' Backs ProfileVisible, which also forwards the value to the embedded control.
    ''' </summary>
    Private m_authorised As Boolean
    ''' <summary>
    ''' These three default to True. OnParentChanged reads the first two to decide whether btnFind
    ''' and cmdClose become the parent form's accept and cancel buttons.
    ''' </summary>
    Private m_UseAcceptButton As Boolean = True
    Private m_UseCancelButton As Boolean = True
    Private m_MakeSearchPnlDockable As Boolean = True
    ' The list and delete requests, and the status and message of a failed or empty list reply.
    Private Const SCREEN_LIST_DEALERCERTIFICATE As String = "ListDealerCertificates"
    Private Const SCREEN_DELETE_DEALERCERTIFICATE As String = "DeleteDealerCertificate"
    Private Const conFAIL As String = "1"
    Private Const conNoData As String = "No Record Found"

    ''' <summary>True only while the forms designer hosts the list, where no server is reached.</summary>
    Private ReadOnly Property conSRA As Boolean
        Get
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property


#Region "Form Events"

    Public Sub New()
        Dim ProcName As String = enText.ec("冲本崱")


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


#Region "Properties"

    ''' <summary>
    ''' Returns the embedded control's accept button only while pnlDealerCertificate is docked,
    ''' which ShowDealerCertificate = True does by docking it at Bottom; otherwise it returns
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            If Me.pnlDealerCertificate.Dock <> DockStyle.None Then
                Return Me.ctlDealerCertificate.GetAcceptButton
            End If
            Return Nothing
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As Form)
            frmCallingForm = Value
            ctlDealerCertificate.GetParentForm = frmCallingForm
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = blnIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            blnIsMdiChild = Value
            ctlDealerCertificate.IsMdiChild = blnIsMdiChild
        End Set
    End Property

    ''' <summary>
    ''' Setting a form hooks its Closing event to ClosingHandler. Closing that form then only hides
    ''' it until MainFormIsActuallyClosed is called.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            CalledForm = frmNewForm
        End Get
        Set(ByVal Value As Form)
            frmNewForm = Value
            If Not frmNewForm Is Nothing Then AddHandler frmNewForm.Closing, AddressOf ClosingHandler
        End Set
    End Property

    Public Property DealerCertificate() As DealerCertificate
        Get
            DealerCertificate = objDealerCertificate
        End Get
        Set(ByVal Value As DealerCertificate)
            objDealerCertificate = Value
        End Set
    End Property

    ''' <summary>
    ''' Writing True runs a find at once; writing False only records the value.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            updateGrid = Value
            If updateGrid Then
                Me.DoRefreshhandler(Me, New EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-null id is pushed into ctlInheritedList, and GetData is then called for any value.
    ''' When ProfileId is also Nothing, GetData only clears the grid.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return m_BackOfficeId
        End Get
        Set(ByVal Value As String)
            m_BackOfficeId = Value
            If Not m_BackOfficeId Is Nothing Then
                Me.ctlInheritedList.SelectedAccount = m_BackOfficeId
            End If
            Call GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return m_LoginId
        End Get
        Set(ByVal Value As String)
            m_LoginId = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-null id loads the list first, then links the embedded control back to this list and
    ''' gives it the id. Nothing changes no control.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return m_profileId
        End Get
        Set(ByVal Value As String)
            m_profileId = Value
            If Not m_profileId Is Nothing Then
                Call GetData()
                Me.ctlDealerCertificate.ListDealerCertificate = Me
                Me.ctlDealerCertificate.ProfileId = m_profileId
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return m_profileName
        End Get
        Set(ByVal Value As String)
            m_profileName = Value
            If Not m_profileName Is Nothing Then
                Me.ctlDealerCertificate.ProfileName = m_profileName
            End If

        End Set
    End Property

    ''' <summary>
    ''' False enables the search panel and undocks the certificate panel. True disables the
    ''' inherited list's controls and docks the panel at the bottom, 380 high, with the embedded
    ''' control filling it.
    ''' </summary>
    Public Property ShowDealerCertificate() As Boolean
        Get
            Return m_showDealerCertificate
        End Get
        Set(ByVal Value As Boolean)
            m_showDealerCertificate = Value

            If Not m_showDealerCertificate Then
                Me.pnlFind.Enabled = True
                Me.pnlDealerCertificate.BorderStyle = System.Windows.Forms.BorderStyle.None
                Me.pnlDealerCertificate.Dock = System.Windows.Forms.DockStyle.None
            Else
                Me.ctlInheritedList.EnableControls(False)
                Me.pnlDealerCertificate.Height = 380
                Me.ctlDealerCertificate.Dock = DockStyle.Fill
                Me.pnlDealerCertificate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                Me.pnlDealerCertificate.Dock = System.Windows.Forms.DockStyle.Bottom
            End If

        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return m_authorised
        End Get
        Set(ByVal Value As Boolean)
            m_authorised = Value
            Me.ctlDealerCertificate.ProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return m_UseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            m_UseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return m_UseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            m_UseCancelButton = Value
        End Set
    End Property

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return m_MakeSearchPnlDockable
        End Get
        Set(ByVal Value As Boolean)
            m_MakeSearchPnlDockable = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' With neither a back-office id nor a profile id there is nothing to search on, so the account
    ''' selection is reset and the grid emptied. Otherwise the search panel is enabled, btnFind and
    ''' cmdClose are disabled, and a find runs at once.
    ''' </summary>
    Public Sub GetData()
        If m_BackOfficeId Is Nothing And m_profileId Is Nothing Then
            Me.ctlInheritedList.SelectedAccount = enText.ec("武")
            Me.ctlSearchControl.Items.Clear()
            Return
        End If

        Me.pnlFind.Enabled = True
        Me.ctlInheritedList.EnableControls(False)

        Me.ctlSearchControl.Enabled = True
        Me.btnFind.Enabled = False
        Me.cmdClose.Enabled = False

        Me.DoRefreshhandler(Me, New EventArgs)

    End Sub


    ''' <summary>
    ''' Handles btnFind and is also called by GetData, DoRefresh and after a delete. If the grid has
    ''' focus, the call is treated as an edit of the selected row instead of a new search.
    ''' </summary>
    Private Sub DoRefreshhandler(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        Try
            If Not ctlSearchControl.Focused() Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' Clear every value slot so selections from the previous find are not sent again.
                ResetGetDataForServerParams()
                Me.ctlSearchControl.Items.Clear()


                ' Exchange and market are sent only when the selection differs from the text
                ' enText.ec returns here. Otherwise their slots keep the reset value.
                If Me.ctlInheritedList.SelectedExchangeId <> enText.ec("戓") Then
                    Me.listEncodedParamValues(DEALER_CERTIFICATE.Exchange) = Me.ctlInheritedList.SelectedExchangeId
                End If
                If Me.ctlInheritedList.SelectedMarketId <> enText.ec("戓") Then
                    Me.listEncodedParamValues(DEALER_CERTIFICATE.Market) = Me.ctlInheritedList.SelectedMarketId
                End If

                Me.listEncodedParamValues(DEALER_CERTIFICATE.BackOfficeId) = Me.ctlInheritedList.SelectedAccount
                Me.listEncodedParamValues(DEALER_CERTIFICATE.DCID) = Me.ctlInheritedList.SelectedId

                ' RecordHelper parses the reply; field (0,0) is read as the status and field (0,1)
                ' as the message.
                Dim returnString As String = Me.objGetDataForStocks.GetDataFromServer(SCREEN_LIST_DEALERCERTIFICATE, Me.listSearchParams, Me.listEncodedParamValues, False, Nothing)

                Dim recordHandler As RecordHelper = New RecordHelper(returnString)

                ' The grid gets the raw reply unless the status is conFAIL or the message is
                ' conNoData. For example, a reply with status "1" shows its message in a dialog
                ' and leaves the grid empty, since it was cleared above.
                If Not recordHandler.getField(0, 0) = conFAIL And Not recordHandler.getField(0, 1) = conNoData Then
                    Me.ctlSearchControl.SetMessage(returnString)
                Else
                    CommonDialog.MyMessage.Show(recordHandler.getField(0, 1), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
                End If
                Me.Cursor = System.Windows.Forms.Cursors.Default
            Else
                Me.ctlSearchControl_ItemDoubleClicked(sender, e)
            End If
        Catch ex As Exception
            ' Any failure, including an unset request object, restores the cursor and shows the
            ' exception text.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
        End Try

    End Sub

    ''' <summary>
    ''' Sets each of the five value slots to the same enText.ec text, including the SIZE slot that
    ''' no find fills.
    ''' </summary>
    Private Sub ResetGetDataForServerParams()
        Dim index As Integer
        For index = 0 To Me.listEncodedParamValues.Length - 1
            Me.listEncodedParamValues(index) = enText.ec("武")
        Next

    End Sub

    ''' <summary>
    ''' Handles btnEdit and double-clicks forwarded from ctlInheritedList. An empty grid does
    ''' nothing, and rows with none selected bring up a notice. The first selected row's text is
    ''' converted to the integer certificate Id, so text that is not a number throws here.
    ''' </summary>
    Private Sub ctlSearchControl_ItemDoubleClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.ctlSearchControl.Items.Count > 0 Then
            If Me.ctlSearchControl.SelectedItems.Count > 0 Then
                If Not (frmNewForm Is Nothing) Then

                    If Me.blnIsMdiChild Then
                        frmNewForm.MdiParent = frmCallingForm.MdiParent
                    End If

                    Me.objDealerCertificate.Height = Me.objDealerCertificate.Height + 40
                    Me.objDealerCertificate.Width = Me.objDealerCertificate.Width + 10

                    ' The form is shown and activated first, and only then does the view receive
                    ' its calling form, Id and CheckMode.
                    frmNewForm.Show()
                    frmNewForm.Activate()

                    If Not (Me.objDealerCertificate Is Nothing) Then
                        Me.objDealerCertificate.CallingForm = frmCallingForm
                        Me.objDealerCertificate.Id = CType(Me.ctlSearchControl.SelectedItems(0).Text, Integer)
                        Me.objDealerCertificate.CheckMode()
                    End If

                Else
                    ' internal Dealer Certificate control is used.
                    Me.ShowDealerCertificate = True
                    Me.ctlDealerCertificate.ListDealerCertificate = Me
                    Me.ctlDealerCertificate.Id = CType(Me.ctlSearchControl.SelectedItems(0).Text, Integer)
                    Me.ctlDealerCertificate.CheckMode()
                End If
            Else
                CommonDialog.MyMessage.Show(enText.ec("弙媲巪弾弜崋彝忆抁徎弛寠弨悳帋弰岜弾崊崱庝徑彝帴幎巹弙弭崱幉"), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
            End If
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click

    End Sub

    ''' <summary>
    ''' Adds a certificate by passing Id 0 to the edit view before CheckMode. The selected account
    ''' and login are captured first.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.m_BackOfficeId = Me.ctlInheritedList.SelectedAccount
        m_LoginId = Me.ctlInheritedList.SelectedLoginId

        If Not (frmNewForm Is Nothing) Then

            ' When the external form already has an MDI parent, it is looked for among the calling
            ' form's MDI children by window handle. If found, it is activated and reset for a new
            ' record without being shown again.
            If Not Me.frmNewForm.MdiParent Is Nothing Then
                Dim frmFormToBeActivated As Form
                Dim Form As Form = Me.frmNewForm
                For Each frmFormToBeActivated In Me.frmCallingForm.MdiParent.MdiChildren
                    'Check if the specific user details form is already open
                    If Form.Handle.GetHashCode = frmFormToBeActivated.Handle.GetHashCode Then
                        frmFormToBeActivated.Activate()

                        If Not (Me.objDealerCertificate Is Nothing) Then
                            Me.objDealerCertificate.CallingForm = frmCallingForm
                            Me.objDealerCertificate.Id = 0
                            Me.objDealerCertificate.CheckMode()
                        End If
                        Return
                    End If
                Next frmFormToBeActivated
            End If

            If Me.blnIsMdiChild Then
                frmNewForm.MdiParent = frmCallingForm.MdiParent
            End If

            Me.objDealerCertificate.Height = Me.objDealerCertificate.Height + 40
            Me.objDealerCertificate.Width = Me.objDealerCertificate.Width + 10

            frmNewForm.Show()
            frmNewForm.Activate()

            If Not (Me.objDealerCertificate Is Nothing) Then
                Me.objDealerCertificate.CallingForm = frmCallingForm
                Me.objDealerCertificate.Id = 0
                Me.objDealerCertificate.CheckMode()
            End If
        Else
            ' internal Dealer Certificate control is used.
            Me.ShowDealerCertificate = True
            Me.ctlDealerCertificate.ListDealerCertificate = Me
            Me.ctlDealerCertificate.Id = 0
            Me.ctlDealerCertificate.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Outside the designer, this gets the shared request object and login details. The parameter
    ''' names are set in either mode, one per DEALER_CERTIFICATE slot.
    ''' </summary>
    Private Sub ListDealerCertificate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not (conSRA) Then
            Me.objGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            Me.ctlInheritedList.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        End If

        Me.ctlSearchControl.ScreenId = Constants.ScreenConstants.SCREEN_LIST_DEALERCERTIFICATE
        Me.listSearchParams(DEALER_CERTIFICATE.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        Me.listSearchParams(DEALER_CERTIFICATE.Market) = Constants.SearchConstants.PARAMMARKET
        Me.listSearchParams(DEALER_CERTIFICATE.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        Me.listSearchParams(DEALER_CERTIFICATE.DCID) = Constants.DealerCertificate.f_Id

        Me.ctlDealerCertificate.ListDealerCertificate = Me
    End Sub

    ''' <summary>
    ''' Set by MainFormIsActuallyClosed. Until then, ClosingHandler cancels every close of the
    ''' external form.
    ''' </summary>
    Private bolCloseFlag As Boolean

    ''' <summary>
    ''' Lets the external form really close and closes the embedded control.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()

        bolCloseFlag = True
        Me.ctlDealerCertificate.Close()
    End Sub

    ''' <summary>
    ''' Unless bolCloseFlag is set, cancels the close, hides the form and shows the calling form
    ''' again.
    ''' </summary>
    Private Sub ClosingHandler(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not bolCloseFlag Then
            ' sender is typed Object, so this Hide call is late-bound.
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(frmCallingForm) Then
                frmCallingForm.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' When the new parent form has no accept or cancel button, btnFind and cmdClose take those
    ''' roles if the matching Use flag is True. When the roles already belong to them and the flag
    ''' is False, they are released. Buttons are matched by window handle.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If Me.m_UseAcceptButton Then
                    Me.ParentForm.AcceptButton = Me.btnFind
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnFind.Handle.ToInt32 Then
                    If Not Me.m_UseAcceptButton Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If

                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If Me.m_UseCancelButton Then
                    Me.ParentForm.CancelButton = Me.cmdClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32() = Me.cmdClose.Handle.ToInt32() Then
                    If Not Me.m_UseCancelButton Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            ' this code takes care of the instance in which 
            ' the button is used in a MDI environment.
            ' in such an instance, the parent form is not known when
            ' the screen is loaded since the control is added programmatically
            ' and the Parentform property is null
            ' this code will make sure that the combination of the findbutton and 
            ' findbutton hidden button is available even in such an instance.

            Me.btnFind.Visible = False
            Me.cmdClose.Visible = False

        End If


        MyBase.OnParentChanged(e)
    End Sub


    ''' <summary>
    ''' Deletes the first selected certificate after a Yes/No/Cancel prompt, and only Yes sends the
    ''' request. The four-slot arrays (Dim (3) gives indices 0 to 3) carry just the Id in slot 0. If
    ''' field (0,0), read as an integer, equals SUCCESS_FLAG, a fresh find runs; otherwise the
    ''' reply's message is shown.
    ''' </summary>
    Private Sub btnDeleteDelegateProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim myRecordHelper As RecordHelper = Nothing
        Dim response As String
        Dim answer As CommonDialog.CustomDialogResults
        Dim selectionParam(3) As String
        Dim selectionValue(3) As String
        If Me.ctlSearchControl.Items.Count > 0 Then
            If Me.ctlSearchControl.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show(enText.ec("弙媲巪弾弜崋彝忆抁徎弛寠弨悳帋弰岜弾崊崱庝徑彝帴幎巹弙弭崱幉"), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_WARNING)
            Else
                Try
                    answer = CommonDialog.MyMessage.Show(enText.ec("崥弙弽弿弽幎峄岜弾弭弽弳弽幎庤彨崋幈"), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogButtons.MY_MESSAGE_AS_YESNOCANCEL, CommonDialog.CustomDialogIcons.MY_MESSAGE_EXCLAMATION)
                    If answer = CommonDialog.CustomDialogResults.Yes Then
                        selectionParam(0) = Constants.DealerCertificate.f_Id
                        selectionValue(0) = Me.ctlSearchControl.SelectedItems(0).Text
                        response = Me.objGetDataForStocks.GetDataFromServer(SCREEN_DELETE_DEALERCERTIFICATE, selectionParam, selectionValue, False, Nothing)
                        myRecordHelper = New RecordHelper(response)
                        If CInt(myRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            Me.DoRefreshhandler(Me, New EventArgs)
                        Else
                            CommonDialog.MyMessage.Show(myRecordHelper.getField(0, 1), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
                        End If
                    End If
                Catch ex As Exception
                    ' A failure after the reply was parsed, such as a status that is not a number,
                    ' shows the reply's message. Earlier failures show the exception text.
                    If myRecordHelper Is Nothing Then
                        CommonDialog.MyMessage.Show(ex.Message, enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
                    Else
                        CommonDialog.MyMessage.Show(myRecordHelper.getField(0, 1), enText.ec("武"), MY_TITLE, CommonDialog.CustomDialogIcons.MY_MESSAGE_INFORMATION)
                    End If
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the inherited list acts like the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Me.ctlSearchControl_ItemDoubleClicked(sender, e)
    End Sub

End Class
