' Declares the security screen's controls and builds its layout in InitializeComponent, where
' Stack docks controls top-down inside each container. The main panel holds the general fields,
' the symbol search boxes and buttons and the securities list, with the exchange feature tabs
' filling the remaining space and the script default tabs docked at the bottom. It also holds
' state shared with the search code: the exchange id, the calling form and the add and edit flags.
' The nested constant classes supply the column titles, reply markers and separators that the
' search and display code compares against.
Imports Constants

''' <summary>
''' The rest of the security screen, which no part holds: the controls its code names, laid out
''' plainly (the administration search panel Load docks beside the general fields and the
''' exchanges' tabs; the symbol search with its list and the exchanges' detail tabs), the state its
''' parts share, and the texts, marks and helpers they name.
''' </summary>
Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Controls"
    Friend WithEvents grpMarketWatchGroup As GUI.cmpPanel
    Friend WithEvents grpSearchScripSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents grpSearchTextBoxLoginId As GUI.cmpTextbox
    Friend WithEvents grpSearchTextBoxUserName As GUI.cmpTextbox
    Friend WithEvents grpSearchScriplist As System.Windows.Forms.ListView
    Friend WithEvents grpMarketWatchMainPanel As GUI.cmpPanel
    Friend WithEvents grpSecurityGeneralControls As GUI.cmpPanel
    Friend WithEvents txtSecurityHeaderId As GUI.cmpTextbox
    Friend WithEvents txtSecurityHeaderName As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationSymbolId As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationCode As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationId As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationSeries As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationUserName As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationContact As GUI.cmpTextbox
    Friend WithEvents txtSecurityAdministrationActive As GUI.cmpTextbox
    Friend WithEvents dtpSecurityAdministrationStartingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSecurityAdministrationExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkSecurityVieEquity As GUI.cmpCheckbox
    Friend WithEvents chkSecurityVieEquityT2t As GUI.cmpCheckbox
    Friend WithEvents chkSecurityVieDerivatices As GUI.cmpCheckbox
    Friend WithEvents chkSecurityVieCurrencyDerivatices As GUI.cmpCheckbox
    Friend WithEvents chkSecurityVieCommodity As GUI.cmpCheckbox
    Friend WithEvents btnSecuritySearch As GUI.cmpButton
    Friend WithEvents btnSecurityDelete As GUI.cmpButton
    Friend WithEvents btnSecurityReset As GUI.cmpButton
    Friend WithEvents btnSecurityCancel As GUI.cmpButton
    Friend WithEvents btnSecuritySave As GUI.cmpButton
    Friend WithEvents btnSecurityEdit As GUI.cmpButton
    Friend WithEvents grpSecurityFeaturewiseTabControl As GUI.cmpTabControl
    Friend WithEvents tbpSecurityNSE As GUI.cmpTabPage
    Friend WithEvents tbpSecurityZALVITRO As GUI.cmpTabPage
    Friend WithEvents cmbSymbols As GUI.AutoCompleteTextBox
    Friend WithEvents txtSecurityName As GUI.cmpTextbox
    Friend WithEvents btnSearchSymbols As GUI.cmpButton
    Friend WithEvents btnCancelSymbols As GUI.cmpButton
    Friend WithEvents lstvwSecurities As System.Windows.Forms.ListView
    Friend WithEvents tbcScriptDefaults As GUI.cmpTabControl
    ''' <summary>
    ''' Holds txtNSCFIELD2 directly, while the ZALVITRO page holds it inside UserControl1, which
    ''' tbcScriptDefaults_SelectedIndexChanged uses to size that page.
    ''' </summary>
    Friend WithEvents tabPage_NSE As GUI.cmpTabPage
    Friend WithEvents tabPage_ZALVITRO As GUI.cmpTabPage
    Friend WithEvents UserControl1 As GUI.cmpUserControl
#End Region

