using System;
using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5Client.
	/// </summary>
	public class Socks5Client : ProxyClientBase
	{
		// Maximum response length.
		private const int maximumResponseLength = 1024;

		// Default SOCKS5 proxy port.
		private const int defaultProxyPort = 1080;

		// Send SOCKS method command.
        private void SendSocksMethodCommand(TcpClient tcpClient, string userName, string password)
		{
			try
			{
				Socks5MethodCommand socks5MethodCommand = new Socks5MethodCommand();

				// We only support username/password for authentication.
				// Other proxy implementations (e.g., firewall/VPN clients) may 
				// perform other authentication beyond the provisioning of a
				// username/password.
				if (userName != null || password != null)
				{
					// Exactly one method is offered, so the proxy either accepts it or replies
					// NoAcceptableMethods.
					socks5MethodCommand.AddMethod(MethodType.UsernamePassword);
				}
				else
				{
					// Assume no authentication required.
					socks5MethodCommand.AddMethod(MethodType.NoAuthenticationRequired);
				}

				byte[] bytes = socks5MethodCommand.ToByteArray();

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Sending:", bytes);
				}

				tcpClient.GetStream().Write(bytes, 0, bytes.Length);
				tcpClient.GetStream().Flush();
			}
			catch (Exception exception)
			{
				string trace = "An error occurred sending the SOCKS 5 method request.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}

		// Receive SOCKS method reply.
		private void ReceiveSocksMethodReply(TcpClient tcpClient)
		{
			try
			{
				byte[] bytes = new byte[maximumResponseLength];
				// One Read is assumed to return the whole reply; a reply split across packets is
				// parsed from the partial bytes.
				int bytesRead = tcpClient.GetStream().Read(bytes, 0, bytes.Length);
				if (bytesRead <= 0)
				{
					string trace = "No response was received from the proxy server.";
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Received:", bytes, 0, bytesRead);
				}

				Socks5MethodReply socks5MethodReply = new Socks5MethodReply(bytes, 0, bytesRead);

				// The chosen method is not otherwise checked; any reply other than
				// NoAcceptableMethods is accepted.
				if (socks5MethodReply.MethodType == MethodType.NoAcceptableMethods)
				{
					string trace = "The proxy server did not accept the authentication method.";
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}
			}
			catch (Exception exception)
			{
				string trace = "An error occurred receiving the SOCKS 5 method reply.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}

        // Send SOCKS username password command.
        private void SendSocksUsernamePasswordCommand(TcpClient tcpClient, string userName, string password)
        {
            try
            {
                Socks5UsernamePasswordCommand socks5UsernamePasswordCommand = new Socks5UsernamePasswordCommand(userName, password);
                byte[] bytes = socks5UsernamePasswordCommand.ToByteArray();

                if (Proxy.TraceEnabled)
                {
                    // Only the length is traced, so the password never appears in trace output.
                    Proxy.Trace("Sending: username/password request (" + bytes.Length + " bytes)");
                }

                tcpClient.GetStream().Write(bytes, 0, bytes.Length);
                tcpClient.GetStream().Flush();
            }
            catch (Exception exception)
            {
                string trace = "An error occurred sending the SOCKS 5 username/password request.";
                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace(trace);
                    Proxy.Trace(exception.ToString());
                }

                throw new ProxyException(trace, exception);
            }
        }

        // Receive SOCKS username password reply.
        private void ReceiveSocksUsernamePasswordReply(TcpClient tcpClient)
        {
            try
            {
                byte[] bytes = new byte[maximumResponseLength];
                int bytesRead = tcpClient.GetStream().Read(bytes, 0, bytes.Length);
                if (bytesRead <= 0)
                {
                    string trace = "No response was received from the proxy server.";
                    Proxy.Trace(trace);
                    throw new ProxyException(trace);
                }

                if (Proxy.TraceEnabled)
                {
                    Proxy.TraceBytes("Received:", bytes, 0, bytesRead);
                }

                Socks5UsernamePasswordReply socks5UsernamePasswordReply = new Socks5UsernamePasswordReply(bytes, 0, bytesRead);

                // Any nonzero status fails the handshake; the proxy normally closes the connection
                // after that.
                if (socks5UsernamePasswordReply.AuthenticationStatus != AuthenticationStatus.Successful)
                {
                    string trace = "The proxy server failed to authenticate the user.";
                    Proxy.Trace(trace);
                    throw new ProxyException(trace);
                }
            }
            catch (Exception exception)
            {
                string trace = "An error occurred receiving the SOCKS 5 username/password reply.";
                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace(trace);
                    Proxy.Trace(exception.ToString());
                }

                throw new ProxyException(trace, exception);
            }
        }

        // Send SOCKS connect command.
		private void SendSocksConnectCommand(TcpClient tcpClient, string serverAddress, int serverPort)
		{
			try
			{
				Socks5ConnectCommand socks5ConnectCommand = new Socks5ConnectCommand();
				socks5ConnectCommand.DestinationAddress = serverAddress;
				socks5ConnectCommand.DestinationPort = serverPort;
				byte[] bytes = socks5ConnectCommand.ToByteArray();

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Sending:", bytes);
				}
							
				tcpClient.GetStream().Write(bytes, 0, bytes.Length);
				tcpClient.GetStream().Flush();
			}
			catch (Exception exception)
			{
				string trace = "An error occurred sending the SOCKS 5 connect request.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}

		// Receive SOCKS connect reply.
		private void ReceiveSocksConnectReply(TcpClient tcpClient)
		{
			try
			{
				byte[] bytes = new byte[maximumResponseLength];
				// The reply is read to its end and no further, so data that the server sends right
				// after it stays in the stream: four bytes and the address's first byte, then the
				// rest of the address, whose length its type gives, and the two-byte port.
				int bytesRead = Receive(tcpClient, bytes, 0, 5);
				if (bytesRead == 5)
				{
					switch ((AddressType)bytes[3])
					{
						case AddressType.IPv4:
							bytesRead += Receive(tcpClient, bytes, 5, 3 + 2);
							break;

						case AddressType.DomainName:
							bytesRead += Receive(tcpClient, bytes, 5, bytes[4] + 2);
							break;

						case AddressType.IPv6:
							bytesRead += Receive(tcpClient, bytes, 5, 15 + 2);
							break;
					}
				}

				if (bytesRead <= 0)
				{
					string trace = "No response was received from the proxy server.";
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}

				if (Proxy.TraceEnabled)
				{
					Proxy.TraceBytes("Received:", bytes, 0, bytesRead);
				}

				Socks5CommandReply socks5CommandReply = new Socks5CommandReply(bytes, 0, bytesRead);

				// The reply code is checked only after parsing, so a malformed bound address fails
				// first even on success.
				if (socks5CommandReply.ReplyCode != ReplyCode.Succeeded)
				{
					string trace = "The proxy server returned the error code - " + socks5CommandReply.ReplyCode;
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}
			}
			catch (Exception exception)
			{
				string trace = "An error occurred receiving the SOCKS 5 connect reply.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}
		
		/// <summary>
		/// Constructor
		/// </summary>		
		/// <param name="proxyAddress">Proxy address</param>
		public Socks5Client(string proxyAddress) : this(proxyAddress, defaultProxyPort)
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="proxyAddress">Proxy address</param>
		/// <param name="proxyPort">SOCKS5 proxy port</param>
		public Socks5Client(string proxyAddress, int proxyPort) : base(proxyAddress, proxyPort)
		{
		}

        /// <summary>
        /// Connects to the server without authentication.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <returns>A TCP connection.</returns>
        public TcpClient Connect(string serverAddress, int serverPort)
        {
            return Connect(serverAddress, serverPort, null);
        }

        /// <summary>
        /// Connects to the server without authentication.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <param name="userName">User name</param>
        /// <returns>A TCP connection.</returns>
        public TcpClient Connect(string serverAddress, int serverPort, string userName)
        {
            // The user name is ignored, and the connection is made with no authentication.
            return Connect(serverAddress, serverPort, null, null);
        }

        /// <summary>
        /// Connects to the server using a username and password for authentication.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
		/// <param name="userName">User name</param>
		/// <param name="password">Password</param>
		/// <returns>A TCP connection.</returns>
		public override TcpClient Connect(string serverAddress, int serverPort, string userName, string password)
		{
			TcpClient tcpClient = null;

			try
			{
				// First create a connection to the proxy server.
                tcpClient = base.Connect(serverAddress, serverPort, userName, password);

                // Send a SOCKS method command to specify the authentication methods supported.
                SendSocksMethodCommand(tcpClient, userName, password);

                // Wait for and handle the SOCKS method reply.
				ReceiveSocksMethodReply(tcpClient);

                // Do we have a username/password specfied?
                if (userName != null || password != null)
                {
                    // Send a SOCKS username password command.
                    SendSocksUsernamePasswordCommand(tcpClient, userName, password);

                    // Wait for and handle the SOCKS username password reply.
                    ReceiveSocksUsernamePasswordReply(tcpClient);
                }

                // Send a SOCKS connect command.
                SendSocksConnectCommand(tcpClient, serverAddress, serverPort);

                // Wait for and handle the SOCKS connect reply.
				ReceiveSocksConnectReply(tcpClient);

				return tcpClient;
			}
			catch (Exception exception)
			{
				if (tcpClient != null)
				{
					// Force a close.
					tcpClient.Close();
				}

				string trace = "An error occurred connecting to the SOCKS 5 proxy server.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}
	}
}
