using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Timers;
using Timer = System.Timers.Timer;

namespace SocketConnection
{
    public class ServerSocket
    {
        /// <summary>
        /// Asks the DNS resolver on every read.
        /// </summary>
        public string LocalHostname { get { return Dns.GetHostName(); } }

        private string _localHostname = null;
        /// <summary>
        /// 상대방 IP
        /// </summary>
        public string RemoteHostname { get { return _localHostname; } }
        private int _localPort = 0;
        /// <summary>
        /// 상대방 PORT
        /// </summary>
        public int RemotePort { get { return _localPort; } }
        /// <summary>
        /// 연결 여부 반환
        /// </summary>
        public bool Connected(int lintIndex)
        {
            // Returns false for an empty slot or an index outside the list.
            clsgState clsList = gobjList.Item(lintIndex);
            if (clsList != null)
            {
                return clsList.objSocket.Connected; 
            }
            return false;
        }
        private int _connectedIndex = -1;
        public int ConnectedIndex { get { return _connectedIndex; } }

        public clsgList gobjList = new clsgList();

        

        // Events
        /// <summary>
        /// 서버 연결이 이루어질때 발생하는 이벤트
        /// </summary>
        public event socketConnectHandler MessageSocketConnect = null;
        /// <summary>
        /// 메세지 수신 이벤트.
        /// </summary>
        public event socketDataArrivalHandler SocketMessageDataReceive = null;
        /// <summary>
        /// 메세지 전송 성공 이벤트.
        /// </summary>
        public event socketSendCompleteHandler MessageSentComplete = null;
        /// <summary>
        /// 에러 이벤트
        /// </summary>
        public event socketErrorHandler SocketError = null;
        /// <summary>
        /// 클라이언트 연결이 이루어질때 발생하는 이벤트
        /// </summary>
        public event socketAcceptHandler SocketListen = null;
        /// <summary>
        /// 연결이 해지될때 발생하는 이벤트
        /// </summary>
        public event socketConnectHandler SocketDisconnect = null;

        /// <summary>
        /// Event Prototypes
        /// </summary>
        public delegate void socketConnectHandler(clsgState state);
        /// <summary>
        /// Event Prototypes
        /// </summary>
        public delegate void socketDataArrivalHandler(string data, clsgState state);
        /// <summary>
        /// Event Prototypes
        /// </summary>
        public delegate void socketSendCompleteHandler(int bytesSent);
        /// <summary>
        /// Event Prototypes
        /// </summary>
        public delegate void socketErrorHandler(string error);
        /// <summary>
        /// Event Prototypes
        /// </summary>
        public delegate void socketAcceptHandler(clsgState state);

