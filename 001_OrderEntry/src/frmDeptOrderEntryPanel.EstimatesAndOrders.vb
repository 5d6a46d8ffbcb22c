' Builds and validates debt (bond) order entries in a panel, deriving the accrued interest,
' nominal value, estimated consideration and estimated yield to maturity from the selected bond
' contract and the typed quantity and price. AddOrder or EditOrder starts a session: it clears the
' fields, stores the order object in mobjDeptOrderEntry, sets the mode, colours the panel by
' buy/sell side and requests a sequence number. Selecting a security or an ISIN looks up the bond,
' refills its fields and swaps the stored contract, and a segment change requests a new sequence
' number. The deal button validates the fields, copies them into the order object and hides the
' panel. Handlers return early while mblnloadcomplete is False, so programmatic clearing does not
' start recalculation.
Imports BoltClientPanels
Imports Constants
Imports GUI
Imports KeyMapsHandler
Imports MarketWatch
Imports NetworkClientRequestsStore
Imports Trading
Imports UserPreference
Imports Utilities.UtilityOperations
Imports Utilities.UtilityValidateChar
Imports System.Web
Imports Constants.General

Partial Public Class frmDeptOrderEntryPanel
    Inherits cmpForm
    ''' <summary>
    ''' Order being added or edited; its DeptContract is the bond that every estimate and validation
    ''' reads, and PopulateObject writes the form's values back into it.
    ''' </summary>
    Private mobjDeptOrderEntry As OrderEntry.DeptOrderEntry
    ''' <summary>
    ''' Gate for the event handlers: while False they do nothing. BindComboItemssub and
    ''' clearEstimateField turn it off while they blank fields.
    ''' </summary>
    Private mblnloadcomplete As Boolean

    ''' <summary>
    ''' Recomputes the estimate boxes from quantity, price and the current contract; it needs a
    ''' non-empty price and a contract, and nothing is done while loading.
    ''' </summary>
    Private Sub calculateEstimates(ByVal sender As Object, ByVal e As EventArgs)

        If mblnloadcomplete Then
            If Me.txtPrice.Text.Trim() <> "" Then
                ' Consideration needs both quantity and contract; the yield block below needs only
                ' price and contract.
                If Me.txtQty.Text.Trim() <> "" AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then


                    ' Accrued interest scales with quantity, e.g. quantity 10 and Accrued_Interest
                    ' 0.5 give 5. This value feeds the consideration and yield formulas below.
                    Me.txtACI.Text = CDec(Me.txtQty.Text) * Me.mobjDeptOrderEntry.DeptContract.Accrued_Interest
                    ' Wholesale orders derive the nominal amount as quantity times face value;
                    ' retail nominal is set in BindTextofEditOrder instead.
                    If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Wholesale Then
                        If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                            Me.txtEnterPrice.Text =
                              CDec(Me.txtQty.Text) * Me.mobjDeptOrderEntry.DeptContract.FaceValue
                        End If
                    End If

                    If Me.txtACI.Text.Trim() <> "" Then
                        If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Wholesale Then
                            ' Wholesale consideration is quantity times price plus accrued
                            ' interest, e.g. 10 * 98.5 + 5 = 990.
                            Me.txtEstConsideration.Text = (CDec(Me.txtQty.Text) * CDec(Me.txtPrice.Text)) + CDec(Me.txtACI.Text)
                        Else
                            ' Non-wholesale consideration treats price as a percentage of face
                            ' value, e.g. face 1000, price 98.5, quantity 10 gives 1000 * 98.5 *
                            ' 10 / 100 = 9850, plus accrued interest.
                            Me.txtEstConsideration.Text =
                             ((Me.mobjDeptOrderEntry.DeptContract.FaceValue * CDec(Me.txtPrice.Text)) * CDbl(Me.txtQty.Text) / 100) + CDec(Me.txtACI.Text)
                        End If

                    End If

                End If

                If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    ' LongExpiryDate holds minutes counted from 1970-01-01, so adding them to that
                    ' date gives the maturity date.
                    Dim d As Date = New Date(1970, 1, 1)
                    d = d.AddMinutes(Me.mobjDeptOrderEntry.DeptContract.LongExpiryDate)
                    ' Days from tomorrow to maturity; this count is the time term in every yield
                    ' formula below.
                    Dim NoOfDays As Integer = DateDiff(DateInterval.Day, Now().AddDays(1), d, FirstDayOfWeek.Sunday,
                                  FirstWeekOfYear.Jan1)
                    Dim YTMValue As Decimal
                    ' A zero day count is raised to 1 because the yield formulas divide by
                    ' NoOfDays; negative counts are left unchanged.
                    If NoOfDays = 0 Then
                        NoOfDays = 1
                    End If

                    ' Zero-coupon standard has no yield estimate and is shown as 0.
                    If Me.mobjDeptOrderEntry.DeptContract.Standard = DebtStandard.IPZCB Then
                        Me.txtEstYieldtoMaturityPercent.Text = 0
                    Else
                        If Me.mobjDeptOrderEntry.DeptContract.Standard = DebtStandard.ArithmeticMean Then

                            ' Cut-off date is today plus the interest-payment period in months; if
                            ' the period does not convert to an integer, the cut-off stays at
                            ' today.
                            Dim expiryDate As Date = Now()
                            Dim CouponRate As Decimal

                            If CStr(Me.mobjDeptOrderEntry.DeptContract.IP_Period) <> Constants.General.EMPTY_STRING Then
                                Try
                                    expiryDate = expiryDate.AddMonths(CInt(CStr(Me.mobjDeptOrderEntry.DeptContract.IP_Period)))
                                Catch ex2 As Exception

                                End Try


                            End If
                            ' Redemption amount per 100 plus one coupon, e.g. coupon 5 gives 105.
                            CouponRate = 100 + Me.mobjDeptOrderEntry.DeptContract.Coupon
                            ' Maturity before the next interest period uses a simple short-period
                            ' yield; later maturities use the approximate annualised formula in
                            ' the Else branch.
                            If d < expiryDate Then

                                If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Wholesale Then
                                    ' Wholesale price plus accrued interest is expressed per 100
                                    ' of face value.
                                    YTMValue = ((CDec(Me.txtPrice.Text) + CDec(Me.txtACI.Text)) * 100) /
                                   (Me.mobjDeptOrderEntry.DeptContract.FaceValue)
                                ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Retail Then
                                    YTMValue = CDec(Me.txtPrice.Text) +
                                   CDec(Me.txtACI.Text) * 100 / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                                End If

                                ' Short-period yield annualises the gain from the price to
                                ' CouponRate over the remaining days, e.g. CouponRate 105,
                                ' YTMValue 100, 73 days gives 5 * 365 * 100 / (100 * 73) = 25.
                                Me.txtEstYieldtoMaturityPercent.Text = (((CouponRate - YTMValue) * 365 * 100) /
                                                                        (YTMValue * NoOfDays))

                            Else
                                ' Remaining life in years, e.g. 730 days gives 2.
                                Dim N As Decimal = NoOfDays / 365
                                Dim CleanPriceCopy As Decimal
                                If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Retail Then
                                    ' Retail price is a percentage of face, so this turns it into
                                    ' an amount, e.g. 98 with face 1000 gives 980.
                                    CleanPriceCopy = (CDbl(Me.txtPrice.Text) * Me.mobjDeptOrderEntry.DeptContract.FaceValue) / 100
                                    ' Approximate yield is the annual coupon amount plus the
                                    ' yearly share of the discount, over the average of face and
                                    ' price: coupon 5, face 1000, price 980, N 2 gives 100 * (50 +
                                    ' 10) / 990 ≈ 6.0606.
                                    Me.txtEstYieldtoMaturityPercent.Text =
                                   (100 * (((Me.mobjDeptOrderEntry.DeptContract.Coupon *
                                             Me.mobjDeptOrderEntry.DeptContract.FaceValue) / 100) +
                                            ((Me.mobjDeptOrderEntry.DeptContract.FaceValue - CleanPriceCopy) / N)) /
                                  ((Me.mobjDeptOrderEntry.DeptContract.FaceValue + CleanPriceCopy) / 2))
                                ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Wholesale Then
                                    CleanPriceCopy = (CDbl(Me.txtPrice.Text) * 100) / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                                    ' Wholesale variant of the same approximation, with the
                                    ' entered price used directly as the amount compared with face
                                    ' value.
                                    Me.txtEstYieldtoMaturityPercent.Text =
                                   (100 * (((Me.mobjDeptOrderEntry.DeptContract.Coupon *
                                             Me.mobjDeptOrderEntry.DeptContract.FaceValue) / 100) +
                                            ((Me.mobjDeptOrderEntry.DeptContract.FaceValue - CDec(Me.txtPrice.Text)) _
                                             / N)) /
                                  ((Me.mobjDeptOrderEntry.DeptContract.FaceValue + CDec(Me.txtPrice.Text)) / 2))
                                End If
                                ' Only this long-period branch is rounded to four decimals before
                                ' display.
                                Me.txtEstYieldtoMaturityPercent.Text =
                      FormatNumber(Me.txtEstYieldtoMaturityPercent.Text, 4, TriState.UseDefault, TriState.UseDefault,
                                   TriState.UseDefault)

                            End If

                        ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard = DebtStandard.ExternalIRR Then
                            Dim cleanPriceCopy As Decimal

                            If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Retail Then
                                ' ExternalIRR needs a price per 100: retail prices already are,
                                ' while wholesale prices are rescaled by face value, e.g. 990 with
                                ' face 1000 gives 99.
                                cleanPriceCopy = CDec(Me.txtPrice.Text)
                            ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Wholesale Then
                                cleanPriceCopy = CDbl(Me.txtPrice.Text) * 100 / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                            End If
                            ' Discount to 100 annualised over the remaining days, e.g. price 99
                            ' and 73 days give 1 * 36500 / (99 * 73) ≈ 5.05.
                            Me.txtEstYieldtoMaturityPercent.Text =
                         ((100 - cleanPriceCopy) * 365 * 100) / (cleanPriceCopy * NoOfDays)

                        End If
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Only re-applies the retention date for the chosen retention status once loading is finished.
    ''' </summary>
    Private Sub calculatePercentage(ByVal sender As Object, ByVal e As EventArgs)
        If mblnloadcomplete Then
            Me.SetRetentionDate(Me.cmbOrderRetentionStatus.Text)
        End If
    End Sub

    ''' <summary>
    ''' Handles a change of security: looks up the bond by symbol, refreshes its fields, replaces
    ''' the stored contract and sets the coupon and yield display for the bond's standard.
    ''' </summary>
    Private Sub getDeptContract(ByVal sender As Object, ByVal e As EventArgs)

        Dim trace As New StackTrace()
        Dim oNewDeptBond As Utilities.BOND
        Dim oldSegment As String = Nothing

        If mblnloadcomplete Then
            ' Continues unless the current call stack text contains both the SelectedIndexChanged
            ' and the TextChanged names.
            If Not trace.ToString().Contains(NameOf(ComboBox.SelectedIndexChanged)) OrElse _
                 Not trace.ToString().Contains(NameOf(ComboBox.TextChanged)) Then

                ' Clears quantity, prices and estimates because they belong to the previous bond.
                Me.clearEstimateField()

                ' The debt market uses the regular bond lookup; any other market uses the T0
                ' lookup.
                If DearlingDeskTools.DearlingDeskTools.GetMarketId(Me.cmbEnterMarket.Text) = MKT_DEBT_VALUE Then
                    oNewDeptBond = DeptOrderBuySell.GetDeptBond(Me.cmbEnterSecurity.Text)
                Else
                    oNewDeptBond = DeptOrderBuySell.GetDeptBondT0(Me.cmbEnterSecurity.Text)
                End If

                If Not oNewDeptBond Is Nothing Then
                    Me.cmbEnterISIN.Text = oNewDeptBond.ISIN
                    Me.txtACI.Text = oNewDeptBond.Accrued_Interest
                    Me.txtStockFaceValue.Text = oNewDeptBond.FaceValue

                    ' Segment is shown as text; PopulateObject later compares this text with
                    ' Literals.Retail.
                    If oNewDeptBond.Segment = DebtSegment.Retail Then
                        Me.txtDisponible.Text = Literals.Retail
                    ElseIf oNewDeptBond.Segment = DebtSegment.Wholesale Then
                        Me.txtDisponible.Text = Literals.Wholesale
                    End If

                    ' Requests a new sequence number when the new bond is in a different segment
                    ' from the current contract.
                    If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                        If Me.mobjDeptOrderEntry.DeptContract.Segment <> oNewDeptBond.Segment Then
                            Me.GetSequenceNumber()
                        End If
                    End If
                End If

                If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    ' Segment is kept before replacement so the change can be detected after the
                    ' new contract is stored.
                    oldSegment = Me.mobjDeptOrderEntry.DeptContract.Segment
                End If

                ' Assigned even when the lookup returned Nothing, which stops calculateEstimates
                ' and hides the standard-specific setup below.
                Me.mobjDeptOrderEntry.DeptContract = oNewDeptBond

                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    If Me.mobjDeptOrderEntry.DeptContract.Segment <> oldSegment Then
                        Me.GetSequenceNumber()
                    End If
                End If

            End If

            ' Coupon group, yield label and ACI depend on the bond standard, compared here after
            ' trimming and upper-casing.
            If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                If Me.mobjDeptOrderEntry.DeptContract.Standard.Trim().ToUpper() = DebtStandard.IPZCB Then
                    ' Zero-coupon bonds have no coupon or accrued interest, so both estimates are
                    ' forced to 0.
                    Me.groupboxCoupon.Visible = False
                    Me.lblEstYieldtoMaturityPercent.Visible = False
                    Me.txtEstYieldtoMaturityPercent.Text = 0
                    Me.txtACI.Text = 0
                    Me.lblCoupon.Text = Labels.ZeroCoupon

                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard.Trim().ToUpper() = DebtStandard.ArithmeticMean Then
                    Me.groupboxCoupon.Visible = True
                    Me.lblEstYieldtoMaturityPercent.Visible = True
                    Me.lblCoupon.Text = Labels.CouponRate
                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard.Trim().ToUpper() = DebtStandard.ExternalIRR Then
                    Me.groupboxCoupon.Visible = True
                    ' ExternalIRR keeps the coupon group but hides the yield label and zeroes
                    ' accrued interest.
                    Me.lblEstYieldtoMaturityPercent.Visible = False
                    Me.txtACI.Text = 0
                    Me.lblCoupon.Text = Labels.CouponRate
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up a bond by ISIN for the debt market or the T0 market, fills symbol, ACI, face value
    ''' and segment, and requests a sequence number when the segment changes; unlike getDeptContract
    ''' it does not adjust the coupon display.
    ''' </summary>
    Private Sub getStockByISIN(ByVal sender As Object, ByVal e As EventArgs)
        Dim trace As New StackTrace()
        Dim oNewDeptBond As Utilities.BOND
        Dim oldSegment As String = Nothing

        If mblnloadcomplete Then
            If Not trace.ToString().Contains(NameOf(ComboBox.SelectedIndexChanged)) OrElse _
                 Not trace.ToString().Contains(NameOf(ComboBox.TextChanged)) Then
                Me.clearEstimateField()

                If DearlingDeskTools.DearlingDeskTools.GetMarketId(Me.cmbEnterMarket.Text) = MKT_DEBT_VALUE Then
                    oNewDeptBond = DeptOrderBuySell.GetDeptBondOnISIN(Me.cmbEnterISIN.Text)
                Else
                    oNewDeptBond = DeptOrderBuySell.GetDeptBondT0OnISIN(Me.cmbEnterISIN.Text)
                End If


                If Not oNewDeptBond Is Nothing Then
                    Me.cmbEnterSecurity.Text = oNewDeptBond.Symbol
                    Me.txtACI.Text = oNewDeptBond.Accrued_Interest
                    Me.txtStockFaceValue.Text = oNewDeptBond.FaceValue

                    If oNewDeptBond.Segment = DebtSegment.Retail Then
                        Me.txtDisponible.Text = Literals.Retail
                    ElseIf oNewDeptBond.Segment = DebtSegment.Wholesale Then
                        Me.txtDisponible.Text = Literals.Wholesale
                    End If

                End If

                If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    oldSegment = Me.mobjDeptOrderEntry.DeptContract.Segment
                End If

                ' Stored contract is replaced even when no bond matched the ISIN.
                Me.mobjDeptOrderEntry.DeptContract = oNewDeptBond

                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    If Me.mobjDeptOrderEntry.DeptContract.Segment <> oldSegment Then
                        Me.GetSequenceNumber()
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens an existing order for modification; the order object must already hold a contract
    ''' because BindTextofEditOrder reads it.
    ''' </summary>
    Public Sub EditOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        Me.BindComboItemssub()
        Me.mobjDeptOrderEntry = pobjDeptOrderEntry
        ' Mode is set before ChangeBackColor so the side label shows the modification text.
        Me.mobjDeptOrderEntry.Mode = TradeMode.Edit
        ' Security, ISIN, back-office user, client type, settlement and code are locked while
        ' editing.
        Me.EnableControls(False)
        GetSequenceNumber()
        Me.BindTextofEditOrder()
        Me.ChangeBackColor()

    End Sub

    ''' <summary>
    ''' Opens a blank order for the given side and market; the fields start empty unless the order
    ''' already has a contract.
    ''' </summary>
    Public Sub AddOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        Me.BindComboItemssub()
        Me.mobjDeptOrderEntry = pobjDeptOrderEntry
        Me.mobjDeptOrderEntry.Mode = TradeMode.Add

        If Not gobjUtilityLoginDetails Is Nothing Then
            Me.cntrlLoginBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        End If

        Me.EnableControls(True)
        Me.SetMarket(pobjDeptOrderEntry.Market)
        Me.ChangeBackColor()
        ' Retention date is set after the market so it reflects the retention status left in the
        ' combo.
        Me.SetRetentionDate(Me.cmbOrderRetentionStatus.Text)

        ' Sequence number and symbol, ISIN and ACI are filled only when the caller supplied a
        ' contract; otherwise selecting a security triggers the same steps.
        If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
            GetSequenceNumber()
            getTextFromCombos()
        End If
    End Sub

    ''' <summary>
    ''' Resets every entry field to empty or default with the load gate off, so handlers that check
    ''' mblnloadcomplete do not recalculate from half-cleared values.
    ''' </summary>
    Private Sub BindComboItemssub()
        Me.mblnloadcomplete = False

        Me.cmbEnterSecurity.Text = Constants.General.EMPTY_STRING
        Me.cmbEnterISIN.Text = Constants.General.EMPTY_STRING
        Me.txtEnterPrice.Text = Constants.General.EMPTY_STRING
        Me.txtQty.Text = Constants.General.EMPTY_STRING
        Me.txtPrice.Text = Constants.General.EMPTY_STRING
        Me.cmbSettlementType.Text = Constants.General.EMPTY_STRING
        Me.txtDisclosedNomValue.Text = Constants.General.EMPTY_STRING
        Me.txtDisclosedQty.Text = Constants.General.EMPTY_STRING
        Me.cmbOrderRetentionStatus.Text = Constants.General.EMPTY_STRING
        Me.dtpDateTime.Value = System.DateTime.Now()
        Me.txtACI.Text = Constants.General.EMPTY_STRING
        Me.txtEstConsideration.Text = Constants.General.EMPTY_STRING
        Me.txtEstYieldtoMaturityPercent.Text = Constants.General.EMPTY_STRING
        Me.chkCode.Checked = False
        Me.txtNegClient.Enabled = False
        Me.mblnloadcomplete = True
    End Sub

    ''' <summary>
    ''' Blanks only the quantity, price, disclosed and estimate fields, keeping the security, ISIN
    ''' and order settings, with the load gate off during the clearing.
    ''' </summary>
    Private Sub clearEstimateField()
        Me.mblnloadcomplete = False
        Me.txtEnterPrice.Text = Constants.General.EMPTY_STRING
        Me.txtQty.Text = Constants.General.EMPTY_STRING
        Me.txtPrice.Text = Constants.General.EMPTY_STRING
        Me.txtDisclosedNomValue.Text = Constants.General.EMPTY_STRING
        Me.txtDisclosedQty.Text = Constants.General.EMPTY_STRING
        Me.txtACI.Text = Constants.General.EMPTY_STRING
        Me.txtEstConsideration.Text = Constants.General.EMPTY_STRING
        Me.txtEstYieldtoMaturityPercent.Text = Constants.General.EMPTY_STRING
        Me.mblnloadcomplete = True
    End Sub

    ''' <summary>
    ''' Reset is done before request so a new number replaces any earlier one.
    ''' </summary>
    Private Sub GetSequenceNumber()
        Me.ResetSequenceNumber()
        Me.RequestSequenceNumber()
    End Sub

    ''' <summary>
    ''' Copies symbol, ISIN and accrued interest from the stored contract, which must not be
    ''' Nothing.
    ''' </summary>
    Private Sub getTextFromCombos()
        Me.cmbEnterSecurity.Text = Me.mobjDeptOrderEntry.DeptContract.Symbol
        Me.cmbEnterISIN.Text = Me.mobjDeptOrderEntry.DeptContract.ISIN
        Me.txtACI.Text = Me.mobjDeptOrderEntry.DeptContract.Accrued_Interest
    End Sub

#Region "OrderDeptBind method and TradeMode Edit"

    ''' <summary>
    ''' Fills the form from an existing order; the cascading combos are set up first, then the
    ''' market and contract fields, then the values.
    ''' </summary>
    Private Sub BindTextofEditOrder()
        Call Me.CascadingCombosDeptOrderSide()

        Me.cmbEnterMarket.Text = Me.mobjDeptOrderEntry.Market

        Call Me.getTextFromCombos()

        Me.txtEnterPrice.Text = Me.mobjDeptOrderEntry.Value
        Me.txtQty.Text = Me.mobjDeptOrderEntry.VolumeRemaining
        Me.txtPrice.Text = Me.mobjDeptOrderEntry.Price

        Me.cntrlLoginBackOfficeId.SetTxtBackOfficeId = Me.mobjDeptOrderEntry.BackOfficeId
        Me.cmbEnterClientType.Text = Me.mobjDeptOrderEntry.ClientType

        Me.chkAON.Checked = Me.mobjDeptOrderEntry.AON


        Me.txtDisclosedQty.Text = Me.mobjDeptOrderEntry.DisclosedVolume
        Me.txtDisclosedNomValue.Text = Me.mobjDeptOrderEntry.DisclosedValue

        Me.cmbOrderRetentionStatus.Text = Me.mobjDeptOrderEntry.OrderRetentionStatus
        ' Retention date controls are set for the status before the stored date is applied to the
        ' picker.
        Me.SetRetentionDate(Me.cmbOrderRetentionStatus.Text)

        If Me.mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_DATE Then
            ' GoodTillDate is stored as seconds after General.EMPTY_DATE for both date and time
            ' retention; PopulateObject writes it back the same way.
            Me.dtpDateTime.Value = CDate(General.EMPTY_DATE).AddSeconds(Me.mobjDeptOrderEntry.GoodTillDate)
        ElseIf Me.mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_TIME Then
            Me.dtpDateTime.Value = CDate(General.EMPTY_DATE).AddSeconds(Me.mobjDeptOrderEntry.GoodTillDate)
        End If

        ' Called directly so the estimates appear without waiting for a user edit.
        Me.calculateEstimates(Nothing, Nothing)

        ' Retail nominal value is quantity times face value, e.g. quantity 3 with face 1000 gives
        ' 3000; disclosed nominal follows the same rule.
        If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Retail Then
            Me.txtEnterPrice.Text = CDbl(Me.txtQty.Text()) * Me.mobjDeptOrderEntry.DeptContract.FaceValue
            If Not String.IsNullOrWhiteSpace(Me.txtDisclosedQty.Text) Then
                Me.txtDisclosedNomValue.Text =
                 CDbl(Me.txtDisclosedQty.Text) * Me.mobjDeptOrderEntry.DeptContract.FaceValue
            End If

        End If
    End Sub

    ''' <summary>
    ''' Switches the controls that identify the bond, user, client and settlement, which stay locked
    ''' during an edit.
    ''' </summary>
    Private Sub EnableControls(ByVal IsEnable As Boolean)

        Me.cmbEnterSecurity.Enabled = IsEnable
        Me.cmbEnterISIN.Enabled = IsEnable
        Me.cntrlLoginBackOfficeId.Enabled = IsEnable
        Me.cmbEnterClientType.Enabled = IsEnable
        Me.cmbSettlementType.Enabled = IsEnable
        Me.chkCode.Enabled = IsEnable

    End Sub

#End Region

#Region "PopulateTexts when Order Side Tab"

    ''' <summary>
    ''' Colours the panel by order side: navy with white text for buy, red with black text for sell.
    ''' </summary>
    Private Sub ChangeBackColor()
        Me.SuspendLayout()

        If Me.mobjDeptOrderEntry.BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper() Then
            ' Colour is compared by name so the form is repainted only when the side actually
            ' changes.
            If Not Me.BackColor.Name = Color.Navy.Name Then
                Me.BackColor = Color.Navy
                Me.ForeColor = Color.White
                Me.lblOrderSide.ForeColor = Color.Black
            End If
            Me.lblOrderSide.Text = Literals.Compra
        ElseIf Me.mobjDeptOrderEntry.BuySellIndicator.ToUpper() = Constants.General.SELL.ToUpper() Then
            If Not Me.BackColor.Name = Color.Red.Name Then
                Me.BackColor = Color.Red
                Me.ForeColor = Color.Black
                Me.lblOrderSide.ForeColor = Color.Black
            End If
            Me.lblOrderSide.Text = Literals.Venta
        End If

        ' Edit mode overrides the side text with the modification label.
        If Me.mobjDeptOrderEntry.Mode = TradeMode.Edit Then
            Me.lblOrderSide.Text = Literals.Modificacion
        End If

        Me.ResumeLayout()
    End Sub

