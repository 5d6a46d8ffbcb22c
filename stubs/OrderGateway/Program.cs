// Stand-in for the order gateway of 026_CommonFrontEnd (the exchange's order server that
// MemoryManager.AsynchronousClient connects to on Bolt.ini's CommunicationPort), which can't be had.
// It lays its messages out as the front end's Messages.xml says and answers on 127.0.0.1 from what
// each request carries: user registration, logon and logoff, the change of a trader's password (a
// trader's first logon sets the password its later logons must give; a refused logon or change
// answers reply code 1); orders (AUDCode A adds, U modifies, D deletes) are kept with order numbers
// of their own, an invalid one is rejected with reply code -1 and its reason, and a buy and a sell
// of one scrip whose rates cross trade, each side told by an online trade message. A trader's trade
// download gets the trades of the day of the logged-on trader, one message each, and then the end of
// the download. A keep-alive is not answered. Masters/Settings.sqlite is a stand-in of the front
// end's masters (the exchange's masters are a host's data) holding a few equity scrips to trade in;
// the README's start copies it into the front end's working folder.
//   OrderGateway.exe [port (6001)] [Messages.xml (the copy beside the program)]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace OrderGateway
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 6001;
            Start(port, args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Messages.xml"));
            Console.WriteLine("order gateway on 127.0.0.1:" + port);
            Thread.Sleep(Timeout.Infinite);
        }

        /// <summary>
        /// Starts listening and serves each connection on its own thread; stop the listener to end.
        /// </summary>
        public static TcpListener Start(int port, string messagesFile)
        {
            Layouts layouts = new Layouts(messagesFile);
            Book book = new Book();
            Dictionary<string, string> passwords = new Dictionary<string, string>();
            TcpListener listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            new Thread(() =>
            {
                try
                {
                    while (true)
                    {
                        Session session = new Session(listener.AcceptTcpClient(), layouts, book, passwords);
                        new Thread(session.Run) { IsBackground = true }.Start();
                    }
                }
                catch (SocketException) { }
                catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
            return listener;
        }
    }

    /// <summary>
    /// The messages of Messages.xml: items by class, and requests by code.
    /// </summary>
    class Layouts
    {
        public class Item { public string Property, Type, Group; public int Length, Position; }
        public class Message { public int Number; public string ClassName, Type; public List<Item> Items; }

        readonly List<Message> messages;

        public Layouts(string file)
        {
            messages = XDocument.Load(file).Root.Elements("Message").Select(m => new Message
            {
                Number = (int)m.Attribute("Number"),
                ClassName = (string)m.Attribute("ClassName"),
                Type = (string)m.Attribute("Type"),
                Items = m.Elements("Item").Select(i => new Item
                {
                    Property = (string)i.Attribute("MappedProperty") ?? (string)i.Attribute("Name"),
                    Type = (string)i.Attribute("Type"),
                    Length = (int)i.Attribute("Length"),
                    Position = (int)i.Attribute("Position"),
                    Group = (string)i.Attribute("Classification") == "Repeat" ? (string)i.Attribute("Type") : null,
                }).ToList(),
            }).ToList();
        }

        public Message Find(int number, string type) => messages.FirstOrDefault(m => m.Number == number && m.Type == type);
        public Message Find(string className) => messages.First(m => m.ClassName == className);

        static int Size(string type)
        {
            switch (type.ToLowerInvariant())
            {
                case "int16": case "uint16": return 2;
                case "int32": case "uint32": return 4;
                case "int64": case "uint64": return 8;
                default: return 0;
            }
        }

        /// <summary>
        /// The values of a request by property: numbers as long, Char and text as string.
        /// </summary>
        public Dictionary<string, object> Read(Message message, byte[] frame)
        {
            Dictionary<string, object> values = new Dictionary<string, object>();
            foreach (Item item in message.Items.Where(i => i.Group == null))
            {
                int size = Size(item.Type);
                byte[] bytes = new byte[8];
                if (size > 0)
                {
                    Array.Copy(frame, item.Position, bytes, 0, size);
                    long value = BitConverter.ToInt64(bytes, 0);
                    if (!item.Type.StartsWith("U", StringComparison.OrdinalIgnoreCase) && size < 8)
                        value = value << (64 - 8 * size) >> (64 - 8 * size);
                    values[item.Property] = value;
                }
                else
                    values[item.Property] = Encoding.ASCII.GetString(frame, item.Position, item.Length).TrimEnd('\0');
            }
            return values;
        }

        /// <summary>
        /// A reply (kind 1) or unsolicited message (kind 0) of a class; a repeating group's value
        /// is a list of records, each a dictionary of values.
        /// </summary>
        public byte[] Write(string className, short kind, Dictionary<string, object> values)
        {
            Message message = Find(className);
            MemoryStream frame = new MemoryStream();
            frame.Write(new byte[12], 0, 12);
            Fill(frame, 0, message.Items, values);
            byte[] bytes = frame.ToArray();
            BitConverter.GetBytes(kind).CopyTo(bytes, 2);
            BitConverter.GetBytes(bytes.Length - 8).CopyTo(bytes, 4);
            BitConverter.GetBytes(message.Number).CopyTo(bytes, 8);
            return bytes;
        }

        void Fill(MemoryStream frame, int start, List<Item> items, Dictionary<string, object> values)
        {
            foreach (Item item in items)
            {
                object value;
                values.TryGetValue(item.Property, out value);
                if (item.Group != null)
                {
                    Message group = Find(item.Group);
                    int size = group.Items.Max(i => i.Position + i.Length), at = start + item.Position;
                    foreach (Dictionary<string, object> record in (IEnumerable<Dictionary<string, object>>)value ?? new Dictionary<string, object>[0])
                    {
                        Fill(frame, at, group.Items, record);
                        at += size;
                    }
                    frame.SetLength(Math.Max(frame.Length, at));
                    continue;
                }
                int width = Size(item.Type);
                byte[] bytes = width > 0 ? BitConverter.GetBytes(Convert.ToInt64(value ?? 0L)) : Encoding.ASCII.GetBytes(Convert.ToString(value) ?? string.Empty);
                frame.SetLength(Math.Max(frame.Length, start + item.Position + item.Length));
                frame.Position = start + item.Position;
                frame.Write(bytes, 0, Math.Min(bytes.Length, width > 0 ? width : item.Length));
            }
        }
    }

    class Order
    {
        public long Number, Scrip, Rate, Pending, Traded;
        public uint Tag;
        public bool Buy;
        public string BuyOrSell, Type, Client;
        public Session Session;
    }

    /// <summary>
    /// The orders of every connection, and the trades between them.
    /// </summary>
    class Book
    {
        readonly List<Order> orders = new List<Order>();
        readonly List<Tuple<long, long, Dictionary<string, object>>> trades = new List<Tuple<long, long, Dictionary<string, object>>>();
        long lastOrder = 1000000, lastTrade;

        /// <summary>
        /// Applies an add, modify or delete and answers it; the reply's text says what was done or
        /// why not. An accepted add or modify then trades against the other side.
        /// </summary>
        public void Apply(Session session, Dictionary<string, object> request)
        {
            lock (orders)
            {
                string action = (string)request["AUDCode"], reason = null;
                long quantity = (long)request["Qty"], rate = (long)request["Rate"];
                Order order = action == "A" ? null : orders.FirstOrDefault(o => o.Number == (long)request["OrderId"] && o.Scrip == (long)request["ScripCode"]);
                if (action != "A" && action != "U" && action != "D")
                    reason = "Unknown order action " + action;
                else if (action != "A" && order == null)
                    reason = "No open order " + request["OrderId"] + " of scrip " + request["ScripCode"];
                else if (action != "D" && (quantity <= (order == null ? 0 : order.Traded) || rate < 0))
                    reason = rate < 0 ? "Rate must not be negative" : "Quantity must be more than the traded quantity";
                else if (action == "A" && (long)request["ScripCode"] <= 0)
                    reason = "No scrip code";
                long cancelled = 0;
                if (reason == null && action == "A")
                {
                    string side = (string)request["BuyOrSell"];
                    order = new Order { Number = ++lastOrder, Scrip = (long)request["ScripCode"], Buy = side.StartsWith("B", StringComparison.OrdinalIgnoreCase), BuyOrSell = side, Type = (string)request["OrdType"], Client = (string)request["ClientId"], Tag = (uint)(long)request["MessageTag"], Session = session };
                    orders.Add(order);
                }
                if (reason == null && action == "D")
                {
                    cancelled = order.Pending;
                    order.Pending = 0;
                    orders.Remove(order);
                }
                else if (reason == null)
                {
                    order.Rate = rate;
                    order.Pending = quantity - order.Traded;
                }
                session.Reply("EOrderReply", new Dictionary<string, object>(Now())
                {
                    ["MessageTag"] = request["MessageTag"],
                    ["ReplyCode"] = reason == null ? 0 : -1,
                    ["ReplyTxt"] = reason ?? (action == "A" ? "Order added" : action == "U" ? "Order modified" : "Order deleted"),
                    ["TransactionId"] = reason == null ? order.Number : request["OrderId"],
                    ["AUDCode"] = action,
                    ["BuyOrSell"] = request["BuyOrSell"],
                    ["OrderType"] = request["OrdType"],
                    ["Cpcode"] = request["CPcode"],
                    ["CancelledQty"] = cancelled,
                    ["PendingQty"] = reason == null ? order.Pending : 0,
                    ["TotalTradedQty"] = reason == null ? order.Traded : 0,
                });
                if (reason == null && action != "D")
                    Match(order);
            }
        }

        /// <summary>
        /// Trades the order with the best opposite orders of its scrip while the rates cross (a
        /// rate of 0 is a market order), at the rate of the order that waited.
        /// </summary>
        void Match(Order order)
        {
            while (order.Pending > 0)
            {
                Order other = orders.Where(o => o.Scrip == order.Scrip && o.Buy != order.Buy && o.Pending > 0
                        && (o.Rate == 0 || order.Rate == 0 || (order.Buy ? order.Rate >= o.Rate : order.Rate <= o.Rate)))
                    .OrderBy(o => order.Buy ? o.Rate : -o.Rate).ThenBy(o => o.Number).FirstOrDefault();
                if (other == null)
                    return;
                long quantity = Math.Min(order.Pending, other.Pending), rate = other.Rate != 0 ? other.Rate : order.Rate;
                long trade = ++lastTrade;
                foreach (Order side in new[] { order, other })
                {
                    side.Pending -= quantity;
                    side.Traded += quantity;
                    if (side.Pending == 0)
                        orders.Remove(side);
                    Order opposite = side == order ? other : order;
                    Dictionary<string, object> record = new Dictionary<string, object>(Now())
                    {
                        ["ScripCode"] = side.Scrip, ["TradeId"] = trade, ["Rate"] = rate, ["Qty"] = quantity,
                        ["OppMemberId"] = opposite.Session.MemberId, ["OppTraderId"] = opposite.Session.TraderId,
                        ["ClientId"] = side.Client, ["TransactionType"] = side.Type, ["BuyOrSell"] = side.BuyOrSell,
                        ["TransactionId"] = side.Number, ["TransactionTag"] = side.Tag,
                    };
                    trades.Add(Tuple.Create(side.Session.MemberId, side.Session.TraderId, record));
                    side.Session.Send("ETraderTradeOnlineUMS", 0, new Dictionary<string, object> { ["NoOfRecords"] = 1, ["lstETraderTradeOnlineUMSGrp"] = new[] { record } });
                }
            }
        }

        /// <summary>
        /// Answers a trader's trade download: the reply, then each trade of the day of the
        /// session's member and trader, then the end of the download with their count.
        /// </summary>
        public void Download(Session session, Dictionary<string, object> request)
        {
            lock (orders)
            {
                session.Reply("ETraderTradeReply", new Dictionary<string, object> { ["MessageTag"] = request["MessageTag"], ["ReplyCode"] = 0 });
                var mine = trades.Where(t => t.Item1 == session.MemberId && t.Item2 == session.TraderId).Select(t => t.Item3).ToList();
                foreach (Dictionary<string, object> record in mine)
                    session.Send("ETraderTradeUMS", 0, new Dictionary<string, object> { ["MessageTag"] = request["MessageTag"], ["NoOfRecords"] = 1, ["lstETraderTradeUMSGrp"] = new[] { record } });
                session.Send("ETraderTradeEndOfDownload", 0, new Dictionary<string, object> { ["MessageTag"] = request["MessageTag"], ["NoOfRecords"] = mine.Count });
            }
        }

        /// <summary>
        /// Date and time parts of now, as the replies carry them.
        /// </summary>
        static Dictionary<string, object> Now()
        {
            DateTime now = DateTime.Now;
            return new Dictionary<string, object>
            {
                ["Year"] = now.ToString("yyyy"), ["Month"] = now.ToString("MM"), ["Day"] = now.ToString("dd"),
                ["Hour"] = now.ToString("HH"), ["Minute"] = now.ToString("mm"), ["Second"] = now.ToString("ss"),
                ["MilliSecond"] = now.ToString("fff"),
            };
        }
    }

    /// <summary>
    /// One connection: reads each request frame (a zero, the length of what follows, the code and
    /// the items) and answers it.
    /// </summary>
    class Session
    {
        readonly TcpClient client;
        readonly NetworkStream stream;
        readonly Layouts layouts;
        readonly Book book;
        /// <summary>Each trader's password by member and trader id, shared by all connections.</summary>
        readonly Dictionary<string, string> passwords;
        public long MemberId, TraderId;

        public Session(TcpClient client, Layouts layouts, Book book, Dictionary<string, string> passwords)
        {
            this.client = client;
            stream = client.GetStream();
            this.layouts = layouts;
            this.book = book;
            this.passwords = passwords;
        }

        /// <summary>
        /// Checks a password against the registered trader's: the first one given becomes the
        /// trader's; a new one replaces it when the given one matched.
        /// </summary>
        bool CheckPassword(string password, string newPassword)
        {
            string user = MemberId + "/" + TraderId, known;
            lock (passwords)
            {
                if (string.IsNullOrEmpty(password) || (passwords.TryGetValue(user, out known) && known != password))
                    return false;
                passwords[user] = newPassword ?? password;
                return true;
            }
        }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte[] header = Read(8);
                    byte[] frame = header.Concat(Read(BitConverter.ToInt32(header, 4))).ToArray();
                    Layouts.Message message = layouts.Find(BitConverter.ToInt32(frame, 8), "Request");
                    if (frame.Length > 12 && message != null)
                        Answer(message.ClassName, layouts.Read(message, frame));
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("connection ended: " + ex.Message);
            }
            finally
            {
                client.Close();
            }
        }

        void Answer(string request, Dictionary<string, object> values)
        {
            DateTime now = DateTime.Now;
            switch (request)
            {
                case "EUserRegistrationRequest":
                    MemberId = (long)values["MemberID"];
                    TraderId = (long)values["TraderID"];
                    Reply("EUserRegistrationReply", new Dictionary<string, object> { ["MessageTag"] = values["MessageTag"], ["SlotNo"] = values["SlotNo"], ["ErrorText"] = "Registered trader " + TraderId });
                    break;
                case "ELogonRequest":
                    bool refused = !CheckPassword((string)values["Password"], null);
                    Reply("ELogonReply", new Dictionary<string, object>
                    {
                        ["MessageTag"] = values["MessageTag"],
                        ["ReplyCode"] = refused ? 1 : 0,
                        ["ReplyMsg"] = refused ? "Invalid password of trader " + TraderId : "Trader " + values["MessageTag"] + " logged on",
                        ["Cent"] = now.ToString("yyyy").Substring(0, 2), ["Year"] = now.ToString("yyyy"), ["Month"] = now.ToString("MM"), ["Day"] = now.ToString("dd"),
                        ["Hour"] = now.ToString("HH"), ["Minute"] = now.ToString("mm"), ["Second"] = now.ToString("ss"),
                        ["Session"] = 1, ["TxPermitted"] = refused ? 0 : 1,
                    });
                    break;
                case "ElogOffRequest":
                    Reply("ELogOffReply", new Dictionary<string, object> { ["MessageTag"] = values["MessageTag"], ["ReplyMsg"] = "Trader " + TraderId + " logged off" });
                    break;
                case "EChangePwdRequest":
                    bool changed = !string.IsNullOrEmpty((string)values["NewPassword"]) && CheckPassword((string)values["OldPassword"], (string)values["NewPassword"]);
                    Reply("EChangePwdReply", new Dictionary<string, object>
                    {
                        ["MessageTag"] = values["MessageTag"],
                        ["ReplyCode"] = changed ? 0 : 1,
                        ["ReplyMsg"] = changed ? "Password of trader " + TraderId + " changed" : "Old password of trader " + TraderId + " does not match",
                    });
                    break;
                case "EOrderRequest":
                    book.Apply(this, values);
                    break;
                case "ETraderTradeRequest":
                    book.Download(this, values);
                    break;
            }
        }

        public void Reply(string className, Dictionary<string, object> values) => Send(className, 1, values);

        public void Send(string className, short kind, Dictionary<string, object> values)
        {
            byte[] frame = layouts.Write(className, kind, values);
            lock (stream)
                stream.Write(frame, 0, frame.Length);
        }

        byte[] Read(int count)
        {
            byte[] buffer = new byte[count];
            for (int read = 0; read < count; )
            {
                int got = stream.Read(buffer, read, count - read);
                if (got == 0)
                    throw new IOException("connection closed");
                read += got;
            }
            return buffer;
        }
    }
}
