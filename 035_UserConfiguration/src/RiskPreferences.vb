' Edits one risk-preference record for a user: exchange, market and product selections plus
' eighteen Margin/MTM flag checkboxes packed into one bit value. The Load handler resets the
' controls, fetches the shared helpers, fills the exchange and market combos and gives each flag
' checkbox its bit in Tag. PreEditUserRiskPreferences then either fetches the record for Id from
' the server and maps its fields onto controls by control name without its three-character prefix,
' or, in add mode, copies the ids held by the ListRiskPreferences owner. Submit validates the
' choices, builds an empty record with SetFlagData, fills it through PreEditControlsUpdate and
' sends it to the add or edit servlet. Afterwards it closes the host form and re-shows the caller,
' or tells the owner to hide the panel and reload.
Imports Utilities.UtilitiesHelper
Imports Utilities.ScriptCollection
Imports Utilities.Script
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports System.Collections.ObjectModel
Imports Search
Imports GUI
Imports DataForStocks
Imports CommonDialog

Public Class RiskPreferences
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Holds a header row of column names and a data row; replaced by the server reply when an
    ''' existing record is loaded and by the SetFlagData layout on submit.
    ''' </summary>
    Private mobjRecord As RecordHelper
    ''' <summary>
    ''' Starts at -1 and is compared with ADD_MODE to choose between loading or updating an existing
    ''' record and adding a new one, so Id must be set before PreEditUserRiskPreferences is called.
    ''' </summary>
    Private mintId As Long = -1
    Private mstrCallerName As String

    ''' <summary>
    ''' Members take the values 0 to 4, so No_Of_Keys_To_Check equals the number of keys listed
    ''' before it.
    ''' </summary>
    Public Enum ValidCombinationKeys
        User
        Exchange
        Segment
        Group
        No_Of_Keys_To_Check
    End Enum

    Public Enum Limit
        UserLevel
        UserGroupLevel
        DefaultLevel
    End Enum
    ''' <summary>
    ''' Order is part of the stored data: the product field holds the position in this array,
    ''' written by PreEditControlsUpdate and read back by PostLoad, so reordering would change what
    ''' saved records mean. Position 0 is the selection placeholder.
    ''' </summary>
    Private mProducts() As String = {Constants.General.SELECT_Combo, Constants.General.PRODUCT_TYPE_MTF, Constants.General.PRODUCT_TYPE_PTST, Constants.General.PRODUCT_TYPE_T2T, Constants.General.PRODUCT_TYPE_MIS}

    Private mSegments() As String = {Constants.General.SELECT_Combo, Constants.General.SEGMENT_VALUE_INTRADAY, Constants.General.SEGMENT_VALUE_CR}
    Private mintLevel As Integer
    Private mstrOrderKeyValues()() As String
    ''' <summary>
    ''' Gates the two id text boxes' TextChanged handlers; while False, filling one id box does not
    ''' blank the other.
    ''' </summary>
    Private mblnPageLoad As Boolean

    Private mSearch As frmUserSearch
    Private mblnProductLoad As Boolean
    ''' <summary>
    ''' Set True while a search result fills both id boxes, so their TextChanged handlers do not
    ''' blank each other.
    ''' </summary>
    Private mblnUserLoad As Boolean
    Private mblnMdiChild As Boolean
    ''' <summary>
    ''' Server gateway for the pre-edit, add and edit requests; assigned only in the Load handler on
    ''' a non-trading PC.
    ''' </summary>
    Dim mobjDataForStocks As DataForStocks.GetDataForStocks
    Private mParentForm As System.Windows.Forms.Form
    Private mobjRiskPreferences As RiskPreferences
    Private mobjCollection As ListRiskPreferences
    Private mstrProfileId As String
    Private mstrProfileName As String
    ''' <summary>
    ''' Maps exchange and market names to ids and fills their combos; assigned only in the Load
    ''' handler on a non-trading PC, and most combo handlers call it directly.
    ''' </summary>
    Private objUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared, so every instance sees the helper as last assigned by whichever instance ran its
    ''' Load handler.
    ''' </summary>
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mblnProfileVisible As Boolean
    Private mintExchangeRiskLimitMode As Integer = -1
    ''' <summary>
    ''' Read only in OnParentChanged, so a change takes effect at the next parent change.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mobjSearchContract As frmSearchContracts

    Public ReadOnly Property GetAcceptButton() As Button
        Get
            GetAcceptButton = Me.btnSubmit
        End Get
    End Property

    'Inherited from parentform
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As System.Windows.Forms.Form)
            Me.mParentForm = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return Me.mblnMdiChild
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnMdiChild = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, submit and cancel close the host form and re-show this form; when Nothing, the
    ''' ListRiskPreferences owner is told to hide the panel instead.
    ''' </summary>
    Private callerForm As System.Windows.Forms.Form
    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            CallingForm = callerForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            callerForm = value
        End Set
    End Property

    ''' <summary>
    ''' Owner list: supplies the login and back-office ids in add mode and receives the DoRefresh,
    ''' ShowRiskPreferences and GetData calls after submit or cancel.
    ''' </summary>
    Public Property ListRiskPreferences() As ListRiskPreferences
        Get
            Return Me.mobjCollection
        End Get
        Set(ByVal Value As ListRiskPreferences)
            Me.mobjCollection = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return Me.mstrProfileId
        End Get
        Set(ByVal Value As String)
            Me.mstrProfileId = Value
            Dim objControlCollection As Control.ControlCollection
            objControlCollection = Me.Controls
            ' Setting a profile resets every control, clearing all checkboxes and combo
            ' selections.
            Call EnableDisable(objControlCollection, True)
            If Not Me.mobjCollection Is Nothing Then
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return Me.mstrProfileName
        End Get
        Set(ByVal Value As String)
            Me.mstrProfileName = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return Me.mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnProfileVisible = Value
        End Set
    End Property
    Public Property UseAcceptButton() As Boolean
        Get
            Return Me.mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return Me.mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnUseCancelButton = Value
        End Set
    End Property

    Public Property Level() As Integer
        Get
            Return mintLevel
        End Get
        Set(ByVal Value As Integer)
            mintLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs from the constructor once the designer controls exist. Both search dialogs are created
    ''' once here with their SelectionFinished events wired; the product list built here reflects
    ''' the market combo before the Load handler fills it, and is rebuilt on each market change.
    ''' </summary>
    Private Sub InitializedUI()
        cboURPExchange.DropDownStyle = ComboBoxStyle.DropDownList
        cboURPProduct.DropDownStyle = ComboBoxStyle.DropDownList
        mblnPageLoad = True


        mSearch = New frmUserSearch
        AddHandler mSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        mobjSearchProfile = New frmProfileSearch
        AddHandler mobjSearchProfile.SelectionFinished, AddressOf ReceiveSelectedProfile

        PopulateProducts()
    End Sub

    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property


    ''' <summary>
    ''' Copies the loaded record into the controls. Each top-level text box gets the field named by
    ''' its control name minus three characters, for example txtURPUSID reads field URPUSID; the
    ''' back-office box instead reads PARAMUSLOGINID. Combo values are only collected in the loop
    ''' and applied afterwards in a fixed order.
    ''' </summary>
    Private Sub PostLoad()
        Const METHOD_NAME As String = "PopulateData()"

        Dim ls_loginId As String = SGT_ALL
        Dim ls_BoId As String = SGT_ALL
        Dim ls_UserId As String = SGT_ALL
        Dim ls_Exchange As String = SGT_ALL
        Dim ls_market As String = SGT_ALL
        Dim ls_product As String = SGT_ALL
        Dim ls_Group As String = SGT_ALL
        Dim ls_Level As String = SGT_ALL

        Dim objControl As Windows.Forms.Control
        ' Only direct children are visited; controls inside group boxes are not mapped here.
        For Each objControl In Me.Controls
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                If objControl.Name.ToString <> txtUSBackOfficeId.Name Then
                    objControl.Text = mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                Else
                    objControl.Text = mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.PARAMUSLOGINID)
                End If
                ' Cleared once a text box is filled, so id boxes filled after it do not trigger
                ' the blanking in the TextChanged handlers.
                Me.mblnPageLoad = False
            End If

            If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If objControl.Name.ToString = cboURPProduct.Name Then
                    ls_product = Me.mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = cboURPExchange.Name Then
                    ls_Exchange = mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = cboURPMarket.Name Then
                    ls_market = Me.mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
            End If

        Next

        ' Order matters: a new exchange runs the exchange handler, which refreshes and resets the
        ' market combo, and a new market runs the segment handler, which rebuilds the product
        ' list; so exchange, then market, then product.
        objUtilityEMS.SetExchangeId(cboURPExchange, ls_Exchange)
        mblnProductLoad = True
        objUtilityEMS.SetMarketId(cboURPMarket, ls_market)

        If Not ls_product Is Nothing Then
            If ls_product <> SGT_ALL Then
                ' The stored product is the mProducts position, so its text is selected, since the
                ' combo may hold fewer entries: MTF and PTST are listed
                ' only for the equity market text.
                cboURPProduct.Text = mProducts(Convert.ToInt32(ls_product))
            End If
        End If

        If ((Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) > (Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE))) And (Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE))) Then
            cboURPProduct.Enabled = False
        Else
            cboURPProduct.Enabled = True
        End If

        ' After a load, the user, exchange, market and product inputs and the user search are
        ' locked, so an existing record's identity cannot be changed; the flag boxes keep the
        ' state set by the reset and by their own handlers.
        cboURPExchange.Enabled = False
        cboURPMarket.Enabled = False
        cboURPProduct.Enabled = False
        txtUSLOGINID.Enabled = False
        txtUSBackOfficeId.Enabled = False
        btnFindUser.Enabled = False

    End Sub

    'Populating Data into respective controls
    Public Sub SetProductId(ByRef pcboProduct As ComboBox, ByVal pstrValue As String)
        Dim lstrProductId As String = mProducts(0)
        Try
            ' Nothing, blank or zero selects the first entry. Other text selects the entry with that
            ' name or at that mProducts position; Finally always assigns lstrProductId.
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse (IsNumeric(pstrValue.Trim) AndAlso CDbl(pstrValue.Trim) = 0) Then
                pcboProduct.Text = lstrProductId
                ' Exit Sub inside Try still runs Finally, which assigns the same placeholder
                ' again.
                Exit Sub
            End If

            ' Name matching uses the untrimmed value while position matching trims it; for example
            ' " 3 " selects mProducts(3), and a value matching nothing leaves the placeholder.
            For indexCount As Integer = 0 To mProducts.Length - 1 Step 1
                If pstrValue = mProducts(indexCount).ToString OrElse pstrValue.Trim = CStr(indexCount) Then
                    lstrProductId = mProducts(indexCount)
                    Exit For
                End If
            Next
        Catch objException As Exception
            'NOP
        Finally
            pcboProduct.Text = lstrProductId
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current selections into the data row that SetFlagData created, using the same
    ''' name-minus-prefix rule as PostLoad. Among the text boxes only the back-office box is
    ''' written; the placeholder or SGT_ALL in a combo leaves its field as SetFlagData left it.
    ''' </summary>
    Private Sub PreEditControlsUpdate()
        Dim objControl As Windows.Forms.Control
        Dim lcboTemp As ComboBox

        For Each objControl In Me.Controls
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                If objControl.Name.ToString = txtUSBackOfficeId.Name Then
                    mobjRecord.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), objControl.Text.Trim)
                End If
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If objControl.Name.ToString = cboURPProduct.Name Then
                    If cboURPProduct.Text.Trim <> Constants.General.SELECT_Combo Then
                        If cboURPProduct.Text.Trim <> SGT_ALL Then
                            ' The product is stored as its mProducts position, not its combo
                            ' position: the T2T entry becomes "3" even when the combo lists it
                            ' second because MTF and PTST are absent. A text not in mProducts
                            ' would give "-1".
                            mobjRecord.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), CStr(Array.IndexOf(mProducts, cboURPProduct.Text.Trim)))
                        End If
                    End If
                End If
                If objControl.Name.ToString = cboURPExchange.Name Then
                    If cboURPExchange.Text.Trim <> Constants.General.SELECT_Combo Then
                        If cboURPExchange.Text.Trim <> SGT_ALL Then
                            lcboTemp = cboURPExchange
                            ' Exchange and market are stored as ids looked up by the helper, not
                            ' as the visible text.
                            mobjRecord.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), objUtilityEMS.GetExchangeId(lcboTemp))
                        End If
                    End If
                End If
                If objControl.Name.ToString = cboURPMarket.Name Then
                    If cboURPMarket.Text.Trim <> Constants.General.SELECT_Combo Then
                        If cboURPMarket.Text.Trim <> SGT_ALL Then
                            lcboTemp = cboURPMarket
                            mobjRecord.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), objUtilityEMS.GetMarketId(lcboTemp))
                        End If
                    End If
                End If
            End If
        Next

        Dim objFlagControls As Control.ControlCollection = Me.grpRPFlags.Controls
        ' The flag field gets the decimal sum of the checked flag boxes' Tag bits.
        mobjRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.f_Bitvalue, GetControlCheck(objFlagControls))
    End Sub

    'Populating the data from server 
    Public Sub PreEditUserRiskPreferences()
        Const METHOD_NAME As String = "PreEditMessage"

        Dim arrstrColumnName As String()
        Dim arrstrColumnData As String()

        ' Four slots are allocated but only the first pair is filled; the rest are passed as
        ' Nothing.
        ReDim arrstrColumnName(3)
        ReDim arrstrColumnData(3)

        Dim lstrResult As String = SGT_ALL

        Dim objControlCollection As Control.ControlCollection
        objControlCollection = Me.Controls
        Call EnableDisable(objControlCollection, True)

        If Not Me.mintId = Constants.General.ADD_MODE Then
            arrstrColumnName(0) = Constants.RiskPreferences.f_Id
            arrstrColumnData(0) = CStr(Id)
            Try
                lstrResult = mobjDataForStocks.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_PREEDIT_RISKPREFERENCES, arrstrColumnName, arrstrColumnData, False, Nothing)
            Catch ex As Exception
                ' On a failed request the message is shown and the method returns with the
                ' controls still reset.
                MyMessage.Show(ex.Message, SGT_ALL, Me.Text)
                Exit Sub
            End Try
            mobjRecord = New RecordSplitter.RecordHelper(lstrResult)
            PostLoad()
            objControlCollection = Me.grpRPFlags.Controls
            ' Decoding the stored bit value after PostLoad ticks the matching flag boxes; their
            ' CheckedChanged handlers then lock any dependent boxes.
            Call ResetTheCheckBoxes(objControlCollection, mobjRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.f_Bitvalue))

        Else
            If Not mobjCollection Is Nothing Then
                ' Both ids must be present; mblnPageLoad is cleared around the two assignments so
                ' neither fill blanks the other.
                If Not mobjCollection.LoginId Is Nothing And Not mobjCollection.BackofficeId Is Nothing Then
                    mblnPageLoad = False
                    txtUSLOGINID.Text = mobjCollection.LoginId
                    txtUSBackOfficeId.Text = mobjCollection.BackofficeId
                    mblnPageLoad = True
                End If
                ' In add mode the user can be picked through the search dialog.
                btnFindUser.Enabled = True
            End If

        End If

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializedUI()
    End Sub

#Region "  Priority Private Methods  "

    ''' <summary>
    ''' Checking MTM8 forces MTM1 and MTM2 on and locks them; unchecking only unlocks them and
    ''' leaves them checked. With just MTM8 clicked the flag value becomes 0x8000 + 0x2 + 0x8 =
    ''' 32778.
    ''' </summary>
    Private Sub chkMTMRestrict_Click(ByVal pobjClick As Object, ByVal e As System.EventArgs) Handles chkMTM8.CheckedChanged

        If chkMTM8.Checked Then
            chkMTM1.Checked = True
            chkMTM2.Checked = True
            chkMTM1.Enabled = False
            chkMTM2.Enabled = False
        Else
            chkMTM1.Enabled = True
            chkMTM2.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Resets a control tree: a checkbox is unchecked and enabled, a combo loses its selection and
    ''' is enabled, a text box is enabled, and a group box is walked recursively. With
    ''' pblnUserVisible True every top-level control is reset; inside groups the recursion passes
    ''' False, so a disabled box there, such as one locked by a parent flag, is skipped. Types are
    ''' matched by exact runtime type name, so subclasses of these controls are skipped too.
    ''' </summary>
    Private Sub EnableDisable(ByRef pobjControlCollection As Control.ControlCollection, Optional ByVal pblnUserVisible As Boolean = False)
        Dim lobjControl As Control
        For Each lobjControl In pobjControlCollection
            If lobjControl.Enabled Or pblnUserVisible = True Then
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    ' Unchecking fires the box's CheckedChanged handler, which may re-enable
                    ' dependents; whether those are then reset depends on whether the loop has
                    ' already passed them.
                    CType(lobjControl, CheckBox).Checked = False
                    CType(lobjControl, CheckBox).Enabled = True
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    CType(lobjControl, ComboBox).SelectedIndex = -1
                    CType(lobjControl, ComboBox).Enabled = True
                End If

                If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                    Call EnableDisable(lobjControl.Controls, False)
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                    CType(lobjControl, TextBox).Enabled = True
                End If
            End If
        Next
    End Sub

    ' Populating the products in the ComboBox on form load
    Private Sub PopulateProducts()

        Dim lintUpper As Integer = mProducts.Length - 1

        For lintIndex As Integer = 0 To lintUpper
            If (Not cboURPProduct.Items.Contains(mProducts(lintIndex))) _
            Then
                If mProducts(lintIndex) = Constants.General.PRODUCT_TYPE_MTF OrElse mProducts(lintIndex) = Constants.General.PRODUCT_TYPE_PTST Then
                    If cboURPMarket.Text = Constants.General.MKT_EQUITY Then
                        cboURPProduct.Items.Add(mProducts(lintIndex))
                    End If
                Else
                    cboURPProduct.Items.Add(mProducts(lintIndex))
                End If
            End If
        Next
        cboURPProduct.SelectedIndex = 0

    End Sub

    ' Populating the exchanges in the ComboBox on form load
    Private Sub PopulateExchanges()

        ' Nothing is filled when the helper was not obtained, as on a trading PC.
        If Not objUtilityEMS Is Nothing Then
            objUtilityEMS.FillExchangeCombo(cboURPExchange, True)
            objUtilityEMS.FillMarketCombo(cboURPMarket, True)
            If Not objUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) AndAlso Not objUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) AndAlso Not objUtilityEMS.IsValidExchange(objUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then
            End If
            If Not objUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso Not objUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso Not objUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) Then
            End If

            mblnPageLoad = True
            Dim objControlCollection As Control.ControlCollection = Controls
            ' Registers the shared special-key handling on the top-level controls.
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(objControlCollection)
        End If
    End Sub

    ' Prefrom Pre levl acivity 
    Private Sub PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objControlCollection As Control.ControlCollection = Me.Controls
        Call EnableDisable(objControlCollection, True)

        ' On a trading PC the three helpers are not assigned here and the exchange and market
        ' combos stay empty.
        If Not SecurityHelper.IsTradingPC Then
            objUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
            mobjDataForStocks = DataForStocks.GetDataForStocks.GetInstance

            PopulateExchanges()
        End If

        Try
            ' Flag bits are assigned here, so encoding or decoding the flags only works after
            ' Load.
            InitializeProductBitValues()
            'enable disable data related to the exchange &segment
            If Not cboURPExchange.SelectedIndex > 0 Then
                cboURPMarket.SelectedIndex = 0
                cboURPProduct.SelectedIndex = 0
                cboURPMarket.Enabled = False
                cboURPProduct.Enabled = False
            Else
                cboURPMarket.SelectedIndex = 0
                cboURPProduct.SelectedIndex = 0
                cboURPMarket.Enabled = True
                cboURPProduct.Enabled = True
            End If
        Catch objException As Exception
            'NOP
        End Try

    End Sub

    ''' <summary>
    ''' Shares the host form's default buttons: when the form has no accept or cancel button and the
    ''' matching Use flag is True, this control's button takes the role; when the role is held by
    ''' this control's button and the flag is False, it is released. A button belonging to anything
    ''' else is left alone. Buttons are compared by window handle.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)

        If Not ParentForm Is Nothing Then
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    ParentForm.AcceptButton = Me.btnSubmit
                End If
            Else
                If CType(ParentForm.AcceptButton, System.Windows.Forms.Button).Handle.ToInt32 = Me.btnSubmit.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then
                        ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    ParentForm.CancelButton = Me.cmdCancel
                End If
            Else
                If CType(ParentForm.CancelButton, System.Windows.Forms.Button).Handle.ToInt32 = Me.cmdCancel.Handle.ToInt32 Then
                    If Not mblnUseCancelButton Then
                        ParentForm.CancelButton = Nothing
                    End If
                End If

            End If
        End If

        ' The base call runs after the default buttons are settled.
        MyBase.OnParentChanged(e)

    End Sub

    Private Sub cboExchangeSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboURPExchange.SelectedIndexChanged

        ' Passes both combos to the helper to refresh the markets for the new exchange, then
        ' clears the product selection.
        objUtilityEMS.OnExchangesChanged(cboURPExchange, cboURPMarket, Nothing, True, Nothing, True)

        cboURPProduct.Text = SGT_ALL
        cboURPProduct.SelectedIndex = -1

        cboURPProduct.Enabled = True

        If cboURPExchange.SelectedIndex >= 0 Then
            ' Selecting the first market entry can fire the segment handler, which rebuilds the
            ' products and sets their text again.
            Me.cboURPMarket.SelectedIndex = 0
            Me.cboURPMarket.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the product list for the chosen market and decides whether a product can be chosen
    ''' and which flags are available.
    ''' </summary>
    Private Sub cboSegmentSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboURPMarket.SelectedIndexChanged
        'Select market =>product gets disable
        If Me.cboURPMarket.SelectedIndex <= 0 Then
            cboURPProduct.SelectedIndex = 0
            cboURPProduct.Enabled = False
        Else
            Me.cboURPProduct.SelectedIndex = 0
            Me.cboURPProduct.Enabled = True
        End If

        cboURPProduct.Items.Clear()
        PopulateProducts()

        ' Markets whose id lies above MKT_CURRENCY_VALUE and at most MKT_ITP_VALUE get a fixed,
        ' locked product: an id equal to MKT_CURRENCY_VALUE falls outside, one equal to
        ' MKT_ITP_VALUE inside. The EGR market is forced to MTF, added first because
        ' PopulateProducts lists MTF only for equity; the others show the placeholder.
        If ((Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) > (Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE))) And (Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE))) Then
            If (Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) = (Convert.ToInt32(Constants.General.MKT_EGR_VALUE))) Then
                If Not cboURPProduct.Items.Contains(Constants.General.PRODUCT_TYPE_MTF) Then
                    cboURPProduct.Items.Add(Constants.General.PRODUCT_TYPE_MTF)
                End If
                Me.cboURPProduct.Text = Constants.General.PRODUCT_TYPE_MTF
                Me.cboURPProduct.Enabled = False
            Else
                Me.cboURPProduct.Text = Constants.General.SELECT_Combo
                Me.cboURPProduct.Enabled = False
            End If
        Else
            Me.cboURPProduct.Text = SGT_ALL
            Me.cboURPProduct.Enabled = True
        End If

        ' For the equity market the fifth to seventh Margin and MTM flags are disabled; disabling
        ' does not uncheck them, and GetControlCheck counts checked boxes whether enabled or not.
        If (Convert.ToInt32(objUtilityEMS.GetMarketId(cboURPMarket.Text)) = (Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE))) Then
            chkMargin5.Enabled = False
            chkMTM5.Enabled = False
            chkMargin6.Enabled = False
            chkMTM6.Enabled = False
            chkMargin7.Enabled = False
            chkMTM7.Enabled = False
        Else
            chkMargin5.Enabled = True
            chkMTM5.Enabled = True
            chkMargin6.Enabled = True
            chkMTM6.Enabled = True
            chkMargin7.Enabled = True
            chkMTM7.Enabled = True
        End If
    End Sub

    Private Sub cboURPProduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboURPProduct.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Checking MTM9 forces MTM3 and MTM4 on and locks them; unchecking only unlocks them. Together
    ''' the bits are 0x20000 + 0x20 + 0x80.
    ''' </summary>
    Private Sub chkMTMOnlyIf4MarginOK_Click(ByVal pobjClick As Object, ByVal e As System.EventArgs) Handles chkMTM9.CheckedChanged
        If chkMTM9.Checked Then
            chkMTM3.Checked = True
            chkMTM4.Checked = True
            chkMTM3.Enabled = False
            chkMTM4.Enabled = False
        Else
            chkMTM3.Enabled = True
            chkMTM4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking Margin9 forces Margin3 and Margin4 on (bits 0x10 and 0x40) and locks them;
    ''' unchecking only unlocks them.
    ''' </summary>
    Private Sub chkMarginOnlyIf1MTMOK_Click(ByVal pobjClick As Object, ByVal e As System.EventArgs) Handles chkMargin9.CheckedChanged

        If chkMargin9.Checked Then
            chkMargin3.Checked = True
            chkMargin4.Checked = True
            chkMargin3.Enabled = False
            chkMargin4.Enabled = False
        Else
            chkMargin3.Enabled = True
            chkMargin4.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Resets the controls, then either closes the host form and re-shows the caller, or tells the
    ''' owner to hide the panel. mParentForm must be set whenever callerForm is.
    ''' </summary>
    Private Sub btnRLOpnPosnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Call EnableDisable(Me.Controls, True)
        If Not Me.callerForm Is Nothing Then
            mParentForm.Close()
            ' Only the caller's immediate base type is compared, so a form derived from another
            ' custom form is not re-shown.
            If Me.callerForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                Me.callerForm.Visible = True

            End If
        Else
            If Not Me.mobjCollection Is Nothing Then
                Me.mobjCollection.ShowRiskPreferences = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the equity segment proceeds; an empty exchange id is replaced with SGT_ALL before CInt.
    ''' </summary>
    Private Sub cboExchangeRiskLimit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboURPMarket.Text.Trim = Constants.General.SGT_EQUITY Then
            Dim lstrExchangeId As String = objUtilityEMS.GetExchangeId(cboURPExchange.Text)
            If lstrExchangeId Is Nothing OrElse lstrExchangeId.Trim.Length = 0 Then
                lstrExchangeId = SGT_ALL
            End If
            GetSettingsForEquity(CInt(lstrExchangeId), CInt(Constants.General.MKT_EQUITY_VALUE))
        Else
            MyMessage.Show(ERR_OPEN_POSN_LIMIT_INVALID_EQ, SGT_ALL, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Proceeds only for a non-equity market with non-zero exchange and market ids; a non-numeric
    ''' id makes CInt throw, which is reported. Finally restores the cursor whether or not the Catch
    ''' already did.
    ''' </summary>
    Private Sub cboExchanges_SelectedIndexChanged(ByVal pobjSender As Object, ByVal e As EventArgs)
        Try
            Dim lintExchangeId As Integer = CInt(objUtilityEMS.GetExchangeId(cboURPExchange.Text))
            Dim lintMarketId As Integer = CInt(objUtilityEMS.GetMarketId(cboURPMarket.Text))
            If lintExchangeId <> 0 AndAlso lintMarketId <> 0 AndAlso Not lintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                Call GetSettingsForEquity(lintExchangeId, lintMarketId)
            Else
                MyMessage.Show(ERR_OPEN_POSN_LIMIT_INVALID_COMBINATION, SGT_ALL, Me.Text)
            End If

        Catch ex As Exception
            mParentForm.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
        Finally
            mParentForm.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub GetSettingsForEquity(ByVal pintExchangeId As Integer, ByVal pintSegmentId As Integer)
        Try
            If pintSegmentId = Constants.General.MKT_EQUITY_VALUE Then
            Else
            End If
        Catch ex As Exception
            mParentForm.Parent.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
        Finally
            mParentForm.Parent.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Handles the contract search result. Finally always closes the search form through a
    ''' late-bound Close, shows the host form again and detaches from mobjSearchContract, which must
    ''' still be set at that point; the field is then cleared, so the next search needs a new form.
    ''' </summary>
    Private Sub ScriptSelected(ByVal pobjSender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                Dim lobjScriptCollection As ScriptCollection
                lobjScriptCollection = e.Script
                If lobjScriptCollection.Count > 0 Then
                    Dim lobjScript As IScript
                    lobjScript = lobjScriptCollection.Item(0)
                    If lobjScript.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                    Else

                    End If
                End If

            End If
        Catch ex As Exception
            mParentForm.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, SGT_ALL, Me.Text, CustomDialogIcons.Error)
        Finally
            If Not pobjSender Is Nothing Then
                pobjSender.Close()
            End If
            If Not Me.mParentForm Is Nothing Then
                Me.mParentForm.Visible = True
            End If
            mParentForm.Cursor = Cursors.Default
            RemoveHandler Me.mobjSearchContract.SelectionFinished, AddressOf ScriptSelected
            mobjSearchContract = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' The user search dialog is reused and is rebuilt and re-subscribed only once disposed. It is
    ''' shown modally with the host form hidden; ReceiveSelectedUser makes the host visible again.
    ''' </summary>
    Private Sub ClickUserSearch(ByVal pobjSender As Object, ByVal e As EventArgs) Handles btnFindUser.Click
        If mSearch.IsDisposed Then
            mSearch = New frmUserSearch
            AddHandler mSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        mSearch.MultiSelect = False
        mSearch.Clear()
        mParentForm.Visible = False
        mSearch.ShowDialog()
    End Sub


    ''' <summary>
    ''' Takes the first selected user, since VB Collection indexing starts at 1, and fills the
    ''' login, back-office and hidden user id boxes with mblnUserLoad set so the TextChanged
    ''' handlers leave them alone. The search form is closed and the host shown even when nothing
    ''' was selected.
    ''' </summary>
    Public Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim objUsers As Collection
            objUsers = e.Users
            If objUsers.Count > 0 Then
                Dim objSearchedUser As SearchedUser
                objSearchedUser = objUsers(1)
                mblnUserLoad = True
                txtUSLOGINID.Text = objSearchedUser.LoginId
                txtUSBackOfficeId.Text = objSearchedUser.BackOfficeId
                txtURPUSID.Text = objSearchedUser.Id
                mblnUserLoad = False
            End If
        End If
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not mParentForm Is Nothing Then
            mParentForm.Visible = True
        End If

    End Sub

    Private mobjSearchProfile As frmProfileSearch
    ''' <summary>
    ''' Shows the profile search modelessly, as an MDI child of the host's MDI parent when
    ''' IsMdiChild is True, with the host hidden until ReceiveSelectedProfile runs.
    ''' </summary>
    Private Sub btnFindProfile_Click(ByVal pobjSender As Object, ByVal e As EventArgs)
        mobjSearchProfile.MultiSelect = False
        mobjSearchProfile.Clear()
        If mblnMdiChild Then
            mobjSearchProfile.MdiParent = mParentForm.MdiParent
        End If
        mParentForm.Visible = False
        mobjSearchProfile.Show()
    End Sub


    ''' <summary>
    ''' Closes the search form and shows the host again whether or not a profile was returned.
    ''' </summary>
    Public Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
            Dim objProfiles As Collection
            objProfiles = e.Profiles
            If objProfiles.Count > 0 Then
                Dim objSearchedProfile As SearchedProfile
                objSearchedProfile = objProfiles(1)
                mblnUserLoad = True
                mblnUserLoad = False
            End If
        End If
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not mParentForm Is Nothing Then
            mParentForm.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A change to the login id blanks the back-office and hidden user ids; Not binds tighter than
    ''' And, so this runs only when mblnUserLoad is False and mblnPageLoad is True.
    ''' </summary>
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not Me.mblnUserLoad And Me.mblnPageLoad Then
            txtUSBackOfficeId.Text = SGT_ALL
            txtURPUSID.Text = SGT_ALL
        End If

    End Sub
    ''' <summary>
    ''' Same rule the other way: a change to the back-office id blanks the login and hidden user
    ''' ids.
    ''' </summary>
    Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not Me.mblnUserLoad And Me.mblnPageLoad Then
            txtUSLOGINID.Text = SGT_ALL
            txtURPUSID.Text = SGT_ALL
        End If

    End Sub

