' Holds the state and controls of the user form. Per-instance fields keep a selected id, a user
' search form, a detail buffer, an edit flag, a record count and search column captions, plus a
' block of numeric index fields and public deposit preference values. WithEvents controls cover
' port and default settings. The constructor runs the base form constructor, then the designer
' layout, then InitializeDefaults. Dispose releases the components container only on an explicit
' call, then hands off to the base form.
Imports GUI.Fonts
Imports System.math
Imports Constants
Imports System.ComponentModel

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Starts at -1 rather than 0, so an id of 0 can be told apart from the starting value.
    ''' </summary>
    Private mSelectedUserId As Long = -1
    ''' <summary>
    ''' As a field initializer, this runs right after MyBase.New and before InitializeComponent, so
    ''' each frmUser builds its own search form before any control exists.
    ''' </summary>
    Private mUserSearch As Search.frmUserSearch = New Search.frmUserSearch
    ''' <summary>
    ''' New String(17) {} sets an upper bound of 17, so the array has 18 slots, indices 0 through
    ''' 17, each Nothing until filled.
    ''' </summary>
    Private mUserDetails As String() = New String(17) {}
    Private mIsEditMode As Boolean = False
    Private mRecordCount As Integer = 0
    ''' <summary>
    ''' Four entries, taken from StringTable in the order Text1 to Text4 each time a form is
    ''' constructed.
    ''' </summary>
    Private mSearchColumns As String() = New String() {StringTable.Text1(), StringTable.Text2(), StringTable.Text3(), StringTable.Text4()}
    ''' <summary>
    ''' IDX_00 through IDX_39 each hold their own number, 0 to 39, as instance Long fields rather
    ''' than constants, so any of them can be reassigned at run time.
    ''' </summary>
    Private IDX_00 As Long = 0
    Private IDX_01 As Long = 1
    Private IDX_02 As Long = 2
    Private IDX_03 As Long = 3
    Private IDX_04 As Long = 4
    Private IDX_05 As Long = 5
    Private IDX_06 As Long = 6
    Private IDX_07 As Long = 7
    Private IDX_08 As Long = 8
    Private IDX_09 As Long = 9
    Private IDX_10 As Long = 10
    Private IDX_11 As Long = 11
    Private IDX_12 As Long = 12
    Private IDX_13 As Long = 13
    Private IDX_14 As Long = 14
    Private IDX_15 As Long = 15
    Private IDX_16 As Long = 16
    Private IDX_17 As Long = 17
    Private IDX_18 As Long = 18
    Private IDX_19 As Long = 19
    Private IDX_20 As Long = 20
    Private IDX_21 As Long = 21
    Private IDX_22 As Long = 22
    Private IDX_23 As Long = 23
    Private IDX_24 As Long = 24
    Private IDX_25 As Long = 25
    Private IDX_26 As Long = 26
    Private IDX_27 As Long = 27
    Private IDX_28 As Long = 28
    Private IDX_29 As Long = 29
    Private IDX_30 As Long = 30
    Private IDX_31 As Long = 31
    Private IDX_32 As Long = 32
    Private IDX_33 As Long = 33
    Private IDX_34 As Long = 34
    Private IDX_35 As Long = 35
    Private IDX_36 As Long = 36
    Private IDX_37 As Long = 37
    Private IDX_38 As Long = 38
    Private IDX_39 As Long = 39
    ''' <summary>
    ''' These deposit preference values start at 0 and the flag at False; being public fields, any
    ''' code holding the form can read or change them.
    ''' </summary>
    Public ValDepositPreference_Del As Long = 0
    Public gDepositFlag As Boolean = False
    Public ValDepositPreference_MTF As Long = 0
    Public ValDepositPreference_PTST As Long = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent, so every designer-created control is already constructed
        ' when it runs; swapping the two calls would leave those fields Nothing.
        InitializeDefaults()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only when disposing is True, that is, on an explicit
        ' Dispose call rather than during finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called whether or not disposing is True, so the base form always frees its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles on these fields stay attached even when a
    ''' field is given a new control instance.
    ''' </summary>
    Friend WithEvents pnlSettings As GUI.cmpPanel
    Friend WithEvents pnlPreferences As GUI.cmpPanel
    Friend WithEvents Splitter6 As System.Windows.Forms.Splitter
    Friend WithEvents pnlOnOMSBar As GUI.cmpPanel
    Friend WithEvents tbEntry As GUI.cmpTabControl
    Friend WithEvents tabIB As GUI.cmpTabPage
    Friend WithEvents tabDefaults As GUI.cmpTabPage
    Friend WithEvents btnCancel_Defaults As GUI.cmpButton
    Friend WithEvents btnSave_Defaults As GUI.cmpButton
    Friend WithEvents txtPort_Side As GUI.cmpTextbox
    Friend WithEvents txtSourceDesc As GUI.cmpTextbox
    Friend WithEvents txtOC As GUI.cmpTextbox
    Friend WithEvents lblSourceDesc As GUI.cmpLabel
    Friend WithEvents lblOC As GUI.cmpLabel
    Friend WithEvents lblPort_Side As GUI.cmpLabel
    Friend WithEvents txtPort_Type As GUI.cmpTextbox
    Friend WithEvents txtPort_Margin As GUI.cmpTextbox
    Friend WithEvents txtPort_MarginLevel As GUI.cmpTextbox
    Friend WithEvents lblPort_Type As GUI.cmpLabel
    Friend WithEvents lblPort_Margin As GUI.cmpLabel
    Friend WithEvents lblPort_MarginLevel As GUI.cmpLabel
    Friend WithEvents txtPort_Bandwidth As GUI.cmpTextbox
    Friend WithEvents txtPort_BandwidthAmount As GUI.cmpTextbox
    Friend WithEvents txtPort_Bandwidth_mm As GUI.cmpTextbox
    Friend WithEvents txtPort_UseableBandwidth As GUI.cmpTextbox
    Friend WithEvents txtPort_NameTraders As GUI.cmpTextbox
    Friend WithEvents txtPort_DescriptionTraders As GUI.cmpTextbox
    Friend WithEvents txtPort_CloseFlag As GUI.cmpTextbox
    Friend WithEvents lblPort_Bandwidth As GUI.cmpLabel
    Friend WithEvents lblPort_BandwidthAmount As GUI.cmpLabel
    Friend WithEvents lblPort_Bandwidth_mm As GUI.cmpLabel
    Friend WithEvents lblPort_UseableBandwidth As GUI.cmpLabel
    Friend WithEvents lblPort_NameTraders As GUI.cmpLabel
    Friend WithEvents lblPort_DescriptionTraders As GUI.cmpLabel
    Friend WithEvents lblPort_CloseFlag As GUI.cmpLabel
    Friend WithEvents txtPort_TraderAllowed As GUI.cmpTextbox
    Friend WithEvents txtPort_SpecialTerms As GUI.cmpTextbox
    Friend WithEvents txtPort_Status As GUI.cmpTextbox
    Friend WithEvents txtPort_ID_O As GUI.cmpTextbox
    Friend WithEvents txtPort_Mbps As GUI.cmpTextbox
    Friend WithEvents txtPort_IX_MbpsIncluded As GUI.cmpTextbox
    Friend WithEvents txtPort_IX_InvoicePeriod As GUI.cmpTextbox
    Friend WithEvents txtPort_NameBackOffice As GUI.cmpTextbox
    Friend WithEvents txtPort_DescriptionBackOffice As GUI.cmpTextbox
    Friend WithEvents dtpDefaultDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTraderMessage As GUI.cmpTextbox
    Friend WithEvents txtParameterValueDesc As GUI.cmpTextbox
    Friend WithEvents txtParameterValue As GUI.cmpTextbox
    Friend WithEvents txtParameterDefault As GUI.cmpTextbox
    Friend WithEvents txtId_O As GUI.cmpTextbox
    Friend WithEvents txtSourceGrp As GUI.cmpTextbox
    Friend WithEvents txtPort_Description_Actual As GUI.cmpTextbox
    Friend WithEvents txtBandwidthAdmin_Name As GUI.cmpTextbox
End Class
