/*
 * Checks that an encoded market picture given to DirectMarketPictureBCast.MessageProcess comes out
 * of the currency controller as a market watch record, but only for a subscribed token. The helper
 * registers a login key and a subscription for token 4711 on the controller that GetInstance
 * returns, and collects each raised event in a fresh list. One test turns the last record into a
 * pipe-separated line through MarketWatchMessageBean and checks its fields. The other sends token
 * 4712 and expects nothing to be raised.
 */
using System.Collections.Generic;
using System.Net;
using DirectMessageController;
using Xunit;

namespace ZALVITROCurrencyDirectController.Tests
{
    public class MarketPictureDecoderTests
    {
        // The currency controller as the relay sets it up, with one client subscribed to token 4711;
        // the decoded records it raises are collected.
        static List<MyEventArgs> SubscribedController()
        {
            var controller = ZALVITROCurrencyDirectController.GetInstance(IPAddress.Parse("239.70.70.61"), IPAddress.Loopback, 34361, 3);
            controller.GetDataCollection.AddNewLoginKey("KEY1");
            // The common code's fourth part, 4711, matches the token passed alongside it.
            controller.GetDataCollection.AddMarketWatchScriptCodeOpenMessage("KEY1", 4711, "900^1^4^4711");
            var raised = new List<MyEventArgs>();
            controller.onMessageReceive += args => raised.Add(args);
            return raised;
        }

        [Fact]
        public void MarketPictureBecomesTheMarketWatchLine()
        {
            var raised = SubscribedController();
            byte[] message = MulticastFeed.Program.Encode("MP 4711 834567 1000 25000 834000 833000 835000 832000 500 834500 4 700 834600 6");

            new DirectMarketPictureBCast().MessageProcess(message);

            var bean = new MarketWatchMessageBean();
            // Takes the last raised record; FillMessage needs both the record and its type to
            // build the line.
            bean.FillMessage(raised[raised.Count - 1].objMessage, raised[raised.Count - 1].objMessageType);
            string[] fields = bean.GetMessage().Split('|');
            // The price 834567 shows as 83.4567, with four decimal places.
            Assert.Equal(new[] { "61", "1", "4", "900", "0", "4711", "25000", "83.4567" }, new[] { fields[0], fields[2], fields[3], fields[4], fields[5], fields[6], fields[7], fields[8] });
            // net change 567 over the close, then the best bid and ask, four decimals for currency
            Assert.Equal(new[] { "0.0567", "0.0680", "500", "83.45", "700", "83.46", "83.4" }, new[] { fields[10], fields[11], fields[15], fields[16], fields[18], fields[19], fields[21] });
        }

        [Fact]
        public void RecordOfAnInstrumentNobodySubscribedIsNotSent()
        {
            var raised = SubscribedController();

            // This is the same layout, but no key opened token 4712.
            new DirectMarketPictureBCast().MessageProcess(MulticastFeed.Program.Encode("MP 4712 834567 1000 25000 834000 833000 835000 832000"));

            Assert.Empty(raised);
        }
    }
}
