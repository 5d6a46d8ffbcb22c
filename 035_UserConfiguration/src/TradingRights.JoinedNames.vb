Imports GUI
Imports Constants.TradingRights
Imports Utilities.UtilitiesHelper

''' <summary>
''' The members that the other parts of this page name and none of them holds. Where two parts
''' keep one thing under two names (the record, the list, the parent and calling forms, the
''' accept and cancel flags, the search forms, the right's id), the name one part uses is a
''' property over the field the other part declares, so a value set under one is read under the
''' other.
''' </summary>
Partial Public Class TradingRights
    Inherits cmpUserControl

#Region " Fields and joined names "
    Private frmCalling As Object
    Private mProfileId As String
    Private mProfileName As String
    Private mlType As Long
    Private mlBrokerId As Long
    Private mlUserLevel As Long
    Private mlSecurityGroup As Long
    Private mIsMdiChild As Boolean
    Private mblProfileVisible As Boolean
    Private mblLoadInstruments As Boolean
    Private mblnParentOrder As Boolean
    Private mblnRetainSymbol As Boolean
    Private mblnSaveRequestToExchange As Boolean
    Private mlId As Long

    Private Property mRecordHelper As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal value As RecordSplitter.RecordHelper)
            mobjRecordHelper = value
        End Set
    End Property

    Private Property mListTradingRights As ListTradingRights
        Get
            Return mobjListTradingRights
        End Get
        Set(ByVal value As ListTradingRights)
            mobjListTradingRights = value
        End Set
    End Property

    Private ReadOnly Property mobjDisplayList As ListTradingRights
        Get
            Return mobjListTradingRights
        End Get
    End Property

    Private WriteOnly Property frmParent As Form
        Set(ByVal value As Form)
            mobjParentForm = value
        End Set
    End Property

    ''' <summary>The form that opened this page, shown again when the page closes.</summary>
    Private ReadOnly Property mobjDialogOpenedFromOtherControl As Form
        Get
            Return TryCast(frmCalling, Form)
        End Get
    End Property

    Private Property mUseAcceptButton As Boolean
        Get
            Return mblnOKAcceptButtonFlag
        End Get
        Set(ByVal value As Boolean)
            mblnOKAcceptButtonFlag = value
        End Set
    End Property

    Private Property mUseCancelButton As Boolean
        Get
            Return mblnCancelCancelbuttonFlag
        End Get
        Set(ByVal value As Boolean)
            mblnCancelCancelbuttonFlag = value
        End Set
    End Property

    ''' <summary>The id of the right on screen; 0 saves a new right.</summary>
    Private Property mlngTradingRightsID As Long
        Get
            Return mlId
        End Get
        Set(ByVal value As Long)
            mlId = value
        End Set
    End Property

    Private Property mfrmUserSearch As Search.frmUserSearch
        Get
            Return mobjUserSearch
        End Get
        Set(ByVal value As Search.frmUserSearch)
            mobjUserSearch = value
        End Set
    End Property

    Private Property mfrmProfileSearch As Search.frmProfileSearch
        Get
            Return mobjProfileSearch
        End Get
        Set(ByVal value As Search.frmProfileSearch)
            mobjProfileSearch = value
        End Set
    End Property

    ''' <summary>The empty record a new right is filled into: the page's columns with no values.</summary>
    Private ReadOnly Property mstrNAVData As String
        Get
            Return GetColumns()
        End Get
    End Property

    Private ReadOnly Property cmiClient As DataForStocks.GetDataForStocks
        Get
            Return DataForStocks.GetDataForStocks.GetInstance
        End Get
    End Property

    Private ReadOnly Property UtilityEMS As UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property
#End Region

