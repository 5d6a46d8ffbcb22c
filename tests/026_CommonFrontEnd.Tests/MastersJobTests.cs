using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using Xunit;

namespace CommonFrontEnd.Tests
{
    /// <summary>
    /// An order placed from the order entry: its scrip id checks (OrderEntryVM.ExecuteOrderMethod's
    /// Validations; the view model and the scrip code check name WPF types, which Mono can't load) read the masters that App's start reads, here
    /// the stand-in masters of stubs/OrderGateway, and the order then goes to the gateway, whose reply
    /// the screens are told.
    /// </summary>
    public partial class GatewayTests
    {
        [Fact]
        public void OrderOfAMastersScripPassesTheOrderEntrysChecksAndItsAcceptanceIsShown()
        {
            string error = string.Empty, category = string.Empty;
            Assert.True(Validations.ValidateScripID1("EQA", ref error, ref category), error);
            Assert.True(Validations.ValidateScodeVsScripId1("500112", "EQA", ref error, ref category), error);
            Assert.False(Validations.ValidateScodeVsScripId1("500112", "EQB", ref error, ref category));
            Assert.False(Validations.ValidateScripID1("NOSUCH", ref error, ref category));
            Assert.Equal(Strings.ValidScripId, error);

            string notice = null;
            Action<string> screens = text => notice = text;
            OrderProcessor.OrderResponseReceived += screens;
            OrderModel accepted;
            try
            {
                accepted = Send(Order(15));
            }
            finally
            {
                OrderProcessor.OrderResponseReceived -= screens;
            }

            Assert.Equal(0, accepted.ReplyCode);
            Assert.Equal(Constants.STR_OrderExistInBook, notice);
        }

        [Fact]
        public void PriceOfAScripOutsideTheMastersIsRefusedByTheOrderEntrysCheck()
        {
            string error = string.Empty, category = string.Empty;
            Assert.False(Validations.ValidatePrice1("999999", "101.50", ref error, ref category));
            Assert.Equal(MessageResource.getQtyNotFound(), error);
        }

        [Fact]
        public void MarketProtectionThatIsNoNumberIsRefusedByTheOrderEntrysCheck()
        {
            string error = string.Empty, category = string.Empty;
            Assert.False(Validations.ValidateMarketProtectionPercentageUI("500112", "abc", ref error, ref category));
            Assert.NotEqual(string.Empty, error);
        }
    }
}
