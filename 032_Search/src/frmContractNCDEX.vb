' Declares the controls and per-instance state of a contract form derived from GUI.cmpForm: a find
' panel with buttons and a splitter, a tab control with a tab page, a contract list view, and many
' labels, text boxes and checkboxes named for contract attributes. Every control field is Friend
' WithEvents, so code in the same assembly can reach it, and handlers bound with Handles clauses
' follow whichever control the field holds. The private fields at the end hold a selected token,
' index and symbol, along with references typed from the DataForStocks and Utilities libraries,
' for the lifetime of one form instance.
Imports System.ComponentModel
Imports GUI
Imports System.Windows.Forms
Imports CommonDialog
Imports Constants

Imports System

Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different control to one of them moves
    ''' every Handles-clause handler from the old control to the new one, and setting a field to
    ''' Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    ''' <summary>
    ''' This is a standard WinForms Splitter rather than a GUI wrapper. At run time it resizes the
    ''' control docked just before it in the parent's docking order, so the order in which controls
    ''' are added to the parent decides which panel it resizes.
    ''' </summary>
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' The four eligibility flags (Auction, Spot, Oddlot, Normal) are checkboxes. The status values
    ''' with the same four names are separate text boxes declared below.
    ''' </summary>
    Friend WithEvents chkNCDAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCDNormalEligibility As GUI.cmpCheckbox
    ''' <summary>
    ''' Each text box is named txtNCD plus an attribute suffix. The labels declared further down
    ''' reuse the same suffix without the txt prefix, which is how a value and its caption can be
    ''' matched up when adding or renaming a field.
    ''' </summary>
    Friend WithEvents txtNCDID As GUI.cmpTextbox
    Friend WithEvents txtNCDTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCDLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCDToken As GUI.cmpTextbox
    Friend WithEvents txtNCDInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCDSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCDSeries As GUI.cmpTextbox
    Friend WithEvents txtNCDStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCDOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCDCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCDPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCDIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCDWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNCDFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNCDCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCDNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNCDIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNCDBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNCDTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCDName As GUI.cmpTextbox
    Friend WithEvents txtNCDLowPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCDHighPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCDEligibilityIndicator As GUI.cmpTextbox
    Friend WithEvents txtNCDOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetName As GUI.cmpTextbox
    Friend WithEvents txtNCDAssetToken As GUI.cmpTextbox
    Friend WithEvents txtNCDIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCDExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCDPurpose As GUI.cmpTextbox
    Friend WithEvents txtNCDLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents txtNCDSCID As GUI.cmpTextbox
    Friend WithEvents txtNCDCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCDCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCDLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCDLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNCDFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCDROWSTATE As GUI.cmpTextbox
    ''' <summary>
    ''' Every label from NCDToken through NCDPurpose has a txtNCD text box with the same suffix, for
    ''' example NCDToken with txtNCDToken and NCDExpiryDate with txtNCDExpiryDate. Renaming one side
    ''' of a pair without the other breaks that correspondence.
    ''' </summary>
    Friend WithEvents NCDToken As GUI.cmpLabel
    Friend WithEvents NCDInstrumentName As GUI.cmpLabel
    Friend WithEvents NCDSymbol As GUI.cmpLabel
    Friend WithEvents NCDSeries As GUI.cmpLabel
    Friend WithEvents NCDExpiryDate As GUI.cmpLabel
    Friend WithEvents NCDStrikePrice As GUI.cmpLabel
    Friend WithEvents NCDOptionType As GUI.cmpLabel
    Friend WithEvents NCDCALevel As GUI.cmpLabel
    Friend WithEvents NCDPermittedToTrade As GUI.cmpLabel
    Friend WithEvents NCDIssuedCapital As GUI.cmpLabel
    Friend WithEvents NCDWarningPercent As GUI.cmpLabel
    Friend WithEvents NCDFreezePercent As GUI.cmpLabel
    Friend WithEvents NCDCreditRating As GUI.cmpLabel
    Friend WithEvents NCDNormalStatus As GUI.cmpLabel
    Friend WithEvents NCDOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCDSpotStatus As GUI.cmpLabel
    Friend WithEvents NCDAuctionStatus As GUI.cmpLabel
    Friend WithEvents NCDIssueRate As GUI.cmpLabel
    Friend WithEvents NCDIssueStartDate As GUI.cmpLabel
    Friend WithEvents NCDInterestPayment As GUI.cmpLabel
    Friend WithEvents NCDIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCDBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCDTickSize As GUI.cmpLabel
    Friend WithEvents NCDName As GUI.cmpLabel
    Friend WithEvents NCDListingDate As GUI.cmpLabel
    Friend WithEvents NCDExpulsionDate As GUI.cmpLabel
    Friend WithEvents NCDReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCDRecordDate As GUI.cmpLabel
    Friend WithEvents NCDLowPriceRange As GUI.cmpLabel
    Friend WithEvents NCDHighPriceRange As GUI.cmpLabel
    Friend WithEvents NCDNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCDNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCDEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCDBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCDBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCDExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCDExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCDOldToken As GUI.cmpLabel
    Friend WithEvents NCDAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCDAssetName As GUI.cmpLabel
    Friend WithEvents NCDAssetToken As GUI.cmpLabel
    Friend WithEvents NCDIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCDExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCDPurpose As GUI.cmpLabel
    ''' <summary>
    ''' Unlike the surrounding fields, this is a plain WinForms ListView rather than a GUI wrapper
    ''' type, so only the standard ListView members and events apply to it.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    ''' <summary>
    ''' txtOptionType and txtToken have no NCD prefix and are different fields from txtNCDOptionType
    ''' and txtNCDToken. Code that reads or writes an option type or token must pick the intended
    ''' one of each pair.
    ''' </summary>
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNCDListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCDReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCDRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCDNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCDBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCDIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCDIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCDExpiryDate As GUI.cmpTextbox
    ''' <summary>
    ''' TextBox2 through TextBox8 keep generic names, so nothing in the declarations ties any of
    ''' them to a particular attribute.
    ''' </summary>
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    ''' <summary>
    ''' Typed as the GUI tab-page class, which matches the cmpTabControl type of tabContract.
    ''' </summary>
    Friend WithEvents tapNCDEXContract As GUI.cmpTabPage
    Friend WithEvents txtNCDMarginPercentage As GUI.cmpTextbox
    Friend WithEvents NCDMarginPercentage As GUI.cmpLabel
    Friend WithEvents NCDMinimumLotQty As GUI.cmpLabel
    Friend WithEvents NCDTickerSelection As GUI.cmpLabel
    Friend WithEvents NCDEGMAGM As GUI.cmpLabel
    Friend WithEvents NCDInterestDivident As GUI.cmpLabel
    Friend WithEvents NCDRightBonus As GUI.cmpLabel
    Friend WithEvents NCDMFAON As GUI.cmpLabel
    Friend WithEvents NCDBestPrice As GUI.cmpLabel
    Friend WithEvents NCDEXStyle As GUI.cmpLabel
    Friend WithEvents NCDCheckSum As GUI.cmpLabel
    ''' <summary>
    ''' These checkboxes are further flags alongside the eligibility checkboxes. CmpCheckbox1 keeps
    ''' its generic name.
    ''' </summary>
    Friend WithEvents chkExAllowed As GUI.cmpCheckbox
    Friend WithEvents chkExRejectionAllowed As GUI.cmpCheckbox
    Friend WithEvents chkIsCorporateAdjusted As GUI.cmpCheckbox
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents chkP1Allowed As GUI.cmpCheckbox
    Friend WithEvents txtNCDMinimumLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCDBasePrice As GUI.cmpTextbox
    Friend WithEvents txtNCDCheckSum As GUI.cmpTextbox
    Friend WithEvents txtNCDEXstyle As GUI.cmpTextbox
    Friend WithEvents txtNCDMFAON As GUI.cmpTextbox
    Friend WithEvents txtNCDRightBonus As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestDivident As GUI.cmpTextbox
    Friend WithEvents txtNCDEGMAGM As GUI.cmpTextbox
    Friend WithEvents txtNCDTickerSelection As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCDPriceUnit As GUI.cmpTextbox
    Friend WithEvents NCDPriceUnit As GUI.cmpLabel
    Friend WithEvents NCDQuantityUnit As GUI.cmpLabel
    Friend WithEvents txtNCDQuantityUnit As GUI.cmpTextbox
    Friend WithEvents txtNCDDeliveryUnit As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryUnit As GUI.cmpLabel
    Friend WithEvents txtNCDMarketName1 As GUI.cmpTextbox
    Friend WithEvents NCDMarketName1 As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryType As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryType As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents txtNCDAssetGradeSpec As GUI.cmpTextbox
    Friend WithEvents NCDAssetGradeSpec As GUI.cmpLabel
    Friend WithEvents NCDAssetLocation As GUI.cmpLabel
    Friend WithEvents NCDSalesTaxIncluded As GUI.cmpLabel

    Private rh As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Declared as Long, so a token holds a 64-bit value. It reads 0 until it is assigned.
    ''' </summary>
    Private selectedToken As Long
    ''' <summary>
    ''' Integer fields start at 0, which is also the index of a list's first item. The value alone
    ''' therefore does not show whether a selection has been made.
    ''' </summary>
    Private selectedIndex As Integer
    ''' <summary>
    ''' Reads Nothing until it is assigned. Calling a String member on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private selectedSymbol As String
    ''' <summary>
    ''' Reads Nothing until an instance is assigned, so any member access before that throws a
    ''' NullReferenceException. It is private to this form, and each form instance holds its own
    ''' reference.
    ''' </summary>
    Private stockData As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Like stockData, this field is Nothing until it is assigned and is held separately by each
    ''' form instance.
    ''' </summary>
    Private utilScript As Utilities.UtilitiesHelper.UtilityScript

End Class