#Region "State"
    Private m_CallingForm As Object
    Private m_SecurityRecord As RecordSplitter.RecordHelper
    Private bIsAdd As Boolean
    Private bIsEdit As Boolean
    ''' <summary>
    ''' A Const may only alias another constant, so General.EXPIRY_DATE_FORMAT must itself be a
    ''' Const.
    ''' </summary>
    Private Const CUSTOM_DATE_FORMAT As String = General.EXPIRY_DATE_FORMAT
    ''' <summary>The sort order parameter of the security search.</summary>
    Private Const EMS_SORT_ORDER As String = "sortorder"
    ''' <summary>The search type of a security detail request by ISIN.</summary>
    Private Const SEARCH_BY_ISIN As String = "ISIN"

    Private Shared Function strEmpty() As String
        Return String.Empty
    End Function

    ''' <summary>The texts of the symbol search: its column titles, messages and the marks in a security's stage.</summary>
    Private NotInheritable Class l
        ''' <summary>
        ''' Column titles, in the order SetListView adds them; the Symbol and both exchange code
        ''' columns get zero width there.
        ''' </summary>
        Public Const SYMBOL As String = "Symbol"
        Public Const EX_COMPANY As String = "Company"
        Public Const ISIN As String = "ISIN"
        Public Const SERIES As String = "Series"
        Public Const BSC_COMPANY_CODE As String = "ZALVITRO Code"
        Public Const NSC_COMPANY_CODE As String = "NSE Code"
        Public Const ERROR_MSG As String = ""
        Public Const SYMBOL_CANNOT_BLANK As String = "Symbol cannot be blank."
        Public Const VIEW_SPLITS As String = "View Splits"
        ''' <summary>
        ''' DisplaySecurity splits a ZALVITRO stage into entries only when this text occurs in it;
        ''' otherwise it shows the whole stage.
        ''' </summary>
        Public Const BOOK_CLOSURE_DATES_ROUTINE As String = "BOOK_CLOSURE"
        ''' <summary>
        ''' Must equal the "^" character literal DisplaySecurity splits on, since the Contains test
        ''' uses this constant while the Split uses the literal.
        ''' </summary>
        Public Const NSC_FIELD2 As String = "^"
    End Class

    ''' <summary>The first character of a failure reply ("1|message|0").</summary>
    Private NotInheritable Class DefaultValues
        ''' <summary>
        ''' Only the reply's first character is compared, so any other leading character counts as
        ''' success unless the no-security marker follows.
        ''' </summary>
        Public Const FAIL As String = "1"
    End Class

    ''' <summary>The end of a reply's status record, after which the additional-data flag is put.</summary>
    Private NotInheritable Class Delimiters
        ''' <summary>
        ''' Taken from the record splitter's own field delimiter, so the flag inserted after the
        ''' first delimiter becomes its own field when RecordHelper splits the reply.
        ''' </summary>
        Public Const PARAMETER_DELIMITER As String = RecordSplitter.Delimiters.FieldDelimiter
    End Class

    ''' <summary>The line break between the book closure dates shown.</summary>
    Private NotInheritable Class ProcessESTagsForDisplaying
        ''' <summary>
        ''' Each book closure entry appended to txtBSCField2 ends with this, so the box text always
        ''' ends in a line break.
        ''' </summary>
        Public Const BR As String = vbCrLf
    End Class
