// The order book, trade book, net position, MTM and margin requests of 001_OrderEntry's books
// (frmListOrders, frmListTrades, frmListNetPosition, frmMTMPL, frmUserMarginDetail), answered from
// the orders and trades that the stand-in's market holds.
using System.Collections.Generic;
using System.Linq;

namespace TradingServer
{
    partial class Server
    {
        partial void AddBookServlets()
        {
        }

        // A book's list: the list layout closed by one more record, which the books cut off
        // before they read the rows (the order book reads it apart as its totals: none here); the
        // row count of the status record counts it, as the books' conversion to stream messages
        // reads it.
        static string Book(string[] columns, string types, IEnumerable<string[]> rows)
        {
            var data = rows.ToList();
            string list = List(columns, types, data);
            int first = list.IndexOf('~');
            var status = list.Substring(0, first).Split('|');
            status[2] = (data.Count + 1).ToString();
            return string.Join("|", status) + list.Substring(first) + "~";
        }
    }
}
