using System;
using System.Net.Sockets;
using System.Net.Security;

namespace ComponentSpace.Proxy
{
	/// <summary>
	/// Class <see cref="NoProxyClient"/> acts like a proxy client where no proxy is used.
	/// </summary>
	internal class NoProxyClient : ProxyClientBase
	{
		/// <summary>
		/// Initializes an instance of the <see cref="NoProxyClient"/> class.
		/// </summary>
		public NoProxyClient() : base(null, 0)
		{
		}

		/// <summary>
		/// Connects to the server directly.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <returns>The TCP connection to the server.</returns>
		public TcpClient Connect(string serverAddress, int serverPort)
		{
			// No credentials are needed, and the four-argument overload ignores them.
			return Connect(serverAddress, serverPort, null, null);
		}

		/// <summary>
		/// Connects to the server directly.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name.</param>
		/// <param name="password">The password.</param>
		/// <returns>The TCP connection to the server.</returns>
		override public TcpClient Connect(string serverAddress, int serverPort, string userName, string password)
		{
			TcpClient tcpClient = null;

			try
			{
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace("Connecting to: " + serverAddress + ":" + serverPort);
				}

				tcpClient = new TcpClient();
				tcpClient.SendTimeout = SendTimeout;
				tcpClient.ReceiveTimeout = ReceiveTimeout;
				// SendTimeout is in milliseconds and the linger time is in seconds, so 30000 gives
				// 30 s; anything under 1000 gives 0, which makes Close reset the connection at
				// once.
				tcpClient.LingerState = new LingerOption(true, SendTimeout / 1000);
				// Disables Nagle's algorithm so small requests are sent immediately.
				tcpClient.NoDelay = true;
								
				tcpClient.Connect(Proxy.ResolveAddress(serverAddress, serverPort));
			}
			catch (Exception ex)
			{
				// Closes a client that was created but failed to connect, so the socket is not
				// leaked.
				if (tcpClient != null)
				{
					tcpClient.Close();
				}

				string error = "An error occurred connecting to the destination server.";
				throw new ProxyException(error, ex);
			}
			
			return tcpClient;
		}
	}
}
