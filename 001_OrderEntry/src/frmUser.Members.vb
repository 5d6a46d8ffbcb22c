''' <summary>
''' Members that the files of frmUser use and no file declares.
''' </summary>
Partial Public Class frmUser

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

    Friend Shared cp_CheckPTSTIntraAutoSQ As Object

    Friend Shared cp_CheckPTSTIntraBonds As Object

    Friend Shared cp_CheckPTSTIntraCDS As Object

    Friend Shared cp_CheckPTSTIntraComm As Object

    Friend Shared cp_CheckPTSTIntraCT As Object

    Friend Shared cp_CheckPTSTIntraCT_AUD As Object

    Friend Shared cp_CheckPTSTIntraCT_CAD As Object

    Friend Shared cp_CheckPTSTIntraCT_USD As Object

    Friend Shared cp_CheckPTSTIntraDer As Object

    Friend Shared cp_CheckPTSTIntraEq As Object

    Friend Shared cp_CheckPTSTIntraFO As Object

    Friend Shared cp_CheckPTSTIntraIC As Object

    Friend Shared cp_CheckPTSTIntraIPO As Object

    Friend Shared cp_CheckPTSTIntraMCX As Object

    Friend Shared cp_CheckPTSTIntraMF As Object

    Friend Shared cp_CheckPTSTIntraMW As Object

    Friend Shared cp_CheckPTSTIntraNCDEX As Object

    Friend Shared cp_CheckPTSTIntraReserved1 As Object

    Friend Shared cp_CheckPTSTIntraReserved2 As Object

    Friend Shared cp_CheckPTSTIntraUCX As Object

    Friend Shared cp_CheckPTSTQryAutoSQ As Object

    Friend Shared cp_CheckPTSTQryBonds As Object

    Friend Shared cp_CheckPTSTQryCDS As Object

    Friend Shared cp_CheckPTSTQryComm As Object

    Friend Shared cp_CheckPTSTQryCT As Object

    Friend Shared cp_CheckPTSTQryCT_AUD As Object

    Friend Shared cp_CheckPTSTQryCT_CAD As Object

    Friend Shared cp_CheckPTSTQryCTusd As Object

    Friend Shared cp_CheckPTSTQryDer As Object

    Friend Shared cp_CheckPTSTQryEq As Object

    Friend Shared cp_CheckPTSTQryFO As Object

    Friend Shared cp_CheckPTSTQryInvC As Object

    Friend Shared cp_CheckPTSTQryIPO As Object

    Friend Shared cp_CheckPTSTQryMCX As Object

    Friend Shared cp_CheckPTSTQryMF As Object

    Friend Shared cp_CheckPTSTQryMW As Object

    Friend Shared cp_CheckPTSTQryNCDEX As Object

    Friend Shared cp_CheckPTSTQryReserved1 As Object

    Friend Shared cp_CheckPTSTQryReserved2 As Object

    Friend Shared cp_CheckPTSTQryUCX As Object

    Friend Shared cp_ChkBackOfficeChangeIdPan As Object

    Friend Shared cp_chkMTFIntraAutoSqOff As Object

    Friend Shared cp_chkMTFIntraBonds As Object

    Friend Shared cp_chkMTFIntraCDS As Object

    Friend Shared cp_chkMTFIntraComm As Object

    Friend Shared cp_chkMTFIntraCT As Object

    Friend Shared cp_chkMTFIntraCT_AUD As Object

    Friend Shared cp_chkMTFIntraCT_CAD As Object

    Friend Shared cp_ChkMTFIntraCT_USD As Object

    Friend Shared cp_chkMTFIntraDer As Object

    Friend Shared cp_chkMTFIntraEQ As Object

    Friend Shared cp_chkMTFIntraFO As Object

    Friend Shared cp_chkMTFIntraIC As Object

    Friend Shared cp_chkMTFIntraIPO As Object

    Friend Shared cp_chkMTFIntraMCX As Object

    Friend Shared cp_chkMTFIntraMF As Object

    Friend Shared cp_chkMTFIntraMW As Object

    Friend Shared cp_chkMTFIntraNCDEX As Object

    Friend Shared cp_chkMTFIntraReserved1 As Object

    Friend Shared cp_chkMTFIntraReserved2 As Object

    Friend Shared cp_chkMTFIntraUCX As Object

    Friend Shared cp_chkMTFQryAutoSqOff As Object

    Friend Shared cp_chkMTFQryBonds As Object

    Friend Shared cp_chkMTFQryCDS As Object

    Friend Shared cp_chkMTFQryComm As Object

    Friend Shared cp_chkMTFQryCT As Object

    Friend Shared cp_chkMTFQryCT_AUD As Object

    Friend Shared cp_chkMTFQryCT_CAD As Object

    Friend Shared cp_chkMTFQryCT_USD As Object

    Friend Shared cp_chkMTFQryDer As Object

    Friend Shared cp_chkMTFQryEq As Object

    Friend Shared cp_chkMTFQryFO As Object

    Friend Shared cp_chkMTFQryIC As Object

    Friend Shared cp_chkMTFQryIPO As Object

    Friend Shared cp_chkMTFQryMCX As Object

    Friend Shared cp_chkMTFQryMF As Object

    Friend Shared cp_chkMTFQryMW As Object

    Friend Shared cp_chkMTFQryNCDEX As Object

    Friend Shared cp_chkMTFQryReserved1 As Object

    Friend Shared cp_chkMTFQryReserved2 As Object

    Friend Shared cp_chkMTFQryUCX As Object

    Friend Shared cp_txtDepoPrefUSDeliveryForcast As Object

    Friend Shared cp_txtDepoPrefUSMarginForcast As Object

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
        Public Const fontName As String = GUI.Constants.MY_FONT
    End Class

    Friend Shared Sub G_AttachGuiEvents(ByVal ParamArray args() As Object)
    End Sub

    Friend Const G_EMPTY_STRING As String = "G_EMPTY_STRING"

    Friend Shared G_IsLoginIDEnabled As Object

    Friend Shared G_LoginIdPrefix As Object

    Friend Shared g_objUser As Object

    Friend Shared g_objUserConfiguration As Object

    Friend Shared Sub G_SetcpPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared G_TraderBOId As Object

    Friend Shared G_UserInfo As Object

    Friend Shared Sub HideAdminOptions(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub InitializeComponent(ByVal ParamArray args() As Object)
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

        Public ReadOnly Property Id As String
        Public ReadOnly Property LoginId As String
        Public ReadOnly Property BackOfficeId As String

        Public Sub New(ByVal pstrId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrStatus As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String, ByVal pstrMTMAdmin As String)
            Id = pstrId
            LoginId = pstrLoginId
            BackOfficeId = pstrBackOfficeId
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
            Return ctlListTradingRights
        End Get
    End Property

    ''' <summary>The dealer certificate list of the screen's tab, which the tab code reads as dealerCertificate.</summary>
    Private ReadOnly Property dealerCertificate As UserConfiguration.ListDealerCertificate
        Get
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
        Friend NotInheritable Class Common
            Public Const LOGIN As String = "LOGIN"
            Public Const ClearExpAutoCancelTrades As String = "ClearExpAutoCancelTrades"
            Public Const ClearUpdateAndCancelTrades As String = "ClearUpdateAndCancelTrades"
        End Class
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
