' Declares the fields, events and native calls of a contract search form built on GUI.cmpForm. It
' holds the controls for search criteria, a virtual list for results and buttons for refresh, add,
' clear and close. Shared fields hold data that every instance of the form sees. It also holds a
' BackgroundWorker, a StringBuilder and two SQL connection fields.
Imports Finisar.SQLite
Imports Common.Utilities
Imports GUI.ContractDetails
Imports DataForStocks
Imports Infrastructure.Enumerations
Imports RecordSplitter
Imports ContractSelector
Imports MagicLibrary
Imports Utilities.StringUtil
Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The delegate types SelectionDone and SelectionFinishedOnInterfaceEventHandler set the
    ''' signatures that subscribers must match. RaiseEvent with no subscribers does nothing.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    Public Event SelectionFinishedOnInterface As SelectionFinishedOnInterfaceEventHandler

    ''' <summary>
    ''' Shared fields exist once per type, not once per form. Assigning one from any instance
    ''' changes it for every open instance.
    ''' </summary>
    Public Shared mobjBusinessLogic As Utilities.BusinessLogic
    Private Shared mobjUtilityScritSql As Utilities.UtilitiesHelper.UtilityScritSql
    Private Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' Integer fields start at 0 until assigned, so a month or year of 0 means it has not been set
    ''' yet.
    ''' </summary>
    Private mintCurrentExpiryMonth As Integer
    Private mintCurrentExpiryYear As Integer
    Private mintNextExpiryMonth As Integer
    Private mobjScriptCollection As Utilities.ScriptCollection
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Both public arrays are Nothing until assigned, so callers must check for Nothing before
    ''' reading Length or indexing.
    ''' </summary>
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    Private objControl As Object
    Public mblnShowctlRepocontract As Boolean
    ''' <summary>
    ''' This one shared SQLite connection is used by every instance of the form. Closing or
    ''' disposing it through one instance affects all the others.
    ''' </summary>
    Public Shared mobjSQLLiteCon As SQLiteConnection
    Private mobjSQLConnection As SqlClient.SqlConnection
    Private mblnLoadingFromDB As Boolean
    ''' <summary>
    ''' Like the other shared arrays, this one is Nothing until assigned and is shared by all
    ''' instances.
    ''' </summary>
    Public Shared mobjZALVITRO_EQ_Symbols() As String
    Public Shared mobjNSE_EQ_Symbols() As String
    Public Shared mobjZALVITRO_EQ_CompanyNames() As String
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new object to one of
    ''' these fields moves the handlers to the new object.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtCompany As GUI.AutoCompleteTextBox
    Friend WithEvents lblCompany As GUI.cmpLabel
    Friend WithEvents cboInstType As GUI.cmpCombobox
    Friend WithEvents lblInstType As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtname As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboGroupName As GUI.cmpCombobox
    Friend WithEvents lblGroupName As GUI.cmpLabel
    Friend WithEvents cboSeries As GUI.cmpCombobox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents cboOptionType As GUI.cmpCombobox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbocapacityGroup As GUI.cmpCombobox
    Friend WithEvents lblcapacityGroup As GUI.cmpLabel
    Friend WithEvents pnlExpiryDate As GUI.cmpPanel
    Friend WithEvents pnlRepoTenor As GUI.cmpPanel
    Friend WithEvents pnlRepoType As GUI.cmpPanel
    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents pnlSecurityType As GUI.cmpPanel
    Friend WithEvents object_76af7a56_0098_4700_b417_4b94d08dcd60 As GUI.cmpPanel
    Friend WithEvents object_21de0041_1988_45f5_b621_57025f8116e1 As GUI.cmpPanel
    Friend WithEvents object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8 As GUI.cmpPanel
    Friend WithEvents object_684dc1fb_bb93_4f24_b33e_fd005349b9ba As GUI.cmpPanel
    Friend WithEvents object_8dd7611c_2850_4be5_9ef3_a03a67e01400 As GUI.cmpPanel
    Friend WithEvents object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e As GUI.cmpPanel
    Friend WithEvents ctlRepoContractSelector As ContractSelector.REPOContractSelector
    Friend WithEvents cboMCFMNF As GUI.cmpCombobox
    Friend WithEvents lblMCFMNF As GUI.cmpLabel
    Friend WithEvents cboRollOver As GUI.cmpCombobox
    Friend WithEvents lblRollover As GUI.cmpLabel
    Public Shared mobjNSE_EQ_CompanyNames() As String
    Friend WithEvents cboContractType As GUI.cmpCombobox
    Friend WithEvents lblContractType As GUI.cmpLabel
    Friend WithEvents btnSearchActiveReservedContracts As GUI.cmpButton
    Private mobjGDS As DataForStocks.GetDataForStocks
    Private mobjIcontainer As System.ComponentModel.IContainer
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents pnlSearchContracts As GUI.cmpPanel
    Friend WithEvents lvwSearchedContracts As InheritedList.InheritedVirtualListfast
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread. Controls such as
    ''' lvwSearchedContracts must not be touched there; update them from ProgressChanged or
    ''' RunWorkerCompleted instead.
    ''' </summary>
    Private mobjBackgroundWorker As System.ComponentModel.BackgroundWorker
    Private mstrReplyByServer As System.Text.StringBuilder
    Private mblnIsSearchedContractsFirstLoad As Boolean
    Private mstrTempSymbol As String
    Private mblnPasteButtonClickedOncontrol As Boolean
    Private mblnruleCheckFromPasteButton As Boolean
    ''' <summary>
    ''' GetInputState returns nonzero when mouse or keyboard input is waiting in the calling
    ''' thread's queue.
    ''' </summary>
    Declare Function GetInputState Lib "user32" () As Integer
    ''' <summary>
    ''' SendMessageW is the Unicode entry point. It blocks until the target window has processed the
    ''' message and returns the window procedure's result.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As System.IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    ''' <summary>
    ''' A shared field initializer runs once, before the type is first used. Every instance gets the
    ''' object returned by GetInstance.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
End Class
