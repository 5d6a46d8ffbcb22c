''' <summary>
''' Members that the files of frmUser use and no file declares.
''' </summary>
Partial Public Class frmUser

    Friend aaCheckBox As Object

    Friend BasicBackcolorB As Object

    Friend BasicBackcolorG As Object

    Friend BasicBackcolorR As Object

    Friend btnportfolioPreferenceAccept As Object

    Friend chkbasispriceoutofrange As Object

    Friend Sub ClearTextBoxes(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub ClearUserProfileControls(ByVal ParamArray args() As Object)
    End Sub

    Friend cp_CheckPTSTIntraAutoSQ As Object

    Friend cp_CheckPTSTIntraBonds As Object

    Friend cp_CheckPTSTIntraCDS As Object

    Friend cp_CheckPTSTIntraComm As Object

    Friend cp_CheckPTSTIntraCT As Object

    Friend cp_CheckPTSTIntraCT_AUD As Object

    Friend cp_CheckPTSTIntraCT_CAD As Object

    Friend cp_CheckPTSTIntraCT_USD As Object

    Friend cp_CheckPTSTIntraDer As Object

    Friend cp_CheckPTSTIntraEq As Object

    Friend cp_CheckPTSTIntraFO As Object

    Friend cp_CheckPTSTIntraIC As Object

    Friend cp_CheckPTSTIntraIPO As Object

    Friend cp_CheckPTSTIntraMCX As Object

    Friend cp_CheckPTSTIntraMF As Object

    Friend cp_CheckPTSTIntraMW As Object

    Friend cp_CheckPTSTIntraNCDEX As Object

    Friend cp_CheckPTSTIntraReserved1 As Object

    Friend cp_CheckPTSTIntraReserved2 As Object

    Friend cp_CheckPTSTIntraUCX As Object

    Friend cp_CheckPTSTQryAutoSQ As Object

    Friend cp_CheckPTSTQryBonds As Object

    Friend cp_CheckPTSTQryCDS As Object

    Friend cp_CheckPTSTQryComm As Object

    Friend cp_CheckPTSTQryCT As Object

    Friend cp_CheckPTSTQryCT_AUD As Object

    Friend cp_CheckPTSTQryCT_CAD As Object

    Friend cp_CheckPTSTQryCTusd As Object

    Friend cp_CheckPTSTQryDer As Object

    Friend cp_CheckPTSTQryEq As Object

    Friend cp_CheckPTSTQryFO As Object

    Friend cp_CheckPTSTQryInvC As Object

    Friend cp_CheckPTSTQryIPO As Object

    Friend cp_CheckPTSTQryMCX As Object

    Friend cp_CheckPTSTQryMF As Object

    Friend cp_CheckPTSTQryMW As Object

    Friend cp_CheckPTSTQryNCDEX As Object

    Friend cp_CheckPTSTQryReserved1 As Object

    Friend cp_CheckPTSTQryReserved2 As Object

    Friend cp_CheckPTSTQryUCX As Object

    Friend cp_ChkBackOfficeChangeIdPan As Object

    Friend cp_chkMTFIntraAutoSqOff As Object

    Friend cp_chkMTFIntraBonds As Object

    Friend cp_chkMTFIntraCDS As Object

    Friend cp_chkMTFIntraComm As Object

    Friend cp_chkMTFIntraCT As Object

    Friend cp_chkMTFIntraCT_AUD As Object

    Friend cp_chkMTFIntraCT_CAD As Object

    Friend cp_ChkMTFIntraCT_USD As Object

    Friend cp_chkMTFIntraDer As Object

    Friend cp_chkMTFIntraEQ As Object

    Friend cp_chkMTFIntraFO As Object

    Friend cp_chkMTFIntraIC As Object

    Friend cp_chkMTFIntraIPO As Object

    Friend cp_chkMTFIntraMCX As Object

    Friend cp_chkMTFIntraMF As Object

    Friend cp_chkMTFIntraMW As Object

    Friend cp_chkMTFIntraNCDEX As Object

    Friend cp_chkMTFIntraReserved1 As Object

    Friend cp_chkMTFIntraReserved2 As Object

    Friend cp_chkMTFIntraUCX As Object

    Friend cp_chkMTFQryAutoSqOff As Object

    Friend cp_chkMTFQryBonds As Object

    Friend cp_chkMTFQryCDS As Object

    Friend cp_chkMTFQryComm As Object

    Friend cp_chkMTFQryCT As Object

    Friend cp_chkMTFQryCT_AUD As Object

    Friend cp_chkMTFQryCT_CAD As Object

    Friend cp_chkMTFQryCT_USD As Object

    Friend cp_chkMTFQryDer As Object

    Friend cp_chkMTFQryEq As Object

    Friend cp_chkMTFQryFO As Object

    Friend cp_chkMTFQryIC As Object

    Friend cp_chkMTFQryIPO As Object

    Friend cp_chkMTFQryMCX As Object

    Friend cp_chkMTFQryMF As Object

    Friend cp_chkMTFQryMW As Object

    Friend cp_chkMTFQryNCDEX As Object

    Friend cp_chkMTFQryReserved1 As Object

    Friend cp_chkMTFQryReserved2 As Object

    Friend cp_chkMTFQryUCX As Object

    Friend cp_txtDepoPrefUSDeliveryForcast As Object

    Friend cp_txtDepoPrefUSMarginForcast As Object

    Friend Sub DisableCtrls(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub DisplaySearchControl(ByVal ParamArray args() As Object)
    End Sub

    Friend editCheckBox As Object

    Friend Sub EnableDisableControlsForUser(ByVal ParamArray args() As Object)
    End Sub

    Friend Function EnableDisableControlsInTabControl(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Sub EnableDisableFields(ByVal ParamArray args() As Object)
    End Sub

    Friend exCheckBox As Object

    Friend exPrtptyCheckBox As Object

    Friend FontNameClass As Object

    Friend Sub G_AttachGuiEvents(ByVal ParamArray args() As Object)
    End Sub

    Friend Const G_EMPTY_STRING As String = "G_EMPTY_STRING"

    Friend G_IsLoginIDEnabled As Object

    Friend G_LoginIdPrefix As Object

    Friend g_objUser As Object

    Friend g_objUserConfiguration As Object

    Friend Sub G_SetcpPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend G_TraderBOId As Object

    Friend G_UserInfo As Object

    Friend Sub HideAdminOptions(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub InitializeComponent(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub InitializeDefaults(ByVal ParamArray args() As Object)
    End Sub

    Friend IsMdiTheme As Object

    Friend LanguageTranslation As Object

    Friend LoggedInUser As Object

    Friend loginTab As Object

    Friend markToMarket As Object

    Friend markToMarketTab As Object

    Friend MenuPanel As Object

    Friend mpRadioButton As Object

    Friend Const MTM_ADMIN_SUCCESS As String = "MTM_ADMIN_SUCCESS"

    Friend NodeToControlMapping As Object

    Friend OrderPreferncesTab As Object

    Friend Const PATTERN_BACKOFFICEID As String = "PATTERN_BACKOFFICEID"

    Friend Sub PerformAutoScroll(ByVal ParamArray args() As Object)
    End Sub

    Friend poRadioButton As Object

    Friend portfolioPreferenceTab As Object

    Friend ppRadioButton As Object

    Friend ptCheckBox As Object

    Friend rdoMkt5 As Object

    Friend RequestHelper As Object

    Friend Const S_EMPTY As String = "S_EMPTY"

    Friend Const SEBI_ID As String = "SEBI_ID"

    Friend Sub SetButtonPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetDepositPrefPermissionsControls(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetIntraTabImages(ByVal ParamArray args() As Object)
    End Sub

    Friend setRightsLimits As Object

    Friend setRightsLimitsTab As Object

    Friend studyComboBox As Object

    Friend tbBackOfficeIdTxt As Object

    Friend tbUserIdTxt As Object

    Friend tlpnlDepositPref As Object

    Friend tlpnlValueMargin As Object

    Friend tlpnlValueMargin_Del As Object

    Friend tlpnlValueMargin_MTF As Object

    Friend tlpnlValueMargin_PTST As Object

    Friend tradingRightsTab As Object

    Friend upCheckBox As Object

    Friend Sub UpdateLanguage(ByVal ParamArray args() As Object)
    End Sub

    Friend userOrderPreferencesControl As Object

    Friend userProfileAndRights As Object

    Friend userProfileAndRightsTab As Object

    Friend UserProfileTab As Object

    Friend UserTemplate As Object

    Friend NotInheritable Class FlexAccountConstants
        Public Const BUTTON_PREFIX As String = "BUTTON_PREFIX"
        Public Const LABEL_PREFIX As String = "LABEL_PREFIX"
        Public Const PROFILE_PREFIX As String = "PROFILE_PREFIX"
    End Class

End Class
