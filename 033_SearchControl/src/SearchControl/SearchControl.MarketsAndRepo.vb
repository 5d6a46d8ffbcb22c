' Drives the search control's cascade of exchange, market, segment and repo pickers.
' Selection-change handlers enable, clear and refill dependent combos, and swap which of two
' overlapping symbol combos is in front. A main-market change hands off to the shared EMS utility
' first, then either starts a background worker that fills cmbSymbol on the UI thread, or loads
' expiry dates and strike prices. Repo fields form a chain: most Selected* setters rebuild their
' list from the script utility using every earlier repo field's text, so callers should set them
' in order: security type, symbol, settlement, repo type, tenure, then maturity. A separate module
' keeps theme RGB values parsed from pipe-separated settings strings.
Imports Constants
Imports Constants.General
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports Infrastructure

Namespace SearchControl
    Partial Public Class SearchControl
        Inherits GUI.cmpUserControl

        ''' <summary>
        ''' Shared, so every SearchControl instance uses the same EMS and script utilities; several
        ''' handlers test both for Nothing before calling them.
        ''' </summary>
        Private Shared m_clsUtilsEMS As UtilityEMS
        Private Shared m_clsUtilsScript As UtilityScript
        ''' <summary>
        ''' Gates all segment handling in cmbMarkets_SelectedIndexChanged; when False, only the
        ''' empty-script and repo checks at the end of that handler run.
        ''' </summary>
        Dim m_blnIsFutures As Boolean
        ''' <summary>
        ''' When False, any segment change disables option type and delivery type, whichever branch
        ''' ran before.
        ''' </summary>
        Dim m_blnIsScriptNonEmpty As Boolean
        ''' <summary>
        ''' Series values for non-commodity derivative segments; the handler selects index 0 after
        ''' loading them, so this array needs at least one element.
        ''' </summary>
        Dim m_strFandONumbers() As String
        ''' <summary>
        ''' Set once SetDefaultHeight has shrunk the panels, so repeated calls do not subtract the
        ''' expiry panel height again.
        ''' </summary>
        Dim m_blnIsHeightAdjusted As Boolean
        Dim _lock As Object

        ''' <summary>
        ''' Segment comparisons upper-case both sides, so they are case-insensitive. Three groups
        ''' are handled: cash segments, derivative segments and the NA entry.
        ''' </summary>
        Private Sub cmbMarkets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.DoubleBuffered = True

            If m_blnIsFutures Then
                'Equity
                If cmbMarkets.Text.ToUpper = SGT_EQUITY.ToUpper OrElse cmbMarkets.Text.ToUpper = SGT_COMM_CASH.ToUpper Then
                    ' False clears the text of every F&O and repo field and disables it.
                    Call AssignFandOFlagsBasedOnSelection(False)

                    ' cmbZALVITROScript and cmbSymbol share one spot. The z-order decides which one the
                    ' user sees: the ZALVITRO list for ZALVITRO, the common symbol list for every other
                    ' exchange.
                    If cmbExchanges.Text.ToUpper = EX_ZALVITRO.ToUpper Then
                        cmbZALVITROScript.BringToFront()
                        cmbSymbol.SendToBack()
                    Else
                        cmbSymbol.BringToFront()
                        cmbZALVITROScript.SendToBack()
                    End If

                    txtSymbol.Enabled = True
                    cmbOptionType.Enabled = True
                End If

                ' Derivatives: symbol text is cleared, the F&O symbol and expiry picker are
                ' enabled, and strike price and series depend on futures versus options.
                If Me.cmbMarkets.Text.ToUpper() = SGT_FUTURES.ToUpper() _
                        OrElse Me.cmbMarkets.Text.ToUpper() = SGT_OPTIONS.ToUpper() _
                        OrElse Me.cmbMarkets.Text.ToUpper = SGT_COMM_FUTURES.ToUpper() _
                        OrElse Me.cmbMarkets.Text.ToUpper = SGT_COMM_OPTIONS.ToUpper() Then
                    'Derivatives
                    cmbSymbol.Text = SearchStrings.GetEmptyStr
                    txtSymbol.Text = SearchStrings.GetEmptyStr

                    txtFOSymbol.Enabled = True
                    cmbExpDate.Enabled = False
                    cntExpDate.Enabled = True

                    If Me.cmbMarkets.Text.ToUpper() = SGT_FUTURES.ToUpper() OrElse Me.cmbMarkets.Text.ToUpper() = SGT_COMM_FUTURES.ToUpper() Then
                        cmbStrikePrice.Text = SearchStrings.GetEmptyStr
                        cmbStrikePrice.Enabled = False

                        ' For futures the series combo is cleared and disabled here, but the block
                        ' below refills it and selects index 0. A futures segment therefore ends
                        ' with a disabled series combo showing its first item.
                        cmbSeries.Items.Clear()
                        cmbSeries.Text = SearchStrings.GetEmptyStr
                        cmbSeries.Enabled = False

                    Else
                        cmbStrikePrice.Text = SearchStrings.GetEmptyStr
                        cmbStrikePrice.Enabled = True

                        cmbSeries.Text = SearchStrings.GetEmptyStr
                        cmbSeries.Enabled = True

                    End If

                    ' Commodity futures get the two fixed NA entries; every other derivative
                    ' segment gets m_strFandONumbers. Selecting index 0 means series is never left
                    ' blank.
                    If Me.cmbMarkets.Text.ToUpper = SGT_COMM_FUTURES.ToUpper Then
                        cmbSeries.Items.Clear()
                        cmbSeries.Items.Add(SearchStrings.GetNAStr())
                        cmbSeries.Items.Add(SearchStrings.GetNAMCXStr())
                        cmbSeries.SelectedIndex = 0
                    Else
                        cmbSeries.Items.Clear()
                        cmbSeries.Items.AddRange(m_strFandONumbers)
                        cmbSeries.SelectedIndex = 0
                    End If
                    cmbSymbol.Enabled = True
                    txtSymbol.Enabled = False

                    cmbOptionType.Text = SearchStrings.GetNAStr
                    cmbOptionType.Enabled = True
                End If

                ' The NA segment resets symbols, series and F&O fields, leaving only the common
                ' symbol combo enabled.
                If Me.cmbMarkets.Text.ToUpper() = SearchStrings.GetNAStr.ToUpper Then
                    cmbSymbol.Text = SearchStrings.GetEmptyStr
                    cmbZALVITROScript.Text = SearchStrings.GetEmptyStr
                    txtSymbol.Text = SearchStrings.GetEmptyStr

                    cmbSeries.Items.Clear()

                    Call AssignFandOFlagsBasedOnSelection(False)

                    cmbSymbol.Enabled = True
                    txtSymbol.Enabled = False

                    cmbOptionType.Enabled = True
                End If
            End If

            ' Runs whether or not m_blnIsFutures is set.
            If m_blnIsScriptNonEmpty = False Then
                cmbOptionType.Enabled = False
                cmbDeliveryType.Enabled = False
            End If

            If cmbMainMarkets.Text.ToUpper = MKT_REPO.ToUpper Then
                cmbMarkets.SelectedIndex = -1

            End If

        End Sub

        ''' <summary>
        ''' OnExchangesChanged receives the exchange, main-market and segment combos. This handler
        ''' then clears every symbol, series, strike and expiry value so nothing from the previous
        ''' exchange remains. The exchange comparison here is case-sensitive, unlike the one in the
        ''' segment handler.
        ''' </summary>
        Private Sub cmbExchanges_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.DoubleBuffered = True

            m_clsUtilsEMS.OnExchangesChanged(cmbExchanges, Me.cmbMainMarkets, Me.cmbMarkets, True, Nothing, Me.ShowDeliverySegments)

            cmbSymbol.Text = SearchStrings.GetEmptyStr
            cmbZALVITROScript.Text = SearchStrings.GetEmptyStr
            If cmbExchanges.Text = EX_ZALVITRO Then
                cmbZALVITROScript.BringToFront()
                cmbSymbol.SendToBack()
            Else
                cmbSymbol.BringToFront()
                cmbZALVITROScript.SendToBack()
            End If

            cmbSeries.Items.Clear()
            cmbStrikePrice.Items.Clear()
            cmbStrikePrice.Text = SearchStrings.GetEmptyStr

            txtSymbol.Text = SearchStrings.GetEmptyStr
            txtFOSymbol.Text = SearchStrings.GetEmptyStr

            '//////// Assigns Blank Reference on Exchange Change 

            cntExpDate.ExpiryDates = Nothing

        End Sub

        ''' <summary>
        ''' OnMarketChanged is called before the Nothing check below. The market id decides which
        ''' symbol combo is shown and whether F&amp;O fields, expiry dates and strike prices are
        ''' loaded. TradingSymbolConfirmation then switches the repo panel on or off.
        ''' </summary>
        Private Sub cmbMainMarkets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.DoubleBuffered = True

            m_clsUtilsEMS.OnMarketChanged(Me.cmbExchanges, Me.cmbMainMarkets, Me.cmbMarkets, True, Nothing, Me.ShowDeliverySegments)

            If Not (m_clsUtilsEMS Is Nothing) AndAlso Not (m_clsUtilsScript Is Nothing) Then


                Dim strSelMarketId As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)
                Dim iIndex As Integer = 0


                ' Only the ZALVITRO exchange with the equity market uses the ZALVITRO list. Every
                ' other case clears cmbSymbol and reloads it in the background.
                If ((cmbExchanges.Text = EX_ZALVITRO) AndAlso (strSelMarketId = MKT_EQUITY_VALUE)) Then
                    cmbSymbol.SendToBack()
                    cmbZALVITROScript.BringToFront()

                Else
                    cmbZALVITROScript.SendToBack()
                    cmbSymbol.BringToFront()
                    cmbSymbol.Text = SearchStrings.GetEmptyStr
                    cmbSymbol.Items.Clear()
                    ' RunWorkerAsync throws on a worker that is already busy, so a change made
                    ' while it runs does not start a second run. The running worker reads the
                    ' combos only after its 900 ms wait, so a change within that wait is still
                    ' picked up.
                    If bgwSearchControlNSE.IsBusy <> True Then
                        ' Start the asynchronous operation.
                        bgwSearchControlNSE.RunWorkerAsync()
                    End If
                End If

                ' Markets other than 0, equity and EGR are treated as F&O: the F&O fields are
                ' enabled and expiry dates and strike prices are loaded. Otherwise the F&O fields
                ' are disabled and the expiry list is dropped.
                If Not ((strSelMarketId = 0) OrElse (strSelMarketId = MKT_EQUITY_VALUE) OrElse (strSelMarketId = MKT_EGR_VALUE)) Then
                    txtSymbol.Enabled = False

                    ' This clears txtFOSymbol, so the expiry lookup below always runs with an
                    ' empty F&O symbol.
                    Call AssignFandOFlagsBasedOnSelection(True)

                    If pnlExpiryDate.Visible Then
                        cntExpDate.ExpiryDates = Nothing
                        cntExpDate.ExpiryDates = m_clsUtilsScript.GetExpiryDates(CInt(m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)), CInt(m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)), SearchStrings.GetEmptyStr, txtFOSymbol.Text, False, False)
                    End If

                    If Me.pnlStrikePrice.Visible Then
                        ' Strike prices depend on the expiry now selected in cntExpDate, converted
                        ' to its long form. When the lookup returns Nothing or an empty array, the
                        ' existing strike items are kept.
                        Dim strStrikePrices() As String = m_clsUtilsScript.GetStrikePrices(CInt(m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)), cmbSymbol.Text, txtFOSymbol.Text, CLng(m_clsUtilsScript.GetLongExpiryDateForScript(CInt(m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)), cntExpDate.ExpiryDate, m_clsUtilsEMS.GetMarketId(Me.cmbMainMarkets.Text))), CInt(m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)), False)
                        If Not strStrikePrices Is Nothing AndAlso strStrikePrices.Length > 0 Then
                            cmbStrikePrice.Items.Clear()
                            cmbStrikePrice.Items.AddRange(strStrikePrices)

                        End If
                    End If
                Else

                    cntExpDate.ExpiryDates = Nothing
                    txtSymbol.Enabled = True

                    cmbSeries.Items.Clear()

                    Call AssignFandOFlagsBasedOnSelection(False)
                End If

                Call TradingSymbolConfirmation(strSelMarketId)
            End If
        End Sub

        ''' <summary>
        ''' Lets PopulateSLBSymbol_Threading marshal itself onto the UI thread through Invoke.
        ''' </summary>
        Public Delegate Sub PopulateSLBSymbol_Delegate()

        ''' <summary>
        ''' Load the proper scrips to SearchControl based on EMS Market selection.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub PopulateSLBSymbol()
            ' Serializes population on objLock. Exchange and market are read from the combos'
            ' current text, and empty filters request every symbol for that pair.
            SyncLock (objLock)
                Dim strSelMarketId As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)
                cmbSymbol.Choices = m_clsUtilsScript.GetScriptSymbols(CInt(m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)), CInt(strSelMarketId), SearchStrings.GetEmptyStr, SearchStrings.GetEmptyStr, False, False, SearchStrings.GetEmptyStr, SearchStrings.GetEmptyStr)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Off the UI thread, Invoke re-enters this method on the UI thread, where InvokeRequired
        ''' is False, and blocks the worker until PopulateSLBSymbol has returned.
        ''' </summary>
        Private Sub PopulateSLBSymbol_Threading()
            If InvokeRequired Then
                Dim populateSLBSymbolDelegate As New PopulateSLBSymbol_Delegate(AddressOf PopulateSLBSymbol_Threading)
                Invoke(populateSLBSymbolDelegate)
            Else
                PopulateSLBSymbol()
            End If
        End Sub

        Private Sub bgwSearchControlNSE_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' Runs on the worker thread, so the 900 ms pause does not freeze the form; the control
            ' access itself is marshalled by PopulateSLBSymbol_Threading.
            Threading.Thread.Sleep(900)
            PopulateSLBSymbol_Threading()


        End Sub

        Private Sub bgwSearchControlNSE_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        End Sub

        ''' <summary>
        ''' Exchange and market ids are fixed, so the equity test below always passes. The table
        ''' name is built as exchange id, separator, market id, separator. When no such table
        ''' exists, IndexOf returns -1 and the combo keeps its old visibility and data source.
        ''' </summary>
        Public Sub PopulateZALVITROSymbolInSearch()
            cmbZALVITROScript.DisplayMember = SearchStrings.GetCommaStr()
            Dim strSelExchID As String = EX_ZALVITRO_VALUE
            Dim strSelMktID As String = Constants.General.MKT_EQUITY_VALUE
            Dim iIndex As Integer = 0

            If strSelMktID = MKT_EQUITY_VALUE Then
                iIndex = m_clsUtilsScript.DTEXMKTINSTNMwise.Tables.IndexOf(strSelExchID & SearchStrings.GetUnderScoreStr() & Constants.General.MKT_EQUITY_VALUE & SearchStrings.GetUnderScoreStr())
            End If

            If iIndex >= 0 Then
                cmbZALVITROScript.Visible = True
                cmbZALVITROScript.DataSource = m_clsUtilsScript.DTEXMKTINSTNMwise.Tables(iIndex)
            End If
        End Sub

        ''' <summary>
        ''' For the repo market, all repo lists are cleared and security types reloaded, the
        ''' confirmation panel replaces the advanced search panel, and the segment combo is locked.
        ''' Any other market reverses the panel swap.
        ''' </summary>
        Private Sub TradingSymbolConfirmation(ByVal strSelMktID As String)
            If strSelMktID = MKT_REPO_VALUE Then
                ResetConfirmationControlReferences()
                cmbSecurityType.Items.AddRange(m_clsUtilsScript.GetDistinctRepoSecurityType(CInt(m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)), CInt(strSelMktID)))
                cntConfirmation.Visible = True
                pnlAdvanceScriptSearch.Visible = False
                cmbMarkets.Enabled = False
            Else
                cntConfirmation.Visible = False
                pnlAdvanceScriptSearch.Visible = True
                cmbMarkets.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' Empties every repo list, including maturity dates, so the repo chain restarts from
        ''' security type.
        ''' </summary>
        Private Sub ResetConfirmationControlReferences()

            cmbSecurityType.Items.Clear()
            cmbRepoSymbol.Items.Clear()
            cmbSettlementType.Items.Clear()
            cmbRepoType.Items.Clear()
            cmbTenure.Items.Clear()
            cntMaturityDate.ExpiryDates = Nothing

        End Sub
        ''' <summary>
        ''' Sets one enabled state for all F&amp;O and repo fields together. Only text is cleared
        ''' here; item lists are left as they are.
        ''' </summary>
        Private Sub AssignFandOFlagsBasedOnSelection(ByVal blnFO As Boolean)
            'Reset Flags
            txtFOSymbol.Text = SearchStrings.GetEmptyStr
            txtFOSymbol.Enabled = blnFO
            cntExpDate.Enabled = blnFO

            cmbExpDate.Text = SearchStrings.GetEmptyStr
            cmbExpDate.Enabled = blnFO

            cmbStrikePrice.Text = SearchStrings.GetEmptyStr
            cmbStrikePrice.Enabled = blnFO

            cmbSeries.Text = SearchStrings.GetEmptyStr
            cmbSeries.Enabled = blnFO

            cmbSecurityType.Text = SearchStrings.GetEmptyStr
            cmbSecurityType.Enabled = blnFO

            cmbRepoSymbol.Text = SearchStrings.GetEmptyStr
            cmbRepoSymbol.Enabled = blnFO

            cmbSettlementType.Text = SearchStrings.GetEmptyStr
            cmbSettlementType.Enabled = blnFO

            cmbRepoType.Text = SearchStrings.GetEmptyStr
            cmbRepoType.Enabled = blnFO

            cmbTenure.Text = SearchStrings.GetEmptyStr
            cmbTenure.Enabled = blnFO

            cntMaturityDate.Text = SearchStrings.GetEmptyStr
            cntMaturityDate.Enabled = blnFO
        End Sub

        ''' <summary>
        ''' Example: script panel 200, expiry panel 30 and segment panel 40 give a script panel of
        ''' 200 - 32 = 168 and an advanced panel of 168 + 40 = 208. This happens only while the
        ''' expiry panel is hidden.
        ''' </summary>
        Private Sub SetDefaultHeight()

            If Not pnlExpiryDate.Visible AndAlso Not m_blnIsHeightAdjusted Then
                pnlScriptSearch.Height = pnlScriptSearch.Height - (pnlExpiryDate.Height + 2)
                pnlAdvanceScriptSearch.Height = pnlScriptSearch.Height + pnlScripSegment.Height
                m_blnIsHeightAdjusted = True
            End If
        End Sub

        ''' <summary>
        ''' SetFocus is raised on the custom combo before Select gives it input focus.
        ''' </summary>
        Public Sub setFocusOnExchange()
            cmbExchangeSearch.SetFocus = True
            cmbExchangeSearch.Select()
        End Sub

        ''' <summary>
        ''' Replaces the settlement list and skips Nothing entries. A Nothing array throws at
        ''' value.Length.
        ''' </summary>
        Public WriteOnly Property SetSettlementType() As String()
            Set(ByVal value() As String)
                cmbSettlementType.Items.Clear()
                For count As Integer = 0 To value.Length - 1
                    If Not value(count) Is Nothing Then
                        cmbSettlementType.Items.Add(value(count))
                    End If
                Next
            End Set
        End Property
        Public WriteOnly Property SetTransferable() As String()
            Set(ByVal value() As String)
                cmbRepoType.Items.Clear()
                For count As Integer = 0 To value.Length - 1
                    If Not value(count) Is Nothing Then
                        cmbRepoType.Items.Add(value(count))
                    End If
                Next
            End Set
        End Property
        Public WriteOnly Property SetRepoTenure() As String()
            Set(ByVal value() As String)
                cmbTenure.Items.Clear()
                For count As Integer = 0 To value.Length - 1
                    If Not value(count) Is Nothing Then
                        cmbTenure.Items.Add(value(count))
                    End If
                Next
            End Set
        End Property
        ''' <summary>
        ''' Passes the array straight to the maturity picker; Nothing empties it.
        ''' </summary>
        Public WriteOnly Property SetMaturityDates() As String()
            Set(ByVal value() As String)
                cntMaturityDate.ExpiryDates = value
            End Set
        End Property
        ''' <summary>
        ''' The setter clears the selection, then selects the first item equal to the trimmed value.
        ''' Example: "  X " selects item "X". With no match the selection stays -1, yet
        ''' BindRepoSymbol still runs, and with a blank security type it loads symbols for all
        ''' types. An empty or blank value skips both the match and the rebind.
        ''' </summary>
        Public Property SelectedSecurityType() As String
            Get
                Return cmbSecurityType.Text
            End Get
            Set(ByVal value As String)
                cmbSecurityType.SelectedIndex = -1
                If value.Trim.Length > 0 Then
                    For i As Integer = 0 To cmbSecurityType.Items.Count - 1
                        If cmbSecurityType.Items(i) = value.ToString.Trim Then
                            cmbSecurityType.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    If value IsNot Nothing Then
                        BindRepoSymbol()
                    End If
                End If
            End Set
        End Property
        Public Property SelectedRepoSymbol() As String
            Get
                Return cmbRepoSymbol.Text
            End Get
            Set(ByVal value As String)
                ' Sets text only, with no rebinding. Later setters read this text when they build
                ' their lists.
                cmbRepoSymbol.Text = value
            End Set
        End Property
        Public Property SelectedSettlementType() As String
            Get
                Return cmbSettlementType.Text
            End Get

            Set(ByVal value As String)
                ' Rebuilds the list from the current security type and symbol before the text is
                ' assigned. If either is blank, the old list stays.
                BindSettlementType()
                cmbSettlementType.Text = value
            End Set
        End Property
        Public Property SelectedRepoType() As String
            Get
                Return cmbRepoType.Text
            End Get
            Set(ByVal value As String)
                ' Rebuilds from security type, symbol and settlement type; if any is blank, the
                ' old list stays.
                BindTransferable()
                cmbRepoType.Text = value
            End Set
        End Property
        Public Property SelectedRepoTenure() As String
            Get
                Return cmbTenure.Text
            End Get
            Set(ByVal value As String)

                ' Rebuilds from the four earlier repo fields; if any is blank, the old tenure list
                ' stays.
                BindRepoTenure()
                cmbTenure.Text = value
            End Set
        End Property
        Public Property SelectedMaturityDate() As String
            Get
                Return cntMaturityDate.ExpiryDate
            End Get
            Set(ByVal value As String)
                ' Rebuilds maturity dates from all five earlier repo fields before setting the
                ' chosen date.
                BindMaturityDate()
                cntMaturityDate.ExpiryDate = value
            End Set
        End Property

        ''' <summary>
        ''' Clears the symbol text, then loads choices only when both exchange and market ids are
        ''' non-blank, numeric and above zero. A blank security type becomes an empty filter.
        ''' Example: an exchange id of "0" loads nothing and leaves the previous choices in place.
        ''' </summary>
        Private Sub BindRepoSymbol()

            Dim strSelExchID As String = m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)
            Dim strSelMktID As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)

            cmbRepoSymbol.Text = SearchStrings.GetEmptyStr

            If Not String.IsNullOrEmpty(cmbSecurityType.Text.ToString) AndAlso cmbSecurityType.Text.Trim.Length > 0 Then
                If (strSelExchID.Trim.Length > 0 AndAlso IsNumeric(strSelExchID) AndAlso strSelExchID > 0 AndAlso strSelMktID.Trim.Length > 0 AndAlso IsNumeric(strSelMktID) AndAlso strSelMktID > 0) Then
                    cmbRepoSymbol.Choices = m_clsUtilsScript.GetScriptRepoSymbols(CInt(strSelExchID), CInt(strSelMktID), cmbSecurityType.Text.Trim)
                End If
            Else
                If (strSelExchID.Trim.Length > 0 AndAlso IsNumeric(strSelExchID) AndAlso strSelExchID > 0 AndAlso strSelMktID.Trim.Length > 0 AndAlso IsNumeric(strSelMktID) AndAlso strSelMktID > 0) Then
                    cmbRepoSymbol.Choices = m_clsUtilsScript.GetScriptRepoSymbols(CInt(strSelExchID), CInt(strSelMktID), SearchStrings.GetEmptyStr)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Needs security type and symbol. Each later binder adds one more required field, so a
        ''' blank earlier field stops every list after it from loading.
        ''' </summary>
        Private Sub BindSettlementType()
            Dim arrSettlementType() As String
            If Not (m_clsUtilsEMS Is Nothing) Then
                Dim strSelExchID As String = m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)
                Dim strSelMktID As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)

                If cmbSecurityType.Text.Trim.Length > 0 AndAlso cmbRepoSymbol.Text.Trim.Length > 0 Then
                    arrSettlementType = m_clsUtilsScript.GetRepoSettlementType(CInt(strSelExchID), CInt(strSelMktID), cmbSecurityType.Text.Trim, cmbRepoSymbol.Text.Trim)
                    SetSettlementType = arrSettlementType
                End If
            End If
        End Sub

        ''' <summary>
        ''' Needs settlement type in addition to security type and symbol.
        ''' </summary>
        Private Sub BindTransferable()
            Dim arrTransferable() As String
            If Not (m_clsUtilsEMS Is Nothing) Then
                Dim strSelExchID As String = m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)
                Dim strSelMktID As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)

                If cmbSecurityType.Text.Trim.Length > 0 AndAlso cmbRepoSymbol.Text.Trim.Length > 0 AndAlso cmbSettlementType.Text.Trim.Length > 0 Then
                    arrTransferable = m_clsUtilsScript.GetRepoTransferable(CInt(strSelExchID), CInt(strSelMktID), cmbSecurityType.Text.Trim, cmbRepoSymbol.Text.Trim, cmbSettlementType.Text.Trim)
                    SetTransferable = arrTransferable
                End If
            End If
        End Sub

        ''' <summary>
        ''' Example: with repo type blank, this returns without loading, and the tenure list keeps
        ''' whatever it had.
        ''' </summary>
        Private Sub BindRepoTenure()
            Dim arrRepoTenure() As String
            If Not (m_clsUtilsEMS Is Nothing) Then
                Dim strSelExchID As String = m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)
                Dim strSelMktID As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)

                If cmbSecurityType.Text.Trim.Length > 0 AndAlso cmbRepoSymbol.Text.Trim.Length > 0 AndAlso cmbSettlementType.Text.Trim.Length > 0 AndAlso cmbRepoType.Text.Trim.Length > 0 Then
                    arrRepoTenure = m_clsUtilsScript.GetRepoTenure(CInt(strSelExchID), CInt(strSelMktID), cmbSecurityType.Text.Trim, cmbRepoSymbol.Text.Trim, cmbSettlementType.Text.Trim, cmbRepoType.Text.Trim)
                    SetRepoTenure = arrRepoTenure
                End If
            End If
        End Sub

        ''' <summary>
        ''' Needs all five earlier repo fields before asking for maturity dates.
        ''' </summary>
        Private Sub BindMaturityDate()
            Dim arrMaturityDates() As String
            If Not (m_clsUtilsEMS Is Nothing) Then
                Dim strSelExchID As String = m_clsUtilsEMS.GetExchangeId(cmbExchanges.Text)
                Dim strSelMktID As String = m_clsUtilsEMS.GetMarketId(cmbMainMarkets.Text)

                If cmbSecurityType.Text.Trim.Length > 0 AndAlso cmbRepoSymbol.Text.Trim.Length > 0 AndAlso cmbSettlementType.Text.Trim.Length > 0 AndAlso cmbRepoType.Text.Trim.Length > 0 AndAlso cmbTenure.Text.Trim.Length > 0 Then
                    arrMaturityDates = m_clsUtilsScript.GetRepoExpiryDates(CInt(strSelExchID), CInt(strSelMktID), cmbSecurityType.Text.Trim, cmbRepoSymbol.Text.Trim, cmbSettlementType.Text.Trim, cmbRepoType.Text.Trim, cmbTenure.Text.Trim)
                    SetMaturityDates = arrMaturityDates
                End If
            End If
        End Sub

        ''' <summary>
        ''' Tests cmbSymbol, not txtSymbol. When no symbol is chosen and the expiry panel shows,
        ''' both expiry selections are cleared.
        ''' </summary>
        Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
            If cmbSymbol.Text.Trim() = SearchStrings.GetEmptyStr Then
                If pnlExpiryDate.Visible Then
                    cmbExpDate.Text = SearchStrings.GetEmptyStr
                    cntExpDate.ExpiryDate = SearchStrings.GetEmptyStr
                End If
            End If
        End Sub

        ''' <summary>
        ''' Disable controls in the search in proper way.
        ''' </summary>
        ''' <param name="enabled_state"></param>
        Public Sub EnableControls(ByVal enabled_state As Boolean)

            ' Covers exchange, market, symbol, strike, F&O and series controls; repo fields,
            ' option type and delivery type are not touched.
            cmbExchanges.Enabled = enabled_state
            cmbMainMarkets.Enabled = enabled_state
            cmbMarkets.Enabled = enabled_state
            cmbExchangeSearch.Enabled = enabled_state

            cmbSymbol.Enabled = enabled_state
            txtSymbol.Enabled = enabled_state

            cmbStrikePrice.Enabled = enabled_state

            cmbFOInstrument.Enabled = enabled_state
            txtFOSymbol.Enabled = enabled_state
            cntExpDate.Enabled = enabled_state

            cmbSeries.Enabled = enabled_state
        End Sub

    End Class