        /// <summary>
        /// 생성자
        /// </summary>
        public ServerSocket()
        {
        }

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="lstrLocalIPAddress">서버의 IP 로 사용</param>
        /// <param name="lintPort">사용할 포트. 포트는 서버&클라이언트 일치 필요</param>
        public ServerSocket(string lstrLocalIPAddress, int lintPort)
        {
            _localHostname = lstrLocalIPAddress;
            _localPort = lintPort;
        }
        /// <summary>
        /// Socket 연결
        /// </summary>
        public void Connect()
        {
            Connect(_localHostname, _localPort);
        }
        /// <summary>
        /// Socket 연결
        /// </summary>
        public void Connect(string lstrLocalIPAddress, int lintPort)
        {
            _localHostname = lstrLocalIPAddress;
            _localPort = lintPort;

            clsgState ng = new clsgState();


            // The socket is IPv4 only. It replaces any socket kept from an earlier Connect or
            // Listen call.
            server = new Socket(AddressFamily.InterNetwork,
                       SocketType.Stream, ProtocolType.Tcp);

            //Server에 접속하고 결과를 리턴
            try
            {
                System.Threading.Interlocked.Increment(ref _connectedIndex);
                ng.objSocket = server;
                // The state is registered before BeginConnect, so intIndex is already set when the
                // connect callback and later receives use it.
                lock (_listLock)
                {
                    ng.intIndex = gobjList.Add(ref ng);
                }
                ng.objSocket.BeginConnect(lstrLocalIPAddress, lintPort,
                                                new AsyncCallback(clientSocket__Connect),
                                                ng);
            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
            }
        }
        /// <summary>
        /// 지정한 IP와 Port에 Listen 상태로 만든다
        /// </summary>
        public void Listen(string lstrLocalIPAddress, int lintPort)
        {
            _localHostname = lstrLocalIPAddress;
            _localPort = lintPort;


            // The socket is IPv4 only, and IPAddress.Parse requires a numeric address, not a host
            // name. Parse or bind failures are reported through SocketError.
            server = new Socket(AddressFamily.InterNetwork,
                    SocketType.Stream, ProtocolType.Tcp);


            try
            {
                //주어진 IP를 해석하여 IPAddress 인스턴스 얻기
                IPAddress ipAddress = IPAddress.Parse(_localHostname);
                //IPEndPoint 인스턴스 생성
                IPEndPoint ipEnd = new IPEndPoint(ipAddress, _localPort);
                //바인드
                server.Bind(ipEnd);
                //접속 대기 시작
                server.Listen(50);
                //접속 요청시 server__Accept 호출
                server.BeginAccept(new AsyncCallback(server__Accept), this);  

            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
            }
        }
        /// <summary>
        /// 클라이언트 연결 이후 리스트 인덱스 생성
        /// </summary>
        /// <param name="state"></param>
        void server__Accept(IAsyncResult state)
        {

            System.Net.Sockets.Socket workSocket = null;
            clsgState _state = new clsgState();

            try
            {
                if (server != null)
                {
                    System.Threading.Interlocked.Increment(ref _connectedIndex);
                    workSocket = server.EndAccept(state);

                    // Accepting is re-armed right after EndAccept so the next client can connect
                    // while this one is set up. Each accepted client gets its own state and
                    // buffer.
                    server.BeginAccept(new AsyncCallback(server__Accept), this);

                    _state.objSocket = workSocket;
                    // The state is put in the list before receiving starts, so intIndex is set
                    // before any receive callback uses it.
                    lock (_listLock)
                    {
                        _state.intIndex = gobjList.Add(ref _state);
                    }

                    //서버는 계속 대기
                    workSocket.BeginReceive(_state.bBuffer, 0, _state.bBufferSize, SocketFlags.None,
                        new AsyncCallback(server__Receive), _state);

                }

            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
                return;
            }

            if (SocketListen != null && _state.objSocket != null)
            {
                SocketListen(_state);
            }
        }
        /// <summary>
        /// 메세지 전송
        /// </summary>
        /// <param name="lstrData"></param>
        public void Send(string lstrData)
        {
            // Text is encoded with Encoding.Default, the system ANSI code page on .NET Framework,
            // so both ends must use the same code page.
            byte[] baData = Encoding.Default.GetBytes(lstrData);

            //List Index 위치에 보낸다 (0)
            SendData(baData, 0);
        }
        /// <summary>
        /// 메세지 전송
        /// </summary>
        /// <param name="lstrData"></param>
        /// <param name="lintIndex"></param>
        public void Send(string lstrData,int lintIndex)
        {
            byte[] baData = Encoding.Default.GetBytes(lstrData);

            SendData(baData, lintIndex);
        }
        /// <summary>
        /// 메세지 전송
        /// </summary>
        /// <param name="lbData"></param>
        public void Send(byte[] lbData)
        {
            //List Index 위치에 보낸다 (0)
            SendData(lbData, 0);
        }
        /// <summary>
        /// 브로드캐스트
        /// </summary>
        /// <param name="lstrData"></param>
        public void BroadCast(string lstrData)
        {
        }
        /// <summary>
        /// 브로드캐스트
        /// </summary>
        /// <param name="lbData"></param>
        public void BroadCast(byte[] lbData)
        {
            SendBroadCast(lbData);
        }
        /// <summary>
        /// 모든 클라이언트에 명령 발생
        /// </summary>
        /// <param name="bData"></param>
        public void SendBroadCast(byte[] bData)
        {
            clsgState clsList = null;

            try
            {
                // The upper bound is read once, so a client accepted during the loop is not
                // included in this broadcast.
                for (int lintIdex = gobjList.MaximumIndexCheck, intX = 0; intX <= lintIdex; intX++)
                {
                    clsList = gobjList.Item(intX);
                    if (clsList != null)
                    {
                        clsList.objSocket.BeginSend(bData, 0, bData.Length, SocketFlags.None,
                            new AsyncCallback(server__SendComplete), clsList);
                    }
                }
            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
            }
        }
        /// <summary>
        /// 특정 클라이언트에 명령 발생
        /// </summary>
        /// <param name="bData"></param>
        public void SendData(byte[] bData, int lintIndex)
        {
            clsgState clsList = gobjList.Item(lintIndex);
            try
            {
                // If the slot is empty or the socket is not connected, nothing is sent and no
                // event is raised.
                if (clsList != null && clsList.objSocket != null && clsList.objSocket.Connected)
                {
                    clsList.objSocket.BeginSend(bData, 0, bData.Length, SocketFlags.None,
                        new AsyncCallback(server__SendComplete), clsList);
                }
            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
            }
        }
 
