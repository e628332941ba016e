using System;
using System.Net.Sockets;
using System.Net.Security;

namespace ComponentSpace.Proxy.Socks4
{
	#region Class Socks4Client

	/// <summary>
	/// Class <see cref="Socks4Client"/> provides support for connecting through
	/// a SOCKS 4 proxy server.
	/// </summary>
	public class Socks4Client : ProxyClientBase
	{
		#region Constructors

		/// <summary>
		/// Initializes an instance of the <see cref="Socks4Client"/> class with the given parameters.
		/// </summary>
		/// <param name="proxyAddress">The IP address or host name of the SOCKS 4 proxy server.</param>
		public Socks4Client(string proxyAddress) : this(proxyAddress, defaultProxyPort)
		{
		}

		/// <summary>
		/// Initializes an instance of the <see cref="Socks4Client"/> class with the given parameters.
		/// </summary>
		/// <param name="proxyAddress">The IP address or host name of the SOCKS 4 proxy server.</param>
		/// <param name="proxyPort">The port of the SOCKS 4 proxy server.</param>
		public Socks4Client(string proxyAddress, int proxyPort) : this(proxyAddress, proxyPort, false)
		{
		}

		/// <summary>
		/// Initializes an instance of the <see cref="Socks4Client"/> class with the given parameters.
		/// </summary>
		/// <param name="proxyAddress">The IP address or host name of the SOCKS proxy server.</param>
		/// <param name="proxyPort">The port of the SOCKS proxy server.</param>
		/// <param name="isSocks4A">Is SOCKS 4A being used?</param>
		public Socks4Client(string proxyAddress, int proxyPort, bool isSocks4A) : base(proxyAddress, proxyPort)
		{
			// Copied into every connect command; it decides whether a host name that fails to
			// resolve is passed on to the proxy or makes the connect fail.
			this.isSocks4A = isSocks4A;
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Connects to the server through the SOCKS 4 proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <returns>The TCP connection to the server.</returns>
		public TcpClient Connect(string serverAddress, int serverPort)
		{
			return Connect(serverAddress, serverPort, null);
		}

		/// <summary>
		/// Connects to the server through the SOCKS 4 proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <returns>The TCP connection to the server.</returns>
		public TcpClient Connect(string serverAddress, int serverPort, string userName)
		{
			// SOCKS 4 carries no password, so the password is passed only to the base connect and
			// never sent to the proxy.
			return Connect(serverAddress, serverPort, userName, null);
		}

		/// <summary>
		/// Connects to the server through the SOCKS 4 proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <param name="password">The password to use to authenticate with a proxy server.</param>
		/// <returns>The TCP connection to the server.</returns>
		override public TcpClient Connect(string serverAddress, int serverPort, string userName, string password)
		{
			TcpClient tcpClient = null;

			// The order is fixed: the TCP connection must exist before the command is sent, and
			// the reply is read only after the command has been flushed.
			try
			{
				// Base class behaviour.
				tcpClient = base.Connect(serverAddress, serverPort, userName, password);

				// Send the SOCKS 4 connect command.
				SendSocksConnectCommand(tcpClient, serverAddress, serverPort, userName);

				// Receive the SOCKS 4 connect reply.
				ReceiveSocksConnectReply(tcpClient);

				return tcpClient;
			}
			catch (Exception ex)
			{
				// Closes on any failure, so the caller never gets a connection whose proxy
				// handshake did not finish.
				if (tcpClient != null)
				{
					tcpClient.Close();
				}

				string error = "An error occurred connecting to the SOCKS 4 proxy server.";

				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(error);
					Proxy.Trace(ex.ToString());
				}

				// Every failure is wrapped, including ProxyExceptions from the send and receive
				// steps, so the root cause sits in a chain of inner exceptions.
				throw new ProxyException(error, ex);
			}
		}
		#endregion

		#region Private Methods

		/// <summary>
		/// Sends the SOCKS 4 connect command.
		/// </summary>
		/// <param name="tcpClient">The TCP connection.</param>
		/// <param name="serverAddress">The server host name or IP address.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name.</param>
		private void SendSocksConnectCommand(TcpClient tcpClient, string serverAddress, int serverPort, string userName)
		{
			try
			{
				Socks4ConnectCommand socksConnectCommand = new Socks4ConnectCommand();
				socksConnectCommand.DestinationAddress = serverAddress;
				socksConnectCommand.DestinationPort = serverPort;
				socksConnectCommand.UserName = userName;
				socksConnectCommand.IsSocks4A = isSocks4A;

				byte[] bytes = socksConnectCommand.ToByteArray();

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Sending:", bytes);
				}

				tcpClient.GetStream().Write(bytes, 0, bytes.Length);
				tcpClient.GetStream().Flush();
			}
			catch (Exception ex)
			{
				string error = "An error occurred sending the SOCKS 4 connect request.";

				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(error);
					Proxy.Trace(ex.ToString());
				}

				throw new ProxyException(error, ex);
			}
		}

		/// <summary>
		/// Receives the SOCKS 4 connect reply.
		/// </summary>
		/// <param name="tcpClient">The TCP connection.</param>
		private void ReceiveSocksConnectReply(TcpClient tcpClient)
		{
			try
			{
				byte[] bytes = new byte[maximumResponseLength];
				// The 8-byte reply is read whole and no further, so data that the server sends
				// right after it stays in the stream for the caller.
				int bytesRead = Receive(tcpClient, bytes, 0, replyLength);

				// Zero bytes means the proxy closed the connection without replying.
				if (bytesRead <= 0)
				{
					string error = "No response was received from the proxy server.";
					throw new ProxyException(error);
				}

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Received:", bytes, 0, bytesRead);
				}

				Socks4CommandReply socksReply = new Socks4CommandReply(bytes, 0, bytesRead);

				// Only 0x5A counts as success, and any other byte fails, including values with no
				// named ReplyCode, which appear as numbers in the message.
				if (socksReply.ReplyCode != ReplyCode.RequestGranted)
				{
					string error = "The proxy server returned the error code - " + socksReply.ReplyCode;
					throw new ProxyException(error);
				}
			}
			catch (Exception ex)
			{
				string error = "An error occurred receiving the SOCKS 4 reply.";

				if (Proxy.TraceEnabled)
				{			
					Proxy.Trace(error);
					Proxy.Trace(ex.ToString());
				}

				throw new ProxyException(error, ex);
			}
		}
		#endregion

		#region Class Data

		/// <summary>
		/// Far larger than the 8-byte SOCKS 4 reply.
		/// </summary>
		private const int maximumResponseLength = 1024;
		/// <summary>
		/// The length of a SOCKS 4 reply.
		/// </summary>
		private const int replyLength = 8;
		/// <summary>
		/// 1080 is the usual SOCKS port.
		/// </summary>
		private const int defaultProxyPort = 1080;
		private bool isSocks4A;
		#endregion
	}
	#endregion
}
