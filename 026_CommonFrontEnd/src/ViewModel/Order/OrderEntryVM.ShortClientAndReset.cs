/*
 * Resets and reconfigures the order entry view model's form state after a segment change or an
 * order reply. UpdateAllTabIndex sends a scrip data request synchronously through the main
 * window's scrip sync context, then assigns the keyboard tab order for the selected segment.
 * SetOrderModeToDefault handles each reply. For the normal window, a successful non-batch reply
 * clears the participant code, quantities, OCO fields and short client selection, then derives the
 * client type again. For the fast window it resets the fast entry fields. For instruction orders,
 * both paths recompute the instruction's pending quantities in shared memory.
 */
using 슥;
using FastOrderEntryVM = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;
namespace CommonFrontEnd.ViewModel.Order
{
    using CommonFrontEnd.Common;
    using static CommonFrontEnd.Common.Enumerations;
    using static CommonFrontEnd.Common.Enumerations.Order;
    using CommonFrontEnd.Global;
    using CommonFrontEnd.Model.Order;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Linq;
    using System.Windows.Input;

    internal partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Runs the scrip data request first, then renumbers tab stops for the current
        /// ScripSelectedSegment. The segment is matched by exact, case-sensitive comparison with
        /// enum names. If no branch matches, the only index changed is the message box's.
        /// SynchronizationContext.Send is synchronous, so this method does not continue until the
        /// request has run on that context's thread.
        /// </summary>
        private void UpdateAllTabIndex(object state)
        {
            MainWindowVM.ProcessScripDataSyncCtx.Send(_ => ScripDataRequestHandler.Send_18703_19700_Request(), null);

            // This is set before the segment branches, so every segment gets it, including one
            // that matches no branch.
            txtMessageTabIndex = -1;
            //Equity
            if (ScripSelectedSegment == Segment.Equity.ToString())
            {
                // Equity order: scrip ID and code first, then buy/sell, quantities, rate and
                // client fields, then the action buttons. The two short client dropdowns both get
                // 11. WPF orders stops with an equal TabIndex by their position in the element
                // tree.
                EquityScripIDTabIndex = 1;
                EquityScripCdTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                BtnBlockDealTabIndex = 19;
                SLLimitBtnTabIndex = 20;
                SLMktBtnTabIndex = 21;
                OCObtnLimitTabIndex = 22;
                TxtMktProfitPercentageTabIndex = 23;
                ChkEnblRevQtyTabIndex = 24;
                chkBox5LTabIndex = 25;
                btnSearchCorpActionTabIndex = 26;
                ddlSegmentTypeTabIndex = 27;
                btnOrderSliceCalcTabIndex = 28;
                // Only the Equity branch assigns a tab stop to the BOW check.
                BOWCheckTabIndex = 29;
            }
            //Derivative
            else if (ScripSelectedSegment == Segment.Derivative.ToString())
            {
                // Derivative uses the derivative scrip ID and code boxes for stops 1 and 2. Stop
                // 19 goes to the chain button instead of block deal. Stops 28 to 33 walk the
                // contract selectors: instrument, underlying, expiry, strike, weekly series and
                // series type.
                DerScripIdTabIndex = 1;
                derivcodeTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                btnDerChainTabIndex = 19;
                SLLimitBtnTabIndex = 20;
                SLMktBtnTabIndex = 21;
                OCObtnLimitTabIndex = 22;
                TxtMktProfitPercentageTabIndex = 23;
                ChkEnblRevQtyTabIndex = 24;
                chkBox5LTabIndex = 25;
                btnSearchCorpActionTabIndex = 26;
                ddlSegmentTypeTabIndex = 27;
                cbInstrumentTypeTabIndex = 28;
                cbUnderLyingAssetTabIndex = 29;
                cbExpiryTabIndex = 30;
                cbStrikePriceTabIndex = 31;
                ChkWeekSeriesTabIndex = 32;
                SeriesTypeTabIndex = 33;
            }
            //Debt
            else if (ScripSelectedSegment == Segment.Debt.ToString())
            {
                // Debt matches Equity for stops 1 to 27 and ends with the bond calculator at 28,
                // with no slice calculator or BOW check.
                EquityScripIDTabIndex = 1;
                EquityScripCdTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                BtnBlockDealTabIndex = 19;
                SLLimitBtnTabIndex = 20;
                SLMktBtnTabIndex = 21;
                OCObtnLimitTabIndex = 22;
                TxtMktProfitPercentageTabIndex = 23;
                ChkEnblRevQtyTabIndex = 24;
                chkBox5LTabIndex = 25;
                btnSearchCorpActionTabIndex = 26;
                ddlSegmentTypeTabIndex = 27;
                BtnBondCalcTabIndex = 28;
            }
            //Currency
            else if (ScripSelectedSegment == Segment.Currency.ToString())
            {
                // Currency has no button at stop 19, so every control after the market button sits
                // one lower than in Derivative. For example, SL limit is 19 here but 20 there, and
                // series type ends at 32 instead of 33.
                DerScripIdTabIndex = 1;
                derivcodeTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                SLLimitBtnTabIndex = 19;
                SLMktBtnTabIndex = 20;
                OCObtnLimitTabIndex = 21;
                TxtMktProfitPercentageTabIndex = 22;
                ChkEnblRevQtyTabIndex = 23;
                chkBox5LTabIndex = 24;
                btnSearchCorpActionTabIndex = 25;
                ddlSegmentTypeTabIndex = 26;
                cbInstrumentTypeTabIndex = 27;
                cbUnderLyingAssetTabIndex = 28;
                cbExpiryTabIndex = 29;
                cbStrikePriceTabIndex = 30;
                ChkWeekSeriesTabIndex = 31;
                SeriesTypeTabIndex = 32;
            }
            //Commodity
            else if (ScripSelectedSegment == Segment.Commodity.ToString())
            {
                // Commodity uses exactly the same numbering as Currency.
                DerScripIdTabIndex = 1;
                derivcodeTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                SLLimitBtnTabIndex = 19;
                SLMktBtnTabIndex = 20;
                OCObtnLimitTabIndex = 21;
                TxtMktProfitPercentageTabIndex = 22;
                ChkEnblRevQtyTabIndex = 23;
                chkBox5LTabIndex = 24;
                btnSearchCorpActionTabIndex = 25;
                ddlSegmentTypeTabIndex = 26;
                cbInstrumentTypeTabIndex = 27;
                cbUnderLyingAssetTabIndex = 28;
                cbExpiryTabIndex = 29;
                cbStrikePriceTabIndex = 30;
                ChkWeekSeriesTabIndex = 31;
                SeriesTypeTabIndex = 32;
            }
            // EGR
            else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
            {
                // This branch is matched against the ScripSegment enum's name rather than
                // Segment's. The layout is the Equity one without the BOW check, ending with the
                // slice calculator at 28.
                EquityScripIDTabIndex = 1;
                EquityScripCdTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                BtnBlockDealTabIndex = 19;
                SLLimitBtnTabIndex = 20;
                SLMktBtnTabIndex = 21;
                OCObtnLimitTabIndex = 22;
                TxtMktProfitPercentageTabIndex = 23;
                ChkEnblRevQtyTabIndex = 24;
                chkBox5LTabIndex = 25;
                btnSearchCorpActionTabIndex = 26;
                ddlSegmentTypeTabIndex = 27;
                btnOrderSliceCalcTabIndex = 28;
            }
            //NSE
            else if (ScripSelectedSegment == Segment.NEquity.ToString())
            {
                // NEquity uses the same numbering as EGR.
                EquityScripIDTabIndex = 1;
                EquityScripCdTabIndex = 2;
                grpBuySellTabIndex = 3;
                rdoBuyTabIndex = 4;
                rdoSellTabIndex = 5;
                TxtTotalLotTabIndex = 6;
                TxtRevealedQtyTabIndex = 7;
                TxtRateTabIndex = 8;
                RetTabIndex = 9;
                chkShortClientTabIndex = 10;
                drpdwnShortClientTabIndex = 11;
                drpdwnBOWShortClientTabIndex = 11;
                drpdwnClientTypeTabIndex = 12;
                txtParticipantCodeTabIndex = 13;
                ocoCheckTabIndex = 14;
                txtOCOTriggerRateTabIndex = 15;
                btnRefreshTabIndex = 16;
                btnLimitTabIndex = 17;
                BtnMarketTabIndex = 18;
                BtnBlockDealTabIndex = 19;
                SLLimitBtnTabIndex = 20;
                SLMktBtnTabIndex = 21;
                OCObtnLimitTabIndex = 22;
                TxtMktProfitPercentageTabIndex = 23;
                ChkEnblRevQtyTabIndex = 24;
                chkBox5LTabIndex = 25;
                btnSearchCorpActionTabIndex = 26;
                ddlSegmentTypeTabIndex = 27;
                btnOrderSliceCalcTabIndex = 28;
            }
            // The window reference can still be null here, in which case the tab values are set
            // but the navigation mode is not applied.
            if (orderEntryWindow != null)
            {
                // Local mode scopes the TabIndex values to this window's subtree, so the numbers
                // assigned above order focus among the window's own controls.
                KeyboardNavigation.SetTabNavigation(orderEntryWindow, KeyboardNavigationMode.Local);
            }
        }
        /// <summary>
        /// Resets the selected client type to CPCO for the given segment unless that segment's
        /// short client flag is the string "True". The flag is compared exactly with
        /// bool.TrueString, so "true" in lower case does not count and the type is reset. A segment
        /// that matches no ScripSegment name changes nothing.
        /// </summary>
        private void SetShortClientType(string scripSelectedSegment)
        {
            if (scripSelectedSegment == ScripSegment.Equity.ToString())
            {
                if (ShortClientIDEquityCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.Derivative.ToString())
            {
                if (ShortClientIDDerCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.Debt.ToString())
            {
                if (ShortClientIDDebtCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.Currency.ToString())
            {
                if (ShortClientIDCurCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.Commodity.ToString())
            {
                if (ShortClientIDCommCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.EGR.ToString())
            {
                if (ShortClientIDEgrCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
                return;
            }

            if (scripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                if (ShortClientIDNseCheck == bool.TrueString)
                    return;
                
                clienttypeselected = ClientTypes.CPCO.ToString();
            }
        }
        /// <summary>
        /// Clears the participant code for the given segment unless that segment's short client
        /// flag is exactly "True". Segments that match no name leave the code unchanged.
        /// </summary>
        private void SetParticipategroup(string scripSelectedSegment)
        {
            if (scripSelectedSegment == ScripSegment.Equity.ToString())
            {
                // In Equity with a BOW order, the NSE short client flag governs instead of the
                // Equity flag. This matches the BOW handling in
                // SetShortClientAndEmptyTheClientSelection.
                if (chkBOWOrder)
                {
                    if (ShortClientIDNseCheck == bool.TrueString)
                        return;
                }
                else
                {
                    if (ShortClientIDEquityCheck == bool.TrueString)
                        return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.Derivative.ToString())
            {
                if (ShortClientIDDerCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.Debt.ToString())
            {
                if (ShortClientIDDebtCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.Currency.ToString())
            {
                if (ShortClientIDCurCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.Commodity.ToString())
            {
                if (ShortClientIDCommCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.EGR.ToString())
            {
                if (ShortClientIDEgrCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
            else if (scripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                if (ShortClientIDNseCheck == bool.TrueString)
                {
                    return;
                }

                txtParticipantCode = string.Empty;
            }
        }

        /// <summary>
        /// Resets the order entry fields after an order response for the normal or the fast order entry window.
        /// </summary>
        /// <param name="OrderResponse">The response object from the order request.</param>
        /// <param name="wName">The name of the window the order was placed from.</param>
        private void SetOrderModeToDefault(object OrderResponse, string wName)
        {
            // Any exception in either path is logged under this method's name with code -1 and not
            // rethrown. The steps after the failing one are skipped.
            try
            {
                // Only the names of the Normal_OE and Fast_OE window entries are acted on. Any
                // other name, or a null or empty one, leaves all state untouched.
                if (!string.IsNullOrEmpty(wName) && wName == WindowName.Normal_OE.ToString())
                {
                    if (OrderResponse != null)
                    {
                        // The check compares the runtime type's simple name, so an instance of a
                        // subclass of OrderModel with another name is ignored.
                        if (OrderResponse.GetType().Name == nameof(OrderModel))
                        {
                            var _orderResponse = new OrderModel();
                            _orderResponse = OrderResponse as OrderModel;

                            // Batch replies skip the form reset, but the instruction bookkeeping
                            // below still runs for them.
                            if (!_orderResponse.IsBatchOrder)
                            {
                                // Fields are cleared only when the reply code is 0. On any other
                                // code the user's inputs stay in place, while the status text
                                // below is still shown.
                                if (_orderResponse.ReplyCode == 0)
                                {
                                    // The reply's own segment is used here, not the segment
                                    // currently selected in the form.
                                    SetParticipategroup(_orderResponse.Segment);
                                    SetShortClientAndEmptyTheClientSelection(_orderResponse);
                                    // When a net position check was applied to this order, its
                                    // square-off quantity and flag are cleared so that they do not
                                    // carry over to the next order.
                                    if (UtilityOrderDetails.IsNetPositionValidationApplied)
                                    {
                                        UtilityOrderDetails.GETInstance.SquareOffqty = 0;
                                        UtilityOrderDetails.IsNetPositionValidationApplied = false;
                                    }
                                }
                                // This is set for every non-batch reply whatever its code. A null
                                // status leaves the message null.
                                ErrorMsg = _orderResponse.OrdStatus?.ToString();
                                UpdateCPCOonShortSelection(null);
                            }

                            // For orders sent as part of an instruction, the split ID is taken
                            // from the message tag. The outstanding quantity is the pending
                            // quantity plus the quantity already traded. PendingQuantity is the
                            // instruction quantity minus that sum. For example, quantity 1000 with
                            // 300 pending and 200 traded gives 1000 - 500 = 500.
                            if (_orderResponse.isInstOrder)
                            {
                                var splitid = CommonFunctions.GetSplitID(_orderResponse.MessageTag);
                                var totalpending = 0;
                                int totalexecuted = 0;
                                // The zero passed in serves as the starting value that each helper
                                // returns its total from.
                                totalpending = CommonFunctions.GetTotalPendingQtyOfInstruction(splitid, totalpending);
                                var timeslicetotalqty = CommonFunctions.GetTotalTradedQtyofInstruction(splitid, totalexecuted);
                                totalpending = totalpending + timeslicetotalqty;
                                MainWindowVM.GetInstance.InstructionMemory[splitid].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[splitid].Quantity) - totalpending;
                                // PendingToSubmitQuantity is recomputed separately by the time
                                // slice helper after PendingQuantity has been updated.
                                MainWindowVM.GetInstance.InstructionMemory[splitid].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(splitid);
                            }
                        }
                    }
                }
                else if (!string.IsNullOrEmpty(wName) && wName == WindowName.Fast_OE.ToString())
                {
                    if (OrderResponse != null)
                    {
                        if (OrderResponse.GetType().Name == nameof(OrderModel))
                        {
                            var _orderResponse = new OrderModel();
                            _orderResponse = OrderResponse as OrderModel;

                            // The fast window keeps its client fields. On a non-batch reply it
                            // only shows the status, resets its tab order and clears rate and
                            // revealed quantity. Total quantity returns to the multiplier whatever
                            // the reply code; for example, a multiplier of 50 gives "50".
                            if (!_orderResponse.IsBatchOrder)
                            {
                                // As on the normal path, the net position square-off state is
                                // cleared only for a successful reply.
                                if (_orderResponse.ReplyCode == 0)
                                {
                                    if (UtilityOrderDetails.IsNetPositionValidationApplied)
                                    {
                                        UtilityOrderDetails.GETInstance.SquareOffqty = 0;
                                        UtilityOrderDetails.IsNetPositionValidationApplied = false;
                                    }
                                }
                                FastOrderEntryVM.GetInstance.FOEReply = _orderResponse.OrdStatus?.ToString();

                                FastOrderEntryVM.GetInstance.SetFOETabindex();
                                FastOrderEntryVM.GetInstance.Rate = string.Empty;
                                FastOrderEntryVM.GetInstance.RevealedQty = string.Empty;
                                FastOrderEntryVM.GetInstance.TotalQty = Convert.ToString(FastOrderEntryVM.GetInstance.QtyMultiplier);
                            }

                            // This is the same pending quantity recalculation as on the normal
                            // path, applied to instruction orders placed from the fast window.
                            if (_orderResponse.isInstOrder)
                            {
                                var splitid = CommonFunctions.GetSplitID(_orderResponse.MessageTag);
                                var totalpending = 0;
                                int totalexecuted = 0;
                                totalpending = CommonFunctions.GetTotalPendingQtyOfInstruction(splitid, totalpending);
                                var timeslicetotalqty = CommonFunctions.GetTotalTradedQtyofInstruction(splitid, totalexecuted);
                                totalpending = totalpending + timeslicetotalqty;
                                MainWindowVM.GetInstance.InstructionMemory[splitid].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[splitid].Quantity) - totalpending;
                                MainWindowVM.GetInstance.InstructionMemory[splitid].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(splitid);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, nameof(SetOrderModeToDefault));
            }
        }

        /// <summary>
        /// Clears quantity, rate and revealed quantity on every call. The short client selection is
        /// cleared only when the flag for the order's segment is exactly "False", so a null or
        /// unrecognised flag keeps it. Afterwards the OCO fields are cleared, the client type is
        /// derived from the short client text, and a final pass may override it with CPCO.
        /// </summary>
        private void SetShortClientAndEmptyTheClientSelection(CommonFrontEnd.Model.Order.OrderModel orderModel_OMA)
        {
            //Reset Quantity fields ; and For Bond Order 
            qty = string.Empty;
            rate = string.Empty;
            revQty = string.Empty;

            // && binds tighter than ||, so NEquity always takes this branch, while Equity takes it
            // only when the BOW box is checked. Both cases clear the BOW short client text and are
            // governed by the NSE flag.
            if ((chkBOWOrder && orderModel_OMA.Segment == ScripSegment.Equity.ToString()) || orderModel_OMA.Segment == ScripSegment.NEquity.ToString())
            {
                if (ShortClientIDNseCheck == bool.FalseString)
                {
                    BOWShortClientSelectedText = string.Empty;
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    BOWclientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.Equity.ToString())
            {
                // Plain Equity orders clear the regular short client text and re-enable its input
                // box.
                if (ShortClientIDEquityCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    //On the input of client code textbox should be enabled
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.Debt.ToString())
            {
                if (ShortClientIDDebtCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    //On the input of client code textbox should be enabled
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.Derivative.ToString())
            {
                if (ShortClientIDDerCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.Currency.ToString())
            {
                if (ShortClientIDCurCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.Commodity.ToString())
            {
                if (ShortClientIDCommCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }
            else if (orderModel_OMA.Segment == ScripSegment.EGR.ToString())
            {
                if (ShortClientIDEgrCheck == bool.FalseString)
                {
                    ShortClientSelectedText = string.Empty;
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    clientinputEnabled = true;
                }
            }

            // The OCO state and trigger price are cleared on every successful reply, whichever
            // segment branch ran above.
            OcoChecked = false;
            trgPrice = string.Empty;

            // This reads the regular short client text even when the BOW branch ran above, so a
            // BOW selection does not feed the type derivation here.
            UpdateClientSelectionBasedOnShortClient(ShortClientSelectedText);

            // The final override uses the form's current segment rather than the order's segment,
            // compared case-insensitively. A null flag counts as not "True", so the type becomes
            // CPCO. For example, Equity with flag "False" ends on CPCO even if a client type was
            // derived just above. Only a "True" flag keeps the derived type.
            if (ScripSelectedSegment?.ToLower() == ScripSegment.Equity.ToString().ToLower() && ShortClientIDEquityCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.Debt.ToString().ToLower() && ShortClientIDDebtCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.Derivative.ToString().ToLower() && ShortClientIDDerCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.Currency.ToString().ToLower() && ShortClientIDCurCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.Commodity.ToString().ToLower() && ShortClientIDCommCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.EGR.ToString().ToLower() && ShortClientIDEgrCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
            else if (ScripSelectedSegment?.ToLower() == ScripSegment.NEquity.ToString().ToLower() && ShortClientIDNseCheck?.ToLower() != bool.TrueString.ToLower())
                clienttypeselected = ClientTypes.CPCO.ToString();
        }

        /// <summary>
        /// Sets the Client Type Selection on Short Client
        /// </summary>
        /// <param name="shortClientSelectedText">Short Client Selected Text</param>
        private void UpdateClientSelectionBasedOnShortClient(string shortClientSelectedText)
        {
            // An empty or null text leaves the client type and participant code unchanged.
            if (!string.IsNullOrEmpty(shortClientSelectedText))
            {
                // The search is an exact match against the uppercased text, so an entry whose key
                // is stored in lower case never matches. When nothing matches, the result is the
                // default pair, whose key is null.
                var selectedClient = MasterSharedMemory.objClientMasterDict.FirstOrDefault(client => client.Key == shortClientSelectedText.ToUpper().ToString()).Key;
                if (selectedClient != null)
                {
                    //Req Ref : UR-633979 Need to select inst as client for normal order input.
                    if (ScripSelectedSegment == Segment.Equity.ToString() || ScripSelectedSegment == Segment.EGR.ToString() || ScripSelectedSegment == Segment.Debt.ToString())
                    {
                        if (MasterSharedMemory.objClientMasterDict.ContainsKey(selectedClient))
                        {
                            if (MasterSharedMemory.objClientMasterDict[selectedClient].ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper()
                                || MasterSharedMemory.objClientMasterDict[selectedClient].ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString().Trim().ToUpper();
                            }
                            else
                            {
                                clienttypeselected = MasterSharedMemory.objClientMasterDict[selectedClient].ClientType;
                            }
                        }
                    }
                    else
                    {
                        // Other segments take the stored client type as is, with no INST or SPLCLI
                        // mapping.
                        if (MasterSharedMemory.objClientMasterDict.ContainsKey(selectedClient))
                            clienttypeselected = MasterSharedMemory.objClientMasterDict[selectedClient].ClientType;
                    }
                }
                else
                {
                    // When the text matches no client, the type is reset to CPCO and the
                    // participant code is cleared. Both steps are skipped when the current
                    // segment's short client flag is "True".
                    SetShortClientType(ScripSelectedSegment);
                    //Need to clean the Participate Code in This case a select Short Client and try to search data and do not select and click BUY/SELL
                    SetParticipategroup(ScripSelectedSegment);
                }
            }
        }

        /// <summary>
        /// Uses the same lookup and INST or SPLCLI mapping as
        /// UpdateClientSelectionBasedOnShortClient. The difference is that an unmatched text always
        /// resets the type to CPCO and clears the participant code, whatever the segment's short
        /// client flag says.
        /// </summary>
        private void UpdateCPCOonShortSelection(string shortClientSelectedText)
        {
            if (!string.IsNullOrEmpty(shortClientSelectedText))
            {
                var selectedClient = MasterSharedMemory.objClientMasterDict.FirstOrDefault(client => client.Key == shortClientSelectedText.ToUpper().ToString()).Key;
                if (selectedClient != null)
                {
                    //Req Ref : UR-633979 Need to select inst as client for normal order input.
                    if (ScripSelectedSegment == Segment.Equity.ToString() || ScripSelectedSegment == Segment.EGR.ToString() || ScripSelectedSegment == Segment.Debt.ToString())
                    {
                        if (MasterSharedMemory.objClientMasterDict.ContainsKey(selectedClient))
                        {
                            if (MasterSharedMemory.objClientMasterDict[selectedClient].ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper()
                                || MasterSharedMemory.objClientMasterDict[selectedClient].ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString().Trim().ToUpper();
                            }
                            else
                            {
                                clienttypeselected = MasterSharedMemory.objClientMasterDict[selectedClient].ClientType;
                            }
                        }
                    }
                    else
                    {
                        if (MasterSharedMemory.objClientMasterDict.ContainsKey(selectedClient))
                            clienttypeselected = MasterSharedMemory.objClientMasterDict[selectedClient].ClientType;
                    }
                }
                else
                {
                    // No short client flag is consulted on this branch.
                    clienttypeselected = ClientTypes.CPCO.ToString();
                    //Need to clean the Participate Code in This case a select Short Client and try to search data and do not select and click BUY/SELL
                    txtParticipantCode = string.Empty;
                }
            }
        }

        /// <summary>
        /// Selects scrip on Fast Oder Entry
        /// </summary>
        /// <param name="scripDesc">Description of the security</param>
        /// <param name="scripSegment">Segment of the security</param>
        private void SelectScripOnFastOrderEntry(string scripDesc, string scripSegment)
        {
            // scripDesc must be numeric text. Non-numeric text makes Convert.ToInt64 throw a
            // FormatException, and null converts to 0. The form's current segment is passed on in
            // place of the scripSegment argument.
            this.SelectScripOnFastOrderEntry(Convert.ToInt64(scripDesc));
            this.UpdateCPCOplusIONAddFastOrderEntry(scripDesc, ScripSelectedSegment);

            // The code is stored only when the overload above left a selected scrip. Here it must
            // also fit in Int32, so a value that parsed as a long above but exceeds that range
            // throws an OverflowException.
            if (FastOrderEntryVM.FOESelectedScrip != null)
                FastOrderEntryVM.GetInstance.FOESelectedScripCode = Convert.ToInt32(scripDesc);
        }

    }
}