        /// <summary>
        /// 네트웍 끊기
        /// </summary>
        public void DisconnectSocket(int lintItemindex)
        {
            // The entry is kept in clsList so SocketDisconnect still gets it after its slot is
            // emptied.
            clsgState clsList = gobjList.Item(lintItemindex);

            if (clsList != null)
            {
                if (clsList.objSocket.Connected)
                {
                    clsList.objSocket.Shutdown(SocketShutdown.Both);
                    clsList.objSocket.Close();
                    System.Threading.Interlocked.Decrement(ref _connectedIndex);
                    gobjList.Remove(clsList.intIndex);

                    if (SocketDisconnect != null)
                    {
                        SocketDisconnect(clsList);
                    }
                }
                else if (clsList != null)
                {
                    // A socket that is no longer connected is only removed from the list, and no
                    // disconnect event is raised.
                    gobjList.Remove(clsList.intIndex);
                }
            }
        }
        /// <summary>
        /// 네트웍 끊기
        /// </summary>
        public void DisconnectSocket()
        {
            try
            {
                for (int lintItemindex = 0; lintItemindex <= gobjList.MaximumIndexCheck; lintItemindex++)
                {
                    if (gobjList.Item(lintItemindex) != null)
                    {
                        if (gobjList.Item(lintItemindex).objSocket.Connected == true)
                        {
                            // The entry is kept here because after Remove, Item returns null for
                            // this index, and the handler still needs the state.
                            clsgState clsItem = gobjList.Item(lintItemindex);
                            gobjList.Item(lintItemindex).objSocket.Shutdown(SocketShutdown.Both);
                            gobjList.Item(lintItemindex).objSocket.Close();
                            System.Threading.Interlocked.Decrement(ref _connectedIndex);
                            // The index is read from the entry before the slot is emptied. Item
                            // would return null afterwards.
                            gobjList.Remove(gobjList.Item(lintItemindex).intIndex);
                            if (SocketDisconnect != null)
                            {
                                SocketDisconnect(clsItem);
                            }
                        }
                        else if (gobjList.Item(lintItemindex) != null)
                        {
                            gobjList.Remove(gobjList.Item(lintItemindex).intIndex);
                        }
                    }
                }


                if (server != null)
                {
                    // Closing the shared socket ends listening or the client connection that
                    // Connect created, after every listed connection is closed.
                    server.Close();
                    server = null;
                }

            }
            catch (Exception e)
            {
                // Failures during the full disconnect only go to the log. SocketError is not
                // raised.
                Infrastructure.Logger.WriteLog(MethodBase.GetCurrentMethod().Name + e.Message);
            }
        }
  
        /// <summary>
        /// Connect
        /// </summary>
        /// <param name="ar"></param>
        private void clientSocket__Connect(IAsyncResult ar)
        {
            //서버 연결

            clsgState state = (clsgState)ar.AsyncState;

            try
            {
                state.objSocket.EndConnect(ar);
                //Event 받기 시작 
                state.objSocket.BeginReceive(state.bBuffer, 0, state.bBufferSize, SocketFlags.None,
                    new AsyncCallback(server__Receive), state);
            }
            catch (Exception e)
            {
                if (!state.objSocket.Connected && gobjList.Item(state.intIndex) == state)
                {
                    state.objSocket.Close();
                    System.Threading.Interlocked.Decrement(ref _connectedIndex);
                    gobjList.Remove(state.intIndex);
                }
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
                return;
            }

            // Raised only after receiving has started, so no incoming data is missed before
            // handlers attach state.
            if (MessageSocketConnect != null)
            {
                MessageSocketConnect(state); //연결만 완료
            }
        }

