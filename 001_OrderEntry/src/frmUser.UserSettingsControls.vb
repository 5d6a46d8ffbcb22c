' Declares, as Friend WithEvents fields, the controls that make up frmUser's user settings screen,
' grouped into regions by section: other details, user details, settlement, type of user, trading
' settings and dealing desk controls. Only the fields are declared here, and nothing here creates,
' lays out or wires them. Because each field is WithEvents, a handler bound through a Handles
' clause follows whatever control the field holds, so assigning a new instance detaches handlers
' from the old control and attaches them to the new one. Friend scope lets any code in the same
' assembly read or replace these controls.
Imports System.Drawing.Printing

Imports Constants
Imports TraderTool
Imports InterfaceLC
Imports UserConfiguration
Imports Connection
Imports SocketConnection
Imports GUI.ListExtentions
Imports VB = Microsoft.VisualBasic

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "User Settings"

#Region "Other Details"
    Friend WithEvents txtReportsPath As GUI.cmpTextbox
    Friend WithEvents lblReportsPath As GUI.cmpLabel
#End Region

#Region "User Details"

    Friend WithEvents lblDescription As GUI.cmpLabel
    Friend WithEvents cmdBrowseReportsPath As GUI.cmpButton
    Friend WithEvents cmdAddUser As GUI.cmpButton
    Friend WithEvents cmdDeleteUser As GUI.cmpButton
    ''' <summary>
    ''' Unlike most fields here, the users list is a plain Windows Forms ListView rather than a GUI
    ''' wrapper type.
    ''' </summary>
    Friend WithEvents lvwUsers As System.Windows.Forms.ListView
    Friend WithEvents lblUserCount As GUI.cmpLabel
    Friend WithEvents lblCPCodeDesc As GUI.cmpLabel
    Friend WithEvents lblUserType As GUI.cmpLabel
    Friend WithEvents chkActive As GUI.cmpCheckbox
    Friend WithEvents cmdRefresh As GUI.cmpButton

#End Region

#Region "Settlement"

    Friend WithEvents cmbRMSCode As GUI.cmpCombobox

#End Region

#Region "Type of User"
    ''' <summary>
    ''' Each tab page in this region is declared beside a UserConfiguration list control of the
    ''' matching name.
    ''' </summary>
    Friend WithEvents tbpListContractMargin As GUI.cmpTabPage
    Friend WithEvents lstContractMargin As UserConfiguration.ListContractMargin
    Friend WithEvents tbpListTradingRights As GUI.cmpTabPage
    Friend WithEvents lstTradingRights As UserConfiguration.ListTradingRights

    Friend WithEvents tbpListRightLimits As GUI.cmpTabPage
    Friend WithEvents lstRightLimits As UserConfiguration.ListRightLimits

    Friend WithEvents tbpMarkToMarket As GUI.cmpTabPage
    Friend WithEvents lstMarkToMarket As UserConfiguration.ListMarkToMarket
#End Region

#Region "Trading Settings"

    Friend WithEvents lstAssignedCPCodes As UserConfiguration.CPCode
    Friend WithEvents lstDealerCertificate As UserConfiguration.ListDealerCertificate

#End Region

#Region "Dealing Desk Controls"
    Friend WithEvents tabDealingDeskControls As GUI.cmpTabPage
    Friend WithEvents chkIsDealer As GUI.cmpCheckbox
    Friend WithEvents chkbxMarkToMarketExposureLimit As GUI.cmpCheckbox
    Friend WithEvents chkUseCustomMessage As GUI.cmpCheckbox
    Friend WithEvents lblCustomMessage As GUI.cmpLabel
    Friend WithEvents txtCustomMessage As GUI.cmpTextbox
    Friend WithEvents chkAllowTradeBlotter As GUI.cmpCheckbox
    Friend WithEvents chkLiveFeedAnnouncement As GUI.cmpCheckbox
    Friend WithEvents chkIsAdmin As GUI.cmpCheckbox
    ''' <summary>
    ''' Windows Forms makes radio buttons mutually exclusive only among siblings that share a parent
    ''' container, so how these three and the investor pair below group depends on where they are
    ''' placed.
    ''' </summary>
    Friend WithEvents SingleUserEntry As GUI.cmpRadioButton
    Friend WithEvents BatchUserEntry As GUI.cmpRadioButton
    Friend WithEvents CopyUserEntry As GUI.cmpRadioButton
    Friend WithEvents chkEmailAlerts As GUI.cmpCheckbox
    Friend WithEvents tbpUserSettings As GUI.cmpTabPage
    Friend WithEvents cmdSave As GUI.cmpButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents tbpGeneral As GUI.cmpTabPage
    Friend WithEvents tbpTradingSettings As GUI.cmpTabPage
    Friend WithEvents ucUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents chkNeedsDealerCertCont As GUI.cmpCheckbox
    Friend WithEvents chkNeedsDealerCertOpt As GUI.cmpCheckbox

    Friend WithEvents rdoNonInvestor As GUI.cmpRadioButton
    Friend WithEvents rdoInvestor As GUI.cmpRadioButton
#End Region
#End Region
End Class
