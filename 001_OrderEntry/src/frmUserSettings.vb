' Declares the state of a user settings form derived from cmpForm. This includes a tab control
' with its tab pages, the input controls placed on them, and shared ColorDialog, FontDialog,
' ToolTip and Splitter components. Every control is a Friend WithEvents field, so any part of this
' partial class can bind handlers with Handles clauses, and other code in the same assembly can
' reach the controls directly. Beside the controls sit private flags, a public Hashtable of order
' settings, record-splitting helpers, a color info collection with a record number and record
' text, and a ColorSettingChanged event for outside listeners. The built-in default color string
' splits on "~" into four sections, and the last two each hold 20 "|" fields. Names and values
' therefore line up by position: CellDownFontColor pairs with -32704, GridFont with
' "Verdana,12,0,0" and MWTickStyle with 0.
#Region "Imports"

Imports Constants
Imports GUI
Imports MyColorConfiguration
Imports LoginBackOfficeIdControl


#End Region

Partial Public Class frmUserSettings
    Inherits cmpForm

#Region "Declarations"
    ''' <summary>
    ''' In the usual Windows Forms pattern, non-visual components such as a ToolTip are created
    ''' against this container, so disposing it disposes them too.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new button to it moves every Handles-bound
    ''' handler from the old instance to the new one. Setting it to Nothing leaves those handlers
    ''' unbound, so a click on a detached instance runs none of them.
    ''' </summary>
    Friend WithEvents btnSave As cmpButton
    Friend WithEvents btnCancel As cmpButton
    ''' <summary>
    ''' Plain System.Windows.Forms.Label fields are mixed with cmpLabel ones throughout the form. A
    ''' System Label is not a cmpLabel, so code that filters controls by the cmpLabel type will not
    ''' match fields like this one.
    ''' </summary>
    Friend WithEvents lblSETInteractiveFont As System.Windows.Forms.Label
    Friend WithEvents btnSETInteractiveFont As cmpButton
    Friend WithEvents lblInteractiveFont As cmpLabel
    Friend WithEvents lblArbitrageOrderFixedOrder As System.Windows.Forms.Label
    Friend WithEvents cboArbitrageOrderPrice As cmpCombobox
    Friend WithEvents cboArbitrageOrderVolume As cmpCombobox
    Friend WithEvents lblArbitrageOrderPrice As cmpLabel
    Friend WithEvents lblArbitrageOrderValue As System.Windows.Forms.Label
    Friend WithEvents txtArbitrageOrderFixedVolumeValue As cmpTextbox
    Friend WithEvents cboDefaultExchnage As cmpCombobox
    Friend WithEvents chkShowAdminPopUp As cmpCheckbox
    ''' <summary>
    ''' Numeric limits such as this one are entered as text. Text is always a String, so any numeric
    ''' use needs a conversion that can fail on empty, blank or non-digit input and should be
    ''' guarded before saving.
    ''' </summary>
    Friend WithEvents txtMaxOrderValue As cmpTextbox
    Friend WithEvents lblMaxOrderValue As cmpLabel
    Friend WithEvents chkDoNotCloseMWonLock As cmpCheckbox
    Friend WithEvents chkSaveWindowsLocationAndState As cmpCheckbox
    Friend WithEvents txtMaxOrderQuantity As cmpTextbox
    Friend WithEvents chkShowDownloadScriptsWarningOnLogin As cmpCheckbox
    ''' <summary>
    ''' The tap* fields are TabPage objects of their own. Declaring one here does not place it on
    ''' this tab control; it appears only after it is added to the control's TabPages collection,
    ''' and the order of addition sets the tab order.
    ''' </summary>
    Friend WithEvents tabUserSettings As cmpTabControl
    Friend WithEvents tapOrderSettings As cmpTabPage
    Friend WithEvents tapGeneral As cmpTabPage
    Friend WithEvents tapArbitrage As cmpTabPage
    Friend WithEvents tapMessageColor As cmpTabPage
    Friend WithEvents chkControlOnOrderEntry As cmpCheckbox
    Friend WithEvents lblOrdRetentionStatus As cmpLabel
    Friend WithEvents cboOrdRetentionStatus As cmpCombobox
    Friend WithEvents chkDisplaySelectedContractInAdd As cmpCheckbox
    Friend WithEvents lblSellForeColor As cmpLabel
    Friend WithEvents lblBuyForeColor As cmpLabel
    Friend WithEvents lblBuyBackColor As cmpLabel
    Friend WithEvents lblSellColor As cmpLabel
    Friend WithEvents lblMBPBuy As System.Windows.Forms.Label
    Friend WithEvents lblMBPSellBack As System.Windows.Forms.Label
    Friend WithEvents lblMBPBuyBack As System.Windows.Forms.Label
    Friend WithEvents lblTimeForeColorLabel As cmpLabel
    Friend WithEvents lblTimeForeColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColorLabel As cmpLabel
    Friend WithEvents chkDefaultColorForTime As cmpCheckbox
    Friend WithEvents lblMBPSell As System.Windows.Forms.Label
    ''' <summary>
    ''' A single ColorDialog instance can serve every color swatch on the form. Its Color property
    ''' keeps the last accepted choice between ShowDialog calls, so the starting color shown depends
    ''' on what was set before each call. A Cancel result leaves Color unchanged.
    ''' </summary>
    Friend WithEvents cdlgColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents chkDownloadClientMaster As cmpCheckbox
    Friend WithEvents chkRetainClient As cmpCheckbox
    Friend WithEvents chkRefreshBooksOnBroadcast As cmpCheckbox
    Friend WithEvents lblSellConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblSELLTradeMsgColorLabel As cmpLabel
    Friend WithEvents lblSellConfirmMsgColorLabel As cmpLabel
    Friend WithEvents lblBuyConfirmMsgColorLabel As cmpLabel
    Friend WithEvents lblBUYTradeMsgColorLabel As cmpLabel
    Friend WithEvents lblSellTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysUseDefaultEx As cmpCheckbox
    Friend WithEvents chkAccountPrefix As cmpCheckbox
    Friend WithEvents txtAccountPrefix As cmpTextbox
    ''' <summary>
    ''' TrackBar.Value must stay between Minimum and Maximum. Assigning a stored speed outside that
    ''' range throws ArgumentOutOfRangeException, so restored values need clamping to the current
    ''' bounds first.
    ''' </summary>
    Friend WithEvents trkScripSearchSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblSlow As cmpLabel
    Friend WithEvents lblFast As cmpLabel
    Friend WithEvents chkMBPConsise As cmpCheckbox
    Friend WithEvents chkShowMWHeader As cmpCheckbox
    Friend WithEvents chkShowMWTitleBar As cmpCheckbox
    Friend WithEvents lblTickerSellColor As System.Windows.Forms.Label
    Friend WithEvents lblTickerBuyColorLab As cmpLabel
    Friend WithEvents lblTickerBuyColor As System.Windows.Forms.Label
    Friend WithEvents lblTickerSellColorLab As cmpLabel
    Friend WithEvents chkBeepOnTrade As cmpCheckbox
    Friend WithEvents txtTickerNoOfPanels As cmpTextbox
    Friend WithEvents lblTickerNoofPanelsLab As cmpLabel
    Friend WithEvents chkShowTradeTicker As cmpCheckbox
    Friend WithEvents chkShowSymbolColor As cmpCheckbox
    Friend WithEvents chkShowButtonBackColor As cmpCheckbox
    Friend WithEvents chkShowTabBackColor As cmpCheckbox
    Friend WithEvents chkShowFormBackColor As cmpCheckbox
    Friend WithEvents tapConnectionSettings As cmpTabPage
    Friend WithEvents tapMWColorSettings As cmpTabPage
    Friend WithEvents ctlConnectionSettings As ConnectionSettings
    Friend WithEvents grpGridBackground As cmpGroupBox
    Friend WithEvents lblCellSelect As System.Windows.Forms.Label
    Friend WithEvents lblRowSelect As System.Windows.Forms.Label
    Friend WithEvents lblGridLines As System.Windows.Forms.Label
    Friend WithEvents Label11 As cmpLabel
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents Label10 As cmpLabel
    Friend WithEvents Label9 As cmpLabel
    Friend WithEvents Label2 As cmpLabel
    Friend WithEvents Label1 As cmpLabel
    Friend WithEvents lblGridFill As System.Windows.Forms.Label
    Friend WithEvents lblGridBG_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblGridBG_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents grpUpColors As cmpGroupBox
    Friend WithEvents lblUpOnlyFont As System.Windows.Forms.Label
    Friend WithEvents lblUpFill As System.Windows.Forms.Label
    Friend WithEvents lblUp_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleUpOnlyFont As cmpLabel
    Friend WithEvents lblTitleUpFill As cmpLabel
    Friend WithEvents lblUp_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblUp_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label3 As cmpLabel
    Friend WithEvents Label4 As cmpLabel
    Friend WithEvents grpNoChange As cmpGroupBox
    Friend WithEvents lblNoChangeFill As System.Windows.Forms.Label
    Friend WithEvents lblNoChange_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleNoChangeOnlyFont As cmpLabel
    Friend WithEvents lblTitleNoChangeFill As cmpLabel
    Friend WithEvents lblNoChange_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblNoChange_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label7 As cmpLabel
    Friend WithEvents Label8 As cmpLabel
    Friend WithEvents lblNoChangeOnlyFont As System.Windows.Forms.Label
    Friend WithEvents grpDownColor As cmpGroupBox
    Friend WithEvents lblDownFill As System.Windows.Forms.Label
    Friend WithEvents lblDown_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleDownOnlyFont As cmpLabel
    Friend WithEvents lblTitleDownFill As cmpLabel
    Friend WithEvents lblDown_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblDown_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label5 As cmpLabel
    Friend WithEvents Label6 As cmpLabel
    Friend WithEvents lblDownOnlyFont As System.Windows.Forms.Label
    Friend WithEvents grpMarketWatchTicks As cmpGroupBox
    ''' <summary>
    ''' RadioButtons that share a parent container uncheck each other automatically while AutoCheck
    ''' is on. With two buttons like this pair, at most one is checked at a time once the user has
    ''' clicked either.
    ''' </summary>
    Friend WithEvents radMWFontColorOnly As cmpRadioButton
    Friend WithEvents radMWBackGroundColor As cmpRadioButton
    Friend WithEvents btnApplyDefaults As cmpButton
    Friend WithEvents tapMBPColor As cmpTabPage
    Friend WithEvents tapListColourSettings As cmpTabPage
    Friend WithEvents grpMBPForeColor As cmpGroupBox
    Friend WithEvents grpMBPBakColor As cmpGroupBox
    Friend WithEvents grpConfirmationMessage As cmpGroupBox
    Friend WithEvents grpTradeMessage As cmpGroupBox
    Friend WithEvents grpTradeTicker As cmpGroupBox
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing when no entry is chosen, which is the case
    ''' for an empty list. Code reading the current form name must handle that case.
    ''' </summary>
    Friend WithEvents lstFormName As System.Windows.Forms.ListBox
    Friend WithEvents tabColorCustomization As cmpTabControl
    Friend WithEvents ctlSplitter As System.Windows.Forms.Splitter
    Friend WithEvents chkShowOrderDetails As cmpCheckbox
    Friend WithEvents lblFocusSetOnControl As cmpLabel
    Friend WithEvents cboOrderEntryControls As cmpCombobox
    Friend WithEvents chkHideGridLines As cmpCheckbox
    Friend WithEvents lblMinOrderQuantity As cmpLabel
    Friend WithEvents txtMinOrderQuantity As cmpTextbox
    Friend WithEvents grpDefaultValues As cmpGroupBox
    Friend WithEvents txtDefaultQty As cmpTextbox
    Friend WithEvents grpOrderBounds As cmpGroupBox
    Friend WithEvents grpOrderConfirmation As cmpGroupBox
    Friend WithEvents chkConfirmationPopups As cmpCheckbox
    Friend WithEvents chkRefreshMTM As cmpCheckbox
    Friend WithEvents chkFloatingIndices As cmpCheckbox
    Friend WithEvents chkSinglelinebroadcast As cmpCheckbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrdKey1 As cmpTextbox
    Friend WithEvents lblOrdKey1 As cmpLabel
    Friend WithEvents txtOrdKey2 As cmpTextbox
    Friend WithEvents lblOrdKey2 As cmpLabel
    Friend WithEvents chkCustomOrdKeys As cmpCheckbox
    Friend WithEvents txtOrdAccPrefix As cmpTextbox
    Friend WithEvents chkOnlineMTM As cmpCheckbox
    Friend WithEvents txtDefaultProtectionPrice As cmpTextbox
    Friend WithEvents chkImprovePerformace As cmpCheckbox
    Friend WithEvents chkLockOrderBooks As cmpCheckbox
    Friend WithEvents chkLockTradeBooks As cmpCheckbox
    Friend WithEvents chkLockNetPtnBooks As cmpCheckbox
    Friend WithEvents chkLockBooks As cmpCheckbox
    Friend WithEvents chkFocusMWfrmBks As cmpCheckbox
    Friend WithEvents btnScripWise As cmpButton
    Friend WithEvents txtDQPercentage As cmpTextbox
    Friend WithEvents chkShowSquareOffButtons As cmpCheckbox
    Friend WithEvents chkResizeMainwindow As cmpCheckbox
    Friend WithEvents chkShowCancelAllBottonInOrderBook As cmpCheckbox
    Friend WithEvents grpUserSearchSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents lblSlowUser As cmpLabel
    Friend WithEvents lblFastUser As cmpLabel
    Friend WithEvents lblAlertColor As System.Windows.Forms.Label
    Friend WithEvents lblAlert As cmpLabel
    Friend WithEvents chkExchangeTime As cmpCheckbox
    Friend WithEvents chkPromptUserForTGroup As cmpCheckbox
    ''' <summary>
    ''' The FontDialog returns its pick through the Font property only when ShowDialog reports OK.
    ''' On Cancel the previous Font object is kept, so a label showing the current font stays
    ''' unchanged.
    ''' </summary>
    Friend WithEvents fdlgFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lblIndicesFont As cmpLabel
    Friend WithEvents lblIndicesFontSelector As System.Windows.Forms.Label
    Friend WithEvents ChkExchangeMessages As cmpCheckbox
    Friend WithEvents chkSearchOnLastName As cmpCheckbox
    Friend WithEvents chkSearchOnFirstName As cmpCheckbox
    Friend WithEvents chkSearchOnLoginId As cmpCheckbox
    Friend WithEvents txtUserCacheSize As cmpTextbox
    Friend WithEvents lblUsersCache As cmpLabel
    Friend WithEvents lblUserCacheSize As System.Windows.Forms.Label
    Friend WithEvents txtDividentRate As cmpTextbox
    Friend WithEvents txtIntrestRate As cmpTextbox
    Friend WithEvents lblIntrestRate As cmpLabel
    Friend WithEvents lblDividentRate As cmpLabel
    Friend WithEvents chkBbeepOnOrder As cmpCheckbox
    Friend WithEvents chkBeepOnTrigger As cmpCheckbox
    Friend WithEvents chkBlankBackOfficeId As cmpCheckbox
    Friend WithEvents lblListViewFontSelector As System.Windows.Forms.Label
    Friend WithEvents lblListViewFont As cmpLabel
    Friend WithEvents chkShowAdminOrderTradeMessages As cmpCheckbox
    Friend WithEvents chkFastOrderEntry As cmpCheckbox
    Friend WithEvents chkSetfontcolouronly As cmpCheckbox
    Friend WithEvents chkDownloadAllTradesOnQuery As cmpCheckbox
    Friend WithEvents chkRowSelectionChangeOnAR As cmpCheckbox
    Friend WithEvents chkDefaultOpenSearchpanelInBook As cmpCheckbox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveDefaultKeyMapping As cmpButton
    Friend WithEvents cbokeymapping As cmpCombobox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' LinkLabel clicks arrive through the LinkClicked event rather than Click. A handler bound to
    ''' the wrong event will not fire when the link text is pressed.
    ''' </summary>
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblchangekey As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' One ToolTip instance can hold separate text for many controls, set per control through
    ''' SetToolTip. Passing Nothing or an empty string for a control removes its tip.
    ''' </summary>
    Friend WithEvents ttpPromptTGrp As System.Windows.Forms.ToolTip
    Friend WithEvents lblTransCode As cmpLabel
    Friend WithEvents lblMarket As cmpLabel
    Friend WithEvents lblExchange As cmpLabel
    Friend WithEvents lblMaxOrderQty As cmpLabel
    Friend WithEvents txtTrigPriceAlert As cmpTextbox
    Friend WithEvents lblTrigPriceAlert As cmpLabel
    Friend WithEvents txtPriceAlert As cmpTextbox
    Friend WithEvents lblPriceAlert As cmpLabel
    Friend WithEvents grpOrderQtyLots As cmpGroupBox
    ''' <summary>
    ''' These three radio buttons are mutually exclusive only if they share one parent control. If
    ''' they are split across group boxes, each group keeps its own checked button.
    ''' </summary>
    Friend WithEvents radMktQtyLots As cmpRadioButton
    Friend WithEvents radDervMkt As cmpRadioButton
    Friend WithEvents radMktWatch As cmpRadioButton
    Friend WithEvents txtFocusOnFrac As cmpTextbox
    Friend WithEvents lblProcli As cmpLabel
    Friend WithEvents lblProductType As cmpLabel
    Friend WithEvents lblOrderType As cmpLabel
    Friend WithEvents cboOrderType As cmpCombobox
    Friend WithEvents cboProductType As cmpCombobox
    Friend WithEvents cboProcli As cmpCombobox
    Friend WithEvents chkCloseOnSubmit As cmpCheckbox
    Friend WithEvents grpOrderAlerts As cmpGroupBox
    Friend WithEvents chkMarketAlert As cmpCheckbox
    Friend WithEvents chkCancelAlert As cmpCheckbox
    Friend WithEvents chkModAlert As cmpCheckbox
    Friend WithEvents chkFreshAlert As cmpCheckbox
    Friend WithEvents grpExchMarketDef As cmpGroupBox
    Friend WithEvents CmpGroupBox2 As cmpGroupBox
    Friend WithEvents grpDefaultFocus As cmpGroupBox
    Friend WithEvents CmpLabel2 As cmpLabel
    ''' <summary>
    ''' The YES/No pair acts as a single yes-or-no choice. Its meaning depends on which button is
    ''' checked, not on the Checked state of one button alone.
    ''' </summary>
    Friend WithEvents radOADefFocusNo As cmpRadioButton
    Friend WithEvents radOADefFocusYES As cmpRadioButton
    Friend WithEvents chk6LakhSeriesAlert As cmpCheckbox
    Friend WithEvents chkScripCode5LakhPrefix As cmpCheckbox
    Friend WithEvents chkAlwaysOpenAllInOrdEntry As cmpCheckbox
    Friend WithEvents chkEnableDPRCheck As cmpCheckbox
    Friend WithEvents cboTransCode As cmpCombobox
    Friend WithEvents cboMarket As cmpCombobox
    Friend WithEvents cboExchange As cmpCombobox

    ''' <summary>
    ''' Boolean fields start as False when the form instance is created. This flag therefore reads
    ''' as "not cancelled" until code sets it.
    ''' </summary>
    Private mblnUserCancel As Boolean
    ''' <summary>
    ''' Also starts False on each new form instance; its meaning comes from the code that sets and
    ''' reads it.
    ''' </summary>
    Private mblnFlag As Boolean
    ''' <summary>
    ''' Starts False for every new form instance. Because the value is per instance, a fresh form
    ''' always begins with it cleared.
    ''' </summary>
    Private mblnShown As Boolean
    ''' <summary>
    ''' The field is Public, so code outside the form can read or replace the map; it is Nothing
    ''' until assigned. Hashtable is non-generic: values come back as Object and need casting, and
    ''' looking up a missing key returns Nothing instead of throwing.
    ''' </summary>
    Public mstrOrdSettingsMap As Hashtable
    ''' <summary>
    ''' The array is Nothing until it is assigned or sized with ReDim. Reading Length or indexing
    ''' before that raises NullReferenceException.
    ''' </summary>
    Private mstrKeys() As String
    Private mudtRH As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Strings start as Nothing in VB fields. Comparisons with "=" treat Nothing and an empty
    ''' string as equal, but calling a String method on Nothing throws.
    ''' </summary>
    Private mstrCurrentRecord As String
    Private mstrRecordSep As String

    ''' <summary>
    ''' Handlers attach through AddHandler or a Handles clause on a WithEvents reference to this
    ''' form. RaiseEvent does nothing when no handler is attached, so raising it before anyone
    ''' subscribes is harmless but goes unseen.
    ''' </summary>
    Public Event ColorSettingChanged As ColorSettingChangedEventHandler

    ''' <summary>
    ''' A named constant keeps the exact token identical everywhere it is used in the class. A typo
    ''' in a repeated literal would silently fail an equality check, while a misspelled constant
    ''' name fails to compile.
    ''' </summary>
    Private Const BACKGROUND As String = "BACKGROUND"
    Private Const FOREGROUND As String = "FOREGROUND"


    '' ========================================================================================================
    '' This block of variables is used to store the objects and values required to revert on a Screen to the 
    '' form settings related to color customizations for colors and the form level defaults with default settings.
    '' These should be common across all the forms that implement this structure.
    ''  --------------------------------------------------------------------------------------------------------
    '''######Following are the Colour Customisaiton details.
    Private Const STR_DEF_COLOR_CONFIG As String = _
          "0||~0|~||" & _
          "CellDownFontColor|CellDownFillFGColor|CellDownFillBGColor|" & _
          "CellNoChangeFontColor|CellNochangeFillFGColor|CellNochangeFillBGColor|" & _
          "CellUpFontColor|CellUpFillFGColor|CellUpFillBGColor|" & _
          "ScripAlertBGColor|" & _
          "CellSelectBGColor|RowSelectBGColor|" & _
          "GridLines|GridFGColor|GridBGColor|" & _
          "|GridFont" & _
          "|MWTickStyle" & _
          "~True|" & _
          "False|" & _
          "-32704|" & _
          "-1|" & _
          "-32704|" & _
          "-1|" & _
          "-1|" & _
          "-16777216|" & _
          "-5723905|" & _
          "-1|" & _
          "-8355585|" & _
          "-16735232|" & _
          "-256|" & _
          "-65536|" & _
          "-16777216|" & _
          "-1|" & _
          "-16777216|" & _
          "|Verdana,12,0,0" & _
          "|0"


    ''' <summary>
    ''' The collection is Nothing until constructed or assigned. Any member access before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private mobjColorInfoCollection As ColorInfoCollection
    ''' <summary>
    ''' Declared as Long, so it holds a 64-bit integer despite the int prefix in its name. Any
    ''' Integer it is assigned to or compared with is widened without loss.
    ''' </summary>
    Private mintColorRecNO As Long
    ''' <summary>
    ''' Holds record text as a String, which starts as Nothing. Splitting or measuring it before it
    ''' is first assigned throws, so it needs a check for Nothing before use.
    ''' </summary>
    Private mstrColorRec As String

#End Region

End Class
