' A user control that holds one leg of a multi-leg order: side, market, instrument, rate, quantity
' and expiry. The instrument it acts on is whatever IScript sits in ScriptDetail, and the quantity
' and rate key handlers read their board lot and tick size from it. Several pairs of symbol and
' token combo boxes lie on top of each other, one pair per exchange and market.
' cboMkt_SelectedIndexChanged brings the matching pair to the front and sets which pair is in the
' tab order. The Populate methods bind those pairs to tables from the shared script data set, and
' a selection in a pair looks the script up, stores it, resets the quantity and mirrors the other
' box under a guard flag. Call a Populate method and set ScriptDetail before the user types,
' because the key handlers dereference ScriptDetail.
Imports System.Text
Imports Constants
Imports Utilities
Imports Infrastructure
Imports Constants.General

Partial Public Class MultiLegOrderEntryControl

    ''' <summary>
    ''' Shared by every instance of this control and created when the class is first used; the
    ''' DTEXMKTINSTNMwise data set and the script lookups below all go through it.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance

    ''' <summary>
    ''' Backing field for ExchangeID; it is compared with the EX_ constants to choose which symbol
    ''' pair is shown and which lookup is used.
    ''' </summary>
    Dim _ExchangeID As Integer
    ''' <summary>
    ''' Reloaded from ScriptDetail at the start of every rate KeyDown, so it only ever holds the
    ''' tick size of the current instrument.
    ''' </summary>
    Dim _tickSize As Double

    ''' <summary>
    ''' Every slot starts as fLTP. OrderPrefSettings hands out this same array, so a caller that
    ''' edits an element changes this control's setting.
    ''' </summary>
    Dim _preference() As String = {fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP, fLTP}
    ''' <summary>
    ''' When False, cboMkt_SelectedIndexChanged returns at once, so a caller can set Market without
    ''' the pairs being swapped or the symbols being rebound.
    ''' </summary>
    Public changeMarket As Boolean = True

    ''' <summary>
    ''' The current instrument. The key handlers cast it to SecurityBase for equity and to
    ''' ContractBase for every other market, so the stored object must match its MarketId. The
    ''' setter changes no display on its own.
    ''' </summary>
    Public Property ScriptDetail() As IScript
        Get
            Return _ScriptDetail
        End Get
        Set(ByVal Value As IScript)
            _ScriptDetail = Value
        End Set
    End Property
    Private _ScriptDetail As Utilities.IScript

    ''' <summary>
    ''' The thresholds 50000000 and 70000000 on this value choose spread lookups and the spread
    ''' display column. The selection handlers in this class read Token but never assign it, so the
    ''' caller must keep it current.
    ''' </summary>
    Public Property Token() As Integer
        Get
            Return _token
        End Get
        Set(ByVal Value As Integer)
            _token = Value
        End Set
    End Property
    Private _token As Integer

    Public Property IsAddFromMW() As Boolean
        Get
            Return _IsAddFromMW
        End Get
        Set(ByVal Value As Boolean)
            _IsAddFromMW = Value
        End Set
    End Property
    Private _IsAddFromMW As Boolean
    ''' <summary>
    ''' Runs on Load: it makes the touch-line and asset-value labels white, bold and 10 point, and
    ''' keeps each label's own font family.
    ''' </summary>
    Private Sub lblAssetValue_ForeColorNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblAssetValue.ForeColor = Color.White
        lblTouchLine.ForeColor = Color.White
        lblTouchLine.Font = New Font(lblTouchLine.Font.FontFamily.Name, 10, FontStyle.Bold)
        lblAssetValue.Font = New Font(lblAssetValue.Font.FontFamily.Name, 10, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' The step used by the quantity arrows. txtqty_KeyDown reloads it from the board lot before
    ''' each Up or Down press.
    ''' </summary>
    Private QtyLastValue As Long = 1

    Public Property ExchangeID() As Integer
        Get
            Return _ExchangeID
        End Get
        Set(ByVal Value As Integer)
            _ExchangeID = Value
        End Set
    End Property

#Region "Populate Combo Boxes"


    ''' <summary>
    ''' Writing the side also recolours the whole control. A trimmed, case-insensitive "BUY" gives
    ''' (128,128,255); any other text, empty included, gives (255,128,64). A Nothing value throws at
    ''' Trim before any colour is set.
    ''' </summary>
    Public Property BuySell() As String
        Get
            Return cbobuysell.Text
        End Get
        Set(ByVal Value As String)
            cbobuysell.Text = Value
            If (Value.Trim().ToUpper() = "BUY") Then
                ControlBackColor = Color.FromArgb(128, 128, 255)
            Else
                ' If the orange assignment fails, the rate box and touch-line label are cleared
                ' and the same colour is tried once more outside any handler.
                Try
                    ControlBackColor = Color.FromArgb(255, 128, 64)

                Catch ex As Exception
                    txtrate.Text = fSTR_Empty
                    lblTouchLine.Text = fSTR_Empty
                    ControlBackColor = Color.FromArgb(255, 128, 64)

                End Try
            End If

        End Set
    End Property

    ''' <summary>
    ''' Writing the rate also writes the touch-line label. The change to txtrate raises TextChanged,
    ''' which recalculates the asset value through calcAMV.
    ''' </summary>
    Public Property Rate() As String
        Get
            Return txtrate.Text
        End Get
        Set(ByVal Value As String)
            txtrate.Text = Value
            lblTouchLine.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Callers pass BoardLotQuantity here, which VB converts to text. Writing txtqty raises
    ''' TextChanged, so the asset value is recalculated too.
    ''' </summary>
    Public Property Qty() As String
        Get
            Return txtqty.Text
        End Get
        Set(ByVal Value As String)
            txtqty.Text = Value

        End Set
    End Property

    ''' <summary>
    ''' Private wrapper over BackColor, so that only the BuySell setter changes the control colour.
    ''' </summary>
    Private Property ControlBackColor() As Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.BackColor = Value
        End Set
    End Property

    Public Property OrderPrefSettings() As String()
        Get
            Return _preference
        End Get
        Set(ByVal preferecnce As String())
            ' A Nothing assignment is ignored, so the previous array (at first, the all-fLTP
            ' default) stays in place.
            If preferecnce Is Nothing Then
            Else
                _preference = preferecnce
            End If
        End Set
    End Property

    Public Property UniqueIdentifier() As String
        Get
            Return _UniqueIdentifier
        End Get
        Set(ByVal Value As String)
            _UniqueIdentifier = Value
        End Set
    End Property
    Private _UniqueIdentifier As String

    ''' <summary>
    ''' Reads and writes cboMkt directly. Callers that set it while changeMarket is True should
    ''' expect the market handler's checks and pair swapping to run.
    ''' </summary>
    Public Property Market() As String
        Get
            Return cboMkt.Text
        End Get
        Set(ByVal Value As String)
            cboMkt.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The general symbol pair. It is in front for any exchange and market that has no dedicated
    ''' pair. The rate handlers also test the length and ending of txtScriptID's text.
    ''' </summary>
    Public Property ScripId() As String
        Get
            Return txtScriptID.Text
        End Get
        Set(ByVal Value As String)
            txtScriptID.Text = Value
        End Set
    End Property

    Public Property ScripCode() As String
        Get
            Return txtscripCode.Text
        End Get
        Set(ByVal Value As String)
            txtscripCode.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The NSE derivative pair, brought to the front by cboMkt_SelectedIndexChanged and filled by
    ''' PopulateDerSymbols.
    ''' </summary>
    Public Property DerScripId() As String
        Get
            Return txtDerScripID.Text
        End Get
        Set(ByVal Value As String)
            txtDerScripID.Text = Value
        End Set
    End Property

    Public Property DerScripCode() As String
        Get
            Return txtDerScripcode.Text
        End Get
        Set(ByVal Value As String)
            txtDerScripcode.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The ZALVITRO derivative pair, filled by PopulateZALVITRODerSymbols. Its handlers keep symbol
    ''' and token in step under isDERChangeFromScreens.
    ''' </summary>
    Public Property ZALVITRODerScripId() As String
        Get
            Return txtZALVITRODerScripId.Text
        End Get
        Set(ByVal Value As String)
            txtZALVITRODerScripId.Text = Value
        End Set
    End Property

    Public Property ZALVITRODerScripCode() As String
        Get
            Return txtZALVITRODerScripCode.Text
        End Get
        Set(ByVal Value As String)
            txtZALVITRODerScripCode.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The ZALVITRO currency pair, filled by PopulateZALVITROCurrSymbols and kept in step under
    ''' isCDSChangeFromScreens.
    ''' </summary>
    Public Property ZALVITROCurrScripId() As String
        Get
            Return txtZALVITROCurrScripID.Text
        End Get
        Set(ByVal Value As String)
            txtZALVITROCurrScripID.Text = Value
        End Set
    End Property

    Public Property ZALVITROCurrScripCode() As String
        Get
            Return txtZALVITROCurrScripCode.Text
        End Get
        Set(ByVal Value As String)
            txtZALVITROCurrScripCode.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' PopulateBSEEQSymbols binds this pair to the ZALVITRO equity table, and its handlers look
    ''' scripts up on the ZALVITRO exchange with MKT_EQUITY_VALUE.
    ''' </summary>
    Public Property BSEEQScripId() As String
        Get
            Return txtBSEEQScripId.Text
        End Get
        Set(ByVal Value As String)
            txtBSEEQScripId.Text = Value
        End Set
    End Property

    Public Property BSEEQScripCode() As String
        Get
            Return txtBSEEQScripCode.Text
        End Get
        Set(ByVal Value As String)
            txtBSEEQScripCode.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from ContractBase.DisplayExpiryDate when a non-equity script is chosen, and set to
    ''' fSTR_Empty for ZALVITRO equity selections.
    ''' </summary>
    Public Property ExpiryDate() As String
        Get
            Return txtExpiry.Text
        End Get
        Set(ByVal Value As String)
            txtExpiry.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The Rate setter writes this label as well, so after a Rate assignment it shows the rate
    ''' until a caller writes it again.
    ''' </summary>
    Public Property TouchLine() As String
        Get
            Return lblTouchLine.Text
        End Get
        Set(ByVal Value As String)
            lblTouchLine.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' calcAMV overwrites this whenever the rate or quantity text changes and both are numeric, so
    ''' a value written here lasts only until the next such edit.
    ''' </summary>
    Public Property AssetValue() As String
        Get
            Return lblAssetValue.Text
        End Get
        Set(ByVal Value As String)
            lblAssetValue.Text = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Removes the control from its parent's collection without disposing it. A control with no
    ''' parent throws here, because Parent is dereferenced without a check.
    ''' </summary>
    Public Sub DeleteMe()
        If Me.Parent.Contains(Me) Then
            Me.Parent.Controls.Remove(Me)
        End If
    End Sub

#Region "Key Event rgn"
    ''' <summary>
    ''' Steps quantity by the board lot for both txtRQty and txtqty. Each press lands on a multiple
    ''' of the lot: with a lot of 50 and text 160, Down gives CInt(2.2)=2, so 100, and Up gives
    ''' CInt(4.2)=4, so 200. CInt rounds halves to even, so 175 gives 100 on Down and 200 on Up.
    ''' </summary>
    Private Sub txtqty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRQty.KeyDown, txtqty.KeyDown
        Try
            Dim txtbox As TextBox = sender
            If Not ((ScriptDetail.ExchangeId <> EX_MCX_VALUE) AndAlso (ScriptDetail.ExchangeId <> EX_DGCX_VALUE) AndAlso (ScriptDetail.ExchangeId <> EX_NSE_VALUE) AndAlso (ScriptDetail.ExchangeId <> EX_ZALVITRO_VALUE) AndAlso (ScriptDetail.ExchangeId <> EX_USE_VALUE) OrElse (ScriptDetail.ExchangeId <> MKT_CURRENCY_VALUE)) OrElse (ScriptDetail.ExchangeId = EX_MCX_VALUE) AndAlso (ScriptDetail.ExchangeId = MKT_COMMODITIES_VALUE) Then
                QtyLastValue = 1
            End If
            ' QtyLastValue is reloaded from the board lot on each arrow press, so the step always
            ' follows the script currently in ScriptDetail.
            If e.KeyCode = Keys.Down Then
                QtyLastValue = ScriptDetail.BoardLotQuantity
                If txtbox.Text.Trim().Length > 0 Then
                    ' A box that already holds exactly one lot is left as it is on Down, so a
                    ' single press never takes it from one lot to zero.
                    If CInt(txtbox.Text) <> QtyLastValue Then
                        txtbox.Text = CInt(CInt(txtbox.Text) / QtyLastValue - 1) * QtyLastValue
                    End If
                    ' Down from 0 gives CInt(-1)*50=-50 with a lot of 50; this resets such
                    ' negative results to one lot.
                    If CInt(txtbox.Text) < 0 Then
                        txtbox.Text = QtyLastValue
                    End If
                End If
            ElseIf e.KeyCode = Keys.Up Then
                QtyLastValue = ScriptDetail.BoardLotQuantity
                ' Up has no empty-text check. An empty box makes CInt throw, and the catch below
                ' logs it and leaves the box as it was.
                txtbox.Text = CInt(CInt(txtbox.Text) / QtyLastValue + 1) * QtyLastValue
            End If
        Catch exp As Exception
            ' Non-numeric text, a missing script or a zero board lot (division gives infinity,
            ' which CInt cannot convert) all end here. They are logged with the gStrMesUp prefix
            ' and the box keeps its text.
            Logger.WriteLog(gStrMesUp & exp.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Filters typed characters for both quantity boxes. Only digits, backspace (8), tab (9) and
    ''' '/' get through; all others are swallowed by leaving Handled True.
    ''' </summary>
    Public Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As System.Object, _
                             ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                             Handles txtRQty.KeyPress, txtqty.KeyPress
        ' Another handler that already consumed the key keeps its decision, so this filter cannot
        ' undo a block set elsewhere.
        If e.Handled Then Return
        e.Handled = True
        ' Read as: the key passes if it is numeric, backspace or tab, or is '/'. IsNumeric is
        ' false for '.' and '-', so quantities accept neither.
        If Not (Not IsNumeric(e.KeyChar) AndAlso AscW(e.KeyChar) <> 8 AndAlso AscW(e.KeyChar) <> 9) OrElse e.KeyChar = "/"c Then
            e.Handled = False
        End If

    End Sub
    ''' <summary>
    ''' Filters typed rate characters. It does nothing while ScriptDetail is Nothing, so before a
    ''' script is chosen any key reaches the box.
    ''' </summary>
    Private Sub txtrate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrate.KeyPress
        If Not ScriptDetail Is Nothing Then

            ' Spreads, which the KeyDown handler also lets go below zero, accept '-' as well. ZALVITRO
            ' derivatives qualify by fSpreadSuffix on the symbol text as well as by the contract
            ' flag.
            If (((ScriptDetail.ExchangeId = EX_USE_VALUE) OrElse (ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE)) AndAlso (ScriptDetail.MarketId = MKT_CURRENCY_VALUE) AndAlso CType(ScriptDetail, ContractBase).IsSpreadContract) OrElse ((ScriptDetail.ExchangeId = EX_NSE_VALUE) AndAlso ((ScriptDetail.MarketId = 200) OrElse (ScriptDetail.MarketId = 400)) AndAlso CType(ScriptDetail, ContractBase).IsSpreadContract) OrElse ((ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE) AndAlso (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE) AndAlso (txtScriptID.Text.Trim().ToUpper().EndsWith(fSpreadSuffix) OrElse CType(ScriptDetail, ContractBase).IsSpreadContract)) Then
                If Not e.Handled Then
                    e.Handled = True
                    If Not (Not IsNumeric(e.KeyChar) AndAlso AscW(e.KeyChar) <> 8 AndAlso AscW(e.KeyChar) <> 46 AndAlso AscW(e.KeyChar) <> 9 AndAlso e.KeyChar <> "/"c) OrElse (e.KeyChar = "-"c) Then
                        e.Handled = False
                        ' The symbol-text length and whether the key is '-' decide which of the
                        ' once-only checks below run. Each check looks for an existing character
                        ' in the sender's current text; InStr returns a position above 0 when it
                        ' is found.
                        If txtScriptID.Text.Length < 6 AndAlso (Not e.KeyChar = "-"c) Then
                            e.Handled = False

                            ' both "." and "-" are allowed once only
                            If e.KeyChar = Chr(46) AndAlso InStr(CType(sender, TextBox).Text, fDOT) > 0 Then
                                e.Handled = True
                            End If
                            If (e.KeyChar = "-"c) AndAlso InStr(CType(sender, TextBox).Text, fMinus) > 0 Then
                                e.Handled = True
                            End If
                        Else
                            If (e.KeyChar = "-"c) AndAlso InStr(CType(sender, TextBox).Text, fMinus) > 0 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            Else
                ' Non-spread rows accept digits, backspace, '.', tab and '/'. A '-' is rejected,
                ' so these rates cannot be typed as negative.
                If Not e.Handled Then
                    e.Handled = True
                    If Not (Not IsNumeric(e.KeyChar) AndAlso AscW(e.KeyChar) <> 8 AndAlso AscW(e.KeyChar) <> 46 AndAlso AscW(e.KeyChar) <> 9) OrElse e.KeyChar = "/"c Then
                        e.Handled = False

                        ' "." is allowed once only
                        If e.KeyChar = Chr(46) AndAlso InStr(CType(sender, TextBox).Text, fDOT) > 0 Then
                            e.Handled = True

                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps the rate by the instrument's tick on the arrow keys, and by four ticks with Ctrl. It
    ''' then clamps negatives where they are not allowed and pads the decimals. KeyDown fires before
    ''' a typed character reaches the box, so every test here sees the text as it was before this
    ''' key.
    ''' </summary>
    Private Sub txtrate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtrate.KeyDown
        Try
            Dim dblTickSzValue, dblRate As Double
            Dim blnIsRateBelowZero As Boolean = False
            Dim blnIsrateNegative As Boolean = False
            Dim blnIsPriceIncremented As Boolean = False
            Dim blnIsNegativePrice As Boolean

            dblTickSzValue = 0.0
            dblRate = 0.0
            Dim txtBox As TextBox = sender
            ' Equity scripts must be SecurityBase and all others ContractBase, or the cast throws
            ' and the catch logs it. Only contracts can mark the spread flag that allows negative
            ' prices.
            If (ScriptDetail.MarketId = MKT_EQUITY_VALUE) Then
                _tickSize = (CType(ScriptDetail, SecurityBase).TickSize)
            Else
                ' Ids above 50000000, the same threshold the token handlers use for spread
                ' lookups, take SPTICKSIZE1 in place of TickSize.
                If ScriptDetail.Id > 50000000 Then
                    _tickSize = (CType(ScriptDetail, ContractBase).SPTICKSIZE1)
                Else
                    _tickSize = (CType(ScriptDetail, ContractBase).TickSize)
                End If
                blnIsNegativePrice = (CType(ScriptDetail, ContractBase).IsSpreadContract)
            End If
            ' On derivative spread contracts, the numeric-pad plus and minus keys are marked
            ' handled in KeyDown.
            If ((ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE) AndAlso CType(ScriptDetail, ContractBase).IsSpreadContract) AndAlso ((e.KeyCode = Keys.Subtract) OrElse (e.KeyCode = Keys.Add)) Then
                e.Handled = True
            End If

            ' Currency rows and market 400 divide the stored tick by 10000000, so 25000 gives a
            ' step of 0.0025. Other markets divide by 100, so 5 gives 0.05.
            If ((ScriptDetail.MarketId = MKT_CURRENCY_VALUE) OrElse (ScriptDetail.MarketId = 400)) Then
                dblTickSzValue = Double.Parse(_tickSize) / 10000000
                ' This flag lifts the one-tick floor on Down and skips the reset to fZero after
                ' it, so these rates can step to zero and below, apart from the ZALVITRO clamp further
                ' down.
                blnIsrateNegative = True
            Else
                dblTickSzValue = Double.Parse(_tickSize) / 100
            End If
            ' An empty box or fZero counts as zero. Other text goes through VB's implicit
            ' conversion to Double, and non-numeric text throws there and is logged.
            If (txtBox.Text.Trim.Length = 0) OrElse (txtBox.Text.Trim = fZero) Then
                dblRate = 0
            Else
                dblRate = txtBox.Text
            End If

            If (Math.Abs(dblRate) <> dblRate) Then
                blnIsRateBelowZero = True
            End If

            ' A tick size of zero or less disables every arrow branch, so the box is then changed
            ' only by the clamp and padding below.
            If dblTickSzValue > 0.0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                ' Ctrl+Down moves four ticks: from 1.00 with a 0.05 tick it gives 0.80. A rate
                ' equal to one tick is left alone unless negatives are allowed. Symbol text of six
                ' characters or fewer also needs a result above zero. This branch has no reset to
                ' fZero afterwards.
                If dblRate <> dblTickSzValue OrElse blnIsrateNegative Then
                    If txtScriptID.Text.Length > 6 Then
                        txtBox.Text = CType((dblRate - dblTickSzValue * 4), Double)
                    Else
                        If (dblRate - dblTickSzValue * 4) > 0.0 Then
                            txtBox.Text = CType((dblRate - dblTickSzValue * 4), Double)
                        End If
                    End If
                    blnIsPriceIncremented = True
                End If

            ElseIf dblTickSzValue > 0.0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' Ctrl+Up adds four ticks, and Up below adds one. Neither has an upper bound.
                txtBox.Text = CType((dblRate + dblTickSzValue * 4), Double)
                blnIsPriceIncremented = True
            ElseIf dblTickSzValue > 0.0 AndAlso e.KeyCode = Keys.Down Then

                ' On ZALVITRO derivative rows whose symbol text ends in "SDS", Down steps with no
                ' floor, and only when the symbol text is longer than six characters. Symbol text
                ' shorter than three characters makes Substring throw, which is caught and logged.
                If (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE) AndAlso _
                     ((txtScriptID.Text.Trim.Substring(txtScriptID.Text.Trim.Length - 3) = "SDS")) Then
                    If txtScriptID.Text.Length > 6 Then
                        txtBox.Text = CType((dblRate - dblTickSzValue), Double)
                    End If
                ElseIf ScriptDetail.MarketId = MKT_CURRENCY_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE Then
                    ' ZALVITRO currency rows step down with no floor here. The clamp further down
                    ' brings a negative non-spread result back to fZero.
                    txtBox.Text = CType((dblRate - dblTickSzValue), Double)
                    blnIsPriceIncremented = True
                ElseIf Not (dblRate = dblTickSzValue AndAlso Not blnIsrateNegative) OrElse blnIsNegativePrice Then
                    If txtScriptID.Text.Length > 6 Then
                        txtBox.Text = CType((dblRate - dblTickSzValue), Double)
                    Else
                        If (dblRate - dblTickSzValue) > 0.0 Then
                            txtBox.Text = CType((dblRate - dblTickSzValue), Double)
                        End If
                    End If
                    ' This is worked out again from dblRate, not from the box, so spreads do not
                    ' step twice. It makes sure a spread moves below zero even where the
                    ' short-symbol test above skipped the update.
                    If blnIsNegativePrice Then
                        txtBox.Text = CType((dblRate - dblTickSzValue), Double)
                    End If
                    blnIsPriceIncremented = True
                End If

                ' Outside currency and market 400 rows, a Down that went below zero (for example
                ' 0.03 with a long symbol gives -0.02) is reset to fZero. ZALVITRO "SDS"
                ' derivatives and spread contracts keep the negative value.
                If Not blnIsrateNegative AndAlso CDbl(txtBox.Text.Trim()) < 0.0 Then
                    If (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE) AndAlso _
                                          ((txtScriptID.Text.Trim.Substring(txtScriptID.Text.Trim.Length - 3) = "SDS")) Then
                    Else
                        If Not blnIsNegativePrice Then txtBox.Text = fZero
                    End If

                End If
            ElseIf (dblTickSzValue > 0.0) AndAlso (e.KeyCode = Keys.Up) Then
                txtBox.Text = CType((dblRate + dblTickSzValue), Double)
                blnIsPriceIncremented = True
            End If
            ' ZALVITRO currency and derivative rows clamp any negative non-spread rate to fZero on
            ' every key that reaches this point, not only on arrows.
            If (ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE) AndAlso ((ScriptDetail.MarketId = MKT_CURRENCY_VALUE) OrElse (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE)) AndAlso ((Not blnIsNegativePrice) AndAlso (CDbl(txtBox.Text.Trim()) < 0.0)) Then
                txtBox.Text = fZero
            End If

            ' Padding runs on any key. Currency rows are padded only after an arrow actually
            ' changed the rate; other rows, and currency rows where nothing stepped, are padded on
            ' Up or Down with a nonzero value.
            If Not String.IsNullOrWhiteSpace(txtBox.Text) Then
                ' Currency rows pad the fraction by its length: three, two and one digits get
                ' fZero, fDeciZero and fDeciDeciZero appended, and a whole number gets
                ' fDotDeciDeciZero. Each check splits the current text again, so an earlier append
                ' is seen by the checks after it.
                If ((CDbl(txtBox.Text.Trim()) <> 0.0) AndAlso (blnIsPriceIncremented <> False)) AndAlso (ScriptDetail.MarketId = MKT_CURRENCY_VALUE) Then
                    If (txtBox.Text.IndexOf(fDOT) > 0) Then
                        If (txtBox.Text.Trim.Split(CChar(fDOT))(1).Length = 3) Then
                            txtBox.Text = (txtBox.Text & fZero)
                        End If
                        If (txtBox.Text.Trim.Split(CChar(fDOT))(1).Length = 2) Then
                            txtBox.Text = (txtBox.Text & fDeciZero)
                        End If
                        If (txtBox.Text.Trim.Split(CChar(fDOT))(1).Length = 1) Then
                            txtBox.Text = (txtBox.Text & fDeciDeciZero)
                        End If
                    Else
                        txtBox.Text = (txtBox.Text & fDotDeciDeciZero)
                    End If
                Else
                    ' Other rows: a one-digit fraction gets fZero, a trailing dot gets fDeciZero,
                    ' and a whole number such as 10 gets fDotDeciZero. IndexOf greater than 0
                    ' means a dot at position 0 is treated as no dot.
                    If (CDbl(txtBox.Text.Trim()) <> 0.0) AndAlso ((e.KeyCode = Keys.Up) OrElse (e.KeyCode = Keys.Down)) Then
                        If (txtBox.Text.IndexOf(fDOT) > 0) Then
                            If (txtBox.Text.Trim.Split(CChar(fDOT))(1).Length = 1) Then
                                txtBox.Text = (txtBox.Text & fZero)
                            End If
                            If (txtBox.Text.Trim.Split(CChar(fDOT))(1).Length = 0) Then
                                txtBox.Text = (txtBox.Text & fDeciZero)
                            End If
                        Else
                            txtBox.Text = (txtBox.Text & fDotDeciZero)
                        End If
                    End If
                End If
            End If

        Catch exp As Exception
            ' Conversion failures and a missing or miscast script all end here, logged with the
            ' gStrRateUp prefix. The box keeps whatever was written before the failure.
            Logger.WriteLog(gStrRateUp & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the picked side through the BuySell setter so that the control colour follows the
    ''' combo box.
    ''' </summary>
    Private Sub cboBuyOrSell_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbobuysell.SelectedIndexChanged
        BuySell = cbobuysell.Text
    End Sub

#End Region
#Region "Mouse Event rgn"

    ''' <summary>
    ''' The asset value is rate times quantity, so 12.5 and 40 give 500. When either text is not
    ''' numeric the label keeps its previous value rather than being cleared.
    ''' </summary>
    Private Sub calcAMV()
        If (IsNumeric(txtrate.Text) AndAlso IsNumeric(txtqty.Text)) Then
            lblAssetValue.Text = CType(CType(txtrate.Text, Double) * CType(txtqty.Text, Double), String)
        End If
    End Sub

    ''' <summary>
    ''' Both the rate box and the quantity box share this handler, so editing either one
    ''' recalculates the product.
    ''' </summary>
    Private Sub txtrate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrate.TextChanged, txtqty.TextChanged
        calcAMV()
    End Sub
#End Region

#Region "Changed on SelectedIndexChanged rgn"
    ''' <summary>
    ''' Binds the equity pair to the data set table named exchange, fUnderScore, market, fUnderScore
    ''' for the fixed ZALVITRO equity constants. The numeric checks run on those constants through
    ''' VB string-to-number conversion. If the data set is Nothing, nothing changes; if the table is
    ''' absent, both boxes are unbound and cleared.
    ''' </summary>
    Public Sub PopulateBSEEQSymbols()
        Dim intExchangeID As String = EX_ZALVITRO_VALUE
        Dim intMarketId As String = MKT_EQUITY_VALUE
        If intExchangeID.Trim.Length > 0 Then
            If IsNumeric(intExchangeID) AndAlso intExchangeID > 0 Then
                If intMarketId.Trim.Length > 0 Then
                    If IsNumeric(intMarketId) AndAlso intMarketId > 0 Then

                        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
                            Dim intIndex As Integer = 0
                            intIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(intExchangeID & fUnderScore & intMarketId & fUnderScore)
                            If intIndex >= 0 Then
                                ' Binding raises SelectedIndexChanged. While this flag is set, the
                                ' ZALVITRO equity handlers return at once, so filling the lists starts
                                ' no script lookups.
                                isCUSChangeFromScreens = True
                                txtBSEEQScripId.DisplayMember = fSymbol
                                ' Each box gets its own Copy of the table, so the two boxes have
                                ' separate binding positions and moving one does not move the
                                ' other; the handlers keep them in step instead.
                                txtBSEEQScripId.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtBSEEQScripId.Enabled = True
                                txtBSEEQScripCode.DisplayMember = fToken
                                txtBSEEQScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtBSEEQScripCode.Enabled = True
                                isCUSChangeFromScreens = False
                            Else
                                txtBSEEQScripId.DataSource = Nothing
                                txtBSEEQScripId.Text = Nothing
                                txtBSEEQScripCode.DataSource = Nothing
                                txtBSEEQScripCode.Text = Nothing
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as PopulateBSEEQSymbols, for the ZALVITRO currency table. The symbol box shows
    ''' fSymbolRoot and the code box shows fToken.
    ''' </summary>
    Public Sub PopulateZALVITROCurrSymbols()
        Dim intExchangeID As String = EX_ZALVITRO_VALUE
        Dim intMarketId As String = MKT_CURRENCY_VALUE
        If intExchangeID.Trim.Length > 0 Then
            If IsNumeric(intExchangeID) AndAlso intExchangeID > 0 Then
                If intMarketId.Trim.Length > 0 Then
                    If IsNumeric(intMarketId) AndAlso intMarketId > 0 Then

                        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
                            Dim intIndex As Integer = 0
                            intIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(intExchangeID & fUnderScore & intMarketId & fUnderScore)
                            If intIndex >= 0 Then
                                ' Same guard as in PopulateBSEEQSymbols, here for the ZALVITRO currency
                                ' handlers.
                                isCDSChangeFromScreens = True
                                txtZALVITROCurrScripID.DisplayMember = fSymbolRoot
                                txtZALVITROCurrScripID.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtZALVITROCurrScripID.Enabled = True
                                ' Update repaints each box at once after rebinding.
                                txtZALVITROCurrScripID.Update()
                                txtZALVITROCurrScripCode.DisplayMember = fToken
                                txtZALVITROCurrScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtZALVITROCurrScripCode.Enabled = True
                                txtZALVITROCurrScripCode.Update()
                                isCDSChangeFromScreens = False

                            Else

                                txtZALVITROCurrScripID.DataSource = Nothing
                                txtZALVITROCurrScripID.Text = Nothing
                                txtZALVITROCurrScripCode.DataSource = Nothing
                                txtZALVITROCurrScripCode.Text = Nothing
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub PopulateDerSymbols()
        'populate NSE - Derivatives segment when Combos are Changed
        Dim stredb As String = EX_NSE_VALUE
        ' Together with stredb, picks the NSE derivative table through the same name built from
        ' exchange, fUnderScore, market, fUnderScore.
        Dim strmkt As String = MKT_DERIVATIVE_VALUE

        If stredb.Trim().Length > 0 Then
            If IsNumeric(stredb) AndAlso CDbl(stredb) > 0 Then
                If strmkt.Trim().Length > 0 Then
                    If IsNumeric(strmkt) AndAlso CDbl(strmkt) > 0 Then

                        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
                            Dim intIndex As Integer = 0
                            intIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(stredb & fUnderScore & strmkt & fUnderScore)
                            If intIndex >= 0 Then

                                txtDerScripID.DisplayMember = fSymbolRoot
                                ' Both boxes bind the same table instance, not copies, so they
                                ' share one binding position and a selection in one moves the
                                ' other.
                                txtDerScripID.DataSource = (mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex))

                                txtDerScripID.Enabled = True
                                txtDerScripID.Update()
                                txtDerScripcode.DisplayMember = fToken
                                txtDerScripcode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex)
                                txtDerScripcode.Enabled = True
                                txtDerScripcode.Update()
                            Else

                                ' When the table is missing, only the symbol box is unbound and
                                ' cleared; the code box keeps its earlier binding.
                                txtDerScripID.DataSource = Nothing
                                txtDerScripID.Text = Nothing

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub PopulateZALVITRODerSymbols()

        'populate ZALVITRO - Derivatives segment when Combos are Changed
        Dim intExchangeID As String = EX_ZALVITRO_VALUE
        ' Same flow as the currency version, for the ZALVITRO derivative table, with copies per
        ' box and isDERChangeFromScreens held during binding.
        Dim intMarketId As String = MKT_DERIVATIVE_VALUE
        If intExchangeID.Trim.Length > 0 Then
            If IsNumeric(intExchangeID) AndAlso intExchangeID > 0 Then
                If intMarketId.Trim.Length > 0 Then
                    If IsNumeric(intMarketId) AndAlso intMarketId > 0 Then

                        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
                            Dim intIndex As Integer = 0
                            intIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(intExchangeID & fUnderScore & intMarketId & fUnderScore)
                            If intIndex >= 0 Then
                                ' Same guard, here for the ZALVITRO derivative handlers.
                                isDERChangeFromScreens = True
                                txtZALVITRODerScripId.DisplayMember = fSymbolRoot
                                txtZALVITRODerScripId.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtZALVITRODerScripId.Enabled = True
                                txtZALVITRODerScripId.Update()
                                txtZALVITRODerScripCode.DisplayMember = fToken
                                txtZALVITRODerScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                txtZALVITRODerScripCode.Enabled = True
                                txtZALVITRODerScripCode.Update()
                                isDERChangeFromScreens = False
                            Else
                                txtZALVITRODerScripId.DataSource = Nothing
                                txtZALVITRODerScripId.Text = Nothing
                                txtZALVITRODerScripCode.DataSource = Nothing
                                txtZALVITRODerScripCode.Text = Nothing

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the general pair. By default it uses ExchangeID and ScriptDetail.MarketId, so
    ''' ScriptDetail must already be set. With launch it uses 1 and 1. With IsMarketChanged alone it
    ''' takes the market id from cboMkt's text. If both flags are True, launch wins.
    ''' </summary>
    Public Sub PopulateSymbols(ByVal isblntoken1 As Boolean, Optional ByVal IsMarketChanged As Boolean = False, Optional ByVal launch As Boolean = False)
        ' Set on every call; double buffering cuts flicker while the bound lists are refilled.
        Me.DoubleBuffered = True
        Dim intExchangeID As String
        Dim intMarketId As String
        If Not IsMarketChanged AndAlso Not launch Then
            intExchangeID = ExchangeID
            intMarketId = ScriptDetail.MarketId
        ElseIf launch Then
            intExchangeID = 1
            intMarketId = 1
        Else
            intExchangeID = ExchangeID
            intMarketId = UtilityMember.GetMarketId(cboMkt.Text)
        End If
        'Changed on SelectedIndexChanged

        If intExchangeID.Trim.Length > 0 Then
            If IsNumeric(intExchangeID) AndAlso intExchangeID > 0 Then
                If intMarketId.Trim.Length > 0 Then
                    If IsNumeric(intMarketId) AndAlso intMarketId > 0 Then

                        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
                            Dim intIndex As Integer = 0
                            intIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(intExchangeID & fUnderScore & intMarketId & fUnderScore)

                            ' A missing table unbinds and clears only the symbol box, and the code
                            ' box keeps its previous list.
                            If intIndex >= 0 Then
                                txtScriptID.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                ' Equity shows fSymbol. Other markets show fSpreadSymbol when
                                ' Token is above 50000000, the same threshold the selection
                                ' handlers use for spread lookups, and fSymbolRoot otherwise.
                                If intMarketId = MKT_EQUITY_VALUE Then
                                    txtScriptID.DisplayMember = fSymbol
                                Else
                                    If Token > 50000000 Then
                                        txtScriptID.DisplayMember = fSpreadSymbol
                                    Else
                                        txtScriptID.DisplayMember = fSymbolRoot
                                    End If

                                End If

                                txtscripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intIndex).Copy
                                ' isblntoken1 chooses whether the code box lists fToken or
                                ' fScripName. The selection handlers below pass this text to CLng
                                ' on ordinary tokens, so only the fToken view feeds them a number.
                                If isblntoken1 Then
                                    txtscripCode.DisplayMember = fToken
                                Else
                                    txtscripCode.DisplayMember = fScripName
                                End If
                            Else
                                txtScriptID.DataSource = Nothing
                                txtScriptID.Text = Nothing
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the market list through UtilityMember and then drops the markets this control does not
    ''' offer. Removing an item that is not in the list does nothing, so the list of removals is
    ''' safe whatever FillMarketCombo added.
    ''' </summary>
    Public Sub PopulateMarket()

        If Not UtilityMember Is Nothing Then
            If Not UtilityMember Is Nothing Then
                UtilityMember.FillMarketCombo(CType(cboMkt, ComboBox), False)
            End If
        End If

        cboMkt.Items.Remove(MKT_DEBT)
        cboMkt.Items.Remove(MKT_ITP)
        cboMkt.Items.Remove(MKT_EGR)
        cboMkt.Items.Remove(MKT_SLB)
        cboMkt.Items.Remove(MKT_OFS)
        cboMkt.Items.Remove(MKT_REPO)
        cboMkt.Items.Remove(MKT_COMMODITIES)
        cboMkt.Items.Remove(MKT_RFQ)
        cboMkt.Items.Remove(MKT_INDICES)
        ' NSE rows also lose the equity market, which leaves derivative and the other markets that
        ' were not removed.
        If ExchangeID = EX_NSE_VALUE Then
            cboMkt.Items.Remove(MKT_EQUITY)
        End If

    End Sub

    ''' <summary>
    ''' Loads the script for the chosen code and resets quantity to its board lot. Tokens from
    ''' 50000001 to 70000000 use the spread lookup with 200, and tokens above 70000000 use it with
    ''' 400. Other tokens use the ordinary lookup with the market id from cboMkt.
    ''' </summary>
    Private Sub txtscripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtscripCode.SelectedIndexChanged
        Try
            Dim intExchangeID As Integer = fINT_ZERO

            If txtscripCode.Enabled Then
                If txtscripCode.Text = fSTR_Empty Then
                    Return
                End If
                If txtscripCode.Text <> fSTR_Empty Then
                    ' The spread branches pass Token and the code box text. The ordinary branch
                    ' passes the code box text converted with CLng, so non-numeric text throws and
                    ' is swallowed silently by the empty catch.
                    If Token > 50000000 AndAlso Token <= 70000000 Then

                        intExchangeID = 200
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), CLng(Token), intExchangeID, txtscripCode.Text)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    ElseIf Token > 70000000 Then

                        intExchangeID = 400
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), CLng(Token), intExchangeID, txtscripCode.Text)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    Else
                        ' Non-equity markets also take the expiry from the contract. A script that
                        ' is not a ContractBase throws there after ScriptDetail and Qty were
                        ' already set.
                        intExchangeID = Integer.Parse(UtilityMember.GetMarketId(cboMkt.Text))
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(ExchangeID), CLng(txtscripCode.Text), intExchangeID, False)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as txtscripCode_SelectedIndexChanged, started by the symbol box but keyed on
    ''' Token and the code box text. It returns while the code box is empty.
    ''' </summary>
    Private Sub txtScriptID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScriptID.SelectedIndexChanged
        Try
            Dim intExchangeID As Integer = fINT_ZERO

            If txtScriptID.Enabled Then
                If txtscripCode.Text = fSTR_Empty Then
                    Return
                End If
                If txtscripCode.Text <> fSTR_Empty Then
                    If Token > 50000000 AndAlso Token <= 70000000 Then

                        intExchangeID = 200
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), CLng(Token), intExchangeID, txtscripCode.Text)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    ElseIf Token > 70000000 Then

                        intExchangeID = 400
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), CLng(Token), intExchangeID, txtscripCode.Text)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    Else

                        intExchangeID = Integer.Parse(UtilityMember.GetMarketId(cboMkt.Text))
                        Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(ExchangeID), CLng(txtscripCode.Text), intExchangeID, False)
                        ScriptDetail = lscp
                        Qty = ScriptDetail.BoardLotQuantity
                        If Not Market = MKT_EQUITY Then ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

                    End If
                End If
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only the commodities, currency, indices and derivative market names; any other
    ''' choice shows clstrNoEQD and returns without swapping pairs. Accepted choices bring one pair
    ''' to the front, send the rest back, and reload ScriptDetail from the front pair's code box
    ''' when that box has text.
    ''' </summary>
    Private Sub cboMkt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMkt.SelectedIndexChanged
        ' Callers clear changeMarket to set the market without any of the swapping or lookups
        ' below.
        If Not changeMarket Then Return
        If Not (cboMkt.Text = Market_Commodities.Market OrElse cboMkt.Text = Market_Currency.Market OrElse _
           cboMkt.Text = Market_Indices.Market) AndAlso cboMkt.Text <> Market_Derivative.Market Then

            MessageBox.Show(clstrNoEQD, UtilityUniserialVersionName)
            Return
        End If

        ' NSE derivatives use the dedicated NSE pair and look up by its code with the fixed NSE
        ' derivative constants.
        If ExchangeID = EX_NSE_VALUE AndAlso cboMkt.Text = MKT_DERIVATIVE Then

            Market = cboMkt.Text

            txtscripCode.SendToBack()
            txtScriptID.SendToBack()

            txtDerScripcode.BringToFront()
            txtDerScripID.BringToFront()

            txtDerScripcode.Enabled = True
            txtDerScripID.Enabled = True

            txtZALVITRODerScripCode.SendToBack()
            txtZALVITRODerScripId.SendToBack()
            txtBSEEQScripCode.SendToBack()
            txtBSEEQScripId.SendToBack()
            txtZALVITROCurrScripCode.SendToBack()
            txtZALVITROCurrScripID.SendToBack()

            ' ScriptDetail is replaced only when the front pair already holds a code. Otherwise
            ' the previous instrument stays, and it may belong to another market.
            If txtDerScripcode.Text.Trim.Length > 0 Then
                Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(CInt(EX_NSE_VALUE), CLng(txtDerScripcode.Text), CInt(MKT_DERIVATIVE_VALUE), False)
                ScriptDetail = lscp
            End If
        ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_DERIVATIVE Then

            Market = cboMkt.Text

            txtscripCode.SendToBack()
            txtScriptID.SendToBack()

            txtDerScripcode.SendToBack()
            txtDerScripID.SendToBack()

            txtZALVITRODerScripCode.Enabled = True
            txtZALVITRODerScripId.Enabled = True

            txtZALVITRODerScripCode.BringToFront()
            txtZALVITRODerScripId.BringToFront()
            txtBSEEQScripCode.SendToBack()
            txtBSEEQScripId.SendToBack()
            txtZALVITROCurrScripCode.SendToBack()
            txtZALVITROCurrScripID.SendToBack()

            If txtZALVITRODerScripCode.Text.Trim.Length > 0 Then
                Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(CInt(EX_ZALVITRO_VALUE), CLng(txtZALVITRODerScripCode.Text), CInt(MKT_DERIVATIVE_VALUE), False)
                ScriptDetail = lscp
            End If

            ' Only the visible pair keeps a tab stop, so Tab never lands on a box hidden behind
            ' it.
            txtZALVITRODerScripCode.TabStop = True
            txtZALVITRODerScripId.TabStop = True

            txtscripCode.TabStop = False
            txtScriptID.TabStop = False
            txtDerScripcode.TabStop = False
            txtDerScripID.TabStop = False

            txtBSEEQScripCode.TabStop = False
            txtBSEEQScripId.TabStop = False
            txtZALVITROCurrScripCode.TabStop = False
            txtZALVITROCurrScripID.TabStop = False

        ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_CURRENCY Then

            Market = cboMkt.Text

            txtscripCode.SendToBack()
            txtScriptID.SendToBack()
            txtDerScripcode.SendToBack()
            txtDerScripID.SendToBack()

            txtZALVITROCurrScripCode.Enabled = True
            txtZALVITROCurrScripID.Enabled = True

            txtZALVITRODerScripCode.SendToBack()
            txtZALVITRODerScripId.SendToBack()

            txtBSEEQScripCode.SendToBack()
            txtBSEEQScripId.SendToBack()
            txtZALVITROCurrScripCode.BringToFront()
            txtZALVITROCurrScripID.BringToFront()

            If txtZALVITROCurrScripCode.Text.Trim.Length > 0 Then
                Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(CInt(EX_ZALVITRO_VALUE), CLng(txtZALVITROCurrScripCode.Text), CInt(MKT_CURRENCY_VALUE), False)
                ScriptDetail = lscp
            End If

            txtZALVITRODerScripCode.TabStop = False
            txtZALVITRODerScripId.TabStop = False

            txtscripCode.TabStop = False
            txtScriptID.TabStop = False
            txtDerScripcode.TabStop = False
            txtDerScripID.TabStop = False

            txtBSEEQScripCode.TabStop = False
            txtBSEEQScripId.TabStop = False
            txtZALVITROCurrScripCode.TabStop = True
            txtZALVITROCurrScripID.TabStop = True

        ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_EQUITY Then

            Market = cboMkt.Text

            txtscripCode.SendToBack()
            txtScriptID.SendToBack()
            txtDerScripcode.SendToBack()
            txtDerScripID.SendToBack()

            txtZALVITRODerScripCode.SendToBack()
            txtZALVITRODerScripId.SendToBack()

            txtBSEEQScripCode.Enabled = True
            txtBSEEQScripId.Enabled = True

            txtBSEEQScripCode.BringToFront()
            txtBSEEQScripId.BringToFront()

            txtZALVITROCurrScripCode.SendToBack()
            txtZALVITROCurrScripID.SendToBack()

            txtZALVITRODerScripCode.TabStop = False
            txtZALVITRODerScripId.TabStop = False
            txtscripCode.TabStop = False
            txtScriptID.TabStop = False
            txtDerScripcode.TabStop = False
            txtDerScripID.TabStop = False

            txtBSEEQScripCode.TabStop = True
            txtBSEEQScripId.TabStop = True

            txtZALVITROCurrScripCode.TabStop = False
            txtZALVITROCurrScripID.TabStop = False


            If txtBSEEQScripCode.Text.Trim.Length > 0 Then
                Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(CInt(EX_ZALVITRO_VALUE), CLng(txtBSEEQScripCode.Text), CInt(MKT_EQUITY_VALUE), False)
                ScriptDetail = lscp
            End If
            ExpiryDate = fSTR_Empty

        Else
            ' Every other accepted market uses the general pair and rebinds it from cboMkt's
            ' market id, with tokens shown in the code box.
            txtscripCode.BringToFront()
            txtScriptID.BringToFront()

            ' reset other sliders to its inital place
            txtZALVITROCurrScripCode.SendToBack()
            txtZALVITROCurrScripID.SendToBack()
            txtDerScripcode.SendToBack()
            txtDerScripID.SendToBack()

            txtZALVITRODerScripCode.SendToBack()
            txtZALVITRODerScripId.SendToBack()

            txtBSEEQScripCode.SendToBack()
            txtBSEEQScripId.SendToBack()

            txtZALVITROCurrScripCode.SendToBack()
            txtZALVITROCurrScripID.SendToBack()

            txtZALVITRODerScripCode.TabStop = False
            txtZALVITRODerScripId.TabStop = False

            txtscripCode.TabStop = True
            txtScriptID.TabStop = True
            txtDerScripcode.TabStop = False
            txtDerScripID.TabStop = False

            txtBSEEQScripCode.TabStop = False
            txtBSEEQScripId.TabStop = False
            txtZALVITROCurrScripCode.TabStop = False
            txtZALVITROCurrScripID.TabStop = False

            'Make it populate with the right symbol root if it changes the market
            PopulateSymbols(True, True)
        End If

    End Sub

    Private Sub txtDerScripcode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDerScripcode.SelectedIndexChanged


    End Sub
    Private Sub txtDerScripID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDerScripID.SelectedIndexChanged

    End Sub

#End Region

#Region "For ZALVITRO EQ"
    ''' <summary>
    ''' Selecting a ZALVITRO equity token loads the script, resets quantity to its board lot, clears
    ''' expiry and writes the symbol into the partner box. Empty text and guarded changes return
    ''' first, and all errors are swallowed.
    ''' </summary>
    Private Sub txtBSEEQScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSEEQScripCode.SelectedIndexChanged
        Try
            If txtBSEEQScripCode.Text = fSTR_Empty Then
                Return
            End If
            ' The flag is set while the Populate methods bind and while a partner box is written,
            ' so those changes start no lookup.
            If isCUSChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(txtBSEEQScripCode.Text), Integer.Parse(MKT_EQUITY_VALUE), False)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = fSTR_Empty
            ' The flag is set around the mirror write so that the partner handler returns at once
            ' instead of repeating the lookup.
            isCUSChangeFromScreens = True
            txtBSEEQScripId.Text = ScriptDetail.Symbol
            isCUSChangeFromScreens = False
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The symbol-side handler. It looks the script up by symbol text through UtilityScriptMember
    ''' with ISIN_CODE, mirrors the token into the code box under the same guard, and then calls
    ''' ShowQtyAndTktSz.
    ''' </summary>
    Private Sub txtBSEEQScripId_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSEEQScripId.SelectedIndexChanged
        Try
            If txtBSEEQScripId.Text = fSTR_Empty Then
                Return
            End If
            If isCUSChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = UtilityScriptMember.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), txtBSEEQScripId.Text.Trim, ISIN_CODE)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = fSTR_Empty
            isCUSChangeFromScreens = True
            txtBSEEQScripCode.Text = ScriptDetail.Token
            isCUSChangeFromScreens = False
            ' Only symbol-side selections call ShowQtyAndTktSz; picking by token in any of the
            ' three ZALVITRO pairs does not.
            ShowQtyAndTktSz(lscp)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "For ZALVITRO Dervatives"
    ''' <summary>
    ''' Token-side handler for ZALVITRO derivatives. The script must be a ContractBase for the
    ''' expiry cast, or the catch swallows the error after ScriptDetail and Qty were already
    ''' updated.
    ''' </summary>
    Private Sub txtZALVITRODerScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZALVITRODerScripCode.SelectedIndexChanged
        Try
            If txtZALVITRODerScripCode.Text = fSTR_Empty Then
                Return
            End If
            If isDERChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(txtZALVITRODerScripCode.Text), Integer.Parse(MKT_DERIVATIVE_VALUE), False)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate

            isDERChangeFromScreens = True
            txtZALVITRODerScripId.Text = ScriptDetail.Symbol
            isDERChangeFromScreens = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Symbol-side handler for ZALVITRO derivatives. It looks up by symbol with COMMON_CONTRACT,
    ''' mirrors the token under isDERChangeFromScreens, and then calls ShowQtyAndTktSz.
    ''' </summary>
    Private Sub txtZALVITRODerScripId_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZALVITRODerScripId.SelectedIndexChanged
        Try
            If txtZALVITRODerScripId.Text = fSTR_Empty Then
                Return
            End If
            If isDERChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = mobjUtilityScip.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), Integer.Parse(MKT_DERIVATIVE_VALUE), txtZALVITRODerScripId.Text.Trim, COMMON_CONTRACT)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate
            isDERChangeFromScreens = True
            txtZALVITRODerScripCode.Text = ScriptDetail.Token
            isDERChangeFromScreens = False
            ShowQtyAndTktSz(lscp)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "For ZALVITRO Currency"
    ''' <summary>
    ''' Token-side handler for ZALVITRO currency. It follows the same order as the derivative
    ''' version: lookup, board-lot quantity, contract expiry, then the guarded mirror of the symbol.
    ''' </summary>
    Private Sub txtZALVITROCurrScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZALVITROCurrScripCode.SelectedIndexChanged
        Try
            If txtZALVITROCurrScripCode.Text = fSTR_Empty Then
                Return
            End If
            If isCDSChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(txtZALVITROCurrScripCode.Text), Integer.Parse(MKT_CURRENCY_VALUE), False)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate
            isCDSChangeFromScreens = True
            txtZALVITROCurrScripID.Text = ScriptDetail.Symbol
            isCDSChangeFromScreens = False
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Symbol-side handler for ZALVITRO currency. It looks up with COMMON_CONTRACT, mirrors the
    ''' token under isCDSChangeFromScreens, and calls ShowQtyAndTktSz.
    ''' </summary>
    Private Sub txtZALVITROCurrScripID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZALVITROCurrScripID.SelectedIndexChanged
        Try
            If txtZALVITROCurrScripID.Text = fSTR_Empty Then
                Return
            End If
            If isCDSChangeFromScreens Then Return
            BuySell = cbobuysell.Text
            Dim lscp As IScript = mobjUtilityScip.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), Integer.Parse(MKT_CURRENCY_VALUE), txtZALVITROCurrScripID.Text.Trim, COMMON_CONTRACT)
            ScriptDetail = lscp
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lscp, ContractBase).DisplayExpiryDate
            isCDSChangeFromScreens = True
            txtZALVITROCurrScripCode.Text = ScriptDetail.Token
            isCDSChangeFromScreens = False
            ShowQtyAndTktSz(lscp)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Builds two keys from the script: Id, ExchangeId and MarketId joined by fPipe, and MarketId
    ''' and Id joined by fColon with the exchange string. It sends the first key to the server only
    ''' when LMMBid returns text for the second.
    ''' </summary>
    Private Sub ShowQtyAndTktSz(ByVal lScript As IScript)
        Dim strmsg As String = CStr(lScript.Id) & fPipe & CStr(lScript.ExchangeId) & fPipe & CStr(lScript.MarketId)
        Dim strExchangeMarket As String = CStr(lScript.MarketId) & fColon & CStr(lScript.Id) & fColon & UtilityMember.GetExchangeString(CStr(lScript.ExchangeId))
        Dim strmsgOC As String = fSTR_Empty
        Dim sbuld As New StringBuilder
        ' LMMBid's result only decides whether to send; its text is not put in the message.
        strmsgOC = LMMBid(enumLMMFEDealerHoliday.HOLIDAY, True, strExchangeMarket)
        If Not String.IsNullOrWhiteSpace(strmsgOC) Then
            sbuld.Append(strmsg)
            sbuld.Append(fNEWLINECHARS)
        End If
        ' The builder holds text only when the LMMBid check above passed, so this test sends
        ' exactly in that case.
        If Not String.IsNullOrWhiteSpace(sbuld.ToString) Then
            ' The message is BOLT_USER_VALUE, the user id, fUnderScore, the login key value,
            ' fUnderScore, and the piped script key followed by fNEWLINECHARS.
            Dim msg As String = BOLT_USER_VALUE & CStr(objUserDetail.UserId) & fUnderScore & objLoginDetail.LoginKeyValue & fUnderScore & sbuld.ToString
            SendToServer(msg)
        End If
    End Sub
End Class
