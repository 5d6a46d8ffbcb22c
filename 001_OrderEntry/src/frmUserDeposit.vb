' Defines the deposit-entry form's fields, constructor and disposal. When an instance is created,
' the field initializers run first: they fill the localized level-code and level-value arrays and
' give every per-row control array one empty slot. The constructor body then builds the designer
' controls and calls InitializeDepositControls. Dispose releases the designer's component
' container and then hands off to the base form.
Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtUDUSID As GUI.cmpTextbox
    Friend WithEvents lblUDUSID As GUI.cmpLabel
    Friend WithEvents lblUserLevelDeposits As GUI.cmpLabel
    Friend WithEvents lblOtherLevelDeposits As GUI.cmpLabel
    Friend WithEvents cboCommodityDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepositLevelCommodities As GUI.cmpLabel
    Friend WithEvents lbxOrderType As System.Windows.Forms.ListBox
    Friend WithEvents lblDepositLevelSecurities As GUI.cmpLabel
    Friend WithEvents cboDepositLevel As GUI.cmpCombobox
    Friend WithEvents lblDepType As GUI.cmpLabel
    Friend WithEvents lblActAmount As GUI.cmpLabel
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel

    Dim m_USLevelCodeId As Integer = 1
    Dim m_USLevelValueId As Integer = 2

    ''' <summary>
    ''' Built from messages 0 to 2 of the "clsUserDeposit" set each time a form is created, so the
    ''' text follows whatever language is active at that moment. Entry 0 is the same message that
    ''' begins m_aryUSLevelValue and seeds BackOfficeIdVal.
    ''' </summary>
    Dim m_aryUSLevelCode() As String = {Language.getMessage("clsUserDeposit", 0), Language.getMessage("clsUserDeposit", 1), Language.getMessage("clsUserDeposit", 2)}
    ''' <summary>
    ''' Five entries: message 0 and then messages 3 to 6, so any index k above 0 maps to message
    ''' k+2. For example, index 1 gives message 3 and index 4 gives message 6.
    ''' </summary>
    Dim m_aryUSLevelValue() As String = {Language.getMessage("clsUserDeposit", 0), Language.getMessage("clsUserDeposit", 3), Language.getMessage("clsUserDeposit", 4), Language.getMessage("clsUserDeposit", 5), Language.getMessage("clsUserDeposit", 6)}

    Dim m_iSelectedMode As Long = Constants.General.ADD_MODE

    Dim m_iDepositId As String
    Dim m_recHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' -1 is below every zero-based index, so it marks that no back-office id has been chosen yet.
    ''' </summary>
    Dim m_iSelectedBOIdIdx As Integer = -1
    ''' <summary>
    ''' Uses the same -1 convention for the parameter-type selection.
    ''' </summary>
    Dim m_iSelectedBOParamTypeIdx As Integer = -1

    ''' <summary>
    ''' An array declared with upper bound 0 has exactly one element, and that element is Nothing.
    ''' Code that walks this array, or any of the control arrays below, meets that empty slot until
    ''' a control is assigned to it.
    ''' </summary>
    Dim m_aryCommissionLevelLabel() As GUI.cmpLabel = New GUI.cmpLabel(0) {}
    Dim m_aryCommissionActualValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCommissionModifiedActualValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCommissionAdhocActualValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCommissionOtherValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCommissionReadOnlyCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryCommissionNoPermissionCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_arySecurityCommissionLevelLabel() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_arySecurityCommissionActualValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_arySecurityCommissionReadOnlyCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelLabel() As GUI.cmpLabel = New GUI.cmpLabel(0) {}
    Dim m_aryUSLevelValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelModifiedValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelAdhocValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelOtherValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelReadOnlyCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelNoPermissionCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryCLevelValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCLevelModifiedValueText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryCLevelReadOnlyCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}

    Dim m_iRowNum As Integer
    Dim m_acGlobalCommissionId As String
    Dim m_lstSecuritiesCommissionId As ArrayList
    Dim m_foParent As frmListUserDeposit
    Dim m_bCheckingCheckBox As Boolean = True
    Dim m_brdepositLevelInd As Boolean
    Dim m_blSecretQuestionsDepositInd As Boolean
    Dim m_blRegularDeposit As Boolean = True
    Dim m_blAllowDeleteDepositLevel As Boolean = True
    Dim m_strBOId As String()
    Dim m_bDependencyReady As Boolean = True

    Public Event ConsurnedUser As ConsurnedUserEventHandler

    Dim m_blnCallingFromSystemManagement As Boolean = True

    Dim m_aryUSLevelLinkText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelDefaultText() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelDefaultCheckBox() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelEmailInd() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelSMSInd() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelPopupInd() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelVoiceCallInd() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelAmtDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelAmtDepInteractive() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelWarningInd() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Dim m_aryUSLevelWarning() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}
    Dim m_aryUSLevelSoundInd() As GUI.cmpCheckbox = New GUI.cmpCheckbox(0) {}

    ''' <summary>
    ''' Starts as the same localized message 0 used as the first entry of both level arrays.
    ''' </summary>
    Public BackOfficeIdVal As String = Language.getMessage("clsUserDeposit", 0)

    ''' <summary>
    ''' Binds one delegate to this form's onResponseReturned method when the form is built. Every
    ''' use then passes the same reference instead of creating a new delegate each time.
    ''' </summary>
    Dim _onResponseReturned As HTTPRequestHelper.HTTPHelper.ResponseReturned = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf onResponseReturned)

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before
    ''' InitializeDepositControls runs. The field initializers have already completed before either
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeDepositControls()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so the component container is
        ' released on that path alone. The container may be Nothing when the designer added no
        ' components.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form's cleanup runs on both paths and comes after this form's own.
        MyBase.Dispose(disposing)
    End Sub

End Class
