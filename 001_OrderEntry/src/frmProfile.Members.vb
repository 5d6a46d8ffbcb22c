''' <summary>
''' Members that the files of frmProfile use and no file declares.
''' </summary>
Partial Public Class frmProfile

    ''' <summary>
    ''' The screen's code names its controls as frmProfile.vb declares them, while its designer builds
    ''' them under other names: the list, search box and find and details buttons on the left, the
    ''' profile's boxes and its add, save, delete and cancel buttons on the first tab, and the tabs of
    ''' rights limits, contract margins, trading rights, mark-to-market and user configuration with
    ''' their lists. Each declared name is pointed at the control the designer made (in the order both
    ''' declare them), the handlers of the screen's code are joined, and the tab lists are set up.
    ''' </summary>
    Private Sub InitializeControls()
        lstProfiles = LVAccounts
        lblProfileName = cmpLabel1
        txtProfileName = cmpTextbox1
        btnFindProfiles = btnFavourite
        btnGetProfileDetails = btnSimulate

        pnlProfileDetails = pnlUserID
        txtPFID = txtUserName
        txtPFName = txtPass1
        txtPFDescription = txtPass2
        txtPFROWSTATE = txtUserId
        btnAddProfile = btnGenPass
        btnSaveProfile = btnDisable
        btnDeleteProfile = btnGenPassword
        btnCancelProfile = btnEnable

        TabProfile = tcAccountDetails
        TabPageProfileDetails = tbusrDetails
        TabPageRightsLimits = tbflowchart
        TabPageContractMargin = tbSubSelectors
        TabPageTradingRights = tbTradingRights
        TabPageMarkToMarket = tbMarkToMarket
        TabPageUserConfig = tbAccount1
        ctlListRightLimits = ListRightLimits1
        ctlListContractMargin = ListContractMargins1
        ctlListTradingRights = ListTradingRights1
        ctlListMarkToMarket = ListMarkToMarket1
        ctlUserConfigurationDetails = usrdetails

        AddHandler btnFindProfiles.Click, AddressOf OnSearch
        AddHandler btnGetProfileDetails.Click, AddressOf OnViewProfile
        AddHandler btnAddProfile.Click, AddressOf OnNewProfile
        AddHandler btnSaveProfile.Click, AddressOf OnSaveProfile
        AddHandler btnDeleteProfile.Click, AddressOf OnDeleteProfile
        AddHandler btnDeleteProfile.Enter, AddressOf OnDeleteButtonEnter
        AddHandler btnDeleteProfile.Leave, AddressOf OnDeleteButtonLeave
        AddHandler btnCancelProfile.Click, AddressOf OnCancel
        AddHandler lstProfiles.DoubleClick, AddressOf OnProfileListDoubleClick
        AddHandler lstProfiles.KeyDown, AddressOf OnProfileListKey
        AddHandler TabProfile.SelectedIndexChanged, AddressOf OnTabSelectedIndexChanged
        SetupChildControls()
    End Sub

End Class
