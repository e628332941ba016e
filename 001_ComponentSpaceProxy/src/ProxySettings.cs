using System.Net.Sockets;

namespace ComponentSpace.Proxy
{
	/// <summary>
	/// Class <see cref="ProxySettings"/> holds the settings required to use a proxy server.
	/// </summary>
	public class ProxySettings
	{
		#region Constructors

		/// <summary>
		/// Initializes an instance of the <see cref="ProxySettings"/> class.
		/// </summary>
		public ProxySettings()
		{
		}

		/// <summary>
		/// Initializes an instance of the <see cref="ProxySettings"/> class with the given settings.
		/// </summary>
		/// <param name="proxyType">The type of proxy being used.</param>
		/// <param name="proxyAddress">The proxy SOCKS server IP address or host name.</param>
		/// <param name="proxyPort">The proxy SOCKS server port.</param>
		public ProxySettings(ProxyType proxyType, string proxyAddress, int proxyPort)
		{
			// No validation is done here; a null address or an out-of-range port is stored as
			// given.
			this.proxyType = proxyType;
			this.proxyAddress = proxyAddress;
			this.proxyPort = proxyPort;
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the type of proxy being used.
		/// </summary>
		public ProxyType ProxyType
		{
			set {proxyType = value;}
			get {return proxyType;}
		}

		/// <summary>
		/// Gets or sets the proxy SOCKS server IP address or host name.
		/// </summary>
		public string ProxyAddress
		{
			set {proxyAddress = value;}
			get {return proxyAddress;}
		}

		/// <summary>
		/// Gets or sets the proxy SOCKS server port.
		/// </summary>
		public int ProxyPort
		{
			set {proxyPort = value;}
			get {return proxyPort;}
		}
		#endregion

		#region Members

		/// <summary>
		/// With the parameterless constructor, ProxyType defaults to None (the first member), the
		/// address to null and the port to 0.
		/// </summary>
		private ProxyType proxyType;
		private string proxyAddress;
		private int proxyPort;
		#endregion
	}
}
