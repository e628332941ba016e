using System;
using System.IO;
using System.Net.Sockets;
using System.Text;

namespace ComponentSpace.Proxy.Http
{
    /// <summary>
    ///     HTTP Proxy Client class.
    /// </summary>
    public class HttpProxyClient : ProxyClientBase
    {
        // Default HTTP proxy port.
        private const int defaultProxyPort = 80;

        // Base-64 encode the username and password.
        private string ToBase64(string userName, string password)
        {
            // Forms the "user:password" string for Basic authentication; a null part becomes an
            // empty string.
            StringBuilder sb = new StringBuilder();
            sb.Append(userName);
            sb.Append(":");
            sb.Append(password);
            
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(sb.ToString()));        
        }

        // Send the HTTP CONNECT request.
		private void SendHttpConnect(TcpClient tcpClient, string serverAddress, int serverPort, string userName, string password)
        {
            try
            {
                // The writer is neither closed nor disposed, because that would close the network
                // stream.
                StreamWriter streamWriter = new StreamWriter(tcpClient.GetStream());
                // HTTP lines end in CR LF; the default is Environment.NewLine, a bare LF on Mono.
                streamWriter.NewLine = "\r\n";

                StringBuilder stringBuilder = new StringBuilder();
                // The port is appended as given, for example "example.com:443".
                stringBuilder.AppendFormat("{0}:{1}", serverAddress, serverPort);
                string serverAddressPort = stringBuilder.ToString();

                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace("Connecting via HTTP proxy to: " + serverAddressPort);
                }

                stringBuilder = new StringBuilder();
                stringBuilder.AppendFormat("CONNECT {0} HTTP/1.1", serverAddressPort);
                streamWriter.WriteLine(stringBuilder.ToString());

                // Credentials are sent if either one is given; a null user name with a password
                // becomes ":password".
                if (userName != null || password != null)
                {
					if (Proxy.TraceEnabled)
					{
						Proxy.Trace("User name: " + userName);
					}

                    string base64 = ToBase64(userName, password);

                    stringBuilder = new StringBuilder();
                    stringBuilder.AppendFormat("Authorization: Basic {0}", base64);
                    streamWriter.WriteLine(stringBuilder.ToString());

                    stringBuilder = new StringBuilder();
                    // Both headers carry the same value so that proxies reading either one can
                    // authenticate.
                    stringBuilder.AppendFormat("Proxy-Authorization: Basic {0}", base64);
                    streamWriter.WriteLine(stringBuilder.ToString());
                }

                // The blank line ends the request headers; without it the proxy keeps waiting.
                streamWriter.WriteLine();
                streamWriter.Flush();
            }
            catch (Exception exception)
            {
                string trace = "An error occurred sending the HTTP connect request.";
                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace(trace);
                    Proxy.Trace(exception.ToString());
                }

                throw new ProxyException(trace, exception);
            }
        }

        // Read one line without its line end, or null when the connection closed before it.
        private static string ReadLine(Stream stream)
        {
            StringBuilder line = new StringBuilder();
            int b;
            while ((b = stream.ReadByte()) != -1 && b != '\n')
            {
                line.Append((char)b);
            }

            if (b == -1 && line.Length == 0)
            {
                return null;
            }

            return line.ToString().TrimEnd('\r');
        }

        // Receive the HTTP CONNECT reply.
        private void ReceiveHttpConnectReply(TcpClient tcpClient)
        {
            try
            {
                // The reply is read a byte at a time, so data that the server sends right after
                // it stays in the stream.
                Stream stream = tcpClient.GetStream();

                // Read the http reply line.
                string httpReply = ReadLine(stream);
                if (httpReply == null)
                {
                    string trace = "No response was received from the proxy server.";
                    Proxy.Trace(trace);
                    throw new ProxyException(trace);
                }

                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace("Received: " + httpReply);
                }

                // The check is case-sensitive; a status line is expected to start with "HTTP".
                if (!httpReply.StartsWith("HTTP"))
                {
                    string trace = "The response format is unexpected.";
                    Proxy.Trace(trace);
                    throw new ProxyException(trace);
                }

                // Locate the status code.
				string[] substr = httpReply.Split(' ');
				if (substr.Length < 2)
				{
					string trace = "The response format is unexpected.";
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}

                // Check for 2xx response.
				if (!substr[1].StartsWith("2"))
				{
					string trace = "An HTTP error response code of " + substr[1] + " was returned by the proxy server."; 
					Proxy.Trace(trace);
					throw new ProxyException(trace);
				}
            
                while (true)
                {
                    // Read the http reply header lines until a blank line is reached.                  
                    httpReply = ReadLine(stream);
                    if (httpReply == null)
                    {
                        string trace = "The response received from the proxy server is incomplete.";
                        Proxy.Trace(trace);
                        throw new ProxyException(trace);
                    }

                    if (httpReply.Trim().Length == 0)
                    {
                        // We got a blank line.
                        // We have received the complete HTTP reply.
                        break;
                    }
                    
                    if (Proxy.TraceEnabled)
                    {
                        Proxy.Trace("Received: " + httpReply);
                    }
                }
            }
            catch (Exception exception)
            {
                string trace = "An error occurred receiving the HTTP connect reply.";
                if (Proxy.TraceEnabled)
                {
                    Proxy.Trace(trace);
                    Proxy.Trace(exception.ToString());
                }

                throw new ProxyException(trace, exception);
            }
        }

        /// <summary>
        ///     Constructor
        /// </summary>
        /// <param name="proxyAddress">Proxy address</param>
        public HttpProxyClient(string proxyAddress) : this(proxyAddress, defaultProxyPort)
        {
        }

        /// <summary>
        ///     Constructor
        /// </summary>
        /// <param name="proxyAddress">Proxy address</param>
        /// <param name="proxyPort">HTTP server port</param>
        public HttpProxyClient(string proxyAddress, int proxyPort) : base(proxyAddress, proxyPort)
        {
        }

        /// <summary>
        ///     Connects to the server.
        /// </summary>
        /// <param name="serverAddress">Server address</param>
        /// <param name="serverPort">Server port</param>
        /// <returns>A TCP connection.</returns>
        public TcpClient Connect(string serverAddress, int serverPort)
        {
            // Without credentials no authorization headers are sent.
            return Connect(serverAddress, serverPort, null, null);
        }

        /// <summary>
        ///     Connects to the server.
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

                // Send an HTTP CONNECT request to request the proxy to connect to the server.
                SendHttpConnect(tcpClient, serverAddress, serverPort, userName, password);

                // Wait for and handle the HTTP CONNECT response from the proxy.
                ReceiveHttpConnectReply(tcpClient);
                
                return tcpClient;
            }
            catch (Exception exception)
            {
                // Any handshake failure closes the socket, so the caller never receives a
                // half-negotiated connection.
                if (tcpClient != null)
                {
                    // Force a close.
                    tcpClient.Close();
                }

                string trace = "An error occurred connecting to the HTTP proxy server.";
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
