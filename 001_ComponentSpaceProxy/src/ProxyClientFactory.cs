namespace ComponentSpace.Proxy
{
	/// <summary>
	/// Summary description for ProxyClientFactory.
	/// </summary>
	public class ProxyClientFactory
	{
		// Prevent creation of an instance
		private ProxyClientFactory()
		{
		}

		/// <summary>
		/// Create a proxy client.
		/// </summary>
		/// <param name="proxySettings">Proxy settings</param>
		/// <returns>An IProxyClient implementation.</returns>
		public static IProxyClient CreateProxyClient(ProxySettings proxySettings)
		{
            // The settings object must not be null; only its type, address and port are used here.
            return CreateProxyClient(proxySettings.ProxyType, proxySettings.ProxyAddress, proxySettings.ProxyPort);
        }

        /// <summary>
        /// Create a proxy client.
        /// </summary>
        /// <param name="proxyType">Proxy type</param>
        /// <param name="proxyAddress">Proxy server address</param>
        /// <param name="proxyPort">Proxy server port</param>
        /// <returns>An IProxyClient implementation.</returns>
        public static IProxyClient CreateProxyClient(ProxyType proxyType, string proxyAddress, int proxyPort)
        {
            // Each proxy type maps to exactly one client; Socks4 and Socks4A share a class and
            // differ only by the flag passed in.
            switch (proxyType)
            {
                case ProxyType.None:
                    return new NoProxyClient();

                case ProxyType.Http:
                    return new Http.HttpProxyClient(proxyAddress, proxyPort);
                
                case ProxyType.Socks4:
					return new Socks4.Socks4Client(proxyAddress, proxyPort, false);
				
				case ProxyType.Socks4A:
					return new Socks4.Socks4Client(proxyAddress, proxyPort, true);
					
				case ProxyType.Socks5:
					return new Socks5.Socks5Client(proxyAddress, proxyPort);

                // An out-of-range enum value is traced and rejected rather than falling back to a
                // direct connection.
                default:
                    string trace = "The proxy type is unknown.";
                    Proxy.Trace(trace);
                    throw new ProxyException(trace);
            }
        }
	}
}
