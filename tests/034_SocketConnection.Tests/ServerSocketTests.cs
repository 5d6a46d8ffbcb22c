/*
 * Runs pairs of ServerSocket instances over loopback. One listens and the other connects, and the
 * tests check four things: a message and its reply, disconnect events on an orderly close and on a
 * reset, and SocketHelper's line framing. Event handlers push into BlockingCollections, and Take
 * waits on them, so the socket threads and the test thread meet without sleeps. Each test uses a
 * port of its own and disconnects its sockets at the end.
 */
using System;
using System.Collections.Concurrent;
using System.Net.Sockets;
using System.Threading;
using Xunit;

namespace SocketConnection.Tests
{
    public class ServerSocketTests
    {
        /// <summary>
        /// Waits up to ten seconds for one item; if none arrives, the assertion fails with "nothing
        /// arrived" and the test does not hang.
        /// </summary>
        static T Take<T>(BlockingCollection<T> items)
        {
            T item;
            Assert.True(items.TryTake(out item, TimeSpan.FromSeconds(10)), "nothing arrived");
            return item;
        }

        // A listening ServerSocket and a second ServerSocket connected to it on 127.0.0.1.
        static ServerSocket Connect(ServerSocket listener, int port, BlockingCollection<string> clientReceived)
        {
            // Listen runs first, so the listener is ready when the client connects; Connect
            // returns only after the client's connect event fires.
            listener.Listen("127.0.0.1", port);
            var client = new ServerSocket();
            var connected = new ManualResetEventSlim();
            client.MessageSocketConnect += state => connected.Set();
            client.SocketMessageDataReceive += (data, state) => clientReceived.Add(data);
            client.Connect("127.0.0.1", port);
            Assert.True(connected.Wait(TimeSpan.FromSeconds(10)));
            return client;
        }

        [Fact]
        public void MessageGoesToTheListenerAndTheReplyBackToTheClient()
        {
            var listener = new ServerSocket();
            var received = new BlockingCollection<Tuple<string, clsgState>>();
            listener.SocketMessageDataReceive += (data, state) => received.Add(Tuple.Create(data, state));
            var clientReceived = new BlockingCollection<string>();
            var client = Connect(listener, 19201, clientReceived);

            client.Send("CHART~OPENMBP|1|2|500");
            var arrived = Take(received);
            // The reply is sent to one connection, chosen by the intIndex of the state that came
            // with the received message.
            listener.Send("60|500|101.5", arrived.Item2.intIndex);

            Assert.Equal("CHART~OPENMBP|1|2|500", arrived.Item1);
            Assert.Equal("60|500|101.5", Take(clientReceived));
            listener.DisconnectSocket();
            client.DisconnectSocket();
        }

        [Fact]
        public void ClientThatClosesRaisesDisconnectAndFreesItsSlot()
        {
            var listener = new ServerSocket();
            var accepted = new BlockingCollection<clsgState>();
            var disconnected = new BlockingCollection<clsgState>();
            listener.SocketListen += state => accepted.Add(state);
            listener.SocketDisconnect += state => disconnected.Add(state);
            var client = Connect(listener, 19202, new BlockingCollection<string>());
            // The slot index that the listener gave this connection on accept; the disconnect must
            // report the same index.
            int index = Take(accepted).intIndex;

            client.DisconnectSocket();

            Assert.Equal(index, Take(disconnected).intIndex);
            // After the disconnect, the listener's list holds null at that slot.
            Assert.Null(listener.gobjList.Item(index));
            listener.DisconnectSocket();
        }

        [Fact]
        public void ClientThatResetsRaisesDisconnectAndFreesItsSlot()
        {
            var listener = new ServerSocket();
            var accepted = new BlockingCollection<clsgState>();
            var disconnected = new BlockingCollection<clsgState>();
            listener.SocketListen += state => accepted.Add(state);
            listener.SocketDisconnect += state => disconnected.Add(state);
            var client = Connect(listener, 19204, new BlockingCollection<string>());
            int index = Take(accepted).intIndex;

            // A zero linger makes Close send a reset in place of an orderly close.
            client.gobjList.Item(0).objSocket.LingerState = new LingerOption(true, 0);
            // The test reaches the client's own connection at slot 0 of its list and closes that
            // socket directly, not through DisconnectSocket.
            client.gobjList.Item(0).objSocket.Close();

            Assert.Equal(index, Take(disconnected).intIndex);
            Assert.Null(listener.gobjList.Item(index));
            listener.DisconnectSocket();
        }

        [Fact]
        public void SocketHelperSendsEachMessageAsOneLine()
        {
            var listener = new ServerSocket();
            var received = new BlockingCollection<string>();
            listener.SocketMessageDataReceive += (data, state) => received.Add(data);
            listener.Listen("127.0.0.1", 19203);

            var helper = new SocketHelper("127.0.0.1", 19203);
            // The helper is never connected explicitly; the assertion below shows that sending
            // opens the connection.
            helper.send("OPEN|7|KEY1|1|500^1^1^4242", false);

            Assert.True(helper.ConnectedToServer);
            // The listener receives the message with a trailing newline, which the helper adds to
            // each message it sends.
            Assert.Equal("OPEN|7|KEY1|1|500^1^1^4242\n", Take(received));
            listener.DisconnectSocket();
        }
    }
}
