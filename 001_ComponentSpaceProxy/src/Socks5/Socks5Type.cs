using System;
using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks5
{
	#region Enums
	
	/// <summary>
	/// Enum <see cref="CommandCode"/> provides the SOCKS 5 command codes.
	/// </summary>
	public enum CommandCode
	{
		/// <summary>
		/// Connect command.
		/// </summary>
		Connect			= 0x01
	};

	/// <summary>
	/// Enum <see cref="AddressType"/> provides the SOCKS 5 address types.
	/// </summary>
	public enum AddressType
	{
		/// <summary>
		/// IP version 4 address.
		/// </summary>
		IPv4			= 0x01,

		/// <summary>
		/// Domain Name.
		/// </summary>
		DomainName		= 0x03,
		
		/// <summary>
		/// IP version 6 address.
		/// </summary>
		IPv6			= 0x04
	};

	/// <summary>
	/// Enum <see cref="ReplyCode"/> provides the SOCKS 5 reply codes.
	/// </summary>
	public enum ReplyCode
	{
		/// <summary>
		/// Succeeded.
		/// </summary>
		Succeeded = 0x00,

		/// <summary>
		/// General SOCKS server failure.
		/// </summary>
		ServerFailure = 0x01,

		/// <summary>
		/// Connection not allowed by ruleset.
		/// </summary>
		ConnectionNotAllowed = 0x02,

		/// <summary>
		/// Network unreachable.
		/// </summary>
		NetworkUnreachable = 0x03,
		
		/// <summary>
		/// Host unreachable.
		/// </summary>
		HostUnreachable	= 0x04,
		
		/// <summary>
		/// Connection refused.
		/// </summary>
		ConnectionRefused = 0x05,

		/// <summary>
		/// TTL expired.
		/// </summary>
		TTLExpired = 0x06,
		
		/// <summary>
		/// Command not supported.
		/// </summary>
		CommandNotSupported = 0x07,
		
		/// <summary>
		/// Address type not supported.
		/// </summary>
		AddressTypeNotSupported = 0x08
	};

	/// <summary>
	/// Enum <see cref="MethodType"/> provides the SOCKS 5 method types.
	/// </summary>
	public enum MethodType
	{
		/// <summary>
		/// No authentication required.
		/// </summary>
		NoAuthenticationRequired = 0x00,

		/// <summary>
		/// GSSAPI.
		/// </summary>
		GSSAPI = 0x01,
		
		/// <summary>
		/// Username / password.
		/// </summary>
		UsernamePassword = 0x02,

		/// <summary>
		/// No acceptable methods.
		/// </summary>
		NoAcceptableMethods = 0xFF 
		
	};

	/// <summary>
	/// Enum <see cref="AuthenticationStatus"/> provides the SOCKS 5 authentication status values.
	/// </summary>
	public enum AuthenticationStatus
	{
		/// <summary>
		/// Succeeded.
		/// </summary>
		Successful = 0x00,

		/// <summary>
		/// Failed.
		/// </summary>
		Failed = 0x01
	};
	#endregion
}
