' Declares the state of frmUser, a form built on GUI.cmpForm: the controls for user details,
' addresses, login flags, deposit preference grids and configuration tabs, plus helper objects,
' mode flags and numeric preference values. The class body holds only field declarations and one
' Const, with no initializers, so every other field starts at its type's default and changes only
' when other code assigns it. Many values exist in parallel copies that nothing here keeps in
' step, such as four deposit checkbox grids, two address pages and several login and status
' controls. An edit to one copy usually needs the same edit to the others. Only the five Public
' Long fields at the end can be reached from outside the assembly.
Imports RecordSplitter
Imports Utilities.StrIng
Imports GUI
Imports System.Windows.Forms
Imports System.ComponentModel
Imports UserConfiguration
Imports Constants
Imports System.Drawing

#Region "Form Level"
Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "Common Variables"
    ''' <summary>
    ''' Dim at class level declares a Private field. Both fields are 64-bit Long and start at 0
    ''' until assigned.
    ''' </summary>
    Dim m_lngOldMAXLengthOfADLine As Long
    ''' <summary>
    ''' Narrowing this Long to an Integer property with CInt throws OverflowException above
    ''' Integer.MaxValue (2,147,483,647). For example, a value of 3000000000 fails that conversion,
    ''' while a value of 500 converts unchanged.
    ''' </summary>
    Dim m_lngMAXLengthOfADLine As Long

    ''' <summary>
    ''' These references are Nothing until assigned. Every use must come after the assignment or
    ''' check for Nothing first.
    ''' </summary>
    Private m_recordHelper As RecordHelper
    ''' <summary>
    ''' This is kept apart from m_recordHelper so user and address records can each have their own
    ''' helper. Assigning one of the two fields leaves the other unchanged.
    ''' </summary>
    Private m_recordHelper_Address As RecordHelper
    ''' <summary>
    ''' Only one search window can be referenced here at a time. Assigning a new instance drops the
    ''' reference to the earlier one but does not close or dispose it.
    ''' </summary>
    Private objUserSearch As Search.frmUserSearch
    ''' <summary>
    ''' User and address each have their own before-edit flag, so setting one leaves the other as it
    ''' was. All of these flags start False.
    ''' </summary>
    Private blnBeforeEditUser As Boolean
    Private blnBeforeEditAddress As Boolean

    ''' <summary>
    ''' These add flags parallel the two edit flags above, one per record kind. Code that sets an
    ''' add flag and an edit flag for the same record has to decide which one governs.
    ''' </summary>
    Private blnBeforeAddUser As Boolean
    Private blnBeforeAddAddress As Boolean
    ''' <summary>
    ''' Unlike the four flags around it, this name carries no User or Address part, and nothing in
    ''' the declaration ties it to one record kind. Code reading it must know which path last set
    ''' it.
    ''' </summary>
    Private blnAdd As Boolean
    ''' <summary>
    ''' Profiles get a before-edit flag but, unlike user and address, no before-add flag is
    ''' declared.
    ''' </summary>
    Private blnBeforeEditProfiles As Boolean
    ''' <summary>
    ''' String fields start as Nothing, not "". The VB = "" comparison treats the two alike, but
    ''' calling .Length or .Trim on a Nothing value throws.
    ''' </summary>
    Dim strEntityId As String
    ''' <summary>
    ''' VB identifiers ignore case, so a name that differed from strEntityId only in case would
    ''' clash with it. The str/string prefix is what keeps these two fields distinct. Converting
    ''' either string to an Integer such as mintEntityId with CInt throws InvalidCastException on ""
    ''' and OverflowException past Integer.MaxValue.
    ''' </summary>
    Private stringEntityid As String
    ''' <summary>
    ''' This String is independent of cboADEntityType and cboADEntityType1. Nothing here links them,
    ''' so they agree only if code copies the value across.
    ''' </summary>
    Private stringEntityType As String
    Dim mintEntityId As Integer
    ''' <summary>
    ''' ReDim without Preserve on this array discards its existing elements. ReDim Preserve keeps
    ''' them while changing the upper bound.
    ''' </summary>
    Private arrShare As String()
    ''' <summary>
    ''' This is a Const, so the value is fixed at compile time. Unlike the two Long length fields
    ''' above, it cannot be set at run time.
    ''' </summary>
    Private Const MAXLengthOfUSFIELD2 As Integer = 17
    ''' <summary>
    ''' This is a single String, separate from the strSelectedTags array declared further down.
    ''' Keeping the two consistent is up to the code that fills them.
    ''' </summary>
    Private strListTagDetails As String
    ''' <summary>
    ''' This is held apart from txtLoginId and txtUSLOGINID, so it keeps its value when those boxes
    ''' are edited or cleared.
    ''' </summary>
    Private strUserLoginId As String
    ''' <summary>
    ''' These are two flags rather than one three-state value, so both can be True at once. Code
    ''' reading them must choose which one wins, and clear the other when one is set.
    ''' </summary>
    Private blnCheckAllFlag As Boolean
    Private blnUnCheckAllFlag As Boolean
    Dim blnAOL As Boolean
    ''' <summary>
    ''' Standard Windows Forms controls raise their change events when code sets Checked or Text,
    ''' not only on user input. A handler that should ignore changes made while data is loading can
    ''' test this flag, and that only works if it is set True before those assignments and reset
    ''' afterwards.
    ''' </summary>
    Private blnLoading As Boolean
    Private blnUserSelected As Boolean
    ''' <summary>
    ''' Nothing in the declarations resets these change flags. Once set True, they stay True until
    ''' code clears them, for example after a save.
    ''' </summary>
    Private blnProfileChanged As Boolean
    Private blnDepositPrefChanged As Boolean
    ''' <summary>
    ''' Separate from the txtADEntityId and txtADEntityId1 text boxes, so typing in either box does
    ''' not update this field.
    ''' </summary>
    Private strADEntityId As String
    ''' <summary>
    ''' This is independent of blnLoading: one can be True while the other is False. Substituting
    ''' one for the other changes which handlers run.
    ''' </summary>
    Private blnFormLoaded As Boolean
    ''' <summary>
    ''' This starts at 0, which is also the index of the first tab. So a value of 0 cannot tell
    ''' "first tab" apart from "nothing recorded yet".
    ''' </summary>
    Private intSelectedTabIndex As Integer