End Namespace

Namespace ThemeHelper
''' <summary>
''' Global theme colour components stay 0 until GetThemeColors runs.
''' </summary>
Module ThemeColors
    Public ThemeColor2Red As Integer = 0
    Public ThemeColor2Green As Integer = 0
    Public ThemeColor2Blue As Integer = 0
    Public ThemeColor3Red As Integer = 0
    Public ThemeColor3Green As Integer = 0
    Public ThemeColor3Blue As Integer = 0
    Public ThemeColor1Red As Integer = 0
    Public ThemeColor1Green As Integer = 0
    Public ThemeColor1Blue As Integer = 0
    Public ThemeFontRed As Integer = 0
    Public ThemeFontGreen As Integer = 0
    Public ThemeFontBlue As Integer = 0

    ''' <summary>
    ''' Description: Get Theme colors
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetThemeColors()
        ' The RGB string is split on pipes: parts 0–2 are colour 1, 3–5 colour 2 and 6–8 colour 3;
        ' the font string gives red, green and blue. Any failure is logged and ends the parse, and
        ' values assigned before it stay set. Example: only six parts updates colours 1 and 2,
        ' then index 6 throws, so colour 3 and the font colour keep their earlier values.
        Dim objUtilityThemeSetting As New UtilityThemeSetting()
        Try
            objUtilityThemeSetting.ReadSettings()
            Dim strThemeColors As String() = objUtilityThemeSetting.StrThemeRGBs.Split("|"c)
            ThemeColor1Red = CInt(strThemeColors(0).ToString)
            ThemeColor1Green = CInt(strThemeColors(1).ToString)
            ThemeColor1Blue = CInt(strThemeColors(2).ToString)
            ThemeColor2Red = CInt(strThemeColors(3).ToString)
            ThemeColor2Green = CInt(strThemeColors(4).ToString)
            ThemeColor2Blue = CInt(strThemeColors(5).ToString)
            ThemeColor3Red = CInt(strThemeColors(6).ToString)
            ThemeColor3Green = CInt(strThemeColors(7).ToString)
            ThemeColor3Blue = CInt(strThemeColors(8).ToString)

            Dim strThemeFontColors As String() = objUtilityThemeSetting.StrThemeFontRGBs.Split("|"c)
            ThemeFontRed = CInt(strThemeFontColors(0).ToString)
            ThemeFontGreen = CInt(strThemeFontColors(1).ToString)
            ThemeFontBlue = CInt(strThemeFontColors(2).ToString)

        Catch ex As Exception
            Logger.WriteLog(SearchStrings.GetExceptionStr + ex.Message)
        Finally
            ' Runs on success and on failure, dropping the settings object reference.
            objUtilityThemeSetting = Nothing
        End Try

    End Sub

End Module

End Namespace
