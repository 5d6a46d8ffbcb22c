/*
 * A block deal info window whose data context is a private view model holding three fixed lists of
 * labels for buy, sell and client entries. Window settings are applied once the native window
 * source is initialized.
 */
using CommonFrontEnd.Common;
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.View.Order
{

        /// <summary>
        /// Interaction logic for BlockDealInfo.xaml
        /// </summary>
        public partial class BlockDealInfo : TitleBarHelperClass       {
        public BlockDealInfo()
        {
            InitializeComponent();
                      

            // Each window gets its own VM instance, filled once in the VM constructor.
            this.DataContext = new VM();
            this.SourceInitialized += new EventHandler(_SourceInitialized);
            
        }
        


        private void _SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowSettings(this);
        }

        /// <summary>
        /// The three lists are built once in the constructor and read through the IEnumerable
        /// properties; their setters ignore any value assigned.
        /// </summary>
        private class VM
        {
            private List<object> buyItems;
            private List<object> sellItems;
            private List<object> clientItems;

            public IEnumerable<object> BuyItems
            {
                get { return this.buyItems; }
                set { }
            }
            public IEnumerable<object> SellItems
            {
                get { return this.sellItems; }
                set { }
            }
            public IEnumerable<object> ClientItems
            {
                get { return this.clientItems; }
                set { }
            }

            public VM()
            {
                this.buyItems = new List<object>();
                // Each loop runs index from 1 to 9, giving nine labels per list, from "Buy #1" to
                // "Buy #9", "Sell #1" to "Sell #9" and "Client-1" to "Client-9".
                for (var index = 1; index <= 9; index++)
                    this.buyItems.Add((object)("Buy #" + index));
                this.sellItems = new List<object>();
                for (var index = 1; index <= 9; index++)
                    this.sellItems.Add((object)("Sell #" + index));
                this.clientItems = new List<object>();
                for (var index = 1; index <= 9; index++)
                    this.clientItems.Add((object)("Client-" + index));
            }
        }
    }
}
