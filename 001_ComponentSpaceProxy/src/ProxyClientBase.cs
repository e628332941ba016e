using System;
using System.ComponentModel;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Runtime.Remoting.Messaging;

namespace ComponentSpace.Proxy
{
    /// <summary>
    ///     Abstract base class for Proxy Client implementations.
    /// </summary>
    public abstract class ProxyClientBase : IProxyClient
    {
        // Delegate used to make function call using callback.
        private delegate TcpClient ConnectCallback(string serverAddress, int serverPort, string userName, string password);

        // Default send and receive timeout - 1 minute.
        private const int defaultSendTimeout = 60 * 1000;
        /// <summary>
        /// Timeouts are in milliseconds, the same unit TcpClient uses.
        /// </summary>
        private const int defaultReceiveTimeout = 60 * 1000;

        private string proxyAddress;
        private int proxyPort;
        private int sendTimeout = defaultSendTimeout;
        private int receiveTimeout = defaultReceiveTimeout;
        private ISynchronizeInvoke synchronizingObject;
        private ConnectCompletedEventHandler connectCompleted;

        /// <summary>
        ///     Occurs when a connection to the proxy server is complete.
        /// </summary>
        public event ConnectCompletedEventHandler ConnectCompleted
        {
            // Synchronized accessors lock the instance so that concurrent subscribe and
            // unsubscribe calls do not lose handlers.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { connectCompleted += value; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { connectCompleted -= value; }
        }

        // Call the delegate.        
        private void OnConnectCompleted(IAsyncResult asyncResult)
        {
            // Runs on the worker thread that finished the connect unless a synchronizing object is
            // set.
            if (connectCompleted != null)
            {
                // Do we need to invoke the call?                
                if (synchronizingObject != null)
                {
                    // BeginInvoke queues the handler on the synchronizing object's thread and
                    // returns without waiting for it.
                    synchronizingObject.BeginInvoke(connectCompleted, new object[] { this, new ConnectCompletedEventArgs(asyncResult) });
                }
                else
                {
                    connectCompleted(this, new ConnectCompletedEventArgs(asyncResult));
                }
            }
        }

        /// <summary>
        ///     Reads count bytes, fewer only when the connection closes first, so that a reply is
        ///     read whole and no byte that the server sends after it is taken from the stream.
        /// </summary>
        protected static int Receive(TcpClient tcpClient, byte[] bytes, int offset, int count)
        {
            int received = 0;
            int bytesRead;
            while (received < count && (bytesRead = tcpClient.GetStream().Read(bytes, offset + received, count - received)) > 0)
            {
                received += bytesRead;
            }

            return received;
        }

        // Called by the asynchronous connection callback.
        private void ConnectAsyncCallback(IAsyncResult asyncResult)
        {
            OnConnectCompleted(asyncResult);
        }

        /// <summary>
        ///     Constructor
        /// </summary>
        /// <param name="proxyAddress">Proxy address</param>
        /// <param name="proxyPort">Proxy server port</param>
        protected ProxyClientBase(string proxyAddress, int proxyPort)
        {
            // The constructor calls this hook first; it does nothing.
            Proxy.ShowNagDialog();

            this.proxyAddress = proxyAddress;
            this.proxyPort = proxyPort;
        }

        /// <summary>
        ///     Send timeout.
        /// </summary>
        public int SendTimeout
        {
            get { return sendTimeout; }
            set { sendTimeout = value; }
        }

        /// <summary>
        ///     Receive timeout.
        /// </summary>
        public int ReceiveTimeout
        {
            get { return receiveTimeout; }
            set { receiveTimeout = value; }
        }

        /// <summary>
        ///     Gets or sets the object used to marshal the event handler call issued as a result of a connect completion.
        /// </summary>
        public ISynchronizeInvoke SynchronizingObject
        {
            get { return synchronizingObject; }
            set { synchronizingObject = value; }
        }

        /// <summary>
        ///     Connects to the server.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <param name="userName">User name</param>
        /// <param name="password">Password</param>
        /// <returns>A socket connection.</returns>
        public virtual TcpClient Connect(string serverAddress, int serverPort, string userName, string password)
        {
            TcpClient tcpClient = null;

            try
            {
                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace("Connecting to: " + serverAddress + ":" + serverPort);
                    Proxy.Trace("Send timeout: " + sendTimeout);
                    Proxy.Trace("Receive timeout: " + receiveTimeout);
                }

                // Options are set before Connect so they apply from the first byte exchanged with
                // the proxy.
                tcpClient = new TcpClient();

                // Values apply only to clients created after they are set; an existing connection
                // keeps its old values.
                tcpClient.SendTimeout = sendTimeout;
                tcpClient.ReceiveTimeout = receiveTimeout;

                // Linger for send timeout seconds.
                tcpClient.LingerState = new LingerOption(true, sendTimeout / 1000);

                // Disable Nagle algorithm as we are using write buffering.
                tcpClient.NoDelay = true;

                // Make the connection.
                tcpClient.Connect(Proxy.ResolveAddress(proxyAddress, proxyPort));
            }
            catch (Exception exception)
            {
                // Closing releases the socket; a connect failure must not leak it.
                if (tcpClient != null)
                {
                    // Force a close.
                    tcpClient.Close();
                }

                string trace = "An error occurred connecting to the proxy server.";
                throw new ProxyException(trace, exception);
            }

            return tcpClient;
        }

        /// <summary>
        ///     Opens a socket connection asynchronously.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <returns>IAsyncResult</returns>
        public IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password)
        {
            // Using this overload raises ConnectCompleted when the connect finishes.
            return BeginConnect(serverAddress, serverPort, userName, password, null);
        }

        /// <summary>
        ///     Opens a socket connection asynchronously.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <param name="userName">User name</param>
        /// <param name="password">Password</param>
        /// <param name="stateObject">State object</param>
        /// <returns>IAsyncResult</returns>
        public IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password, object stateObject)
        {
            return BeginConnect(serverAddress, serverPort, userName, password, stateObject, new AsyncCallback(ConnectAsyncCallback));
        }

        /// <summary>
        ///     Opens a socket connection asynchronously.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <param name="userName">User name</param>
        /// <param name="password">Password</param>
        /// <param name="stateObject">State object</param>
        /// <param name="asyncCallback">Asynchronous callback</param>
        /// <returns>IAsyncResult</returns>
        public IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password, object stateObject, AsyncCallback asyncCallback)
        {
            // Connect is virtual, so the delegate runs the derived proxy handshake, not just the
            // TCP connect.
            ConnectCallback connectCallback = new ConnectCallback(Connect);
            return connectCallback.BeginInvoke(serverAddress, serverPort, userName, password, asyncCallback, stateObject);
        }

        /// <summary>
        ///     Ends a pending asynchronous connect request.
        /// </summary>
        /// <param name="asyncResult">IAsyncResult</param>
        /// <returns>A TCP connection.</returns>		
        public TcpClient EndConnect(IAsyncResult asyncResult)
        {
            // Only results returned by BeginConnect here can be cast this way; any other
            // IAsyncResult fails the cast.
            ConnectCallback connectCallback = (ConnectCallback)((AsyncResult)asyncResult).AsyncDelegate;
            // EndInvoke rethrows any ProxyException raised during the background connect.
            return connectCallback.EndInvoke(asyncResult);
        }
    }
}