#End Region

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpMarketWatchGroup = New GUI.cmpPanel(Me.components)
        Me.grpSearchScripSymbol = New GUI.AutoCompleteTextBox()
        Me.grpSearchTextBoxLoginId = New GUI.cmpTextbox(Me.components)
        Me.grpSearchTextBoxUserName = New GUI.cmpTextbox(Me.components)
        Me.btnSecuritySearch = New GUI.cmpButton(Me.components)
        Me.grpSearchScriplist = New System.Windows.Forms.ListView()
        Me.grpMarketWatchMainPanel = New GUI.cmpPanel(Me.components)
        Me.grpSecurityGeneralControls = New GUI.cmpPanel(Me.components)
        Me.txtSecurityHeaderId = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityHeaderName = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationSymbolId = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationCode = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationId = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationUserName = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationContact = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityAdministrationActive = New GUI.cmpTextbox(Me.components)
        Me.dtpSecurityAdministrationStartingDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpSecurityAdministrationExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.chkSecurityVieEquity = New GUI.cmpCheckbox(Me.components)
        Me.chkSecurityVieEquityT2t = New GUI.cmpCheckbox(Me.components)
        Me.chkSecurityVieDerivatices = New GUI.cmpCheckbox(Me.components)
        Me.chkSecurityVieCurrencyDerivatices = New GUI.cmpCheckbox(Me.components)
        Me.chkSecurityVieCommodity = New GUI.cmpCheckbox(Me.components)
        Me.btnSecurityDelete = New GUI.cmpButton(Me.components)
        Me.btnSecurityReset = New GUI.cmpButton(Me.components)
        Me.btnSecurityCancel = New GUI.cmpButton(Me.components)
        Me.btnSecuritySave = New GUI.cmpButton(Me.components)
        Me.btnSecurityEdit = New GUI.cmpButton(Me.components)
        Me.grpSecurityFeaturewiseTabControl = New GUI.cmpTabControl(Me.components)
        Me.tbpSecurityNSE = New GUI.cmpTabPage(Me.components)
        Me.tbpSecurityZALVITRO = New GUI.cmpTabPage(Me.components)
        Me.cmbSymbols = New GUI.AutoCompleteTextBox()
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityName = New GUI.cmpTextbox(Me.components)
        Me.btnSearchSymbols = New GUI.cmpButton(Me.components)
        Me.btnCancelSymbols = New GUI.cmpButton(Me.components)
        Me.btnSaveSecurity = New GUI.cmpButton(Me.components)
        Me.lstvwSecurities = New System.Windows.Forms.ListView()
        Me.tbcScriptDefaults = New GUI.cmpTabControl(Me.components)
        Me.tabPage_NSE = New GUI.cmpTabPage(Me.components)
        Me.tabPage_ZALVITRO = New GUI.cmpTabPage(Me.components)
        Me.UserControl1 = New GUI.cmpUserControl()
        Me.txtNSCFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtBSCField2 = New GUI.cmpTextbox(Me.components)
        Stack(Me.grpMarketWatchGroup, Me.grpSearchScripSymbol, Me.grpSearchTextBoxLoginId, Me.grpSearchTextBoxUserName, Me.btnSecuritySearch)
        Me.grpSearchScriplist.Dock = DockStyle.Fill
        Me.grpMarketWatchGroup.Controls.Add(Me.grpSearchScriplist)
        Me.grpSearchScriplist.BringToFront()
        Stack(Me.grpSecurityGeneralControls, Me.txtSecurityHeaderId, Me.txtSecurityHeaderName, Me.txtSecurityAdministrationSymbolId, _
              Me.txtSecurityAdministrationCode, Me.txtSecurityAdministrationId, Me.txtSecurityAdministrationSeries, _
              Me.txtSecurityAdministrationUserName, Me.txtSecurityAdministrationContact, Me.txtSecurityAdministrationActive, _
              Me.dtpSecurityAdministrationStartingDate, Me.dtpSecurityAdministrationExpiryDate, Me.chkSecurityVieEquity, _
              Me.chkSecurityVieEquityT2t, Me.chkSecurityVieDerivatices, Me.chkSecurityVieCurrencyDerivatices, Me.chkSecurityVieCommodity, _
              Me.btnSecurityEdit, Me.btnSecuritySave, Me.btnSecurityReset, Me.btnSecurityCancel, Me.btnSecurityDelete)
        Me.grpSecurityGeneralControls.AutoSize = True
        Me.grpSecurityFeaturewiseTabControl.Controls.AddRange(New Control() {Me.tbpSecurityNSE, Me.tbpSecurityZALVITRO})
        Me.grpSecurityFeaturewiseTabControl.Dock = DockStyle.Fill
        Stack(Me.tabPage_NSE, Me.txtNSCFIELD2)
        Stack(Me.UserControl1, Me.txtBSCField2)
        Me.tabPage_ZALVITRO.Controls.Add(Me.UserControl1)
        Me.tbcScriptDefaults.Controls.AddRange(New Control() {Me.tabPage_NSE, Me.tabPage_ZALVITRO})
        Me.tbcScriptDefaults.Dock = DockStyle.Bottom
        Me.lstvwSecurities.View = View.Details
        Me.lstvwSecurities.FullRowSelect = True
        Me.grpMarketWatchMainPanel.Controls.AddRange(New Control() {Me.grpSecurityFeaturewiseTabControl, Me.tbcScriptDefaults})
        Stack(Me.grpMarketWatchMainPanel, Me.grpSecurityGeneralControls, Me.cmbSymbols, Me.txtSeries, Me.txtSecurityName, Me.btnSearchSymbols, _
              Me.btnCancelSymbols, Me.btnSaveSecurity, Me.lstvwSecurities)
        Me.Controls.Add(Me.grpMarketWatchMainPanel)
    End Sub

    ''' <summary>Puts the controls one under another at the top of the container.</summary>
    Private Shared Sub Stack(ByVal pobjContainer As Control, ByVal ParamArray pobjControls() As Control)
        ' The loop runs backwards because each control added with Top docking appears above the
        ' ones added before it. For example, Stack(p, A, B) adds B first and then A, which leaves
        ' A above B.
        For lintIndex As Integer = pobjControls.Length - 1 To 0 Step -1
            pobjControls(lintIndex).Dock = DockStyle.Top
            pobjContainer.Controls.Add(pobjControls(lintIndex))
        Next
    End Sub

    Private Sub InitializeForm()
        SetComponentsMaxLength()
        ' Defines the list columns here so the list shows its headers before any search has filled
        ' it.
        SetListView()
    End Sub

    ''' <summary>Shows the details of the security with this ISIN on its exchange's tab.</summary>
    Private Sub DisplaySecuritiesDetails(ByVal pstrISIN As String, ByVal pstrExchangeId As String)
        ' Val reads only the leading number, so "2" gives 2 and non-numeric text gives 0 rather
        ' than throwing. The field is set before the ISIN lookup starts.
        m_ExchangeId = CInt(Val(pstrExchangeId))
        SelectedSecurity(SEARCH_BY_ISIN, pstrISIN)
    End Sub
End Class