#End Region

#Region "Dynamic Control Variables"
    ''' <summary>
    ''' This is a third RecordHelper field, beside m_recordHelper and m_recordHelper_Address. Each
    ''' must be assigned on its own before use.
    ''' </summary>
    Private m_recordHelper_Add As RecordHelper
    ''' <summary>
    ''' These arrays are Nothing until they are created. Check for Nothing before reading Length or
    ''' looping over them.
    ''' </summary>
    Private m_labels As GUI.cmpLabel()
    ''' <summary>
    ''' m_labels, m_textboxfields and m_buttons are separate arrays, and nothing forces their
    ''' lengths to match. A loop that indexes all three with one counter must stop at the shortest,
    ''' or it throws IndexOutOfRangeException.
    ''' </summary>
    Private m_textboxfields As GUI.cmpTextbox()
    Private m_buttons As GUI.cmpButton()
    ''' <summary>
    ''' Like objUserSearch, this holds one search window at a time. Reassigning it drops the earlier
    ''' instance without closing it.
    ''' </summary>
    Dim objProfileSearch As Search.frmProfileSearch
    ''' <summary>
    ''' WithEvents lets methods bind to these fields with Handles. Assigning a new control to one of
    ''' these fields moves those handlers to the new control, and setting it to Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents chkAllowOnlyCurrentMonthTrading As GUI.cmpCheckbox
    ''' <summary>
    ''' This is a separate checkbox from chkAutoSquareOff further down. The two can be checked in
    ''' any combination, and nothing here keeps them consistent.
    ''' </summary>
    Friend WithEvents chkExcludeFromSquareOff As GUI.cmpCheckbox
    Friend WithEvents grpEquity As GUI.cmpGroupBox
    Friend WithEvents grpder As GUI.cmpGroupBox
    ''' <summary>
    ''' For a standard Windows Forms RadioButton with AutoCheck on, checking one button unchecks the
    ''' others in the same parent container. Which buttons exclude each other therefore depends on
    ''' which group box or panel holds them, not on these declarations.
    ''' </summary>
    Friend WithEvents rdoUserMarginDer As GUI.cmpRadioButton
    Friend WithEvents chkDontCheckDPForUser As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents btnSetMTMAdmin As GUI.cmpButton
    Friend WithEvents txtMTMUser As GUI.cmpTextbox
    ''' <summary>
    ''' The name is spelled Posotion. A search for Position will not find this field.
    ''' </summary>
    Friend WithEvents chkDisplaySLBPosotion As GUI.cmpCheckbox
    Friend WithEvents chkAllowExchangeAlert As GUI.cmpCheckbox
    Dim intLimitState As Integer
    ''' <summary>
    ''' Unlike lstUsers, this ListView is not WithEvents, so no Handles clause can bind to it. It
    ''' starts Nothing, and if it is set to lstUsers, both names refer to the same control.
    ''' </summary>
    Dim lv As System.Windows.Forms.ListView
    Dim m_LastUserName As String
    ''' <summary>
    ''' chkUpfrontMarginForPoolT1 is its own checkbox, not a state of chkUpfrontMargin. Both boxes
    ''' can hold any combination of checked states unless code ties them.
    ''' </summary>
    Friend WithEvents chkUpfrontMargin As GUI.cmpCheckbox
    Friend WithEvents chkUpfrontMarginForPoolT1 As GUI.cmpCheckbox
    Friend WithEvents chkViewOnlyUser As GUI.cmpCheckbox
    ''' <summary>
    ''' This field is Private, unlike the Friend controls around it, so code outside this class
    ''' cannot reach it. It is typed as the plain Windows Forms Label, not cmpLabel.
    ''' </summary>
    Private WithEvents lblNonInstCLient As Label
    ''' <summary>
    ''' The unqualified cmpGroupBox resolves through Imports GUI to the same GUI.cmpGroupBox used by
    ''' grpEquity. If another imported namespace declared a type of that name, the reference would
    ''' become ambiguous and fail to compile.
    ''' </summary>
    Friend WithEvents grpDepPref As cmpGroupBox
    Friend WithEvents pnlDepositPreferences As cmpPanel
    Friend WithEvents grpMultipleDepFlags As cmpGroupBox
    ''' <summary>
    ''' The checkbox block with no suffix is a grid of 40 checkboxes. It has eight rows (EQ,
    ''' EQ_DER_FUT, EQ_DER_OPT, CUR_DER_FUT, CUR_DER_OPT, COM_DER_FUT, COM_DER_OPT, OTHERS_SEG) by
    ''' five columns (CFS, OtherDep, ManualColl, Adhoc, Deposit). The _Del, _MTF and _PTST blocks
    ''' repeat the same 8 by 5 grid, so a new row or column needs a checkbox in all four blocks.
    ''' </summary>
    Friend WithEvents chkOTHERS_SEG_CFS As cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_OtherDep As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_CFS As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_OtherDep As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_CFS As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_OtherDep As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_CFS As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_OtherDep As cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_CFS As cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_OtherDep As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_CFS As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_OtherDep As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_CFS As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_OtherDep As cmpCheckbox
    ''' <summary>
    ''' The EQ row has no underscore before the column (chkEQCFS, not chkEQ_CFS), unlike the other
    ''' seven rows. A name built as row + "_" + column misses all five EQ boxes: "chkEQ" + "_" +
    ''' "CFS" gives chkEQ_CFS, which does not exist.
    ''' </summary>
    Friend WithEvents chkEQCFS As cmpCheckbox
    Friend WithEvents chkEQOtherDep As cmpCheckbox
    ''' <summary>
    ''' Declaration order here follows column pairs rather than the grid's rows. Field order has no
    ''' effect on layout or tab order, which come from control properties.
    ''' </summary>
    Friend WithEvents chkOTHERS_SEG_ManualColl As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_ManualColl As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_ManualColl As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_ManualColl As cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_ManualColl As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_ManualColl As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_ManualColl As cmpCheckbox
    Friend WithEvents chkEQManualColl As cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_Adhoc As cmpCheckbox
    ''' <summary>
    ''' This name ends in DEPOSIT, while the other Deposit names in the grid use mixed case. VB
    ''' identifiers ignore case, but comparing name strings with = under the default Option Compare
    ''' Binary is case-sensitive, so a built string "chkOTHERS_SEG_Deposit" does not equal
    ''' "chkOTHERS_SEG_DEPOSIT".
    ''' </summary>
    Friend WithEvents chkOTHERS_SEG_DEPOSIT As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_Adhoc As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_Adhoc As cmpCheckbox
    ''' <summary>
    ''' The name chk_CUR_DER_FUT_Deposit has an underscore after chk, unlike the other 39 names in
    ''' this block. A search by the chk prefix pattern will miss it.
    ''' </summary>
    Friend WithEvents chk_CUR_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_Adhoc As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkEQAdhoc As cmpCheckbox
    Friend WithEvents chkEQDeposit As cmpCheckbox
    Friend WithEvents lblRLTotalOrderValue As cmpLabel
    Friend WithEvents lblRLTotalNetQuantity As cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As cmpLabel
    Friend WithEvents lblRLTotalBuyAmount As cmpLabel
    Friend WithEvents cboProduct As cmpCombobox
    ''' <summary>
    ''' By suffix, these three panels sit beside pnlDepositPreferences: one each for _Del, _MTF and
    ''' _PTST. Each panel is a separate container, so enabling or hiding one leaves the others as
    ''' they were.
    ''' </summary>
    Friend WithEvents pnlDelDepositPreferences As cmpPanel
    Friend WithEvents pnlMTFDepositPreferences As cmpPanel
    Friend WithEvents pnlPTSTDepositPreferences As cmpPanel
    Friend WithEvents CmpLabel14 As cmpLabel
    Friend WithEvents grpDeliveryMultipleDepFlags As cmpGroupBox
    ''' <summary>
    ''' This is the same grid with a _Del suffix, but the names are spelled differently: EQD_Fut
    ''' instead of EQ_DER_FUT, CurrD and CommD instead of CUR_DER and COM_DER, Others instead of
    ''' OTHERS_SEG, and Manual or ManualColl instead of ManualColl alone. The _MTF and _PTST blocks
    ''' use these spellings too, so a search across all four blocks needs both spellings.
    ''' </summary>
    Friend WithEvents chkOthers_CFS_Del As cmpCheckbox
    Friend WithEvents chkOthers_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_CFS_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_CFS_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_CFS_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_CFS_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkEQD_Opt_CFS_Del As cmpCheckbox
    Friend WithEvents chkEQD_Opt_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkEQD_Fut_CFS_Del As cmpCheckbox
    Friend WithEvents chkEQD_Fut_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkEQCFS_Del As cmpCheckbox
    Friend WithEvents chkEQOtherDep_Del As cmpCheckbox
    Friend WithEvents chkOthers_Manual_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Manual_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Manual_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Manual_Del As cmpCheckbox
    ''' <summary>
    ''' In all three suffixed blocks, the Manual column is spelled ManualColl for EQ, EQD_Fut and
    ''' CurrD_Fut, and Manual for the other five rows, including CommD_Fut. For example,
    ''' "chkCurrD_Fut_Manual_Del" matches no field, but "chkCommD_Fut_Manual_Del" does.
    ''' </summary>
    Friend WithEvents chkCurrD_Fut_ManualColl_Del As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Manual_Del As cmpCheckbox
    Friend WithEvents chkEQD_Fut_ManualColl_Del As cmpCheckbox
    Friend WithEvents chkEQManualColl_Del As cmpCheckbox
    Friend WithEvents chkOthers_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkOthers_Deposit_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Deposit_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Deposit_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Deposit_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Deposit_Del As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Deposit_Del As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Adhoc_Del As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Deposit_Del As cmpCheckbox
    Friend WithEvents chkEQAdhoc_Del As cmpCheckbox
    Friend WithEvents chkEQDeposit_Del As cmpCheckbox
    ''' <summary>
    ''' The numbering skips CmpLabel16, jumping from CmpLabel15 to CmpLabel17. A loop that builds
    ''' names from CmpLabel15 to CmpLabel37 finds nothing for 16.
    ''' </summary>
    Friend WithEvents CmpLabel15 As cmpLabel
    Friend WithEvents CmpLabel17 As cmpLabel
    Friend WithEvents CmpLabel18 As cmpLabel
    Friend WithEvents CmpLabel19 As cmpLabel
    Friend WithEvents CmpLabel20 As cmpLabel
    Friend WithEvents CmpLabel21 As cmpLabel
    Friend WithEvents CmpLabel22 As cmpLabel
    Friend WithEvents CmpLabel23 As cmpLabel
    ''' <summary>
    ''' This holds text, while the deposit preference values declared at the end are Long.
    ''' Converting with CLng throws InvalidCastException on "" and OverflowException past the Long
    ''' range.
    ''' </summary>
    Friend WithEvents txtDepositPrefValue As cmpTextbox
    Friend WithEvents CmpLabel24 As cmpLabel
    ''' <summary>
    ''' These two buttons have names that match blnCheckAllFlag and blnUnCheckAllFlag. Nothing in
    ''' the declarations connects them.
    ''' </summary>
    Friend WithEvents btnUncheckAll As cmpButton
    Friend WithEvents btnCheckAll As cmpButton
    Friend WithEvents lblRemarkGrp As cmpLabel
    Friend WithEvents chkAllowPTST As cmpCheckbox
    Friend WithEvents chkAllowMTF As cmpCheckbox
    Friend WithEvents lblSegment As cmpLabel
    Friend WithEvents CmpLabel25 As cmpLabel
    Friend WithEvents CmpLabel26 As cmpLabel
    Friend WithEvents CmpLabel27 As cmpLabel
    Friend WithEvents CmpLabel28 As cmpLabel
    Friend WithEvents CmpLabel29 As cmpLabel
    Friend WithEvents CmpLabel30 As cmpLabel
    Friend WithEvents CmpLabel31 As cmpLabel
    Friend WithEvents CmpLabel32 As cmpLabel
    Friend WithEvents CmpLabel33 As cmpLabel
    Friend WithEvents CmpLabel34 As cmpLabel
    Friend WithEvents CmpLabel35 As cmpLabel
    Friend WithEvents CmpLabel36 As cmpLabel
    Friend WithEvents CmpLabel37 As cmpLabel
    Friend WithEvents grpMTFMultipleDepFlags As cmpGroupBox
    ''' <summary>
    ''' In the _MTF block, declarations are grouped five per row, but the column order within a row
    ''' varies. EQ runs Deposit, Adhoc, ManualColl, OtherDep, CFS, while CommD_Opt runs Adhoc,
    ''' Deposit, Manual, CFS, OtherDep.
    ''' </summary>
    Friend WithEvents chkEQDeposit_MTF As cmpCheckbox
    Friend WithEvents chkEQAdhoc_MTF As cmpCheckbox
    Friend WithEvents chkEQManualColl_MTF As cmpCheckbox
    Friend WithEvents chkEQOtherDep_MTF As cmpCheckbox
    Friend WithEvents chkEQCFS_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Fut_ManualColl_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Fut_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Fut_CFS_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Manual_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Opt_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkEQD_Opt_CFS_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_ManualColl_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_CFS_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Manual_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_CFS_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Manual_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Fut_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Fut_CFS_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Manual_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Opt_CFS_MTF As cmpCheckbox
    Friend WithEvents chkCommD_Opt_OtherDep_MTF As cmpCheckbox
    Friend WithEvents chkOthers_Adhoc_MTF As cmpCheckbox
    Friend WithEvents chkOthers_Deposit_MTF As cmpCheckbox
    Friend WithEvents chkOthers_Manual_MTF As cmpCheckbox
    Friend WithEvents chkOthers_CFS_MTF As cmpCheckbox
    Friend WithEvents chkOthers_OtherDep_MTF As cmpCheckbox
    Friend WithEvents CmpLabel38 As cmpLabel
    Friend WithEvents CmpLabel39 As cmpLabel
    Friend WithEvents CmpLabel40 As cmpLabel
    Friend WithEvents CmpLabel41 As cmpLabel
    Friend WithEvents CmpLabel42 As cmpLabel
    Friend WithEvents CmpLabel43 As cmpLabel
    Friend WithEvents CmpLabel44 As cmpLabel
    Friend WithEvents CmpLabel45 As cmpLabel
    Friend WithEvents CmpLabel46 As cmpLabel
    Friend WithEvents CmpLabel47 As cmpLabel
    Friend WithEvents CmpLabel48 As cmpLabel
    Friend WithEvents CmpLabel49 As cmpLabel
    Friend WithEvents CmpLabel50 As cmpLabel
    Friend WithEvents grpPTSTMultipleDepFlags As cmpGroupBox
    ''' <summary>
    ''' The _PTST names repeat the _MTF names with the suffix swapped, in the same declaration
    ''' order. Replacing _MTF with _PTST maps each field onto its partner.
    ''' </summary>
    Friend WithEvents chkEQDeposit_PTST As cmpCheckbox
    Friend WithEvents chkEQAdhoc_PTST As cmpCheckbox
    Friend WithEvents chkEQManualColl_PTST As cmpCheckbox
    Friend WithEvents chkEQOtherDep_PTST As cmpCheckbox
    Friend WithEvents chkEQCFS_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Fut_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Fut_ManualColl_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Fut_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Fut_CFS_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Opt_Manual_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Opt_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkEQD_Opt_CFS_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_ManualColl_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Fut_CFS_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Manual_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_CFS_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Fut_Manual_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Fut_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Fut_CFS_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Opt_Manual_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Opt_CFS_PTST As cmpCheckbox
    Friend WithEvents chkCommD_Opt_OtherDep_PTST As cmpCheckbox
    Friend WithEvents chkOthers_Adhoc_PTST As cmpCheckbox
    Friend WithEvents chkOthers_Deposit_PTST As cmpCheckbox
    Friend WithEvents chkOthers_Manual_PTST As cmpCheckbox
    Friend WithEvents chkOthers_CFS_PTST As cmpCheckbox
    Friend WithEvents chkOthers_OtherDep_PTST As cmpCheckbox
