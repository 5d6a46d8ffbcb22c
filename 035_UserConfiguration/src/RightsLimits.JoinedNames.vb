Imports CommonDialog
Imports Utilities
Imports Utilities.UtilitiesHelper

''' <summary>
''' The members that the other parts of this page name and none of them holds. Where the parts
''' keep one thing under several names (the hosting form, the calling form, the list, the mode,
''' the record, the search and load steps), the missing name is a property or method over the one
''' another part sets or holds, so what is set under one name is read under the other.
''' </summary>
Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region " Fields and joined names "
    ''' <summary>The market ids of the limits, by limit row.</summary>
    Private arrLimitMarketId As String()()
    Private giStockSelectFlag As Boolean
    Private strMPId As String
    Private strMarketpartName As String
    Private blnAllowLevelChange As Boolean
    Private objSymbolSearch As Search.frmSearchContracts
    Private mblnHasLoaded As Boolean

    ''' <summary>The form hosting the page (GetParentForm).</summary>
    Private ReadOnly Property objGUIParentForm As Form
        Get
            Return _mfrmOwner
        End Get
    End Property

    ''' <summary>The form that opened the page and is shown again when it closes (CallingForm).</summary>
    Private ReadOnly Property objGUIParentType As Form
        Get
            Return _mfrmCallingForm
        End Get
    End Property

    Private ReadOnly Property objLimit As ListRightLimits
        Get
            Return _mucListRightLimits
        End Get
    End Property

    ''' <summary>The id of the limit on screen, or ADD_MODE for a new one (Id).</summary>
    Private Property strCurrentMode As String
        Get
            Return CStr(mlngId)
        End Get
        Set(ByVal value As String)
            mlngId = CLng(value)
        End Set
    End Property

    ''' <summary>The button the list opened the page with (GetCallerName).</summary>
    Private ReadOnly Property strMode As String
        Get
            Return strcallername
        End Get
    End Property

    Private Property rhData As RecordSplitter.RecordHelper
        Get
            Return rhRightsLimits
        End Get
        Set(ByVal value As RecordSplitter.RecordHelper)
            rhRightsLimits = value
        End Set
    End Property

    Private ReadOnly Property oLogin As DataForStocks.GetDataForStocks
        Get
            Return DataForStocks.GetDataForStocks.GetInstance
        End Get
    End Property

    Private ReadOnly Property objRadingLimit As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
#End Region

#Region " Start "
    ''' <summary>
    ''' Runs after InitializeComponent: gives the parts' utility fields the shared instance, sets
    ''' the fields' case, lengths and tags, and joins the save and cancel buttons to their steps.
    ''' </summary>
    Private Sub InitializeControls()
        If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Exit Sub
        _mnobjUtilClass = UtilityEMS.GetInstance
        mobjUtilityEMS = _mnobjUtilClass
        mobjUtility = _mnobjUtilClass
        SetTextCase()
        ' The page's submit and cancel steps are the clicks of its save and cancel buttons.
        AddHandler btnSave.Click, AddressOf cmdSubmit_Click
        AddHandler btnCancel.Click, AddressOf cmdCancel_Click
    End Sub

    ''' <summary>False on the first Load only.</summary>
    Private Function HasLoaded() As Boolean
        HasLoaded = mblnHasLoaded
        mblnHasLoaded = True
    End Function

    Private Sub SetupExchangeCombos(ByVal pcboExchange As ComboBox)
        _mnobjUtilClass.FillExchangeCombo(pcboExchange, True)
    End Sub

    Private Sub SetupRiskTypeCombo()
        cbolevel2mkt.Items.Clear()
        cbolevel2mkt.Items.Add(AMT_TYPE_COMBO_DEFAULT_TEXT)
    End Sub

    ''' <summary>The days a limit may stay valid (the combo takes two digits).</summary>
    Private Sub SetupDurationsCombo()
        cboRLValidTill.Items.Clear()
        For lintDays As Integer = 1 To 31
            cboRLValidTill.Items.Add(CStr(lintDays))
        Next
    End Sub

    ''' <summary>The order types of the product combo and series list.</summary>
    Private Sub SetupUIEMS(ByVal pcboExchange As GUI.cmpCombobox, ByVal pcboMarket As GUI.cmpCombobox, ByVal pcboProduct As GUI.cmpCombobox, ByVal plstSeries As ListBox)
        CommonUtilities.SetCodeTypeText(pcboExchange, pcboMarket, pcboProduct, plstSeries)
    End Sub

    ''' <summary>The trading deals a limit applies to.</summary>
    Private Sub SetCbo()
        cboRLTradingDeal.Items.Add(Constants.Common.ALLTEXT)
        cboRLTradingDeal.Items.Add(Constants.General.YES)
        cboRLTradingDeal.Items.Add(Constants.General.NO)
    End Sub
#End Region

#Region " Record "
    ''' <summary>The empty record of a new limit: the page's columns with no values.</summary>
    Private Function getDefaultDataForAdd() As String
        Return GetTagsForRights()
    End Function

    ''' <summary>Fills the page from the fetched limit.</summary>
    Private Sub loadComboBox()
        SetControlsInGrid()
    End Sub

    ''' <summary>Names the page after the limit it shows.</summary>
    Private Sub loadNarration()
        Me.Text = Constants.MenuText.RIGHTS_LIMITS & " >> " & Constants.MenuText.EDIT_HEADER
    End Sub

    ''' <summary>Fills the record from the page before it is sent.</summary>
    Private Sub storeSelectedItem()
        FillMode()
    End Sub

    Private Sub storeExchangeID()
        rhData.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_Exchange, objRadingLimit.GetExchangeId(cmbExchange.Text.Trim))
    End Sub

    Private Sub SetPermissions(ByVal pobjControls As Control.ControlCollection, ByVal pintPermissions As Integer)
        ClearAllCheckedOption(pobjControls, pintPermissions)
    End Sub

    Private Function GetPermissions(ByVal pobjControls As Control.ControlCollection) As Integer
        Return GetNumberOfCheckedOption(pobjControls)
    End Function

    Private Function GetCategoryIdOld(ByVal pstrCategory As String) As String
        Return objRadingLimit.GetCategory(pstrCategory)
    End Function
#End Region

#Region " Checks before a limit is sent "
    Private Const ENTER_QUANTITY_LIMIT As String = "Enter the quantity limit (-1 for no limit)"
    Private Const ENTER_VALUE_LIMIT As String = "Enter the value limit (-1 for no limit)"

    ''' <summary>Refuses a blank quantity or value limit; -1 stands for no limit.</summary>
    Private Function checkBlankText() As Boolean
        If txtQuantityLimit.Text = MyConstants.BLANK Then
            MyMessage.Show(ENTER_QUANTITY_LIMIT, MyConstants.BLANK, Me.Text, CustomDialogIcons.Warning)
            txtQuantityLimit.Focus()
            Return False
        End If
        If txtValueLimit.Text = MyConstants.BLANK Then
            MyMessage.Show(ENTER_VALUE_LIMIT, MyConstants.BLANK, Me.Text, CustomDialogIcons.Warning)
            txtValueLimit.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A quantity limit is a whole number and a value limit a price of two decimals, each of at
    ''' most fifteen digits and at least -1 (no limit), as the page's limit fields take them.
    ''' </summary>
    Private Function checkRLIPLLenght() As Boolean
        Dim lstrMessage As String = UtilityValidateChar.ValidateVolume(txtQuantityLimit.Text, 999999999999999L, -1L, 0)
        If lstrMessage <> GUI.Resources.gVALIDATION_SUCCESS Then
            MyMessage.Show(GUI.Resources.gINVALID_VOLUME_MESSAGE & lstrMessage, MyConstants.BLANK, Me.Text, CustomDialogIcons.Warning)
            txtQuantityLimit.Focus()
            Return False
        End If
        lstrMessage = UtilityValidateChar.ValidatePrice(txtValueLimit.Text, 999999999999999.0, -1.0, 2)
        If lstrMessage <> GUI.Resources.gVALIDATION_SUCCESS Then
            MyMessage.Show(lstrMessage, MyConstants.BLANK, Me.Text, CustomDialogIcons.Warning)
            txtValueLimit.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub trimAllTextField()
        TrimTexts(Me.Controls)
    End Sub

    Private Shared Sub TrimTexts(ByVal pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is TextBoxBase Then
                lobjControl.Text = lobjControl.Text.Trim
            ElseIf lobjControl.HasChildren Then
                TrimTexts(lobjControl.Controls)
            End If
        Next
    End Sub
#End Region

#Region " Controls "
    ''' <summary>Turns the inputs off while a limit loads or after it is sent, and on again.</summary>
    Private Sub FreezeControl(ByVal pobjControls As Control.ControlCollection, ByVal pblnFreeze As Boolean)
        For Each lobjControl As Control In pobjControls
            lobjControl.Enabled = Not pblnFreeze
        Next
    End Sub

    Private Sub FreezeControl(ByVal pblnFreeze As Boolean)
        FreezeControl(Me.Controls, pblnFreeze)
    End Sub

    ''' <summary>Keeps the index of a level ("1" the first) for SetSelectedValueOfCombo.</summary>
    Private Shared Sub GetComboBoxIndexIndirect(ByVal pcboLevel As GUI.cmpCombobox, ByVal pstrLevel As String)
        pcboLevel.Tag = CInt(pstrLevel) - 1
    End Sub

    Private Shared Sub SetSelectedValueOfCombo(ByVal pcboLevel As GUI.cmpCombobox)
        If CInt(pcboLevel.Tag) < pcboLevel.Items.Count Then pcboLevel.SelectedIndex = CInt(pcboLevel.Tag)
    End Sub

    Private Sub SetScriptProperties(ByVal pobjSelector As ContractSelector.ContractSelector)
        CommonUtilities.ResetContractSelector(pobjSelector)
    End Sub

    Private Sub ClearAllControls(ByRef pobjControls As Control.ControlCollection, Optional ByVal pblnClearAll As Boolean = False)
        ClearControls(pobjControls, pblnClearAll)
    End Sub

    Private Shared Sub CheckCheckbox(ByVal pobjCheckBox As Control, ByVal pstrValue As String)
        CType(pobjCheckBox, CheckBox).Checked = (pstrValue = TAG_YES)
    End Sub

    ''' <summary>The selected items of a list, joined by ","; SetListBoxByCollection selects them again.</summary>
    Private Shared Function GetSession(ByVal plstList As ListBox) As String
        Dim lstrItems As New List(Of String)
        For Each lobjItem As Object In plstList.SelectedItems
            lstrItems.Add(CStr(lobjItem))
        Next
        Return String.Join(",", lstrItems)
    End Function

    Private Shared Sub SetListBoxByCollection(ByVal pstrItems As String, ByVal plstList As ListBox)
        plstList.ClearSelected()
        If String.IsNullOrEmpty(pstrItems) Then Exit Sub
        For Each lstrItem As String In pstrItems.Split(","c)
            Dim lintIndex As Integer = plstList.Items.IndexOf(lstrItem)
            If lintIndex >= 0 Then plstList.SetSelected(lintIndex, True)
        Next
    End Sub

    ''' <summary>The stored amount type is shown as it is.</summary>
    Private Shared Function AddToCombo(ByVal pstrStored As String) As String
        Return pstrStored.Trim
    End Function

    Private Shared Function RemoveFromCombo(ByVal pstrShown As String) As String
        Return pstrShown.Trim
    End Function

    Private Overloads Sub ReceiveSelectedItem(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Interface_ClosedEvent(sender, e)
    End Sub

    Private Overloads Sub ReceiveSelectedItem(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Interface_ClosedEvent(sender, e)
    End Sub
#End Region

End Class
