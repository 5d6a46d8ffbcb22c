' Holds the search control's filter settings for host forms and wires its child controls when the
' control loads. The Show* properties keep a flag in a matching field and enable or show the
' related child control. The Selected* properties read or write combo and text values, and turn
' them into ids through mobjUtilityEMS once Load has obtained it. Load fills the combos, resets
' both token arrays, attaches hover and selection handlers and fetches the shared utility
' instances only when IsCM() is false; until then the id getters return their ALL fallbacks. The
' instrument-name and series handlers keep segment, series, option type and symbol consistent with
' each other.
Option Strict Off
Option Explicit On
Imports WinForm = System.Windows.Forms
Imports GUI
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports LoginBackOfficeIdControl
Imports Search
Imports Constants
Imports Infrastructure.Logger

Namespace SearchControl
Partial Public Class SearchControl
    Inherits cmpUserControl

#Region " Public Functions and Properties "

    ''' <summary>
    ''' Each Show* setter with a control stores the flag and applies it to that control. The getter
    ''' returns the stored flag rather than reading the control, so the two can differ if the
    ''' control is changed elsewhere.
    ''' </summary>
    Property ShowSeries() As Boolean
        Get
            Return mblnShowSeries
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSeries = Value
            txtSeries.Enabled = Value
        End Set
    End Property

    Property ShowBuySell() As Boolean
        Get
            Return mblnShowBuySell
        End Get
        Set(ByVal Value As Boolean)
            mblnShowBuySell = Value
            cmbBuySell.Enabled = Value
        End Set
    End Property

    Property ShowExchange() As Boolean
        Get
            Return mblnShowExchange
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExchange = Value
            cmbExchange.Enabled = Value
        End Set
    End Property

    Property ShowMarket() As Boolean
        Get
            Return mblnShowMarket
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMarket = Value
            cmbMarket.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter changes no control; the flag is only kept in mblnDisableFields.
    ''' </summary>
    Property DisableFields() As Boolean
        Get
            Return mblnDisableFields
        End Get
        Set(ByVal Value As Boolean)
            mblnDisableFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Like DisableFields, this flag is stored without touching any control.
    ''' </summary>
    Property DisableBuyIntra() As Boolean
        Get
            Return mblnDisableBuyIntra
        End Get
        Set(ByVal Value As Boolean)
            mblnDisableBuyIntra = Value
        End Set
    End Property

    ''' <summary>
    ''' Enables the instrument name text box but changes the label's visibility, so setting False
    ''' hides lblInstrumentType while txtInstrumentName stays on screen, greyed out.
    ''' </summary>
    Property ShowInstrumentType() As Boolean

        Get
            Return mblnShowInstrumentType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowInstrumentType = Value
            txtInstrumentName.Enabled = Value
            lblInstrumentType.Visible = Value
        End Set
    End Property

    Property ShowOptionType() As Boolean

        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowOptionType = Value
            cmbOptionType.Enabled = Value
            Me.lblOptionType.Visible = Value
        End Set
    End Property

    Property ShowSegment() As Boolean

        Get
            Return mblnShowSegment
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSegment = Value
            cmbSegment.Enabled = Value
        End Set
    End Property

    Property ShowSymbol() As Boolean

        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbol = Value
            cmbSymbol.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The BackOffice control is one of the types that LoadControls gives the hover handler.
    ''' </summary>
    Property ShowAccount() As Boolean
        Get
            Return mblnShowAccount
        End Get
        Set(ByVal Value As Boolean)
            mblnShowAccount = Value
            BackOffice.Enabled = mblnShowAccount
        End Set
    End Property

    ''' <summary>
    ''' Hides or shows the whole pnlClient panel together with everything inside it.
    ''' </summary>
    Property ShowBackOfficeNProfile() As Boolean
        Get
            Return mblnShowBackOfficeNProfile
        End Get
        Set(ByVal Value As Boolean)
            mblnShowBackOfficeNProfile = Value
            pnlClient.Visible = mblnShowBackOfficeNProfile
        End Set
    End Property

    ''' <summary>
    ''' This only enables or disables cmbDay; Load still selects its first entry either way.
    ''' </summary>
    Property ShowIntraDay() As Boolean
        Get
            Return mblnShowIntraDay
        End Get
        Set(ByVal Value As Boolean)
            mblnShowIntraDay = Value
            cmbDay.Enabled = mblnShowIntraDay
        End Set
    End Property

    ''' <summary>
    ''' ShowDeliverySegments, ShowProfile and ShowProduct only store their flags; none of their
    ''' setters touches a control.
    ''' </summary>
    Property ShowDeliverySegments() As Boolean
        Get
            Return mblnShowDeliverySegments
        End Get
        Set(ByVal Value As Boolean)
            mblnShowDeliverySegments = Value
        End Set
    End Property

    Property ShowProfile() As Boolean
        Get
            Return mblnShowProfile
        End Get
        Set(ByVal Value As Boolean)
            mblnShowProfile = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no backing field, so this reads pnlType.Visible directly. WinForms reports Visible
    ''' as False while the control or a parent is not shown, so it can read False before the form
    ''' appears even after being set True.
    ''' </summary>
    Property ShowUserTypeSelection() As Boolean
        Get
            Return pnlType.Visible
        End Get
        Set(ByVal Value As Boolean)
            pnlType.Visible = Value
        End Set
    End Property

    Property ShowId() As Boolean
        Get
            Return mblnShowId
        End Get
        Set(ByVal Value As Boolean)
            ' When pnlType reads as hidden, pnlId is undocked and pinned at Left = 30.
            ' ShowUserTypeSelection should therefore be set before ShowId. Setting ShowId to False
            ' never restores the docking.
            If (pnlType.Visible = False) And (Value = True) Then
                pnlId.Dock = System.Windows.Forms.DockStyle.None
                pnlId.Left = 30
            End If

            mblnShowId = Value
            pnlId.Visible = mblnShowId
            txtId.Visible = mblnShowId
            lblId.Visible = mblnShowId
        End Set
    End Property

    ''' <summary>
    ''' Shares mblnShowIntraDayBuySell with ShowIntraDayBuySell_PaymentForm.
    ''' </summary>
    Property ShowIntraDayBuySell() As Boolean
        Get
            Return mblnShowIntraDayBuySell
        End Get
        Set(ByVal Value As Boolean)
            mblnShowIntraDayBuySell = Value
            cmbBuySellName.Visible = mblnShowIntraDayBuySell
            cmbBuySellForIntraDayName.Visible = mblnShowIntraDayBuySell
            lblBuySellIntraDayName.Visible = mblnShowIntraDayBuySell
        End Set
    End Property

    Property ShowAggregate() As Boolean
        Get
            Return mblnShowAggregate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowAggregate = Value
            chkAggregate.Visible = mblnShowAggregate
        End Set
    End Property

    ''' <summary>
    ''' ShowExpiryDate and ShowStrikePrice hide whole panels; their _PaymentForm variants only
    ''' enable or disable the same panels.
    ''' </summary>
    Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExpiryDate = Value
            pnlExpiry.Visible = Value
        End Set
    End Property

    Property ShowStrikePrice() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowStrikePrice = Value
            pnlStrikePrice.Visible = Value
        End Set
    End Property

    Property ShowProduct() As Boolean
        Get
            Return mblnShowProduct
        End Get
        Set(ByVal Value As Boolean)
            mblnShowProduct = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes cmbSegment.Text, the same combo as selectedSegment.
    ''' </summary>
    Property selectedProduct() As String
        Get
            Return cmbSegment.Text
        End Get
        Set(ByVal Value As String)
            cmbSegment.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns ALL_ENTRY until Load has set mobjUtilityEMS. The getter returns a segment id, but
    ''' the setter treats its value as a zero-based list index. Writing back a value read from the
    ''' getter therefore selects by position, not by id. For example, "2" on a three-item combo
    ''' selects the third item, while "3", "-1" or text that is no number clears the selection.
    ''' </summary>
    Property SelectedProductId() As String

        Get
            If mobjUtilityEMS Is Nothing Then
                Return ALL_ENTRY
            Else
                Return mobjUtilityEMS.GetSegmentId(cmbSegment.Text)

            End If
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing AndAlso IsNumeric(Value) AndAlso CType(Value, Integer) < cmbSegment.Items.Count AndAlso CType(Value, Integer) >= 0 Then
                cmbSegment.SelectedIndex = CType(Value, Integer)
            Else
                cmbSegment.SelectedIndex = -1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes the same field as ShowIntraDayBuySell, so both getters return whichever was set last.
    ''' This variant toggles a different set of controls; cmbBuySellName is the only control common
    ''' to both.
    ''' </summary>
    Property ShowIntraDayBuySell_PaymentForm() As Boolean
        Get
            Return mblnShowIntraDayBuySell
        End Get
        Set(ByVal Value As Boolean)
            mblnShowIntraDayBuySell = Value
            cmbBuySellIntraDay.Visible = Value
            lblBuySell.Visible = Value
            cmbBuySellName.Visible = Value
            lblBuySellName.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares mblnShowAggregate with ShowAggregate but changes Enabled instead of Visible. Load
    ''' copies this field into chkAggregate.Visible, so a value set here before load also decides
    ''' whether the box is shown.
    ''' </summary>
    Property ShowAggregate_PaymentForm() As Boolean
        Get
            Return mblnShowAggregate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowAggregate = Value
            chkAggregate.Enabled = mblnShowAggregate
        End Set
    End Property

    Property ShowExpiryDate_PaymentForm() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExpiryDate = Value
            pnlExpiry.Enabled = Value
        End Set
    End Property

    Property ShowStrikePrice_PaymentForm() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowStrikePrice = Value
            pnlStrikePrice.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Has the same effect as ShowOptionType, including hiding the label rather than only disabling
    ''' it.
    ''' </summary>
    Property ShowOptionType_PaymentForm() As Boolean

        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowOptionType = Value
            cmbOptionType.Enabled = Value
            Me.lblOptionType.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' BlankAllowInCombo is set before LoginDetails on each assignment. Load replaces
    ''' mobjLoginDetails with UtilityLoginDetails.GETInstance when IsCM() is false, so a value
    ''' assigned earlier does not survive load.
    ''' </summary>
    Property LoginDetails() As UtilityLoginDetails
        Get
            Return mobjLoginDetails
        End Get
        Set(ByVal Value As UtilityLoginDetails)
            mobjLoginDetails = Value
            If Not BackOffice Is Nothing Then
                BackOffice.BlankAllowInCombo = True
                BackOffice.LoginDetails = mobjLoginDetails
            End If
        End Set
    End Property

    WriteOnly Property ExpiryDates() As String()
        Set(ByVal Value As String())

            ' A Nothing array returns at once and changes nothing.
            If Value Is Nothing Then
                Return
            End If
            ' VB array bounds are inclusive, so ExpDates has one more slot than Value. Index 0
            ' holds ALL_ENTRY and Value(i) goes to i + 1; two dates give a three-slot array.
            Dim ExpDates(Value.Length) As String

            ExpDates(0) = ALL_ENTRY
            Dim i As Integer
            For i = 0 To Value.Length - 1
                ExpDates(i + 1) = Value(i)
            Next
        End Set
    End Property