#Region "   InitialiseControlProperties  "

    ''' <summary>
    ''' Gives each flag box one distinct bit: Margin n gets bit 2(n-1) and MTM n gets bit 2(n-1)+1,
    ''' so Margin1 is 0x1, MTM1 0x2 and MTM9 0x20000. Because no bits overlap, summing the Tags of
    ''' checked boxes equals OR-ing them; all eighteen checked give 0x3FFFF = 262143.
    ''' </summary>
    Private Sub InitializeProductBitValues()
        chkMargin1.Tag = &H1
        chkMTM1.Tag = &H2
        chkMargin2.Tag = &H4
        chkMTM2.Tag = &H8
        chkMargin3.Tag = &H10
        chkMTM3.Tag = &H20
        chkMargin4.Tag = &H40
        chkMTM4.Tag = &H80
        chkMargin5.Tag = &H100
        chkMTM5.Tag = &H200
        chkMargin6.Tag = &H400
        chkMTM6.Tag = &H800
        chkMargin7.Tag = &H1000
        chkMTM7.Tag = &H2000
        chkMargin8.Tag = &H4000
        chkMTM8.Tag = &H8000
        chkMargin9.Tag = &H10000
        chkMTM9.Tag = &H20000
    End Sub

#End Region

#Region " Event block "

    ''' <summary>
    ''' Maps 1 to "All" and 2 to "Restrict"; any other number leaves the text unchanged, and
    ''' non-numeric input makes CDbl throw.
    ''' </summary>
    Private Shared Sub SetComboText(ByRef Combo As cmpCombobox, ByVal Value As String)
        If CDbl(Value) = 1 Then
            Combo.Text = "All"
        ElseIf CDbl(Value) = 2 Then
            Combo.Text = "Restrict"
        End If
    End Sub
    ''' <summary>
    ''' Inverse of SetComboText: returns "1" or "2" as a string, or SGT_ALL for any other text.
    ''' </summary>
    Private Shared Function GetComboText(ByRef Combo As cmpCombobox) As String
        GetComboText = SGT_ALL
        If Combo.Text = "All" Then
            GetComboText = 1
        ElseIf Combo.Text = "Restrict" Then
            GetComboText = 2
        End If
    End Function

    ''' <summary>
    ''' Enables or disables the user-identity inputs and their labels together.
    ''' </summary>
    Private Sub EnableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
        txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable

        lblLoginId.Enabled = pblnEnable
        lblUSID.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Integer counterpart of ResetTheCheckBoxes: unchecks every box, then checks those whose Tag
    ''' bit is set in iCheck; for example 17 (0x11) checks Margin1 and Margin3. A nonzero And result
    ''' counts as True, and each change fires the box's CheckedChanged handler.
    ''' </summary>
    Private Shared Sub ClearTheCheckBoxes(ByRef pobjControlCollection As Control.ControlCollection, ByVal iCheck As Integer)
        Dim lobjControl As Control
        For Each lobjControl In pobjControlCollection
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
        Next

        For Each lobjControl In pobjControlCollection
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If (iCheck And CInt(lobjControl.Tag)) Then
                    CType(lobjControl, CheckBox).Checked = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Integer sum of the checked boxes' Tag bits; with all eighteen set the total 262143 fits
    ''' easily.
    ''' </summary>
    Private Shared Function GetBitCheck(ByRef pobjControlCollection As Control.ControlCollection) As Integer
        Dim lobjControl As Control
        Dim lintbitcheck As Integer = 0
        For Each lobjControl In pobjControlCollection
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(lobjControl, CheckBox).Checked Then
                    lintbitcheck = lintbitcheck + lobjControl.Tag
                End If
            End If
        Next

        If lintbitcheck = 0 Then
            Return (0)
        Else
            Return (lintbitcheck)
        End If
    End Function

    ''' <summary>
    ''' Sums the checked boxes' Tag bits as Long and returns the decimal text, for example Margin1
    ''' and MTM2 give 1 + 8 = "9". Only direct children of the given collection are scanned. An
    ''' exception is logged and the partial sum is returned.
    ''' </summary>
    Private Shared Function GetControlCheck(ByRef pobjControlCollection As Control.ControlCollection) As String
        Dim lobjControl As Control
        Dim lintbitcheck As Long = 0
        Try
            For Each lobjControl In pobjControlCollection
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If CType(lobjControl, CheckBox).Checked Then
                        lintbitcheck = lintbitcheck + CLng(lobjControl.Tag)
                    End If
                End If
            Next
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("GetControlCheck : " & ex.Message)
        End Try
        Return (lintbitcheck.ToString)
    End Function
#End Region

    Public Property Id() As Long
        Get
            Id = mintId

        End Get
        Set(ByVal pintValue As Long)
            mintId = pintValue
        End Set
    End Property

    Private Sub EnableDisableAssignBtn()
        If objUtilityEMS.GetMarketId(cboURPMarket.Text) > Constants.General.MKT_EQUITY_VALUE AndAlso Array.IndexOf(mProducts, cboURPProduct.Text) > 0 Then
        ElseIf objUtilityEMS.GetMarketId(cboURPMarket.Text) > Constants.General.MKT_EQUITY_VALUE AndAlso Array.IndexOf(mProducts, cboURPProduct.Text) = 0 Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds the record text that RecordHelper parses on submit: the literal "False|", the column
    ''' names, the literal "33|", then a data row holding only delimiters, one per column. Columns
    ''' are each top-level combo and the back-office box, by name minus the three-character prefix
    ''' and in Me.Controls order, with the flag field last.
    ''' </summary>
    Private Function SetFlagData() As String
        Const METHOD_NAME As String = "SetFlagData()"
        Dim lstrColumnData As String = SGT_ALL
        Dim lstrBitCount As String = SGT_ALL
        Dim objControl As Windows.Forms.Control

        For Each objControl In Me.Controls
            ' And binds tighter than Or, so this takes every combo box, and a text box only when
            ' it is the back-office box.
            If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Or objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX And objControl.Name.ToString = txtUSBackOfficeId.Name Then
                lstrColumnData = lstrColumnData & objControl.Name.ToString.Substring(3) & SCRIPT_COLUMN_DELIMETER
                lstrBitCount = lstrBitCount & SCRIPT_COLUMN_DELIMETER
            End If
        Next

        lstrColumnData = lstrColumnData & Constants.RiskPreferences.f_Bitvalue & SCRIPT_COLUMN_DELIMETER
        lstrBitCount = lstrBitCount & SCRIPT_COLUMN_DELIMETER
        Return "False|" & lstrColumnData & "33|" & lstrBitCount
    End Function

    'Event for clicking the Submit button for the adding the data to the control and firing the the queries
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim lstrResult As String
        Dim lintCheckBox As Integer = 0
        Dim objControl As Control

        ' Both ids are required: OrElse rejects the submit when either one equals SGT_ALL.
        If (Me.txtUSLOGINID.Text.Trim = SGT_ALL OrElse Me.txtUSBackOfficeId.Text.Trim = SGT_ALL) Then
            MyMessage.Show(ERR_EITHER_ID_OR_BACK_OFFICE_ID_MUST_BE_GIVEN, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        ' -1 means nothing is selected; index 0 passes these first three checks.
        If cboURPExchange.SelectedIndex = -1 Then
            MyMessage.Show(ERR_SELECT_EXCHANGE, ERR_CAP_RISK_PRE, Me.Text)
            cboURPExchange.Focus()
            Exit Sub
        End If

        If cboURPMarket.SelectedIndex = -1 Then
            MyMessage.Show(ERR_SELECT_SEGMENT, ERR_CAP_RISK_PRE, Me.Text)
            cboURPMarket.Focus()
            Exit Sub
        End If

        If cboURPProduct.SelectedIndex = -1 Then
            MyMessage.Show(ERR_SELECT_PRODUCT, ERR_CAP_RISK_PRE, Me.Text)
            cboURPProduct.Focus()
            Exit Sub
        End If

        ' Index 0 counts as no real choice here: a real market needs a real exchange, and a real
        ' product needs a real market.
        If cboURPMarket.SelectedIndex > 0 Then
            If cboURPExchange.SelectedIndex <= 0 Then
                MyMessage.Show(ERR_SELECT_EXCHANGE_AND_SEGMENT, ERR_CAP_RISK_PRE, mParentForm.Text)
                cboURPMarket.Focus()
                Exit Sub
            End If
        End If

        If cboURPProduct.SelectedIndex > 0 Then
            If cboURPMarket.SelectedIndex <= 0 Then
                MyMessage.Show(ERR_SELECT_SEGMENT_AND_PRODUCT, ERR_CAP_RISK_PRE, mParentForm.Text)
                cboURPMarket.Focus()
                Exit Sub
            End If
        End If

        ' Only direct children of grpRPFlags are counted; at least one flag must be checked.
        For Each objControl In Me.grpRPFlags.Controls
            If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(objControl, CheckBox).Checked Then
                    lintCheckBox = lintCheckBox + 1
                End If
            End If
        Next
        If lintCheckBox = 0 Then
            MyMessage.Show(ERR_RP_SELECT_FLAG, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        ' SetFlagData must run first so that PreEditControlsUpdate finds the named fields it
        ' fills.
        mobjRecord = New RecordHelper(SetFlagData)
        PreEditControlsUpdate()

        Dim arstrColumnName As String()
        Dim arstrColumnData As String()
        arstrColumnName = mobjRecord.getRecord(Constants.General.ROW_COLUMN_NAME)
        arstrColumnData = mobjRecord.getRecord(Constants.General.ROW_DATA_START)

        ' ReDim sets the upper bound, so each array grows by three slots. With N columns from the
        ' record the new length is N + 3, and Length - 3 below points at N, the first added
        ' slot. The other added slots stay Nothing.
        ReDim Preserve arstrColumnName(arstrColumnName.Length + 2)
        ReDim Preserve arstrColumnData(arstrColumnData.Length + 2)

        Try
            If Me.mintId = Constants.General.ADD_MODE Then
                lstrResult = mobjDataForStocks.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_ADD_RISKPREFERENCES, arstrColumnName, arstrColumnData, False, Nothing)
            Else
                ' In edit mode the Id fills that first added slot. The data index is
                ' computed from arstrColumnName.Length, which lines up because both arrays were
                ' grown by the same amount from records of the same width.
                arstrColumnName(arstrColumnName.Length - 3) = Constants.RiskPreferences.f_Id
                arstrColumnData(arstrColumnName.Length - 3) = CStr(Id)
                lstrResult = mobjDataForStocks.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_EDIT_RISKPREFERENCES, arstrColumnName, arstrColumnData, False, Nothing)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        ''Adding and Edit Successfully
        Dim lstrResults() As String = lstrResult.Split("|"c)
        If lstrResults(0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(lstrResults(1).ToString, SGT_ALL, mParentForm.Text, CustomDialogIcons.Error)
            mobjCollection.DoRefresh = False
            Exit Sub

        End If

        If mintId = Constants.General.ADD_MODE Then
            MyMessage.Show(SUCCSESS_ADD, SGT_ALL, mParentForm.Text)
        Else
            MyMessage.Show(SUCCSESS_EDIT, SGT_ALL, mParentForm.Text)
        End If
        ' After success the form is reset; then either the host closes and the caller is shown and
        ' told to refresh, or the owner hides the panel and reloads its data.
        Call EnableDisable(Me.Controls, True)
        If Not Me.callerForm Is Nothing Then
            mParentForm.Close()
            If Me.callerForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                Me.callerForm.Visible = True
                Me.mobjCollection.DoRefresh = True

            End If
        Else
            If Not mobjCollection Is Nothing Then
                mobjCollection.ShowRiskPreferences = False
                mobjCollection.GetData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decodes a stored bit value string: unchecks every box, then, unless iCheck is SGT_ALL,
    ''' checks each box whose Tag bit is set. For example "32778" (0x800A) checks MTM1, MTM2 and
    ''' MTM8. A non-numeric value is logged and leaves every box unchecked.
    ''' </summary>
    Private Sub ResetTheCheckBoxes(ByRef pobjControlCollection As Control.ControlCollection, ByVal iCheck As String)
        Dim lobjControl As Control
        For Each lobjControl In pobjControlCollection
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
        Next

        Try
            If iCheck <> SGT_ALL Then
                For Each lobjControl In pobjControlCollection
                    If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        If (CLng(iCheck) And CLng(lobjControl.Tag)) <> 0 Then
                            CType(lobjControl, CheckBox).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("ResetTheCheckBoxes : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checking Margin8 forces Margin1 and Margin2 on and locks them; unchecking only unlocks them.
    ''' </summary>
    Private Sub chkMargin8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMargin8.CheckedChanged
        If chkMargin8.Checked Then
            chkMargin1.Checked = True
            chkMargin2.Checked = True
            chkMargin1.Enabled = False
            chkMargin2.Enabled = False
        Else
            chkMargin1.Enabled = True
            chkMargin2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking MTM6 forces MTM7 on and locks it; the segment handler's equity rule also sets the
    ''' enabled state of both boxes.
    ''' </summary>
    Private Sub chkMTM6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMTM6.CheckedChanged
        If chkMTM6.Checked Then
            chkMTM7.Checked = True
            chkMTM7.Enabled = False
        Else
            chkMTM7.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking Margin6 forces Margin7 on and locks it; unchecking only unlocks it.
    ''' </summary>
    Private Sub chkMargin6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMargin6.CheckedChanged
        If chkMargin6.Checked Then
            chkMargin7.Checked = True
            chkMargin7.Enabled = False
        Else
            chkMargin7.Enabled = True
        End If
    End Sub

End Class
