''' <summary>
''' Members that the files of frmUser use and no file declares.
''' </summary>
Partial Public Class frmUser

    ''' <summary>
    ''' Being Shared, each of these Object members holds one value that every frmUser instance sees.
    ''' Being typed Object, any member used on it is bound only at run time, so a wrong member name
    ''' fails when that line runs, not at build time.
    ''' </summary>
    Friend Shared aaCheckBox As Object

    Friend Shared BasicBackcolorB As Object

    Friend Shared BasicBackcolorG As Object

    Friend Shared BasicBackcolorR As Object

    Friend Shared btnportfolioPreferenceAccept As Object

    Friend Shared chkbasispriceoutofrange As Object

    Friend Shared Sub ClearTextBoxes(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ClearUserProfileControls(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>The permission check boxes of the MTF and PTST tabs and the deposit preference boxes, made with the window.</summary>
    Friend WithEvents cp_CheckPTSTIntraAutoSQ As New GUI.cmpCheckbox

    ''' <summary>
    ''' These check boxes are instance fields, unlike the Shared members around them. Each form gets
    ''' its own set, created when the form is constructed, and WithEvents lets methods of the class
    ''' handle their events with a Handles clause.
    ''' </summary>
    Friend WithEvents cp_CheckPTSTIntraBonds As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraCDS As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraComm As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraCT As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraCT_AUD As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraCT_CAD As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraCT_USD As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraDer As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraEq As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraFO As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraIC As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraIPO As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraMCX As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraMF As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraMW As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraNCDEX As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraReserved1 As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraReserved2 As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTIntraUCX As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryAutoSQ As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryBonds As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryCDS As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryComm As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryCT As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryCT_AUD As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryCT_CAD As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryCTusd As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryDer As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryEq As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryFO As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryInvC As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryIPO As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryMCX As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryMF As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryMW As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryNCDEX As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryReserved1 As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryReserved2 As New GUI.cmpCheckbox

    Friend WithEvents cp_CheckPTSTQryUCX As New GUI.cmpCheckbox

    Friend WithEvents cp_ChkBackOfficeChangeIdPan As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraAutoSqOff As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraBonds As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraCDS As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraComm As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraCT As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraCT_AUD As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraCT_CAD As New GUI.cmpCheckbox

    Friend WithEvents cp_ChkMTFIntraCT_USD As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraDer As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraEQ As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraFO As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraIC As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraIPO As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraMCX As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraMF As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraMW As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraNCDEX As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraReserved1 As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraReserved2 As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFIntraUCX As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryAutoSqOff As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryBonds As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryCDS As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryComm As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryCT As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryCT_AUD As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryCT_CAD As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryCT_USD As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryDer As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryEq As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryFO As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryIC As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryIPO As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryMCX As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryMF As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryMW As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryNCDEX As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryReserved1 As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryReserved2 As New GUI.cmpCheckbox

    Friend WithEvents cp_chkMTFQryUCX As New GUI.cmpCheckbox

    ''' <summary>
    ''' These two deposit preference controls are text boxes rather than check boxes. Like the check
    ''' boxes, each window holds its own pair.
    ''' </summary>
    Friend WithEvents cp_txtDepoPrefUSDeliveryForcast As New GUI.cmpTextbox

    Friend WithEvents cp_txtDepoPrefUSMarginForcast As New GUI.cmpTextbox

    Friend Shared Sub DisableCtrls(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub DisplaySearchControl(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared editCheckBox As Object

    Friend Shared Sub EnableDisableControlsForUser(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Function EnableDisableControlsInTabControl(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Sub EnableDisableFields(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared exCheckBox As Object

    Friend Shared exPrtptyCheckBox As Object

    ''' <summary>The font of the profile names' labels, boxes and buttons.</summary>
    Friend NotInheritable Class FontNameClass
        ''' <summary>
        ''' A Const that takes its value from GUI.Constants.MY_FONT, so that value must itself be a
        ''' compile-time constant. Its text is fixed into this class when it is built, not read at
        ''' run time.
        ''' </summary>
        Public Const fontName As String = GUI.Constants.MY_FONT
    End Class

    Friend Shared Sub G_AttachGuiEvents(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' Like the other string constants here, the value is the text of the constant's own name, so
    ''' it is not an empty string.
    ''' </summary>
    Friend Const G_EMPTY_STRING As String = "G_EMPTY_STRING"

    ''' <summary>Whether a trader's login id is made of the login id prefix and the back-office id: the program's logins are typed.</summary>
    Friend Const G_IsLoginIDEnabled As Boolean = False

    ''' <summary>The login id prefix of the login's admin record.</summary>
    Friend Shared ReadOnly Property G_LoginIdPrefix As String
        Get
            ' Evaluated on every read, so this class never caches the prefix.
            Return 큕.Globals.gstrAdminPrefix
        End Get
    End Property

    ''' <summary>
    ''' g_objUser and g_objUserConfiguration are Shared, so every open frmUser reads and writes the
    ''' same two values.
    ''' </summary>
    Friend Shared g_objUser As Object

    Friend Shared g_objUserConfiguration As Object

    ''' <summary>The controls of a panel in the window's font at the size given.</summary>
    Friend Sub G_SetcpPanel(ByVal pobjPanel As Control, ByVal pdecFontSize As Decimal)
        큕.Globals.ApplyFontSize(pobjPanel, pdecFontSize)
    End Sub

    ''' <summary>The back-office id of the logged-in user.</summary>
    Friend Shared ReadOnly Property G_TraderBOId As String
        Get
            ' The If operator returns String.Empty when UserBackOfficeId is Nothing, so callers of
            ' this property get an empty string instead of Nothing and can compare or concatenate
            ' without a null check.
            Return If(gobjUtilityLoginDetails.UserBackOfficeId, String.Empty)
        End Get
    End Property

    ''' <summary>The logged-in user (the login details), whose type decides what the window shows.</summary>
    Friend Shared ReadOnly Property G_UserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' Reads the same gobjUtilityLoginDetails as G_TraderBOId, so both properties describe
            ' the same login.
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Shared Sub HideAdminOptions(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' The window's layout, which none of its files holds: the menu tree on the left and the user's
    ''' panel with the login and back-office id boxes, the block and back-office check boxes and the
    ''' client group that its load shows or hides (the screen's texts are not in the tree: each shows
    ''' its name).
    ''' </summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        tvwMenubar.Dock = DockStyle.Left
        pnlUser.Dock = DockStyle.Fill
        txtFId.Name = "txtFId" : txtBoId.Name = "txtBoId" : txtNoOfLogins.Name = "txtNoOfLogins"
        chkBo.Name = "chkBo" : chkBlock.Name = "chkBlock" : grpClient.Name = "grpClient"
        Dim lobjBoxes As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        For Each lobjControl As Control In New Control() {txtFId, txtBoId, txtNoOfLogins, chkBo, chkBlock, grpClient}
            If TypeOf lobjControl Is CheckBox OrElse TypeOf lobjControl Is GroupBox Then lobjControl.Text = lobjControl.Name
            lobjBoxes.Controls.Add(lobjControl)
        Next
        pnlUser.Controls.Add(lobjBoxes)
        Controls.Add(pnlUser)
        Controls.Add(tvwMenubar)
        Name = "frmUser"
        MyText = Name
        ClientSize = New Size(640, 420)
    End Sub

    Friend Shared Sub InitializeDefaults(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared IsMdiTheme As Object

    ''' <summary>The screen's texts: the program's shared texts.</summary>
    Friend NotInheritable Class LanguageTranslation
        Inherits MarketWatch.Shared.LanguageTranslation
    End Class

    Friend Shared LoggedInUser As Object

    Friend Shared loginTab As Object

    Friend Shared markToMarket As Object

    Friend Shared markToMarketTab As Object

    Friend Shared MenuPanel As Object

    Friend Shared mpRadioButton As Object

    Friend Const MTM_ADMIN_SUCCESS As String = "MTM_ADMIN_SUCCESS"

    Friend Shared NodeToControlMapping As Object

    Friend Shared OrderPreferncesTab As Object

    Friend Const PATTERN_BACKOFFICEID As String = "PATTERN_BACKOFFICEID"

    Friend Shared Sub PerformAutoScroll(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared poRadioButton As Object

    Friend Shared portfolioPreferenceTab As Object

    Friend Shared ppRadioButton As Object

    Friend Shared ptCheckBox As Object

    Friend Shared rdoMkt5 As Object

    Friend Shared RequestHelper As Object

    Friend Const S_EMPTY As String = "S_EMPTY"

    Friend Const SEBI_ID As String = "SEBI_ID"

    Friend Shared Sub SetButtonPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetDepositPrefPermissionsControls(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetIntraTabImages(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared setRightsLimits As Object

    Friend Shared setRightsLimitsTab As Object

    Friend Shared studyComboBox As Object

    Friend Shared tbBackOfficeIdTxt As Object

    Friend Shared tbUserIdTxt As Object

    Friend Shared tlpnlDepositPref As Object

    Friend Shared tlpnlValueMargin As Object

    Friend Shared tlpnlValueMargin_Del As Object

    Friend Shared tlpnlValueMargin_MTF As Object

    Friend Shared tlpnlValueMargin_PTST As Object

    Friend Shared tradingRightsTab As Object

    Friend Shared upCheckBox As Object

    Friend Shared Sub UpdateLanguage(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared userOrderPreferencesControl As Object

    Friend Shared userProfileAndRights As Object

    Friend Shared userProfileAndRightsTab As Object

    Friend Shared UserProfileTab As Object

    Friend Shared UserTemplate As Object

    ''' <summary>
    ''' Each prefix's value is its own name, so the three values differ, and no one of them begins
    ''' with another. Text that starts with one prefix therefore cannot also start with a second.
    ''' </summary>
    Friend NotInheritable Class FlexAccountConstants
        Public Const BUTTON_PREFIX As String = "BUTTON_PREFIX"
        Public Const LABEL_PREFIX As String = "LABEL_PREFIX"
        Public Const PROFILE_PREFIX As String = "PROFILE_PREFIX"
    End Class


    ''' <summary>
    ''' A user row of the screen's user list: the id shows first, then the names, status, login id,
    ''' back-office id and mark-to-market limit.
    ''' </summary>
    Friend Class lvUserItem
        Inherits ListViewItem

        ''' <summary>
        ''' Read-only auto-properties, set only by the constructor. They are stored apart from
        ''' SubItems, so they keep the values passed in even if a cell's displayed text is later
        ''' changed.
        ''' </summary>
        Public ReadOnly Property Id As String
        Public ReadOnly Property LoginId As String
        Public ReadOnly Property BackOfficeId As String

        ''' <summary>
        ''' Id becomes the item's own Text, and every other argument becomes the next cell in the
        ''' order listed, so callers must pass the values in the column order of the list.
        ''' </summary>
        Public Sub New(ByVal pstrId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrStatus As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String, ByVal pstrMTMAdmin As String)
            Id = pstrId
            LoginId = pstrLoginId
            BackOfficeId = pstrBackOfficeId
            ' Text is column 0, so the six Adds below fill columns 1 to 6: first name, last name,
            ' status, login id, back-office id and the mark-to-market value. A view whose columns
            ' are ordered differently shows these values under the wrong headers.
            Me.Text = pstrId
            Me.SubItems.Add(pstrFirstName)
            Me.SubItems.Add(pstrLastName)
            Me.SubItems.Add(pstrStatus)
            Me.SubItems.Add(pstrLoginId)
            Me.SubItems.Add(pstrBackOfficeId)
            Me.SubItems.Add(pstrMTMAdmin)
        End Sub
    End Class


    ''' <summary>The trading rights list of the screen's tab, which the tab code reads as tradingRights.</summary>
    Private ReadOnly Property tradingRights As UserConfiguration.ListTradingRights
        Get
            ' Read-only. It returns ctlListTradingRights on every read, so if that field is
            ' replaced, tradingRights reflects the change at once.
            Return ctlListTradingRights
        End Get
    End Property

    ''' <summary>The dealer certificate list of the screen's tab, which the tab code reads as dealerCertificate.</summary>
    Private ReadOnly Property dealerCertificate As UserConfiguration.ListDealerCertificate
        Get
            ' Like tradingRights, this reads its field on each access, here
            ' ctlListDealerCertificate.
            Return ctlListDealerCertificate
        End Get
    End Property

End Class

Namespace MarketWatch.Shared
    ''' <summary>
    ''' The texts that the user screens read by name (placeholders made from each name): message
    ''' titles, check and confirmation messages.
    ''' </summary>
    Friend Class LanguageTranslation
        ''' <summary>
        ''' Inside frmUser, a bare LanguageTranslation means frmUser's nested class that inherits
        ''' this one, not this class directly.
        ''' </summary>
        Friend NotInheritable Class Common
            Public Const LOGIN As String = "LOGIN"
            Public Const ClearExpAutoCancelTrades As String = "ClearExpAutoCancelTrades"
            Public Const ClearUpdateAndCancelTrades As String = "ClearUpdateAndCancelTrades"
        End Class
        ''' <summary>
        ''' Each key's value equals its name. A new key added to a class therefore needs a name that
        ''' no other key in that class uses, or the two would share one text.
        ''' </summary>
        Friend NotInheritable Class General
            Public Const MustToCheck As String = "MustToCheck"
            Public Const None As String = "None"
            Public Const NoAutoCancel As String = "NoAutoCancel"
            Public Const ExtFactAllowedIfSEBI As String = "ExtFactAllowedIfSEBI"
            Public Const DifferentUserName As String = "DifferentUserName"
        End Class
        Friend NotInheritable Class Message
            Public Const MTM_SAVED As String = "MTM_SAVED"
        End Class
    End Class
End Namespace
