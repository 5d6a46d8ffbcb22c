/*
 * Checks orders against the minimum quantity, maximum quantity and maximum order value limits held
 * in UtilityOrderDetails, and checks auction client IDs against the known client lists. The client
 * check allows an ID found among the profiled short client IDs or the master's complete client
 * IDs. Otherwise the clientIdAllowed setting decides whether to reject, warn or allow. The
 * quantity and value checks choose their settings by the order's segment and skip any setting that
 * is blank. They report through the ref ErrorMessage and MessageCategory arguments: the auction
 * overload stops at the first failure, while the OrderModel overload runs every check and joins
 * the messages.
 */
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using System;
using System.Windows;

using System.Linq;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Profiling;
using System.Collections.Generic;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {   
        /// <summary>
        /// Session data instance taken once from SIngletonClass.GETInstance when the type is
        /// initialized.
        /// </summary>
        static MarketWatch.Shared.SessionData singleOrderVMInstance = SIngletonClass.GETInstance;

        #region data members
        public static int MAXQTYLIMIT = 1000000000;
        public static int MAXRATELIMIT = 2140000000;
        /// <summary>
        /// 2147483648 is one more than int.MaxValue and does not fit in an int, so this field is a
        /// uint.
        /// </summary>
        public static uint MAXVALUE = 2147483648;
        /// <summary>
        /// These public static fields are writable and shared by every caller, so a value set while
        /// handling one order stays in place for later orders until something resets it.
        /// </summary>
        public static int decimalPoint = 0;
        public static string segmentName = string.Empty;
        public static bool IsSpread = false;
        public static bool IsPairedOption = false;
        public static bool IsStraddle = false;
        public static long scripcode = 0;
        public static bool IsPriceValidationNo = false;
        public static string BOE_Error = "BOE Acknowledge failed";
        #endregion

        #region Functions
        #region public

        /// <summary>
        /// Returns true when the auction order's client ID may be used. On rejection it sets
        /// ErrorMessage to the client-ID text and MessageCategory to restricted or warning. On
        /// success it leaves both ref arguments untouched.
        /// </summary>
        public static bool OrderSettingValidationForShortClient_Auction(AuctionOrderModel omodel, ref string ErrorMessage, ref string MessageCategory)
        {
            bool IsValidOrder = true;
            // When the global move-to-CMF flag is set, the lookup is skipped entirely and every
            // order passes.
            if (!SIngletonClass.IsMoveToCMFCheckedGlobal)
            {
                // The list is sorted first, but the sort has no effect on the Contains test below.
                List<string> shortClientIds = ClientProfilingVM.GetInstance.ObjClientCollection
                .OrderBy(x => x.ShortClientId)
                .Select(x => x.ShortClientId).ToList();
                // Complete client IDs are read from every entry in the client master dictionary.
                List<string> completeClientIds = SharedMemories.MasterSharedMemory.objClientMasterDict.Select(x => x.Value.CompleteClientId).ToList();

                // Because && binds tighter than ||, this reads as (known short ID and ID not NA
                // and type not NA) or (known complete ID). A complete ID therefore passes even
                // when the client type is the NA value.
                if (shortClientIds.Contains(omodel.ClientId_ca) && omodel.ClientId_ca != ExchangeSpecificConstants.ValueInsteadOfNA && omodel.ClientType != ExchangeSpecificConstants.ValueInsteadOfNA || completeClientIds.Contains(omodel.ClientId_ca))
                {
                    return IsValidOrder = true;
                }
                else if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'N' && omodel.ClientId_ca != ExchangeSpecificConstants.ValueInsteadOfNA && omodel.ClientType != ExchangeSpecificConstants.ValueInsteadOfNA)
                {
                    // The message puts the client ID between messageClientId and messageNotMapped.
                    // It is shown under the restricted category.
                    ErrorMessage = string.Format($"{ExchangeSpecificConstants.messageClientId}" + omodel.ClientId_ca + ExchangeSpecificConstants.messageNotMapped);
                    MessageCategory = ExchangeSpecificConstants.messageDispCatRestricted;
                    return IsValidOrder = false;
                }

                else if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'A')
                {
                    // Setting 'A' accepts any client ID that is not in either list.
                    return IsValidOrder = true;
                }
                else if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'W' && omodel.ClientId_ca != ExchangeSpecificConstants.ValueInsteadOfNA && omodel.ClientType != ExchangeSpecificConstants.ValueInsteadOfNA)
                {
                    // Setting 'W' uses the warning category and the messageNoMapped text, but it
                    // still returns false like 'N'. The caller must read MessageCategory to tell
                    // the two apart.
                    ErrorMessage = string.Format($"{ExchangeSpecificConstants.messageClientId}" + omodel.ClientId_ca + ExchangeSpecificConstants.messageNoMapped);
                    MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                    return IsValidOrder = false;
                }
                else
                {
                    // Reached for any other clientIdAllowed value, and for 'N' or 'W' when the ID
                    // or the client type equals ValueInsteadOfNA. In all these cases the order is
                    // accepted.
                    return IsValidOrder = true;
                }
            }
            else
            {
                return IsValidOrder = true;
            }

        }

        /// <summary>
        /// Auction overload: applies only the EQTY settings, and only for Equity or Debt orders. It
        /// returns at the first failed check, so ErrorMessage holds a single message.
        /// </summary>
        public static bool OrderSettingValidationForQtyAndValue(AuctionOrderModel omodel, ref string ErrorMessage, ref string MessageCategory)
        {
            int minQty = 0;
            int maxQty = 0;
            double maxOrderValue = 0;
            bool IsValidOrder = true;
            // The offer rate is turned into a string so that the blank test below can choose
            // between the entered rate and a looked-up price.
            string requistPrice = Convert.ToString(omodel.OfferRate_l);

            // Orders in any other segment skip every check and return true without touching the
            // ref arguments.
            if (omodel.Segment == ScripSegment.Equity.ToString() || omodel.Segment == ScripSegment.Debt.ToString())
            {
                #region MAX & Min QTY
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMaxQty))
                {
                    // Convert.ToInt32 throws FormatException if the setting text is not a whole
                    // number.
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.EQTYMaxQty);
                    // The comparison is inclusive. With EQTYMaxQty "500", a quantity of 500
                    // already fails (500 >= 500).
                    if (omodel.OfferQty_l >= maxQty)
                    {
                        ErrorMessage = string.Format($"Quantity: " + omodel.OfferQty_l.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.EQTYMaxQty);
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        return IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.EQTYMinQty);
                    // Also inclusive: with EQTYMinQty "1", a quantity of 1 fails (1 <= 1), so the
                    // smallest accepted quantity is 2.
                    if (omodel.OfferQty_l <= minQty)
                    {
                        ErrorMessage = string.Format($"Quantity: " + omodel.OfferQty_l.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.EQTYMinQty);
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        return IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.EQTYMaxOrderValue);
                    double orderValue = 0;
                    if (!string.IsNullOrEmpty(requistPrice))
                    {
                        // In this branch the rate is multiplied in directly, with no division by
                        // the scrip precision.
                        orderValue = omodel.OfferQty_l * Convert.ToDouble(requistPrice);
                    }
                    else
                    {
                        // With no rate, the price comes from CommonFunctions.GetPrice and is
                        // divided by 10 to the scrip's Precision from the master dictionary. That
                        // lookup needs the scrip code to be present in objScripMasterDictAll.
                        orderValue = omodel.OfferQty_l * (CommonFunctions.GetPrice(omodel.OfferQty_l, omodel.BuySellIndicator) / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(long)omodel.ScripCode_l].Precision));
                    }

                    // Inclusive again: an order value exactly equal to the limit fails.
                    if (orderValue >= maxOrderValue)
                    {
                        ErrorMessage = string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        return IsValidOrder = false;
                    }
                }
                #endregion
            }
            return IsValidOrder = true;
        }

        /// <summary>
        /// OrderModel overload: chooses a settings group by segment (EQTY for Equity and Debt,
        /// DERV, CURR, Other for EGR, COMM). Unlike the auction overload, it does not return early.
        /// Each failed check sets IsValidOrder to false and adds its message. Any other segment
        /// returns true with nothing checked.
        /// </summary>
        public static bool OrderSettingValidationForQtyAndValue(OrderModel omodel, ref string ErrorMessage, ref string MessageCategory)
        {
            int minQty = 0;
            int maxQty = 0;
            double maxOrderValue = 0;
            bool IsValidOrder = true;
            // The price is kept as a string so that it can be compared with the
            // MarketSpecificConst.messageRntPnd text below.
            string requistPrice = Convert.ToString(omodel.Price);


            if (omodel.Segment == ScripSegment.Equity.ToString() || omodel.Segment == ScripSegment.Debt.ToString())
            {
                #region MAX & Min QTY
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMaxQty))
                {
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.EQTYMaxQty);
                    if (omodel.OriginalQty >= maxQty)
                    {
                        // The maximum-quantity message replaces whatever ErrorMessage held on
                        // entry. The later messages are appended, each quantity message ending in
                        // ", ". For example, a failed maximum and a failed value check give
                        // "Quantity: ... Maximum Limit: ..., OrderValue: ...".
                        ErrorMessage = string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.EQTYMaxQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.EQTYMinQty);
                    if (omodel.OriginalQty <= minQty)
                    {
                        // This can fail together with the maximum check when the minimum setting
                        // is at or above the maximum, so both quantity messages may appear.
                        ErrorMessage = ErrorMessage + string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.EQTYMinQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.EQTYMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.EQTYMaxOrderValue);
                    double orderValue = 0;
                    // With a blank price the value check is skipped, so only the quantity checks
                    // apply in this segment.
                    if (!string.IsNullOrEmpty(requistPrice))
                    {
                        // Market orders, and limit orders whose price text equals messageRntPnd,
                        // have no usable entered price. They are valued at
                        // CommonFunctions.GetPrice for the scrip and side instead.
                        if (omodel.OrderType == MarketSpecificConst.messageMsgMarket || (omodel.OrderType == MarketSpecificConst.messageMsgLimit && requistPrice == MarketSpecificConst.messageRntPnd))
                        {
                            orderValue = omodel.OriginalQty * CommonFunctions.GetPrice(omodel.ScripCode, omodel.BuySellIndicator);
                            // The raw product is scaled down by 10 to the scrip's Precision. For
                            // example, quantity 100 at price 12345 with precision 2 gives 100 *
                            // 12345 / 100 = 12345.
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        else
                        {
                            orderValue = omodel.OriginalQty * Convert.ToDouble(requistPrice);
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        if (orderValue >= maxOrderValue)
                        {
                            ErrorMessage = ErrorMessage + string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                            MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                            IsValidOrder = false;
                        }
                    }
                }
                #endregion
            }
            else if (omodel.Segment == ScripSegment.Derivative.ToString())
            {

                #region MAX & Min QTY
                // Derivative orders go through the same three checks as Equity, read from the DERV
                // settings.
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.DERVMaxQty))
                {
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.DERVMaxQty);
                    if (omodel.OriginalQty >= maxQty)
                    {
                        // As in the equity block, this message overwrites ErrorMessage and the
                        // later ones append to it.
                        ErrorMessage = string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.DERVMaxQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.DERVMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.DERVMinQty);
                    if (omodel.OriginalQty <= minQty)
                    {
                        ErrorMessage = ErrorMessage + string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.DERVMinQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.DERVMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.DERVMaxOrderValue);
                    double orderValue = 0;
                    if (!string.IsNullOrEmpty(requistPrice))
                    {
                        if (omodel.OrderType == MarketSpecificConst.messageMsgMarket || (omodel.OrderType == MarketSpecificConst.messageMsgLimit && requistPrice == MarketSpecificConst.messageRntPnd))
                        {
                            orderValue = omodel.OriginalQty * CommonFunctions.GetPrice(omodel.ScripCode, omodel.BuySellIndicator);
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        else
                        {
                            orderValue = omodel.OriginalQty * Convert.ToDouble(requistPrice);
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        if (orderValue >= maxOrderValue)
                        {
                            ErrorMessage = ErrorMessage + string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                            MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                            IsValidOrder = false;
                        }
                    }
                }
                #endregion
            }
            else if (omodel.Segment == ScripSegment.Currency.ToString())
            {
                #region MAX & Min QTY
                // Currency orders use the CURR settings, and their order value also includes the
                // scrip's QuantityMultiplier.
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.CURRMaxQty))
                {
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.CURRMaxQty);
                    if (omodel.OriginalQty >= maxQty)
                    {
                        ErrorMessage = string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.CURRMaxQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.CURRMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.CURRMinQty);
                    // This compares against int.Parse of the same setting that minQty holds, so
                    // the result matches the other segments.
                    if (omodel.OriginalQty <= int.Parse(UtilityOrderDetails.GETInstance.CURRMinQty))
                    {
                        ErrorMessage = ErrorMessage + string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.CURRMinQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.CURRMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.CURRMaxOrderValue);
                    double orderValue = 0;
                    if (!string.IsNullOrEmpty(requistPrice))
                    {
                        if (omodel.OrderType == MarketSpecificConst.messageMsgMarket || (omodel.OrderType == MarketSpecificConst.messageMsgLimit && requistPrice == MarketSpecificConst.messageRntPnd))
                        {
                            // Example with QuantityMultiplier included: quantity 10, price 7500,
                            // multiplier 1000 and precision 4 give 10 * 7500 * 1000 / 10^4 = 7500.
                            orderValue = omodel.OriginalQty * CommonFunctions.GetPrice(omodel.ScripCode, omodel.BuySellIndicator) * MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].QuantityMultiplier;
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        else
                        {
                            orderValue = omodel.OriginalQty * Convert.ToDouble(requistPrice) * MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].QuantityMultiplier;
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        if (orderValue >= maxOrderValue)
                        {
                            ErrorMessage = ErrorMessage + string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                            MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                            IsValidOrder = false;
                        }
                    }
                }
                #endregion
            }
            else if (omodel.Segment == ScripSegment.EGR.ToString())
            {
                #region MAX & Min QTY
                // EGR orders are checked against the Other settings.
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.OtherMaxQty))
                {
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.OtherMaxQty);
                    if (omodel.OriginalQty >= maxQty)
                    {
                        ErrorMessage = string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.OtherMaxQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.OtherMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.OtherMinQty);
                    if (omodel.OriginalQty <= minQty)
                    {
                        ErrorMessage = ErrorMessage + string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.OtherMinQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.OtherMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.OtherMaxOrderValue);
                    double orderValue = 0;
                    if (!string.IsNullOrEmpty(requistPrice))
                    {
                        if (omodel.OrderType == MarketSpecificConst.messageMsgMarket || (omodel.OrderType == MarketSpecificConst.messageMsgLimit && requistPrice == MarketSpecificConst.messageRntPnd))
                        {
                            orderValue = omodel.OriginalQty * CommonFunctions.GetPrice(omodel.ScripCode, omodel.BuySellIndicator);
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        else
                        {
                            orderValue = omodel.OriginalQty * Convert.ToDouble(requistPrice);
                            orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                        }
                        if (orderValue >= maxOrderValue)
                        {
                            ErrorMessage = ErrorMessage + string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                            MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                            IsValidOrder = false;
                        }
                    }
                }
                #endregion
            }
            else if (omodel.Segment == ScripSegment.Commodity.ToString())
            {

                #region MAX & Min QTY
                // Commodity orders use the COMM settings. Their order value multiplies in both
                // QuantityMultiplier and the tradable lot value from
                // CommonFunctions.GetTradableLotValue.
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.COMMMaxQty))
                {
                    maxQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.COMMMaxQty);
                    if (omodel.OriginalQty >= maxQty)
                    {
                        ErrorMessage = string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is greater than Maximum Limit: " + UtilityOrderDetails.GETInstance.COMMMaxQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.COMMMinQty))
                {
                    minQty = Convert.ToInt32(UtilityOrderDetails.GETInstance.COMMMinQty);
                    // As in the currency block, int.Parse reads the same setting that minQty
                    // holds.
                    if (omodel.OriginalQty <= int.Parse(UtilityOrderDetails.GETInstance.COMMMinQty))
                    {
                        ErrorMessage = ErrorMessage + string.Format($"Quantity: " + omodel.OriginalQty.ToString() + " is less than Minimum Limit: " + UtilityOrderDetails.GETInstance.COMMMinQty + ", ");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion

                #region Max OrderValue
                if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.COMMMaxOrderValue))
                {
                    maxOrderValue = Convert.ToDouble(UtilityOrderDetails.GETInstance.COMMMaxOrderValue);
                    double orderValue = 0;
                    if (omodel.OrderType == MarketSpecificConst.messageMsgMarket || (omodel.OrderType == MarketSpecificConst.messageMsgLimit && requistPrice == MarketSpecificConst.messageRntPnd))
                    {
                        // Example: quantity 2, price 5000, multiplier 1, lot value 10 and
                        // precision 2 give 2 * 5000 * 1 * 10 / 100 = 1000.
                        orderValue = omodel.OriginalQty * CommonFunctions.GetPrice(omodel.ScripCode, omodel.BuySellIndicator) * MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].QuantityMultiplier * CommonFunctions.GetTradableLotValue(omodel.ScripCode);
                        orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                    }
                    else
                    {
                        orderValue = omodel.OriginalQty * Convert.ToDouble(requistPrice) * MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].QuantityMultiplier * CommonFunctions.GetTradableLotValue(omodel.ScripCode);
                        orderValue = orderValue / Math.Pow(10, MasterSharedMemory.objScripMasterDictAll[(int)omodel.ScripCode].Precision);
                    }
                    // An order value equal to the limit fails here as in the other segments.
                    if (orderValue >= maxOrderValue)
                    {
                        ErrorMessage = ErrorMessage + string.Format($"OrderValue: {orderValue} is greater than Maximum Limit: {maxOrderValue}");
                        MessageCategory = ExchangeSpecificConstants.messageDispCatWarning;
                        IsValidOrder = false;
                    }
                }
                #endregion
            }
            // False when any check in the chosen segment failed. ErrorMessage then holds the
            // messages of all failed checks, and MessageCategory is the warning category.
            return IsValidOrder;
        }
        #endregion
        #endregion
    }
}
