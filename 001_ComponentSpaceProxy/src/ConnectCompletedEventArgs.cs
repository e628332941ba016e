using System;
using System.Net.Sockets;
using System.Net.Security;

namespace ComponentSpace.Proxy
{
	#region Managed Code ConnectCompleteEventHandler Delegate

	/// <summary>
	/// The <see cref="ConnectCompletedEventHandler"/> delegate handles a ConnectComplete event.
	/// </summary>
	public delegate void ConnectCompletedEventHandler(object sender, ConnectCompletedEventArgs e);
	#endregion
	
	#region Class ConnectCompletedEventArgs

	/// <summary>
	/// The Class <see cref="ConnectCompletedEventArgs"/> holds the state of an asynchronous connect
	/// when the ConnectCompleted event is raised.
	/// </summary>
	public class ConnectCompletedEventArgs : EventArgs
	{
		#region Constructors

		/// <summary>
		/// Initializes an instance of the <see cref="ConnectCompletedEventArgs"/> class.
		/// </summary>
		/// <param name="asyncResult">The result of the asynchronous operation.</param>
		internal ConnectCompletedEventArgs(IAsyncResult asyncResult)
		{
			// Stored as given; pass it to IProxyClient.EndConnect to obtain the TcpClient.
			this.asyncResult = asyncResult;
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets the asynchronous result.
		/// </summary>
		public IAsyncResult AsyncResult
		{
			get {return asyncResult;}
		}
		#endregion

		#region Members

		private IAsyncResult asyncResult;
		#endregion
	}
	#endregion
}
