using System;
using System.ComponentModel;
using System.Net.Sockets;

namespace ComponentSpace.Proxy
{
	#region Enums

	/// <summary>
	/// Enum ProxyType provides the types of proxy.
	/// </summary>
	public enum ProxyType
	{
		/// <summary>
		/// No proxy is being used.
		/// </summary>
		None,

		/// <summary>
		/// HTTP proxy.
		/// </summary>
		Http,

		/// <summary>
		/// SOCKS 4 proxy.
		/// </summary>
		Socks4,
		
		/// <summary>
		/// SOCKS 4A proxy.
		/// </summary>
		Socks4A,
		
		/// <summary>
		/// SOCKS 5 proxy.
		/// </summary>
		Socks5
	}
	#endregion

	#region Interface IProxyClient

	/// <summary>
	/// Interface IProxyClient provides a generic interface to proxy clients.
	/// </summary>
	public interface IProxyClient
	{
		/// <summary>
		/// Gets or sets the timeout when sending.
		/// </summary>
		int SendTimeout {get; set;}

		/// <summary>
		/// Gets or sets the timeout when receiving.
		/// </summary>
		int ReceiveTimeout {get; set;}

		/// <summary>
		/// Gets or sets the synchronising object.
		/// </summary>
		ISynchronizeInvoke SynchronizingObject {get; set;}

		/// <summary>
		/// Synchronously connects to the server through the proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <param name="password">The password to use to authenticate with the proxy server.</param>
		/// <returns>The TCP client connection to the server.</returns>
		TcpClient Connect(string serverAddress, int serverPort, string userName, string password);

		/// <summary>
		/// Asynchronously connects to the server through the proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <param name="password">The password to use to authenticate with the proxy server.</param>
		/// <returns>An object that references the asynchronous operation.</returns>
		IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password);
		
		/// <summary>
		/// Asynchronously connects to the server through the proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <param name="password">The password to use to authenticate with the proxy server.</param>
		/// <param name="stateObject">An object that references the state to be passed to the asynchronous operation.</param>
		/// <returns>An object that references the asynchronous operation.</returns>
		IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password, object stateObject);

		/// <summary>
		/// Asynchronously connects to the server through the proxy server.
		/// </summary>
		/// <param name="serverAddress">The IP address or host name of the server.</param>
		/// <param name="serverPort">The server port.</param>
		/// <param name="userName">The user name to use to authenticate with a proxy server.</param>
		/// <param name="password">The password to use to authenticate with the proxy server.</param>
		/// <param name="stateObject">An object that references the state to be passed to the asynchronous operation.</param>
		/// <param name="asyncCallback">An asynchronous callback to be invoked when the operation completes.</param>
		/// <returns>An object that references the asynchronous operation.</returns>
		IAsyncResult BeginConnect(string serverAddress, int serverPort, string userName, string password, object stateObject, AsyncCallback asyncCallback);

		/// <summary>
		/// Ends a pending asynchronous operation.
		/// </summary>
		/// <param name="asyncResult">An object that references the pending asynchronous operation.</param>
		/// <returns>A TCP client connection to the server.</returns>
		TcpClient EndConnect(IAsyncResult asyncResult);

		/// <summary>
		/// Event <see cref="ConnectCompleted"/> is raised when an asynchronous connect operation completes.
		/// </summary>
		event ConnectCompletedEventHandler ConnectCompleted;
	}
	#endregion
}