#End Region

#Region "Form Variables"
    ''' <summary>
    ''' This starts Nothing. Code that disposes it, or adds components to it, must assign it or
    ''' check for Nothing first.
    ''' </summary>
    Private components As IContainer
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents pnlUserSearch As cmpPanel
    ''' <summary>
    ''' Splitter is unqualified, so it resolves through the Imports list to
    ''' System.Windows.Forms.Splitter unless another imported namespace also declares a Splitter.
    ''' </summary>
    Friend WithEvents splUserSearch As Splitter
    Friend WithEvents pnlFind As cmpPanel
    Friend WithEvents tabUserDetails As cmpTabControl
    Friend WithEvents tapUser As cmpTabPage
    Friend WithEvents tapAddress As cmpTabPage
    Friend WithEvents btnGetSelectedUser As cmpButton
    Friend WithEvents btnFind As cmpButton
    ''' <summary>
    ''' txtFirstName and txtLoginId are distinct from txtUSFirstName and txtUSLOGINID further down.
    ''' Text typed in one pair does not reach the other unless code copies it.
    ''' </summary>
    Friend WithEvents txtFirstName As cmpTextbox
    Friend WithEvents txtLoginId As cmpTextbox
    Friend WithEvents txtADEntityId As cmpTextbox
    Friend WithEvents lblADEntityId As cmpLabel
    Friend WithEvents lblADEntityType As cmpLabel
    Friend WithEvents lblADType As cmpLabel
    Friend WithEvents txtADLine3 As cmpTextbox
    Friend WithEvents txtADLine1 As cmpTextbox
    Friend WithEvents txtADLine2 As cmpTextbox
    Friend WithEvents lblADLine3 As cmpLabel
    Friend WithEvents lblADLine1 As cmpLabel
    Friend WithEvents lblADLine2 As cmpLabel
    Friend WithEvents txtADEmail As cmpTextbox
    Friend WithEvents txtADFaxNumber As cmpTextbox
    Friend WithEvents txtADPinCode As cmpTextbox
    Friend WithEvents txtADState As cmpTextbox
    Friend WithEvents txtADPhoneNumber As cmpTextbox
    Friend WithEvents txtADCountry As cmpTextbox
    Friend WithEvents txtADCity As cmpTextbox
    Friend WithEvents lblADEmail As cmpLabel
    Friend WithEvents lblADFaxNumber As cmpLabel
    Friend WithEvents lblADPinCode As cmpLabel
    Friend WithEvents lblADState As cmpLabel
    Friend WithEvents lblADPhoneNumber As cmpLabel
    Friend WithEvents lblADCountry As cmpLabel
    Friend WithEvents lblADCity As cmpLabel
    Friend WithEvents txtADFIELD4 As cmpTextbox
    Friend WithEvents txtADCreatedBy As cmpTextbox
    Friend WithEvents txtADCreatedAt As cmpTextbox
    Friend WithEvents txtADFIELD1 As cmpTextbox
    Friend WithEvents txtADLastUpdatedAt As cmpTextbox
    Friend WithEvents txtADID As cmpTextbox
    ''' <summary>
    ''' From here the declarations spell GUI.cmpTextbox in full, where earlier ones use cmpTextbox.
    ''' Through Imports GUI, both name the same type.
    ''' </summary>
    Friend WithEvents txtADFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdateBy As GUI.cmpTextbox
    ''' <summary>
    ''' A DateTimePicker always holds a DateTime between MinDate and MaxDate. It cannot show an
    ''' empty date, so a missing value must be represented some other way.
    ''' </summary>
    Friend WithEvents dtpUSCreatedAt As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' This field and txtADROWSTATE are separate text boxes for the user and address records, so
    ''' each must be read on its own.
    ''' </summary>
    Friend WithEvents txtUSROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtUSLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUSEmail As GUI.cmpTextbox
    Friend WithEvents txtUSLastName As GUI.cmpTextbox
    Friend WithEvents txtUSMiddleName As GUI.cmpTextbox
    Friend WithEvents txtUSFirstName As GUI.cmpTextbox
    Friend WithEvents txtUSSalutation As GUI.cmpTextbox
    ''' <summary>
    ''' These declarations do not set whether the password text is masked. That depends on the
    ''' PasswordChar or UseSystemPasswordChar settings of each box.
    ''' </summary>
    Friend WithEvents txtUSTransactionPassword As GUI.cmpTextbox
    Friend WithEvents txtUSMobilePassword As GUI.cmpTextbox
    Friend WithEvents txtUSPassword As GUI.cmpTextbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents txtUSOWNERID As GUI.cmpTextbox
    Friend WithEvents txtUSBrokerId As GUI.cmpTextbox
    Friend WithEvents txtUSID As GUI.cmpTextbox
    Friend WithEvents lblUSROWSTATE As GUI.cmpLabel
    Friend WithEvents lblUSFIELD3 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD2 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD1 As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedAt As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedBy As GUI.cmpLabel
    Friend WithEvents lblUSCreatedAt As GUI.cmpLabel
    Friend WithEvents lblUSCreatedBy As GUI.cmpLabel
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblUSEmail As GUI.cmpLabel
    Friend WithEvents lblUSMobileNumber As GUI.cmpLabel
    Friend WithEvents lblUSLastName As GUI.cmpLabel
    Friend WithEvents lblUSSalutation As GUI.cmpLabel
    Friend WithEvents lblUSTransactionPassword As GUI.cmpLabel
    Friend WithEvents lblUSMobilePassword As GUI.cmpLabel
    Friend WithEvents lblUSPassword As GUI.cmpLabel
    Friend WithEvents lblUSType As GUI.cmpLabel
    Friend WithEvents lblUSStatus As GUI.cmpLabel
    Friend WithEvents lblUSLOGINID As GUI.cmpLabel
    Friend WithEvents lblUSOWNERID As GUI.cmpLabel
    Friend WithEvents lblUSBrokerId As GUI.cmpLabel
    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblUSMiddleName As GUI.cmpLabel
    Friend WithEvents btnAddUser As GUI.cmpButton
    Friend WithEvents btnSaveUser As GUI.cmpButton
    Friend WithEvents btnEditUser As GUI.cmpButton
    Friend WithEvents btnSaveAddress As GUI.cmpButton
    Friend WithEvents btnEditAddress As GUI.cmpButton
    Friend WithEvents btnAddAddress As GUI.cmpButton
    ''' <summary>
    ''' cboUSStatus and cboUserStatus are separate combos. Changing the selection in one does not
    ''' change the other.
    ''' </summary>
    Friend WithEvents cboUSStatus As GUI.cmpCombobox
    Friend WithEvents cboUSType As GUI.cmpCombobox
    Friend WithEvents cboADType As GUI.cmpCombobox
    Friend WithEvents cboADEntityType As GUI.cmpCombobox
    ''' <summary>
    ''' The user record keeps its created, last-updated and USFIELD2 values in DateTimePicker
    ''' controls, while the address pages use text boxes such as txtADCreatedAt. The two kinds need
    ''' different handling for empty or unparsable dates.
    ''' </summary>
    Friend WithEvents dtpUSFIELD2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpUSLastUpdatedAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtADROWSTATE As GUI.cmpTextbox
    Friend WithEvents grpUSFlags As GUI.cmpGroupBox
    Friend WithEvents chkLoginThickClient As GUI.cmpCheckbox
    Friend WithEvents chkOrderApproval As GUI.cmpCheckbox
    Friend WithEvents chkLoginMobile As GUI.cmpCheckbox
    Friend WithEvents chkExceedLimits As GUI.cmpCheckbox
    Friend WithEvents chkChangePassword As GUI.cmpCheckbox
    Friend WithEvents chkSpeculativeUser As GUI.cmpCheckbox
    Friend WithEvents chkChangeTransactionalPassword As GUI.cmpCheckbox
    Friend WithEvents chkAllowCredit As GUI.cmpCheckbox
    Friend WithEvents chkMobileCredit As GUI.cmpCheckbox
    Friend WithEvents chkLoginWeb As GUI.cmpCheckbox
    ''' <summary>
    ''' These three expiry checkboxes line up by name with the three password text boxes above.
    ''' Nothing in the declarations links a box to its field.
    ''' </summary>
    Friend WithEvents chkExpirePassword As GUI.cmpCheckbox
    Friend WithEvents chkExpireTransactionPassword As GUI.cmpCheckbox
    Friend WithEvents chkExpireMobilePassword As GUI.cmpCheckbox
    ''' <summary>
    ''' The second address page repeats the first page's names with 1 appended, so txtADLine1
    ''' becomes txtADLine11 and txtADFIELD4 becomes txtADFIELD41. These read like numbers eleven and
    ''' forty-one. Its edit and add buttons are btnEditUserAddress1 and btnAddUserAddress1, not
    ''' btnEditAddress1 and btnAddAddress1.
    ''' </summary>
    Friend WithEvents tapAddress1 As GUI.cmpTabPage
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents cboADType1 As GUI.cmpCombobox
    Friend WithEvents txtADEntityId1 As GUI.cmpTextbox
    Friend WithEvents cboADEntityType1 As GUI.cmpCombobox
    Friend WithEvents txtADPinCode1 As GUI.cmpTextbox
    Friend WithEvents txtADState1 As GUI.cmpTextbox
    Friend WithEvents txtADLine31 As GUI.cmpTextbox
    Friend WithEvents txtADLine11 As GUI.cmpTextbox
    Friend WithEvents txtADCountry1 As GUI.cmpTextbox
    Friend WithEvents txtADCity1 As GUI.cmpTextbox
    Friend WithEvents txtADLine21 As GUI.cmpTextbox
    Friend WithEvents txtADROWSTATE1 As GUI.cmpTextbox
    Friend WithEvents btnSaveAddress1 As GUI.cmpButton
    Friend WithEvents btnEditUserAddress1 As GUI.cmpButton
    Friend WithEvents btnAddUserAddress1 As GUI.cmpButton
    Friend WithEvents txtADFIELD41 As GUI.cmpTextbox
    Friend WithEvents txtADCreatedBy1 As GUI.cmpTextbox
    Friend WithEvents txtADCreatedAt1 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD11 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdatedAt1 As GUI.cmpTextbox
    Friend WithEvents txtADID1 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD31 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD21 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdateBy1 As GUI.cmpTextbox
    Friend WithEvents txtADEmail1 As GUI.cmpTextbox
    Friend WithEvents txtADFaxNumber1 As GUI.cmpTextbox
    Friend WithEvents txtADPhoneNumber1 As GUI.cmpTextbox
    ''' <summary>
    ''' Each page has its own cancel and close buttons, and the save, edit and add buttons are
    ''' separate too. A change to one page's buttons is not shared with the others.
    ''' </summary>
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnCancelUserAddress As GUI.cmpButton
    Friend WithEvents btnCancelUserAddress1 As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents lblADEntityId1 As GUI.cmpLabel
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblOwnerLoginId As GUI.cmpLabel
    Friend WithEvents txtUSOWNERLOGINID As GUI.cmpTextbox
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents lblLogin As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnCloseAddress As GUI.cmpButton
    Friend WithEvents btnCloseAddress1 As GUI.cmpButton
    ''' <summary>
    ''' Because this ListView is WithEvents, handlers bound with Handles lstUsers follow whatever
    ''' control is stored here.
    ''' </summary>
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents lblMandatory1 As GUI.cmpLabel
    Friend WithEvents lblMandatory2 As GUI.cmpLabel
    Friend WithEvents lblMandatory3 As GUI.cmpLabel
    ''' <summary>
    ''' The name is spelled Seperate and Depost. A search for Separate or Deposit will not find it.
    ''' </summary>
    Friend WithEvents chkSeperateDepost As GUI.cmpCheckbox
    Friend WithEvents btnSetDefaultMW As GUI.cmpButton
    Friend WithEvents cboUserStatus As GUI.cmpCombobox
    Friend WithEvents tapContractMargin As cmpTabPage
    Friend WithEvents ctlListContractMargin As ListContractMargin
    Friend WithEvents tapTradingRights As cmpTabPage
    Friend WithEvents ctlListTradingRights As ListTradingRights
    Friend WithEvents tapRightsLimits As cmpTabPage
    ''' <summary>
    ''' Only this control type spells out its namespace, UserConfiguration. The neighbouring
    ''' user-control types resolve through the Imports list and would clash if two imported
    ''' namespaces declared the same name.
    ''' </summary>
    Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits
    Friend WithEvents tapMarkToMarket As cmpTabPage
    Friend WithEvents ctlListMarkToMarket As ListMarkToMarket
    Friend WithEvents ctlCPCode As CPCode
    Friend WithEvents ctlListDealerCertificate As ListDealerCertificate
    Friend WithEvents tapDealerCertificate As cmpTabPage
    Friend WithEvents chkSendAllData As cmpCheckbox
    Friend WithEvents chkEnableZALRORO As cmpCheckbox
    Friend WithEvents chkAllowFetchFromServer As cmpCheckbox
    Friend WithEvents lblownerId As cmpLabel
    Friend WithEvents txtOwnerLoginId As cmpTextbox
    Friend WithEvents chkCheckGroupMargin As cmpCheckbox
    Friend WithEvents chkProClient As cmpCheckbox
    Friend WithEvents chkInstitutional As cmpCheckbox
    ''' <summary>
    ''' Despite the chk prefix, these three are declared as cmpRadioButton, not cmpCheckbox.
    ''' </summary>
    Friend WithEvents chkUseVarMargin As cmpRadioButton
    Friend WithEvents chkUseUserMargin As cmpRadioButton
    Friend WithEvents chkUseHighestMargin As cmpRadioButton
    Friend WithEvents chkEnforceTradingRights As cmpCheckbox
    Friend WithEvents tapUserProfiles As cmpTabPage
    Friend WithEvents btnSaveUserProfiles As cmpButton
    Friend WithEvents btnEditUserProfiles As cmpButton
    Friend WithEvents btnCancelUserProfiles As cmpButton
    Friend WithEvents tapUserConfiguration As GUI.cmpTabPage
    Friend WithEvents tapCPCode As cmpTabPage
    Friend WithEvents ctlUserConfigurationDetails As UserConfigurationDetails
    ''' <summary>
    ''' This checkbox and chkExcludeFromSquareOff are independent. Code that must keep them
    ''' consistent has to check both.
    ''' </summary>
    Friend WithEvents chkAutoSquareOff As GUI.cmpCheckbox
    Friend WithEvents chkBlockTradingOnMTMCutOff As GUI.cmpCheckbox
    ''' <summary>
    ''' These two are also radio buttons, despite the chk prefix.
    ''' </summary>
    Friend WithEvents chkUseSpanMargin As GUI.cmpRadioButton
#End Region

#Region "User Defined Data Types for holding the value of AddEdit"

    ''' <summary>
    ''' This array starts as Nothing, as arrShare does. Check for Nothing before indexing.
    ''' </summary>
    Dim strSelectedTags() As String
    ''' <summary>
    ''' These ten Long fields are Private through Dim and have no property in front of them, unlike
    ''' the Public fields at the end. Each starts at 0, so a test for 0 cannot tell an unset value
    ''' from one set to 0.
    ''' </summary>
    Dim lngADPH As Long
    Dim lngCPCODE As Long
    Dim lngTRADINGRIGHTS As Long
    Dim lngRIGHTLIMITS As Long
    Dim lngUSPRODUCTPREF As Long
    Dim lngAdditionalInput As Long
    Dim lngMARKTOMARKET As Long
    Dim lngDEALERCERTIFICATE As Long
    Dim lngCONTRACTMARGIN As Long
    Dim lngUSHIMPREF As Long

#Region " Supported Out Message Information "

    ''' <summary>
    ''' These are thirty separate fields, not an array, so they cannot be walked in a loop or
    ''' indexed by number. Each one starts at 0.
    ''' </summary>
    Dim lngOutMessage1 As Long
    Dim lngOutMessage2 As Long
    Dim lngOutMessage3 As Long
    Dim lngOutMessage4 As Long
    Dim lngOutMessage5 As Long
    Dim lngOutMessage6 As Long
    Dim lngOutMessage7 As Long
    Dim lngOutMessage8 As Long
    Dim lngOutMessage9 As Long
    Dim lngOutMessage10 As Long
    Dim lngOutMessage11 As Long
    Dim lngOutMessage12 As Long
    Dim lngOutMessage13 As Long
    Dim lngOutMessage14 As Long
    Dim lngOutMessage15 As Long
    Dim lngOutMessage16 As Long
    Dim lngOutMessage17 As Long
    Dim lngOutMessage18 As Long
    Dim lngOutMessage19 As Long
    Dim lngOutMessage20 As Long
    Dim lngOutMessage21 As Long
    Dim lngOutMessage22 As Long
    Dim lngOutMessage23 As Long
    Dim lngOutMessage24 As Long
    Dim lngOutMessage25 As Long
    Dim lngOutMessage26 As Long
    Dim lngOutMessage27 As Long
    Dim lngOutMessage28 As Long
    Dim lngOutMessage29 As Long
    ''' <summary>
    ''' No count of the OutMessage fields is stored anywhere here. Adding one means a new
    ''' declaration and an update to every place that names the existing thirty.
    ''' </summary>
    Dim lngOutMessage30 As Long

    ''' <summary>
    ''' These are Public fields, so any code holding this form can write them. No property stands in
    ''' between, so a write runs no check and raises no change event. The Long fields start at 0 and
    ''' gDepositFlag starts at False until assigned.
    ''' </summary>
    Public USMarginProductPref As Long
    ''' <summary>
    ''' By name, the four ProductPref fields line up with the four deposit grids (no suffix, _Del,
    ''' _MTF, _PTST), but nothing here connects a field to its grid. A field keeps its last value
    ''' after the checkboxes change, until code writes it again.
    ''' </summary>
    Public USDeliveryProductPref As Long
    ''' <summary>
    ''' This is a Long, while txtDepositPrefValue is text. Any value written here from outside the
    ''' class bypasses whatever checks the form applies to that text box.
    ''' </summary>
    Public ValDepositPreference As Long
    Public USMTFProductPref As Long
    Public USPTSTProductPref As Long
#End Region

#End Region

End Class
#End Region