        /// <summary>
        /// Recv
        /// </summary>
        /// <param name="ar"></param>
        private void server__Receive(IAsyncResult ar)
        {
            clsgState state = (clsgState)ar.AsyncState;
            int intLength = 0;
            byte[] baData = null;

            //데이터 수신
            try
            {
                intLength = state.objSocket.EndReceive(ar);
                // Zero bytes from EndReceive means the peer closed the connection. The socket is
                // closed, its slot is emptied and SocketDisconnect is raised.
                if (intLength == 0 && state.objSocket.Connected)
                {
                    try
                    {
                        state.objSocket.Shutdown(SocketShutdown.Both);
                        state.objSocket.Close();
                    }
                    catch
                    {
                        // If closing fails, the method returns without emptying the slot or
                        // raising SocketDisconnect.
                        return;
                    }
                    System.Threading.Interlocked.Decrement(ref _connectedIndex);
                    gobjList.Remove(state.intIndex);

                    if (SocketDisconnect != null)
                    {
                        SocketDisconnect(state);//연결 끊김
                    }

                    return;
                }
                baData = state.bBuffer;
            }
            catch (Exception e)
            {
                // Cleanup and events happen only if the state still occupies its slot. Otherwise
                // the connection was already disconnected and the failure is dropped.
                if (gobjList.Item(state.intIndex) == state)
                {

                    if (state.objSocket.Connected)
                    {
                        state.objSocket.Shutdown(SocketShutdown.Both);
                    }
                    state.objSocket.Close();
                    System.Threading.Interlocked.Decrement(ref _connectedIndex);
                    gobjList.Remove(state.intIndex);
                    if (SocketDisconnect != null)
                    {
                        SocketDisconnect(state); //연결 끊김
                    }
                    if (SocketError != null)
                    {
                        SocketError(e.Message);
                    }
                }

                return;
            }

            // Only the bytes actually read are copied. The shared 4096-byte buffer may still hold
            // bytes from an earlier, longer read.
            byte[] baTarget = new byte[intLength];
            Array.Copy(baData, baTarget, intLength);

            if (SocketMessageDataReceive != null)
            {
                // Each read is decoded and raised separately with the ANSI code page that
                // Encoding.Default gives on .NET Framework. One message from the peer may arrive
                // over several events.
                SocketMessageDataReceive(Encoding.Default.GetString(baTarget), state);
            }
            try
            {
                // The next receive starts only after the handler returns, so handlers for one
                // connection never overlap. They run on a thread-pool thread, not the caller's
                // thread.
                state.objSocket.BeginReceive(state.bBuffer, 0, state.bBufferSize, SocketFlags.None,
                                new AsyncCallback(server__Receive), state);
            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }

            }
        }

        /// <summary>
        /// Send Receive
        /// </summary>
        /// <param name="ar"></param>
        private void server__SendComplete(IAsyncResult ar)
        {
            clsgState state = (clsgState)ar.AsyncState;

            int intResult = 0;

            //EndSend()를 호출하여 전송 결과를 값으로 리턴하는데, 이때 Funtion은 끝난다. 자동으로 listen하지 않는다. 
            //전송 요청이 발생할 때마다 BeginSend와 EndSend가 호출된다.
            
            try
            {
                // intResult is the byte count of this single send. The event does not say which
                // connection it belongs to.
                intResult = state.objSocket.EndSend(ar);
            }
            catch (Exception e)
            {
                if (SocketError != null)
                {
                    SocketError(e.Message);
                }
                return;
            }
            if (MessageSentComplete != null)
            {
                MessageSentComplete(intResult);
            }
        }

        /// <summary>
        /// 현재 연결된 (서버/클라이언트) 소켓을 관리하는 오브젝트
        /// </summary>
        private Socket server = null;

