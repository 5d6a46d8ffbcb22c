' Declares the controls and private state of the frmSecurity form, which is split across partial
' files, and builds the form. The constructor lays out the designer controls, then runs the form's
' own setup, then maps special key-press handling onto Me.Controls. Dispose releases the
' components container before handing off to the base form. Every control field is declared
' WithEvents, so Handles clauses can bind event handlers to it.
Option Compare Binary
Option Strict On
Option Explicit On

Imports ContractSearch
Imports DTOs
Imports GUI
Imports Infrastructure
Imports ObjectListView
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Private Variables"
    Friend WithEvents txtDescription As cmpTextbox
    Friend WithEvents lblDescription As cmpLabel
    Friend WithEvents txtExchange As cmpTextbox
    Friend WithEvents lblExchange As cmpLabel

    ''' <summary>
    ''' This instance is created as a field initializer, so a search-contracts form exists for every
    ''' frmSecurity before the constructor body runs.
    ''' </summary>
    Dim mfrmSearchContracts As New frmSearchContracts
    ''' <summary>
    ''' Both flags start False when the form is built.
    ''' </summary>
    Dim mblnLoading As Boolean = False
    Dim mblnChanged As Boolean = False
#End Region

#Region "Form"

    ''' <summary>
    ''' The order is required: InitializeComponent must create the controls before InitializeForm or
    ''' the key-event mapping can reach them. The mapping receives Me.Controls as it stands after
    ''' both setup calls have run.
    ''' </summary>
    Sub New()

        ' 이 디자이너에 필요한 호출입니다.
        InitializeComponent()

        ' InitializeComponent() 호출 뒤에 초기화 코드를 추가하세요.
        InitializeForm()

        '; **********************************************************************
        '; Map the special keypress events for a form newly created via New().
        '; **********************************************************************
        Call Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit Dispose (disposing = True), not
        ' during finalization. It can be Nothing when the designer added no components, which is
        ' why it is checked first.
        If disposing Then
            If Not components Is Nothing Then components.Dispose()
        End If
        ' The base form's cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Search Tab"
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents txtSearch As cmpTextbox
    Friend WithEvents txtAutoSearch As GUI.AutoCompleteTextBox
    Friend WithEvents btnSearch As cmpButton
    Friend WithEvents tbpSearch As GUI.cmpTabPage
    Friend WithEvents tbpEdit As GUI.cmpTabPage
    Friend WithEvents tbpData As GUI.cmpTabPage
    Friend WithEvents btnContract As GUI.cmpButton
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker

#End Region

#Region " Edit Tab "

    Friend WithEvents btnSave As cmpButton
    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents txtNotes As cmpTextbox
    Friend WithEvents splEdit As System.Windows.Forms.Splitter
    Friend WithEvents btnNew As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton
#End Region

#Region "tbpData Tab"

    ''' <summary>
    ''' These text boxes hold the security's fields for editing on the data tab.
    ''' </summary>
    Friend WithEvents txtEditCode As cmpTextbox
    Friend WithEvents txtEditName As cmpTextbox
    Friend WithEvents txtEditExchange As cmpTextbox
    Friend WithEvents txtEditCurrency As cmpTextbox
    Friend WithEvents txtEditSector As cmpTextbox
    Friend WithEvents txtEditType As cmpTextbox
    Friend WithEvents txtEditLotSize As cmpTextbox
    Friend WithEvents txtEditTickSize As cmpTextbox
    Friend WithEvents lblEditCode As cmpLabel
    Friend WithEvents lblEditName As cmpLabel
    Friend WithEvents lblEditExchange As cmpLabel
    Friend WithEvents lblEditCurrency As cmpLabel
    Friend WithEvents lblEditSector As cmpLabel
    Friend WithEvents lblEditType As cmpLabel
    Friend WithEvents grpOptions As GUI.cmpGroupBox
    Friend WithEvents chkActive As GUI.cmpCheckbox
    Friend WithEvents chkIndex As GUI.cmpCheckbox
    Friend WithEvents chkDerivative As GUI.cmpCheckbox
    Friend WithEvents chkDelisted As GUI.cmpCheckbox
    Friend WithEvents chkSuspended As GUI.cmpCheckbox
    Friend WithEvents lblEditLotSize As cmpLabel
    Friend WithEvents lblEditTickSize As cmpLabel
    Friend WithEvents lblListingDate As cmpLabel
    Friend WithEvents lblExpiryDate As cmpLabel
    Friend WithEvents dtpListingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStatus As cmpLabel
    Friend WithEvents txtData As cmpTextbox
#End Region

End Class