#End Region

#Region "Populate object"

    ''' <summary>
    ''' Copies the form values into the order object; destination, exchange, source and market are
    ''' fixed constants rather than form values.
    ''' </summary>
    Private Sub PopulateObject()

        If Not Me.mobjDeptOrderEntry Is Nothing Then
            Me.mobjDeptOrderEntry.AON = Me.chkAON.Checked
            Me.mobjDeptOrderEntry.BackOfficeId = Me.cntrlLoginBackOfficeId.SubUserLoginId
            Me.mobjDeptOrderEntry.ClientType = Me.cmbEnterClientType.Text
            Me.mobjDeptOrderEntry.Destination = EX_ZALVITRO_VALUE
            Me.mobjDeptOrderEntry.DisclosedVolume = Me.txtDisclosedQty.Text
            Me.mobjDeptOrderEntry.EstConsideration = Me.txtEstConsideration.Text
            Me.mobjDeptOrderEntry.EstYieldToMaturity = Me.txtEstYieldtoMaturityPercent.Text
            Me.mobjDeptOrderEntry.Exchange = EX_ZALVITRO_VALUE
            Me.mobjDeptOrderEntry.Key = GetOrderKey()
            Me.mobjDeptOrderEntry.LoginId = Me.cntrlLoginBackOfficeId.SubUserLoginId
            Me.mobjDeptOrderEntry.Market = MKT_DEBT_VALUE
            Me.mobjDeptOrderEntry.Price = Me.txtPrice.Text

            Me.mobjDeptOrderEntry.OrderRetentionStatus = Me.cmbOrderRetentionStatus.Text
            If Me.mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_DATE Then
                ' Good-till-date keeps only the picker's date part, so the seconds count ends at
                ' midnight of that day.
                Me.mobjDeptOrderEntry.GoodTillDate = _
                     DateDiff(DateInterval.Second, CDate(General.EMPTY_DATE), _
                              Me.dtpDateTime.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            ElseIf Me.mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_TIME Then
                ' Good-till-time keeps the full date and time in the seconds count.
                Me.mobjDeptOrderEntry.GoodTillDate = _
                     DateDiff(DateInterval.Second, CDate(General.EMPTY_DATE), Me.dtpDateTime.Value, _
                              FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            ElseIf Me.mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.RETEN_IOC Then
                ' Immediate-or-cancel sets only this flag, and GoodTillDate is left as it was.
                Me.mobjDeptOrderEntry.ImmediateOrCancel = True
            End If

            ' Settlement combo text maps to T0, T1 or T2; any other text leaves SettlementType
            ' unchanged.
            If Me.cmbSettlementType.Text = DebtStandard.T0 Then
                Me.mobjDeptOrderEntry.SettlementType = BaseSettlementType.T0
            ElseIf Me.cmbSettlementType.Text = DebtStandard.T1 Then
                Me.mobjDeptOrderEntry.SettlementType = BaseSettlementType.T1
            ElseIf Me.cmbSettlementType.Text = DebtStandard.T2 Then
                Me.mobjDeptOrderEntry.SettlementType = BaseSettlementType.T2
            End If

            Me.mobjDeptOrderEntry.Source = EX_ZALVITRO_VALUE
            Me.mobjDeptOrderEntry.UserId = Me.cntrlLoginBackOfficeId.SubSelectedUserID
            Me.mobjDeptOrderEntry.Value = Me.txtEnterPrice.Text
            If Not String.IsNullOrWhiteSpace(Me.txtDisclosedNomValue.Text()) Then
                ' For retail bonds the disclosed volume comes from the disclosed nominal value,
                ' e.g. 5000 / 1000 = 5, and replaces the value copied earlier from the disclosed
                ' quantity box.
                If Me.txtDisponible.Text.Trim().ToUpper() = Literals.Retail.Trim().ToUpper() Then
                    Me.mobjDeptOrderEntry.DisclosedValue = CDec(Me.txtDisclosedNomValue.Text)
                    Me.mobjDeptOrderEntry.DisclosedVolume = Me.mobjDeptOrderEntry.DisclosedValue / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                End If

            End If
            Me.mobjDeptOrderEntry.Volume = Me.txtQty.Text
            ' New and edited orders both start with the full quantity remaining.
            Me.mobjDeptOrderEntry.VolumeRemaining = Me.txtQty.Text
            Me.mobjDeptOrderEntry.NegotitatingClients = Me.txtNegClient.Text

        End If
    End Sub
#End Region

#Region "DealBtn_Click"

    ''' <summary>
    ''' Checks the fields in a fixed order and returns the first failure message after focusing its
    ''' control, or Validation.VALID when every check passes; the stored contract must not be
    ''' Nothing.
    ''' </summary>
    Private Function ValidateData() As String

        Dim strValidationMessage As String = Validation.VALID

#Region "GroupVolume"

        ' Quantity must be a whole number from 1 to 9999999999.
        strValidationMessage = ValidateVolume(Me.txtQty.Text, 9999999999L, 1L, 0, False)

        If strValidationMessage <> Validation.VALID Then
            Me.txtQty.Focus()
            Return strValidationMessage
        End If

        If Me.txtDisclosedQty.Text.Trim().Length > 0 AndAlso Me.txtQty.Text.Trim.Length > 0 Then
            ' Disclosed quantity may not exceed the order quantity.
            If Long.Parse(Me.txtDisclosedQty.Text) > Long.Parse(Me.txtQty.Text) Then
                Me.txtDisclosedQty.Focus()
                Return Messages.DSCLS_VLMGRT_VLM
            End If
        End If

        ' Price may have up to four decimals and must be from 0 to 9999999999.
        strValidationMessage = ValidatePrice(Me.txtPrice.Text, 9999999999.0, 0.0, 4, False)

        If strValidationMessage.Trim().ToUpper() <> Validation.VALID.ToUpper() Then
            Me.txtPrice.Focus()
            Return strValidationMessage
        End If


        ' Tick check applies only when the contract has a positive tick size.
        If Me.mobjDeptOrderEntry.DeptContract.ActualTickSize > 0 Then
            ' Price text is shifted by two decimal places and must divide evenly by the tick size,
            ' e.g. a shifted value of 9850 with tick size 5 leaves 0 and passes.
            If CLng(ShiftDecimalInText(Me.txtPrice.Text, 2)) Mod Me.mobjDeptOrderEntry.DeptContract.ActualTickSize <> 0 Then
                Me.txtPrice.Focus()
                Return Messages.PRICE_MODULO_ERROR & Me.mobjDeptOrderEntry.DeptContract.ActualTickSize & Reserve.CARACTER_ENTER_LOWER & "Example: 0, 15 , 20 and etc"
            End If
        End If

        If Not String.IsNullOrWhiteSpace(Me.txtDisclosedNomValue.Text) AndAlso Not String.IsNullOrWhiteSpace(Me.txtEnterPrice.Text) Then
            ' Disclosed nominal value may not exceed the order's nominal value.
            If CDec(Me.txtDisclosedNomValue.Text) > CDec(Me.txtEnterPrice.Text) Then
                Me.txtDisclosedNomValue.Focus()
                Return Messages.DSCLS_VLMGRT_VLM
            End If
        End If

        ' Retail nominal value must be at least one face value and a whole multiple of it, e.g.
        ' face 1000 rejects 2500 (remainder 500) but accepts 3000.
        If Me.mobjDeptOrderEntry.DeptContract.Segment = DebtSegment.Retail Then
            If String.IsNullOrWhiteSpace(Me.txtEnterPrice.Text) OrElse CDec(Me.txtEnterPrice.Text) < Me.mobjDeptOrderEntry.DeptContract.FaceValue Then
                Me.txtEnterPrice.Focus()
                Return Messages.PRICE_LESS_FACEVALUE & CStr(Me.mobjDeptOrderEntry.DeptContract.FaceValue) & Messages.ENTER_PRICE_MULTIPLE_FACEVALUE
            ElseIf CDbl(Me.txtEnterPrice.Text) Mod Me.mobjDeptOrderEntry.DeptContract.FaceValue <> 0 Then
                Me.txtEnterPrice.Focus()
                Return Messages.PRICE_MULTIPLE_FACEVALUE & CStr(Me.mobjDeptOrderEntry.DeptContract.FaceValue) & Messages.ENTER_PRICE_MULTIPLE_FACEVALUE
            End If
        End If

#End Region
#Region "GroupProperty "
        ' An order cannot be sent without a back-office user.
        If String.IsNullOrWhiteSpace(Me.cntrlLoginBackOfficeId.SubUserBackOfficeId) Then
            Me.cntrlLoginBackOfficeId.Focus()
            Return Messages.BACKOFFCI_CNT_EMPTY
        End If
#End Region

#Region "Groupestimates"
        ' All three estimate boxes must be filled, which calculateEstimates does only once price,
        ' quantity and contract are set.
        If String.IsNullOrWhiteSpace(Me.txtACI.Text) Then
            Return Messages.ACCRDINTSR_PRC_EMP
        End If
        If String.IsNullOrWhiteSpace(Me.txtEstConsideration.Text) Then
            Return Messages.ESTIAMTED_CNSDRTN_EMP
        End If

        If String.IsNullOrWhiteSpace(Me.txtEstYieldtoMaturityPercent.Text) Then
            Return Messages.ESTIMATED_YIELDMATURITY_EMP
        End If

        ' A negotiating client is required only when the code box is checked.
        If Me.chkCode.Checked Then
            If String.IsNullOrWhiteSpace(Me.txtNegClient.Text) Then
                Return Messages.NG_CDG
            End If
        End If


#End Region

        Return strValidationMessage
    End Function


    ''' <summary>
    ''' Order values are written to the order object only after every check passes; otherwise the
    ''' first failure message is shown and the panel stays open.
    ''' </summary>
    Private Sub btnDeal_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim validationResult As String
        validationResult = Me.ValidateData()

        If validationResult = Validation.VALID Then
            Me.PopulateObject()
            Me.HidePanel()
        Else
            DearlingDeskTools.DearlingDeskTools.Show(Me, validationResult, MessageType.SystemMessage, MessageType.SystemMessage, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

End Class