        private readonly object _listLock = new object();
    }
    /// <summary>
    /// 바이트 출력 및 소켓 상태를 Living Check
    /// </summary>
    public class clsgState
    {
        /// <summary>
        /// 태그
        /// </summary>
        public string sTag;
        /// <summary>
        /// 인덱스
        /// </summary>
        public int intIndex;
        /// <summary>
        /// 소켓
        /// </summary>
        public Socket objSocket = null;
        /// <summary>
        /// 바이트 출력
        /// </summary>
        public byte[] bBuffer = new byte[4096];
        /// <summary>
        /// 출력 크기
        /// </summary>
        public readonly int bBufferSize = 4096;
        /// <summary>
        /// 생성자
        /// </summary>
        public clsgState()
        {

        }
    }
    /// <summary>
    /// Socket List 생성 (입/출력 오브젝트 관리 형태)
    /// 소스 주의점
    ///  state (서버로부터 수신된) 로컬 소켓의 출력을 올바르게 만들기 위해 지정하는 광범위한 클래스의 인스턴스.
    ///  이를 통해 비동기 작업 종료 전에 작업을 자유롭게 닫지 않고도 리턴할 수 있다.
    ///  int 형 변수(client 용)을 이용하여 접속자들을 구분하려고 하지 마시고 Class를 사용하시는 것이 좋습니다.
    ///  [클래스 예] class MyClient { int pID; Socket client; byte[] Buf; }
    ///  소켓입출력을 위한 오브젝트는 멀티 클라이언트일 경우 별도로 관리 되어야 하기 때문에 클래스(별도의 메모리 공간=Struct; )를 사용해야 함
    /// </summary>
    public class clsgList
    {
        /// <summary>
        /// objList 생성 용
        /// </summary>
        int _maximumIndexCheck = -1;

        
        public int MaximumIndexCheck { get { return _maximumIndexCheck; } }

        /// <summary>
        /// 생성자
        /// </summary>
        public clsgList() { }

        #region 함수

        /// <summary>
        /// 리스트 추가
        /// </summary>
        /// <param name="objValue"></param>
        public int Add(ref clsgState objValue)
        {
            int intResult = 0;

            if (_maximumIndexCheck == -1)
            {
                _maximumIndexCheck++;
                // The slots are structs, so this assigns the field inside the array element
                // itself; a copy of the element would leave the list unchanged.
                objList[_maximumIndexCheck].datax = objValue;
                intResult = _maximumIndexCheck;
            }
            else
            {
                // Add fills the lowest empty slot before growing, so an index freed by Remove is
                // handed to the next connection. Example: with slots 0, 1 and 2 in use and 1
                // removed, the next Add returns 1.
                int intEmptyIndex = -1;
                for (int intIndex = 0; intIndex <= _maximumIndexCheck; intIndex++)
                {
                    if (objList[intIndex].datax == null)
                    {
                        intEmptyIndex = intIndex;
                        break;
                    }
                }

                if (intEmptyIndex == -1)
                {
                    _maximumIndexCheck++;
                    // The array doubles when full. Example: the 26th connection with all 25 slots
                    // in use grows it to 50 and lands at index 25.
                    if (_maximumIndexCheck >= objList.Length)
                    {
                        Array.Resize(ref objList, objList.Length * 2);
                    }
                    objList[_maximumIndexCheck].datax = objValue;
                    intResult = _maximumIndexCheck;
                }
                else
                {
                    objList[intEmptyIndex].datax = objValue;
                    intResult = intEmptyIndex;
                }
            }
            return intResult;
        }

        /// <summary>
        /// 모든 리스트 카운트
        /// </summary>
        public int Count()
        {
            // _maximumIndexCheck never decreases, so this is the highest index ever handed out
            // plus one and includes emptied slots, not the number of live connections.
            return _maximumIndexCheck + 1;
        }

        /// <summary>
        /// 리스트 제거
        /// </summary>
        public void Remove(int lintIndex)
        {
            if (lintIndex < 0 || lintIndex >= objList.Length)
            {
                return;
            }
            // The slot is emptied, not removed, so the indexes of other connections stay the same.
            // Indexes outside the array are ignored.
            objList[lintIndex].datax = null;
        }

        /// <summary>
        /// 아이템 반환
        /// </summary>
        public clsgState Item(int lintIndex)
        {
            // Returns null both for an index outside the array and for an emptied slot, so callers
            // must check for null either way.
            if (lintIndex < 0 || lintIndex >= objList.Length)
            {
                return null;
            }
            return objList[lintIndex].datax;
        }
        #endregion

        #region "Storage"

        /// <summary>
        /// client asyncState 시 사용하는 항목
        /// </summary>
        private struct NodeChar
        {
            public clsgState datax;
        }

        /// <summary>
        /// ClientList 25개 미리 생성
        /// </summary>
        NodeChar[] objList = new NodeChar[25];

        #endregion
    }
}