#Region " Record "
    ''' <summary>The empty record of a new entry.</summary>
    Private Function GetXMLData() As String
        Return GetColumns()
    End Function

    ''' <summary>Fills the record from the page before it is sent.</summary>
    Private Sub PopulateRecord()
        SetFields()
    End Sub

    ''' <summary>Fills the page from the right fetched for editing.</summary>
    Private Sub Fill_ManageExisting()
        GetFields()
    End Sub

    ''' <summary>Shows the fetched right's contract in the contract selector.</summary>
    Private Sub PopulateDataAtFields()
        FormatSymbol()
    End Sub

    ''' <summary>Fetches the right of an id and fills the page from it.</summary>
    Private Sub SetControlsFromRights(ByVal pintId As Integer)
        CallRequestForEdit(pintId)
        objUserData = mobjRecordHelper
        If objUserData IsNot Nothing Then GetFields()
    End Sub

    Private Sub GetInstrumentDetails()
        With txtContractTIFO
            .InstrumentName = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_InstrumentName)
            .Symbol = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_Symbol)
            .ExpiryDate = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_ExpiryDate)
            .DisplayStrikePrice = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_StrikePrice)
            .OptionType = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_OptionType)
        End With
        txtSymbolTIFO.Text = objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_Symbol)
    End Sub

    Private Sub GetSegmentIdDetails()
        cbxSegmentIdTIFO.Text = UtilityEMS.GetSegmentString(objUserData.getFieldByName(Constants.General.ROW_DATA_START, f_Segment))
    End Sub

    ''' <summary>The permission boxes as one number: each checked box adds the bit of its place.</summary>
    Private Shared Function GetTags(ByVal pobjControls As Control.ControlCollection) As Integer
        Dim lintBit As Integer = 0
        Dim lintValue As Integer = 0
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is CheckBox Then
                If CType(lobjControl, CheckBox).Checked Then lintValue = lintValue Or (1 << lintBit)
                lintBit += 1
            End If
        Next
        Return lintValue
    End Function

    ''' <summary>Checks the permission boxes whose bits are set in pintValue (GetTags read backwards).</summary>
    Private Shared Sub SetTags(ByVal pobjControls As Control.ControlCollection, ByVal pintValue As Integer)
        Dim lintBit As Integer = 0
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is CheckBox Then
                CType(lobjControl, CheckBox).Checked = (pintValue And (1 << lintBit)) <> 0
                lintBit += 1
            End If
        Next
    End Sub

    Private Shared Function getStringFromList(ByVal plstList As ListBox) As String
        Dim lstrItems As New List(Of String)
        For Each lobjItem As Object In plstList.Items
            lstrItems.Add(CStr(lobjItem))
        Next
        Return String.Join(SPLIT_TEXT, lstrItems)
    End Function

    Private Shared Sub getListFromString(ByVal pstrItems As String, ByVal plstList As ListBox)
        plstList.Items.Clear()
        If String.IsNullOrEmpty(pstrItems) Then Exit Sub
        plstList.Items.AddRange(pstrItems.Split(SPLIT_TEXT.Chars(0)))
    End Sub

    ''' <summary>The mode combo's index of a mode text, as stored; GetUserMode reads it back.</summary>
    Private Function GetProfileId(ByVal pstrMode As String) As String
        Return CStr(cbProfileList.Items.IndexOf(pstrMode))
    End Function

    Private Function GetUserMode(ByVal pstrProfileId As String) As String
        Dim lintIndex As Integer
        If Integer.TryParse(pstrProfileId, lintIndex) AndAlso lintIndex >= 0 AndAlso lintIndex < cbProfileList.Items.Count Then
            Return CStr(cbProfileList.Items(lintIndex))
        End If
        Return USER_MODE_R
    End Function

    ''' <summary>One mode per segment the record counts, the plain mode first (at most five).</summary>
    Private Sub LoadModeCombos(ByVal pintTotalSegments As Integer)
        cbMode.Items.Clear()
        cbMode.Items.Add(USER_MODE_R)
        For lintMode As Integer = 1 To Math.Min(pintTotalSegments, 4)
            cbMode.Items.Add(USER_MODE_R & lintMode)
        Next
    End Sub
#End Region

#Region " Controls "
    Private Shared Function IsDesignMode() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
    End Function

    ''' <summary>Makes the page's inputs read-only, inside panels and group boxes too.</summary>
    Private Shared Sub MakeControlsReadonly(ByVal pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is TextBoxBase Then
                CType(lobjControl, TextBoxBase).ReadOnly = True
            ElseIf TypeOf lobjControl Is ComboBox OrElse TypeOf lobjControl Is CheckBox OrElse TypeOf lobjControl Is RadioButton Then
                lobjControl.Enabled = False
            ElseIf lobjControl.HasChildren Then
                MakeControlsReadonly(lobjControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>Takes back the error colour of the inputs.</summary>
    Private Shared Sub ClearErrors(ByVal pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is TextBoxBase OrElse TypeOf lobjControl Is ComboBox Then
                lobjControl.BackColor = SystemColors.Window
            ElseIf lobjControl.HasChildren Then
                ClearErrors(lobjControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>The user and profile inputs of a trading right.</summary>
    Private Sub SetEnabled(ByVal pblnEnabled As Boolean)
        txtUserIdTIFO.Enabled = pblnEnabled
        txtLoginIdTIFO.Enabled = pblnEnabled
        txtBackOfficeIdTIFO.Enabled = pblnEnabled
        txtProfileIdTIFO.Enabled = pblnEnabled
        txtProfileNameTIFO.Enabled = pblnEnabled
        cbxSegmentIdTIFO.Enabled = pblnEnabled
    End Sub

    Private Shared Sub SetCheckLevel(ByVal pcboLevel As ComboBox, ByVal penmLevel As Constants.UserConfiguration.CheckLevel)
        If penmLevel < pcboLevel.Items.Count Then pcboLevel.SelectedIndex = penmLevel
    End Sub

    ''' <summary>Chooses CNC in a product combo when it has it, else the first product.</summary>
    Private Shared Sub SelectDefaultProduct(ByVal pcboProduct As cmpCombobox)
        Dim lintIndex As Integer = pcboProduct.Items.IndexOf(Constants.General.PRODUCT_TYPE_CNC)
        If lintIndex < 0 AndAlso pcboProduct.Items.Count > 0 Then lintIndex = 0
        pcboProduct.SelectedIndex = lintIndex
    End Sub

    ''' <summary>Lists the trading permissions the page's permission boxes stand for.</summary>
    Private Sub FillTradingRights(ByVal plstRights As ListBox)
        plstRights.Items.Clear()
        For Each lobjControl As Control In tvPermissions.Controls
            If TypeOf lobjControl Is CheckBox Then plstRights.Items.Add(lobjControl.Text)
        Next
    End Sub

    Private Sub FillCombosTOExchange(ByVal pcboExchange As cmpCombobox, ByVal pcboMarket As cmpCombobox, ByVal pcboSegment As cmpCombobox, ByVal plstRights As ListBox)
        UtilityEMS.FillExchangeCombo(pcboExchange, True)
        UtilityEMS.FillMarketCombo(pcboMarket, True)
        UtilityEMS.FillSegmentCombo(pcboSegment, True, False)
    End Sub

    Private Function GetEnumValue(ByVal pstrCategory As String) As String
        Return UtilityEMS.GetCategory(pstrCategory)
    End Function

    ''' <summary>Empties the profile target's account fields (old and new BOID and bank account).</summary>
    Private Sub cmbProfileTarPanNos()
        txtProfileTarOldBOID.Text = FIELD_EMPTY
        txtProfileTarNewBOID.Text = FIELD_EMPTY
        txtProfileTarOldBankAcNo.Text = FIELD_EMPTY
        txtProfileTarNewBankAcNo.Text = FIELD_EMPTY
    End Sub

    ''' <summary>
    ''' Copies the profile target's texts: its scrip into a contract selector, or its account
    ''' fields (txtProfileTar...) into the profile's own (txtProfile...).
    ''' </summary>
    Private Sub CopyTextFromProfileTarget(ByVal pobjTarget As Object)
        If TypeOf pobjTarget Is ContractSelector.ContractSelector Then
            CType(pobjTarget, ContractSelector.ContractSelector).Symbol = txtProfileTargetScrip.Text
        Else
            txtProfileOldBOID.Text = txtProfileTarOldBOID.Text
            txtProfileNewBOID.Text = txtProfileTarNewBOID.Text
            txtProfileOldBankAcNo.Text = txtProfileTarOldBankAcNo.Text
            txtProfileNewBankAcNo.Text = txtProfileTarNewBankAcNo.Text
        End If
    End Sub

    ''' <summary>Lists the chosen exchange and market's contracts in a contract selector.</summary>
    Private Sub LoadScript(ByVal pobjSelector As ContractSelector.ContractSelector)
        If mobjUtilityScript Is Nothing OrElse cmbProfileTargetExchange.Text.Trim = FIELD_EMPTY Then Exit Sub
        pobjSelector.SetExchangeMarket(CInt(UtilityEMS.GetExchangeId(cmbProfileTargetExchange.Text.Trim)), CInt(UtilityEMS.GetMarketId(cmbProfileTargetMarket.Text.Trim)), FIELD_EMPTY)
    End Sub

    Private Sub PopulateStrikePriceInfoBasedOnExchangeAndMarket(ByVal pobjSelector As ContractSelector.ContractSelector)
        pobjSelector.SetExchangeMarket(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim)), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim)), FIELD_EMPTY)
    End Sub

    ''' <summary>The colour codes a parent order's combo offers: the named colours, or the system ones in mode 2.</summary>
    Private Shared Sub FillRelativeComboWithColorCodes(ByVal pcboColor As cmpCombobox, ByVal pintMode As Integer)
        pcboColor.Items.Clear()
        For Each lenmColor As KnownColor In [Enum].GetValues(GetType(KnownColor))
            If Color.FromKnownColor(lenmColor).IsSystemColor = (pintMode = 2) Then pcboColor.Items.Add(lenmColor.ToString())
        Next
    End Sub

    ''' <summary>Paints a colour combo in the colour it shows.</summary>
    Private Shared Sub ChangeBackColor(ByVal pcboColor As cmpCombobox)
        If pcboColor.Text.Trim <> FIELD_EMPTY Then pcboColor.BackColor = Color.FromName(pcboColor.Text.Trim)
    End Sub
