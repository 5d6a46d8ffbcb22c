/*
 * Defines a contract whose implementer takes a request struct, a message string and an integer
 * file type and returns a bool, plus a struct of eight Int32 fields.
 */
using BroadcastHelper;
using BroadcastReceiver;
using System;

namespace BroadcastHelper
{
    public interface IClientClassInterface
    {
        bool StartTrdFileOperation(TERequestStructData obj, string Message, int FileType);
    }
}
namespace BroadcastReceiver
{
    public struct BestFive_st
    {
        public Int32 BuyRateL;
        public Int32 BuyQtyL;
        public Int32 NoOfBidBuyL;
        public Int32 FillerBuyL;
        public Int32 SellRateL;
        public Int32 SellQtyL;
        public Int32 NoOfBidSellL;
        public Int32 FillerSellL;
    }
}
