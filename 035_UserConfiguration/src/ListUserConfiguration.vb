' Lists user configuration records filtered by back-office id and profile name, and lets the user
' find, add, edit and delete them. Each server call goes through the GetDataForStocks proxy with
' parallel field-name and value arrays. The reply is parsed by RecordHelper: field (0,0) holds a
' status and field (0,1) a message. Add and Edit show the detail form held in CalledForm, pass the
' Id through the UserConfigurationDetails object and call SetUserConfigurationDetails. The proxy,
' parent form, detail form and details object must be set before the buttons are used.
Imports System.ComponentModel
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports GUI
Imports CommonDialog

Public Class ListUserConfiguration
    Inherits cmpUserControl

    ''' <summary>
    ''' Proxy for every server request; FillListView and btnDelete_Click use it without a null
    ''' check, so it must be assigned through GetDataFromServer first.
    ''' </summary>
    Private pdServerProxy As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Form hosting this control: its MdiParent is searched for open MDI children, it becomes the
    ''' details object's CallingForm, and Close closes it.
    ''' </summary>
    Private pdParentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Detail form shown by Add and Edit; its Closing event is routed to ListUserConfig_Closing.
    ''' </summary>
    Private pdCalledForm As System.Windows.Forms.Form
    Private pdIsMdiChild As Boolean
    Private pdBusinessObject As BusinessLogic
    Private pdLoginDetails As UtilityLoginDetails
    Private pdUserConfiguration As UserConfigurationDetails
    ''' <summary>
    ''' These flags are read only in OnParentChanged, so changing them after the control is placed
    ''' on a form has no effect until the parent changes again.
    ''' </summary>
    Private pdUseAcceptButton As Boolean = True
    Private pdUseCancelButton As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Add Events Here
        AddEventHandlers()
    End Sub

#Region " Properties "

    Public Property BusinessLayer() As BusinessLogic
        Get
            Return pdBusinessObject
        End Get
        Set(ByVal Value As BusinessLogic)
            pdBusinessObject = Value
        End Set
    End Property

    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return pdLoginDetails
        End Get
        Set(ByVal Value As UtilityLoginDetails)
            pdLoginDetails = Value
            ' Forwarded so the back-office selector, whose SubUserBackOfficeId feeds FillListView,
            ' works with the same login.
            ctlBackOfficeId.LoginDetails = Value
        End Set
    End Property

    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            ' Delegates to the details object, so UserConfiguration must be set before this is
            ' read.
            Return pdUserConfiguration.GetAcceptButton
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            pdParentForm = Value
        End Set
    End Property

    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return pdServerProxy
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            pdServerProxy = Value
        End Set
    End Property

    Public Property CalledForm() As System.Windows.Forms.Form
        Get
            Return pdCalledForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            pdCalledForm = Value

            If pdCalledForm IsNot Nothing Then
                ' Each assignment of a non-null form attaches the handler, so closing the detail
                ' form goes through ListUserConfig_Closing.
                AddHandler pdCalledForm.Closing, AddressOf ListUserConfig_Closing
            End If
        End Set
    End Property

    Public Property UserConfiguration() As UserConfigurationDetails
        Get
            Return pdUserConfiguration
        End Get
        Set(ByVal Value As UserConfigurationDetails)
            pdUserConfiguration = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return pdIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            pdIsMdiChild = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return pdUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            pdUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return pdUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            pdUseCancelButton = Value
        End Set
    End Property


#End Region

#Region " Add Event Handlers "

    ''' <summary>
    ''' Restricts keystrokes in the profile-name box with the shared handler before any filter text
    ''' reaches FillListView.
    ''' </summary>
    Private Sub AddEventHandlers()
        'This is to add validations to the textboxes in the control.
        'To add specific validations for a textbox, create a new sub 
        'say TextBox1_KeyPress and handle it in that sub.
        AddHandler txtProfileName.KeyPress, AddressOf UtilityKeyEvents.TextBox_SpecialCustom_KeyPress

    End Sub

#End Region

#Region " Handle Events Raised By Other Modules "

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' With an empty list nothing happens; with items but no selection the user is asked to
        ' select one. Only the first selected item is edited.
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If pdCalledForm IsNot Nothing Then
                    If pdCalledForm.MdiParent IsNot Nothing Then
                        Dim mic As Form

                        ' Looks for the detail form among the MDI children by comparing window
                        ' handles; if it is already open it is activated and reloaded with the
                        ' selected Id instead of being shown again.
                        For Each mic In pdParentForm.MdiParent.MdiChildren
                            If pdCalledForm.Handle.GetHashCode = mic.Handle.GetHashCode Then
                                mic.Activate()

                                pdUserConfiguration.CallingForm = pdParentForm
                                pdUserConfiguration.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                                pdUserConfiguration.SetUserConfigurationDetails()
                                Return
                            End If
                        Next
                    End If
                    ' Otherwise the detail form becomes a sibling MDI child when IsMdiChild is
                    ' set, and is then shown and loaded.
                    If pdIsMdiChild Then
                        pdCalledForm.MdiParent = pdParentForm.MdiParent
                    End If

                    pdCalledForm.Show()

                    If pdUserConfiguration IsNot Nothing Then
                        pdUserConfiguration.CallingForm = pdParentForm
                        ' The first column must hold a number within Integer range, or CInt
                        ' throws.
                        pdUserConfiguration.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                        pdUserConfiguration.ListUserConfiguration = Me
                        pdUserConfiguration.SetUserConfigurationDetails()
                    End If

                End If
            Else
                MyMessage.Show(My.Resources.Resource_UserConfig.MESSAGE_SELECTIONS_TO_EDIT, My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            End If
        End If


    End Sub

#End Region

#Region " Button Handlers "

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If pdCalledForm IsNot Nothing Then
            If pdCalledForm.MdiParent IsNot Nothing Then
                Dim mic As Form

                ' Same handle search as Edit; a disposed child is replaced by a new search form
                ' before the comparison.
                For Each mic In pdParentForm.MdiParent.MdiChildren
                    If mic.IsDisposed Then
                        mic = New Search.frmUserSearch()
                    End If
                    If pdCalledForm.Handle.GetHashCode = mic.Handle.GetHashCode Then
                        mic.Activate()

                        pdUserConfiguration.CallingForm = pdParentForm
                        ' An already open detail form is switched to add mode through the ADD_MODE
                        ' constant.
                        pdUserConfiguration.Id = Constants.General.ADD_MODE
                        pdUserConfiguration.SetUserConfigurationDetails()
                        Return
                    End If
                Next
            End If
            If pdIsMdiChild Then
                pdCalledForm.MdiParent = pdParentForm.MdiParent
            End If

            pdCalledForm.Show()

            pdUserConfiguration.CallingForm = pdParentForm
            ' A newly shown form starts with no Id and the default text for both profile and user
            ' ids.
            pdUserConfiguration.Id = Nothing
            pdUserConfiguration.ProfileId = My.Resources.Resource_UserConfig.DEFAULT_TEXT
            pdUserConfiguration.UserId = My.Resources.Resource_UserConfig.DEFAULT_TEXT
            pdUserConfiguration.ListUserConfiguration = Me
            pdUserConfiguration.SetUserConfigurationDetails()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim reply As String
        Dim recordHelp As RecordHelper = Nothing
        ' VB array bounds are upper indexes, so each array has four slots; only slot 0 is filled
        ' and the rest are sent as Nothing.
        Dim sFields(3) As String
        Dim values(3) As String

        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                MyMessage.Show(My.Resources.Resource_UserConfig.MESSAGE_SELECT_TO_DELETE, My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Else
                Try
                    If MyMessage.Show(My.Resources.Resource_UserConfig.MESSAGE_CONFIRM_DELETE, My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                        sFields(0) = Constants.UserConfigurationBean.f_Id
                        values(0) = ctlInheritedList.SelectedItems.Item(0).Text

                        ' Sends the selected row's first-column Id to the delete servlet; on the
                        ' success flag the list is reloaded from the server with the current
                        ' filters.
                        reply = pdServerProxy.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_DELETE_USERCONFIGURATION, sFields, values, False, Nothing)
                        recordHelp = New RecordSplitter.RecordHelper((reply))
                        If Convert.ToInt16(recordHelp.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            recordHelp = Nothing
                            FillListView()
                        Else
                            MyMessage.Show(recordHelp.getField(0, 1), My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
                        End If
                    End If
                Catch ex As Exception
                    ' If the reply was parsed before the failure, the server's message in field
                    ' (0,1) is shown in place of the exception text.
                    If recordHelp IsNot Nothing Then
                        MyMessage.Show(recordHelp.getField(0, 1), My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
                    Else
                        MyMessage.Show(ex.Message, My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
                    End If
                End Try
            End If
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Public Sub FillListView()
        ' Five slots, of which only the back-office id and the trimmed profile name are filled.
        Dim sFields(4) As String
        Dim values(4) As String
        Dim reply As String
        Dim recordHelp As RecordHelper = Nothing
        Try
            sFields(0) = Constants.UserBean.f_BackOfficeId
            values(0) = ctlBackOfficeId.SubUserBackOfficeId
            sFields(1) = Constants.SearchConstants.PARAMPROFILENAME
            values(1) = txtProfileName.Text.Trim()
            ' Only the request is guarded; a failed call shows the exception and leaves the list
            ' as it was.
            reply = pdServerProxy.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_LIST_USERCONFIGURATION, sFields, values, False, Nothing)

        Catch ex As Exception
            MyMessage.Show(ex.Message, My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            Return
        End Try

        ' Parsing and the Int16 conversion of the status are outside the Try, so a reply without a
        ' numeric status raises to the caller.
        recordHelp = New RecordHelper((reply))

        ' Status 0 means the reply carries rows, and the whole raw reply, not the parsed helper,
        ' is passed to the list; any other status shows the message in field (0,1).
        If Convert.ToInt16(recordHelp.getField(0, 0)) = 0 Then
            'data exists
            ctlInheritedList.AutoAdjustSize = False
            ctlInheritedList.SetMessage(reply)
        Else
            MyMessage.Show(recordHelp.getField(0, 1), My.Resources.Resource_UserConfig.DEFAULT_TEXT, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Set by MainFormIsActuallyClosed and never cleared, so every later Closing of the detail form
    ''' is allowed to proceed.
    ''' </summary>
    Private _AboutToClose As Boolean
    Public Sub MainFormIsActuallyClosed()
        _AboutToClose = True
    End Sub

    Private Sub ListUserConfig_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Prevent the user from closing the program by closing the mainform.
        If Not _AboutToClose Then
            'De-activate all child forms
            sender.DeActivateChildForms()
            ' Cancelling keeps the detail form instance alive so Add and Edit can reuse it, and
            ' the parent list form is brought back instead.
            e.Cancel = True
            If Not IsNothing(pdParentForm) Then
                pdParentForm.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            ' Enter triggers Find only when the form has no accept button yet; if btnFind already
            ' is the accept button and UseAcceptButton is now False, it is removed. An accept
            ' button belonging to another control is left alone.
            If Me.ParentForm.AcceptButton Is Nothing Then
                If pdUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnFind
                End If
            Else
                ' The cast assumes the form's accept button is a Button.
                If CType(Me.ParentForm.AcceptButton, System.Windows.Forms.Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not pdUseAcceptButton Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            ' Same rule for Escape with btnClose and UseCancelButton.
            If Me.ParentForm.CancelButton Is Nothing Then
                If pdUseCancelButton Then
                    Me.ParentForm.CancelButton = btnClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, System.Windows.Forms.Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If Not pdUseCancelButton Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If

        End If

        ' The base call comes last, after the buttons are wired.
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the hosting form, not the detail form; nothing happens if GetParentForm was never
        ' set.
        If pdParentForm IsNot Nothing Then
            pdParentForm.Close()
        End If
    End Sub

#End Region


End Class
