using System;

namespace ComponentSpace.Proxy
{
	#region Class ProxyException

	/// <summary>
	/// Class ProxyException handles all exceptions thrown by the proxy components.
	/// </summary>
	[Serializable]
	public class ProxyException : ApplicationException
	{
		/// <summary>
		/// Initializes an instance of the <see cref="ProxyException"/> class with a specified message.
		/// </summary>
		/// <param name="message">A message that describes the exception.</param>
		internal ProxyException(string message) : base(message)
		{
		}
		
		/// <summary>
		/// Initializes an instance of the <see cref="ProxyException"/> class with a specified
		/// message and inner exception information.
		/// </summary>
		/// <param name="message">A message that describes the exception.</param>
		/// <param name="innerException">The exception that is the cause of the current exception.</param>
		internal ProxyException(string message, Exception innerException) : base(message, innerException)
		{
		}
	}
	#endregion
}
