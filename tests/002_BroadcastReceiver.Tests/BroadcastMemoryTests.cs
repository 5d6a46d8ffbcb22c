using BroadcastMaster;
using SubscribeList;
using Xunit;

namespace BroadcastReceiver.Tests
{
    public class BroadcastMemoryTests
    {
        [Fact]
        public void MemoriesHoldWhatWasPutIn()
        {
            var scrip = new ScripDetails { ScripCode_l = 500112, LastTradeRate_l = 10150 };
            scrip.Det[0] = new BestFive { BuyRate_l = 10140, BuyQty_l = 50 };
            BroadcastMasterMemory.objScripDetailsConDict[scrip.ScripCode_l] = scrip;
            SubscribeScripMemory.SubscribeScripQueue.Enqueue(scrip);
            VarMemory.SubscribeVarMemoryDict[500112] = new VarMainDetails { ELMPercentage = 350, IMPercentage = 1200 };

            ScripDetails queued;
            Assert.True(SubscribeScripMemory.SubscribeScripQueue.TryDequeue(out queued));
            Assert.Same(scrip, queued);
            Assert.Equal(10150, BroadcastMasterMemory.objScripDetailsConDict[500112].LastTradeRate_l);
            Assert.Equal(10140, BroadcastMasterMemory.objScripDetailsConDict[500112].Det[0].BuyRate_l);
            Assert.Equal(1200, VarMemory.SubscribeVarMemoryDict[500112].IMPercentage);
        }
    }
}