#End Region

#Region " Searches "
    ''' <summary>A new right's contract is looked up in the script search.</summary>
    Private Sub CallForwardRequest(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ShowScriptSearch(pintExchangeId, pintMarketId)
    End Sub

    ''' <summary>Opens the script search, whose pick comes back to ReceiveSelectedScript.</summary>
    Private Sub OpenScriptSearch(ByVal pobjScript As UtilityScript, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                 ByRef pfrmSearch As Search.frmSearchContracts, ByVal pobjCaller As Object, ByVal pfrmMdiParent As Form, _
                                 ByVal pstrSource As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                 ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSeries As String, ByVal pblnSearchNow As Boolean)
        Global.SymbolSearch.SearchHelper.ShowSymbolSearch(pobjScript, pintExchangeId, pintMarketId, pfrmSearch, pobjCaller, pfrmMdiParent, pstrSource, _
                                                          pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnSearchNow)
        RemoveHandler pfrmSearch.SelectionFinished, AddressOf ReceiveSelectedScript
        AddHandler pfrmSearch.SelectionFinished, AddressOf ReceiveSelectedScript
    End Sub

    Private Sub ReceiveSelectTradingUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        OnUserSearchSelectionFinished(sender, e)
    End Sub

    Private Sub ReceiveSelectTradingProfile(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        OnProfileSearchSelectionFinished(sender, e)
    End Sub
#End Region

End Class