#End Region

#Region " EMSSIM Private Functions / Properties "

    ''' <summary>
    ''' Runs on the control's Load event, after the host has set the Show* properties.
    ''' </summary>
    Private Sub LoadControls(ByVal o As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbBuySell.Items.Clear()
        cmbBuySell.Items.AddRange(BUY_SELL_VALUES)
        cmbBuySell.SelectedIndex = 0

        cmbDay.Items.Clear()
        cmbDay.Items.AddRange(ORDER_VALIDITY_VALUES_EMS)
        cmbDay.SelectedIndex = 0

        ' The first entry is selected whether or not intraday is shown.
        If mblnShowIntraDay = False Then
            cmbDay.SelectedIndex = 0
        End If

        Dim i As Integer
        ' Each slot of both token arrays becomes -1. SelectedSecurityTokens and
        ' SelectedContractTokens return that value until something else writes the arrays.
        For i = 0 To lngSecurityCodes.Length - 1
            lngSecurityCodes(i) = -1
        Next
        For i = 0 To lngContractCodes.Length - 1
            lngContractCodes(i) = -1
        Next
        rbGroup.Select()
        chkAggregate.Visible = mblnShowAggregate

        ' The overload walks the child control tree and attaches the hover handler.
        LoadControls(MyBase.Controls)
        ' Only when IsCM() is false are the utility singletons fetched and the exchange, market
        ' and segment combos filled. Otherwise this handler leaves mobjUtilityEMS and mobjScript
        ' untouched, and the id and expiry getters keep returning their fallbacks.
        If Not IsCM() Then
            mobjScript = UtilityScript.GetInstance
            mobjLoginDetails = UtilityLoginDetails.GETInstance
            mobjUtilityEMS = UtilityEMS.GetInstance
            mobjUtilityEMS.FillExchangeCombo(Me.cmbExchange, True)
            mobjUtilityEMS.FillMarketCombo(Me.cmbMarket, True)
            mobjUtilityEMS.FillSegmentCombo(Me.cmbSegment, True, False)

            BackOffice.LoginDetails = mobjLoginDetails
        End If

        ' Called directly with Nothing arguments, which the handler does not read, so the segment
        ' rules apply to the selection just loaded.
        cmbSeries_SelectedIndexChanged(Nothing, Nothing)

        ' VB relaxed delegate conversion lets the parameterless LostFocus_InstrumentName handle
        ' SelectedIndexChanged. A change in either instrument combo reruns the option-type and
        ' symbol rules.
        AddHandler cmbInstrumentType.SelectedIndexChanged, AddressOf LostFocus_InstrumentName
        AddHandler cmbInstrumentName.SelectedIndexChanged, AddressOf LostFocus_InstrumentName
        AddHandler cmbScriptExchange.SelectedIndexChanged, AddressOf cmbExchanges_SelectedIndexChanged
        AddHandler cmbScriptMarket.SelectedIndexChanged, AddressOf cmbMainMarkets_SelectedIndexChanged
        AddHandler cmbScriptSegment.SelectedIndexChanged, AddressOf cmbMarkets_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' cmpTextbox, cmpCombobox and BackOffice controls get the hover handler, and only cmpPanel and
    ''' cmpGroupBox are searched further. GetType Is compares exact types, so a subclass of any of
    ''' these matches neither test.
    ''' </summary>
    Private Sub LoadControls(ByVal o As WinForm.Control.ControlCollection)

        For Each oControl As WinForm.Control In o
            If oControl.GetType Is GetType(cmpTextbox) Or oControl.GetType Is GetType(cmpCombobox) Or oControl.GetType Is GetType(BackOffice) Then
                AddHandler oControl.MouseHover, AddressOf MyTextbox_MouseHover
            End If

            If oControl.GetType Is GetType(cmpPanel) Or oControl.GetType Is GetType(cmpGroupBox) Then
                LoadControls(oControl.Controls)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Logs the hovered control's name and passes tp.SetToolTip the name without its first three
    ''' characters, so "cmbExchange" gives "Exchange". A name shorter than three characters makes
    ''' Substring throw; that error, like any other here, is caught and ignored.
    ''' </summary>
    Private Sub MyTextbox_MouseHover(ByVal o As Object, ByVal e As System.EventArgs)
        Dim c As WinForm.Control

        Try
            c = CType(o, WinForm.Control)
            WriteLog(c.Name)
            tp.SetToolTip(c, c.Name.Substring(3))
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Focus given to the search control moves on to the exchange combo.
    ''' </summary>
    Private Sub SearchControl_GotFocus(ByVal o As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        cmbExchange.Focus()
    End Sub
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Returns every filter to its starting state. Each combo is set to its first entry only when
    ''' it has items, because SelectedIndex = 0 throws on an empty combo. Text fields are cleared,
    ''' and the account, expiry and repo expiry fields are set to ALL_ENTRY.
    ''' </summary>
    Sub RefreshControls()
        If cmbExchange.Items.Count > 0 Then
            cmbExchange.SelectedIndex = 0
        End If
        If cmbMarket.Items.Count > 0 Then
            cmbMarket.SelectedIndex = 0
        End If

        If cmbSegment.Items.Count > 0 Then
            cmbSegment.SelectedIndex = 0
        End If

        BackOffice.ResetText()
        cmbSymbol.ResetText()
        txtSeries.ResetText()
        txtInstrumentName.ResetText()
        ' Index -1 is valid even on an empty combo, so the option type needs no Count guard.
        cmbOptionType.SelectedIndex = -1

        If cmbBuySell.Items.Count > 0 Then
            cmbBuySell.SelectedIndex = 0
        End If

        If cmbDay.Items.Count > 0 Then
            cmbDay.SelectedIndex = 0
        End If

        txtId.ResetText()
        rbGroup.Checked = True
        ' The account text is reset first and then set to ALL_ENTRY.
        BackOffice.SetTxtBackOfficeId = ALL_ENTRY
        ctlExpiryDateControl.ExpiryDate = ALL_ENTRY

        If cmbInstrumentType.Items.Count > 0 Then
            cmbInstrumentType.SelectedIndex = 0
        End If
        cmbInstrumentName.ResetText()
        If cmbScriptExchange.Items.Count > 0 Then
            cmbScriptExchange.SelectedIndex = 0
        End If
        If cmbScriptMarket.Items.Count > 0 Then
            cmbScriptMarket.SelectedIndex = 0
        End If
        If cmbScriptSegment.Items.Count > 0 Then
            cmbScriptSegment.SelectedIndex = 0
        End If

        pnlExpiryDateRepo.ExpiryDate = ALL_ENTRY

    End Sub

    ''' <summary>
    ''' Before Load sets mobjUtilityEMS, this returns 0, which Option Strict Off turns into "0". The
    ''' segment getters use ALL_ENTRY as their fallback instead.
    ''' </summary>
    Property SelectedExchangeId() As String
        Get
            If Not mobjUtilityEMS Is Nothing Then
                Return mobjUtilityEMS.GetExchangeId(cmbExchange.Text)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As String)
            ' The value is treated as a zero-based index. Text that is no number, an empty combo, or
            ' an index at or above Count clears the selection.
            If Not Value Is Nothing AndAlso IsNumeric(Value) AndAlso cmbExchange.Items.Count > 0 AndAlso CDbl(Value) < cmbExchange.Items.Count Then
                cmbExchange.SelectedIndex = CType(Value, Integer)
            Else
                cmbExchange.SelectedIndex = -1
            End If
        End Set
    End Property

    Property selectedExchange() As String
        Get
            Return cmbExchange.Text
        End Get
        Set(ByVal Value As String)
            ' A value written while the combo is still empty is dropped, as happens before Load
            ' fills it or when IsCM() is true.
            If cmbExchange.Items.Count > 0 Then
                cmbExchange.Text = Value
            End If
        End Set
    End Property

    Property selectedSegment() As String
        Get
            Return cmbSegment.Text
        End Get
        Set(ByVal Value As String)
            cmbSegment.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes cmbSegment in the same way as SelectedProductId.
    ''' </summary>
    Property SelectedSegmentId() As String

        Get
            If mobjUtilityEMS Is Nothing Then
                Return ALL_ENTRY
            Else
                Return mobjUtilityEMS.GetSegmentId(cmbSegment.Text)
            End If
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing AndAlso IsNumeric(Value) AndAlso CType(Value, Integer) < cmbSegment.Items.Count AndAlso CType(Value, Integer) >= 0 Then
                cmbSegment.SelectedIndex = CType(Value, Integer)
            Else
                cmbSegment.SelectedIndex = -1
            End If
        End Set
    End Property

    Property selectedMarket() As String
        Get
            Return cmbMarket.Text
        End Get
        Set(ByVal Value As String)
            cmbMarket.Text = Value
        End Set
    End Property

    Property SelectedMarketId() As String
        Get
            ' Outside the designer this needs mobjUtilityEMS, which Load sets only when IsCM() is
            ' false; until then ALL is returned, as in the designer.
            If DesignMode = False AndAlso Not mobjUtilityEMS Is Nothing Then
                Return mobjUtilityEMS.GetMarketId(cmbMarket.Text)
            Else
                Return General.MKT_ALL_VALUE

            End If
        End Get
        Set(ByVal Value As String)
            ' Uses the same index rule as SelectedSegmentId, with bounds checked against
            ' cmbMarket.
            If Not Value Is Nothing AndAlso IsNumeric(Value) AndAlso CType(Value, Integer) < cmbMarket.Items.Count AndAlso CType(Value, Integer) >= 0 Then
                cmbMarket.SelectedIndex = CType(Value, Integer)
            Else
                cmbMarket.SelectedIndex = -1
            End If
        End Set
    End Property

    Property SelectedSymbol() As String
        Get
            ' ZALVITRO equity uses its own symbol combo. Both getter and setter pick the combo from the
            ' current exchange and market, so set those before the symbol.
            If SelectedExchangeId = General.EX_ZALVITRO_VALUE AndAlso SelectedMarketId = General.MKT_EQUITY_VALUE Then

                Return cmbZALVITROSymbol.Text
            Else
                Return cmbSymbol.Text
            End If

        End Get
        Set(ByVal Value As String)
            If SelectedExchangeId = General.EX_ZALVITRO_VALUE AndAlso SelectedMarketId = General.MKT_EQUITY_VALUE Then
                cmbZALVITROSymbol.Text = Value
            Else
                cmbSymbol.Text = Value
            End If
        End Set
    End Property

    Property SelectedBuySell() As String
        Get
            ' Returns the selected index, which Option Strict Off turns into text: "0" for the
            ' first entry and "-1" when nothing is selected.
            Return cmbBuySell.SelectedIndex
        End Get
        Set(ByVal Value As String)
            ' An index outside the item range, or a text that is no number (the designers' "All"),
            ' is ignored and the current selection is kept.
            If IsNumeric(Value) Then
                If cmbBuySell.Items.Count > CType(Value, Integer) And CType(Value, Integer) >= 0 Then
                    cmbBuySell.SelectedIndex = CType(Value, Integer)
                End If
            End If
        End Set
    End Property

    Property SelectedSeries() As String
        Get
            Return txtSeries.Text
        End Get
        Set(ByVal Value As String)
            txtSeries.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Account works the same way as this property; both read SubUserBackOfficeId and write
    ''' SetTxtBackOfficeId.
    ''' </summary>
    Property SelectedAccount() As String
        Get
            Return BackOffice.SubUserBackOfficeId
        End Get
        Set(ByVal Value As String)
            BackOffice.SetTxtBackOfficeId = Value
        End Set
    End Property

    Public ReadOnly Property SelectedLoginId() As String
        Get
            Return BackOffice.SubUserLoginId
        End Get
    End Property

    Property SelectedInstrumentName() As String
        Get
            ' Blank or whitespace-only text reads as ALL_ENTRY; any other text is returned
            ' trimmed. The setter stores its value untrimmed.
            If txtInstrumentName.Text.Trim.Length > 0 Then
                Return (txtInstrumentName.Text.Trim)
            Else
                Return ALL_ENTRY
            End If
        End Get
        Set(ByVal Value As String)
            txtInstrumentName.Text = Value
        End Set
    End Property

    ReadOnly Property SelectedLongExpiryDate() As Long
        Get
            ' Returns 0 until Load has set both mobjUtilityEMS and mobjScript, or while the expiry
            ' text is blank. Otherwise the displayed expiry is converted through mobjScript with
            ' the exchange and market ids of the current combo texts, so exchange and market
            ' should be chosen first.
            If Not mobjUtilityEMS Is Nothing AndAlso Not mobjScript Is Nothing Then
                If ctlExpiryDateControl.ExpiryDate.Trim.Length > 0 Then
                    Return CType(mobjScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(cmbExchange.Text), ctlExpiryDateControl.ExpiryDate(), mobjUtilityEMS.GetMarketId(cmbMarket.Text)), Long)
                End If
            End If
            Return 0
        End Get
    End Property

    ReadOnly Property SelectedRepoLongExpiryDate() As Long
        Get
            ' Follows the same rule as SelectedLongExpiryDate but reads the repo expiry control.
            If Not mobjUtilityEMS Is Nothing AndAlso Not mobjScript Is Nothing Then
                If pnlExpiryDateRepo.ExpiryDate.Trim.Length > 0 Then
                    Return CType(mobjScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(cmbExchange.Text), pnlExpiryDateRepo.ExpiryDate(), mobjUtilityEMS.GetMarketId(cmbMarket.Text)), Long)
                End If
            End If
            Return 0
        End Get
    End Property

    Property SelectedDisplayExpiryDate() As String
        Get
            Return ctlExpiryDateControl.ExpiryDate
        End Get
        Set(ByVal Value As String)
            ctlExpiryDateControl.ExpiryDate = Value
        End Set
    End Property

    ReadOnly Property SelectedStrikePrice() As String
        Get
            ' CType(SelectedMarketId, Integer) requires the market id to be numeric text. Before
            ' Load, STRIKE_PRICE_ALL is returned.
            If Not mobjUtilityEMS Is Nothing AndAlso Not mobjScript Is Nothing Then
                Return (UtilityScript.GetActualStrikePrice(cmbStrikePrice.Text, CType(SelectedMarketId, Integer)))
            End If
            Return General.STRIKE_PRICE_ALL
        End Get
    End Property
    Property SelectedDisplayStrikePrice() As String
        Get
            Return cmbStrikePrice.Text
        End Get
        Set(ByVal Value As String)
            cmbStrikePrice.Text = Value
        End Set
    End Property

    Property SelectedOptionType() As String
        Get
            ' Index 0 reads as ALL_ENTRY, the same as no selection. Only an entry at index 1 or
            ' above returns its text, and an empty combo also gives ALL_ENTRY.
            If cmbOptionType.SelectedIndex = -1 And cmbOptionType.Items.Count > 0 Then
                Return ALL_ENTRY
            Else
                If cmbOptionType.SelectedIndex > 0 Then
                    Return CType(cmbOptionType.Items(cmbOptionType.SelectedIndex), String)
                Else
                    Return ALL_ENTRY
                End If
            End If

        End Get
        Set(ByVal Value As String)
            ' Nothing or blank input leaves no entry selected. Otherwise the first item that
            ' equals the value, or starts with the value's first character, is selected. Both
            ' tests run on each item in turn, so an earlier prefix match wins over a later exact
            ' match; with items "Xa" and "Yb", the value "Yz" selects "Yb".
            cmbOptionType.SelectedIndex = -1
            If Not String.IsNullOrWhiteSpace(Value) Then
                For iLoopCount As Integer = 0 To cmbOptionType.Items.Count - 1
                    If cmbOptionType.Items(iLoopCount) = CType(Value, String) OrElse cmbOptionType.Items(iLoopCount).ToString().StartsWith(CStr(Value.ToCharArray()(0))) Then
                        cmbOptionType.SelectedIndex = iLoopCount
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property

    ReadOnly Property SelectedSecurityTokens() As Long()
        Get
            ' The array field itself is returned, so a caller writing into it changes the
            ' control's tokens.
            Return lngSecurityCodes
        End Get
    End Property

    ReadOnly Property SelectedContractTokens() As Long()
        Get
            Return lngContractCodes
        End Get

    End Property

    Property Account() As String
        Get
            Return BackOffice.SubUserBackOfficeId
        End Get
        Set(ByVal Value As String)
            BackOffice.SetTxtBackOfficeId = Value
        End Set
    End Property

    Property Group() As Boolean
        Get
            Return rbGroup.Checked
        End Get
        Set(ByVal Value As Boolean)
            rbGroup.Checked = Value
        End Set
    End Property

    Property Individual() As Boolean
        Get
            Return rbIndividual.Checked
        End Get
        Set(ByVal Value As Boolean)
            rbIndividual.Checked = Value
        End Set
    End Property

    Property Aggregate() As Boolean
        Get
            Return chkAggregate.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkAggregate.Checked = Value
        End Set
    End Property


    ReadOnly Property SelectDay() As String
        Get
            ' Only the combo text is uppercased, so each constant it is compared with matches only
            ' if that constant is itself upper case. EOS_DAY and any unknown text both give
            ' ALL_ENTRY.
            If cmbDay.Text.ToUpper = DAY_EMS Then
                Return DAY
            ElseIf cmbDay.Text.ToUpper = IMMEDIATE_OR_CANCEL_VALUE_EMS Then
                Return IMMEDIATE_OR_CANCEL_VALUE
            ElseIf cmbDay.Text.ToUpper = GTC_EMS Then
                Return GTC_VALUE
            ElseIf cmbDay.Text.ToUpper = GTD_EMS OrElse cmbDay.Text.ToUpper = GTD_VALUE Then
                Return GOOD_TILL_DATE_VALUE
            ElseIf cmbDay.Text.ToUpper = EOS_DAY Then
                Return ALL_ENTRY
            Else
                Return ALL_ENTRY
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter maps cmbDay exactly as SelectDay does.
    ''' </summary>
    Property SetProduct() As String
        Get
            If cmbDay.Text.ToUpper = DAY_EMS Then
                Return DAY
            ElseIf cmbDay.Text.ToUpper = GTD_EMS OrElse cmbDay.Text.ToUpper = GTD_VALUE Then
                Return GOOD_TILL_DATE_VALUE
            ElseIf cmbDay.Text.ToUpper = IMMEDIATE_OR_CANCEL_VALUE_EMS Then
                Return IMMEDIATE_OR_CANCEL_VALUE
            ElseIf cmbDay.Text.ToUpper = GTC_EMS Then
                Return GTC_VALUE
            ElseIf cmbDay.Text.ToUpper = EOS_DAY Then
                Return ALL_ENTRY
            Else
                Return ALL_ENTRY
            End If
        End Get
        Set(ByVal Value As String)
            ' Good-till-date writes GTD_VALUE, which the getter also accepts, so it reads back as
            ' GOOD_TILL_DATE_VALUE. Any other value, ALL_ENTRY included, writes EOS_DAY, which
            ' reads back as ALL_ENTRY.
            If Value = DAY Then
                cmbDay.Text = DAY_EMS
            ElseIf Value = GOOD_TILL_DATE_VALUE Then
                cmbDay.Text = GTD_VALUE
            ElseIf Value = IMMEDIATE_OR_CANCEL_VALUE Then
                cmbDay.Text = IMMEDIATE_OR_CANCEL_VALUE_EMS
            ElseIf Value = GTC_VALUE Then
                cmbDay.Text = GTC_EMS
            Else
                cmbDay.Text = EOS_DAY
            End If
        End Set
    End Property


    Property SelectedId() As String
        Get
            Return txtId.Text.Trim
        End Get
        Set(ByVal Value As String)
            txtId.Text = Value
        End Set
    End Property

    ReadOnly Property SelectedGroup() As String
        Get
            ' GENERAL_TRUE is returned only when rbGroup is checked; every other state gives
            ' GENERAL_FALSE.
            If rbGroup.Checked = True Then
                Return GENERAL_TRUE
            ElseIf rbIndividual.Checked = True Then
                Return GENERAL_FALSE
            Else
                Return GENERAL_FALSE
            End If
        End Get
    End Property

    ReadOnly Property SelectedAggregate() As String
        Get
            If chkAggregate.Checked Then
                Return GENERAL_TRUE
            Else
                Return GENERAL_FALSE
            End If

        End Get

    End Property
#End Region

#Region " Script Selection Events "

#Region " Instrument Name events "


    'CUSTOMIZATION
    Private Sub LostFocus_InstrumentName()

        ' Reads txtInstrumentName even when fired by the instrument combos. Clearing the items
        ' also clears the selection. A CHAR_CALL prefix leaves one selected CALL_VALUE entry, a
        ' CHAR_PUT prefix leaves two entries with none selected, and any other name leaves three
        ' entries with none selected.
        If txtInstrumentName.Text.ToUpper.StartsWith(CHAR_CALL) Then
            cmbOptionType.Items.Clear()
            cmbOptionType.Items.Add(CALL_VALUE)
            cmbOptionType.SelectedIndex = 0
        ElseIf txtInstrumentName.Text.ToUpper.StartsWith(CHAR_PUT) Then
            cmbOptionType.Items.Clear()
            cmbOptionType.Items.Add(PUT)
            cmbOptionType.Items.Add(PUT_VALUE)
        Else
            cmbOptionType.Items.Clear()
            cmbOptionType.Items.Add(CALL_VALUE)
            cmbOptionType.Items.Add(OPTION_NONE)
            cmbOptionType.Items.Add(PUT_VALUE)
        End If

        ' A name ending in FUTURE forces the symbol to FUTURES_VALUE; otherwise a NONE symbol is
        ' widened to ALL_ENTRY.
        If txtInstrumentName.Text.ToUpper.EndsWith(FUTURE) Then
            cmbSymbol.Text = FUTURES_VALUE
        Else
            If cmbSymbol.Text = NONE Then
                cmbSymbol.Text = ALL_ENTRY
            End If
        End If

        ' Any non-empty name moves the segment to index 2 and sets series to ALL_ENTRY. cmbSegment
        ' must hold at least three items, or setting the index throws.
        If txtInstrumentName.Text.Length > 0 Then
            txtSeries.Text = ALL_ENTRY
            cmbSegment.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' A non-blank series moves the segment to index 1 and resets the instrument fields. This is
    ''' the mirror of the instrument-name rule, which moves to index 2.
    ''' </summary>
    Private Sub LostFocus_Series(ByVal o As Object, ByVal e As System.EventArgs)
        If txtSeries.Text.Trim.Length > 0 Then
            cmbSegment.SelectedIndex = 1
            txtInstrumentName.Text = ALL_ENTRY
            cmbOptionType.SelectedIndex = -1
            If cmbSymbol.Text = FUTURES_VALUE Then cmbSymbol.Text = ALL_ENTRY
        End If
    End Sub

    'CUSTOMIZATION
    Private Sub cmbSeries_SelectedIndexChanged(ByVal o As Object, ByVal e As System.EventArgs)
        ' Index 1 resets the instrument name, the option type and a FUTURES_VALUE symbol; index 2
        ' resets the series. Any other index changes nothing.
        If cmbSegment.SelectedIndex = 1 Then
            txtInstrumentName.Text = ALL_ENTRY
            cmbOptionType.SelectedIndex = -1
            If cmbSymbol.Text = FUTURES_VALUE Then cmbSymbol.Text = ALL_ENTRY
        ElseIf cmbSegment.SelectedIndex = 2 Then
            txtSeries.Text = ALL_ENTRY
        End If
    End Sub
#End Region
#End Region

#Region " Search Events "

    Private Sub Search(ByVal o As Object, ByVal e As ISearchEventArgs)
        If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
            Dim objScript As ScriptCollection = e.Script
            If objScript.Count > 0 Then
                Dim SecurityBase As SecurityBase

                For iLoopCounter As Integer = 0 To objScript.Count - 1
                    SecurityBase = CType(objScript.Item(iLoopCounter), SecurityBase)
                Next
            End If

        End If

        ' Calls the method named by Search_Method on o through late binding, so an o without that
        ' method throws at run time. The parent form is then made visible.
        If Not o Is Nothing Then CallByName(o, Search_Method, vbMethod)
        If Not Me.ParentForm Is Nothing Then Me.ParentForm.Visible = True
    End Sub

    Private Sub SearchOption(ByVal o As Object, ByVal e As ISearchEventArgs)

        If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
            Dim objScript As ScriptCollection = e.Script
            If objScript.Count > 0 Then
                Dim ContractBase As ContractBase

                For iLoopCounter As Integer = 0 To objScript.Count - 1
                    ContractBase = CType(objScript.Item(iLoopCounter), ContractBase)
                Next
            End If


        End If

        ' Ends the same way as Search: it calls Search_Method on o and then shows the parent form.
        If Not o Is Nothing Then CallByName(o, Search_Method, vbMethod)
        If Not Me.ParentForm Is Nothing Then Me.ParentForm.Visible = True

    End Sub

#End Region


End Class
End Namespace
