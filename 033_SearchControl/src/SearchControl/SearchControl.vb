' Holds the private flags, arrays and child-control fields for SearchControl, a user control
' derived from cmpUserControl. The Boolean fields start as False and the array fields start as
' Nothing until they are assigned. Each control field is declared WithEvents, so any Handles
' clause naming it attaches its handler whenever the field is assigned. Two fields are Shared, so
' every SearchControl instance reads and writes the same two objects.
Imports System.ComponentModel
Imports GUI
Imports Utilities.UtilitiesHelper

Namespace SearchControl
    Partial Public Class SearchControl
        Inherits cmpUserControl

#Region "  User Defined Vaiables - Private Members  "

        Private m_QueryStringBO As UtilityLoginDetails
        ''' <summary>
        ''' Shared, so a value assigned through one SearchControl instance is seen by every other
        ''' instance, and the field keeps it after the assigning control is disposed.
        ''' </summary>
        Private Shared m_UtilityEMS As UtilityEMS
        Private Shared m_utilityScript As UtilityScript
        ''' <summary>
        ''' Instance flags like this one start as False, so each behaves as switched off until code
        ''' sets it.
        ''' </summary>
        Private m_blnIsCboExpDateEnabled As Boolean
        Private m_IsReportModel As Boolean
        Private m_IsCashModule As Boolean
        Private m_IsFOModule As Boolean
        Private m_IsSpotFXModule As Boolean
        Private m_IsBillSectionModule As Boolean
        Private m_IsDepositoryModule As Boolean
        Private m_IsTimeBased As Boolean
        Private m_IsIntegerBuySell As Boolean
        Private m_IsSymbolInitialisingByTab As Boolean
        Private m_blnCallFromPersonalise As Boolean
        Private m_BlnReadOnly As Boolean
        ''' <summary>
        ''' A dynamic array with no bounds stays Nothing until it is assigned or ReDim'd, so reading
        ''' its Length or indexing it before then throws a NullReferenceException.
        ''' </summary>
        Private m_strShowItem As String()
        Private m_IsCommodityModule As Boolean
        Private m_IsEquityModule As Boolean
        Private m_IsSOFModule As Boolean
        Private m_IsUDiFFModule As Boolean
        Private m_IsMWPLModule As Boolean
        Private m_IsReportCtrl As Boolean
        Private m_blnInPaintMethod As Boolean
        ''' <summary>
        ''' These string arrays start as Nothing, and ReDim without Preserve clears any earlier
        ''' contents when they are resized.
        ''' </summary>
        Private aiComboListingNumber() As String
        Private asTagField() As String
        ''' <summary>
        ''' Long in Visual Basic is a 64-bit integer, so these index arrays can hold values beyond
        ''' the Int32 range that list and combo indexes normally use.
        ''' </summary>
        Private anComboListingIndex() As Long
        Private anOldComboListingIndex() As Long
        Private aChildComboCodeField() As String
        Private aParentComboCodeField() As String
        Private asDropDownStructure() As String
        Private m_blnIsSearchKey As Boolean

        ''' <summary>
        ''' With WithEvents, assigning a new control to the field moves any Handles-based handlers
        ''' from the old control to the new one, and setting it to Nothing detaches them.
        ''' </summary>
        Friend WithEvents pnlOptionType As Panel
        Friend WithEvents cmbOptionType As GUI.cmpCombobox
        Friend WithEvents lblOptionType As cmpLabel
        Friend WithEvents txtId As GUI.cmpTextbox
        Friend WithEvents pnlSeach As GUI.cmpPanel
        Friend WithEvents pnlIdGroup As cmpPanel
        Friend WithEvents pnlId As cmpPanel
        Friend WithEvents lblId As cmpLabel

        Friend WithEvents pnlUserTypes As cmpPanel
        Friend WithEvents optIndividual As cmpRadioButton
        ''' <summary>
        ''' A single ToolTip component can supply tips for many controls, each tip set with
        ''' SetToolTip on that control.
        ''' </summary>
        Friend WithEvents tlpTip As System.Windows.Forms.ToolTip
        Friend WithEvents optGroup As cmpRadioButton
        Friend WithEvents chkGroupAggregate As cmpCheckbox

        Friend WithEvents pnlBuySellIntraDay As cmpPanel
        Friend WithEvents pnlIntraDay As cmpPanel
        Friend WithEvents cmbIntraday As cmpCombobox
        Friend WithEvents lblIntraday As cmpLabel
        Friend WithEvents pnlBuySell As cmpPanel
        Friend WithEvents lblBuySell As cmpLabel
        Friend WithEvents cmbBuySell As cmpCombobox

        Friend WithEvents pnlSecurityContract As cmpPanel 'For Repo Trade Screen
        Friend WithEvents pnlContract As cmpPanel
        Friend WithEvents pnlExpiryDate As Panel
        Friend WithEvents lblExpiryDate As cmpLabel
        Friend WithEvents ctlExpiryDateControl As ExpiryDateControl.ExpiryDateControl
        Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
        Friend WithEvents pnlInstrumentName As Panel
        Friend WithEvents txtInstrumentName As cmpTextbox
        Friend WithEvents lblInstrumentName As cmpLabel
        Friend WithEvents pnlSecurity As cmpPanel
        Friend WithEvents txtSeries As cmpTextbox
        Friend WithEvents lblSeries As cmpLabel
        ''' <summary>
        ''' Same AutoCompleteTextBox type as the other symbol fields below, each declared as its own
        ''' WithEvents field so its events can be handled separately.
        ''' </summary>
        Friend WithEvents txtSymbol As AutoCompleteTextBox
        Friend WithEvents lblSymbol As cmpLabel

        Friend WithEvents pnlUserExchange As cmpPanel
        Friend WithEvents pnlExchangeMktSegment As cmpPanel
        Friend WithEvents lblLoginId As cmpLabel
        Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
        Friend WithEvents pnlBackOfficeId As cmpPanel
        Friend WithEvents cmbExchanges As GUI.cmpCombobox
        Friend WithEvents lblSegment As GUI.cmpLabel
        Friend WithEvents lblMarket As GUI.cmpLabel
        Friend WithEvents lblExchange As GUI.cmpLabel
        Friend WithEvents cmbMarket As GUI.cmpCombobox
        Friend WithEvents cmbSegments As GUI.cmpCombobox
        ''' <summary>
        ''' TableLayoutPanel places each child in a row and column cell, so adding or removing
        ''' controls may require the row and column counts to be adjusted to match.
        ''' </summary>
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel

        Friend WithEvents pnlStrikePrice As Panel
        Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblStrikePrice As GUI.cmpLabel
        Friend WithEvents cboStrikePrice As GUI.cmpCombobox
        ''' <summary>
        ''' Private, unlike the Friend control fields around it, so only code inside SearchControl
        ''' can read or set it.
        ''' </summary>
        Private m_IsStrikePriceInitiliazation As Boolean

        'For Repo Trade Screen
        Friend WithEvents pnlRepoContract As cmpPanel
        Friend WithEvents pnlRepoTenure As Panel
        Friend WithEvents tblpRepoTenure As TableLayoutPanel
        Friend WithEvents lblRepoTenure As cmpLabel
        Friend WithEvents cboRepoTenure As cmpCombobox
        Friend WithEvents pnlRepoType As Panel
        Friend WithEvents tblpRepoType As TableLayoutPanel
        Friend WithEvents lblRepoType As cmpLabel
        Friend WithEvents cboRepoType As cmpCombobox
        Friend WithEvents pnlSecurityType As Panel
        Friend WithEvents tblpSecurityType As TableLayoutPanel
        Friend WithEvents cboSecurityType As cmpCombobox
        Friend WithEvents lblSecurityType As cmpLabel
        Friend WithEvents pnlSettlementType As Panel
        Friend WithEvents tblpSettlementType As TableLayoutPanel
        Friend WithEvents lblSettlementType As cmpLabel
        Friend WithEvents cboSettlementType As cmpCombobox
        Friend WithEvents pnlRepoSymbol As cmpPanel
        Friend WithEvents tblpRepoSymbol As TableLayoutPanel
        Friend WithEvents txtRepoSymbol As AutoCompleteTextBox
        Friend WithEvents lblRepoSymbol As cmpLabel
        Friend WithEvents pnlMaturityDate As Panel
        Friend WithEvents tblpMaturityDate As TableLayoutPanel
        Friend WithEvents lblMaturityDate As cmpLabel
        Friend WithEvents ctlMaturityDate As ExpiryDateControl.ExpiryDateControl

        Friend WithEvents pnlSymbol As GUI.cmpPanel
        Friend WithEvents txtSymbolZALVITRO As AutoCompleteTextBox
        ' For incorporating Optimal Fill FO FEATURE
        Private m_IsFromOptimal As Boolean
        ''' <summary>
        ''' A BackgroundWorker raises DoWork on a thread-pool thread, so DoWork code must not touch
        ''' these controls directly; UI updates belong in ProgressChanged or RunWorkerCompleted, or
        ''' must go through Invoke.
        ''' </summary>
        Friend WithEvents BkgrdWrk_PopulateSYM As System.ComponentModel.BackgroundWorker
        ''' <summary>
        ''' An IContainer collects the components added to it, so disposing it disposes each of
        ''' those components together.
        ''' </summary>
        Private components As System.ComponentModel.IContainer
        Friend WithEvents cboStartDate1 As GUI.cmpCombobox
        Private m_isOdinModule As Boolean
        ''' <summary>
        ''' Typed as Object, so it accepts a value of any type; value types are boxed when stored
        ''' here and must be cast back to their type when read.
        ''' </summary>
        Private m_objState As Object

#End Region

    End Class
End Namespace
