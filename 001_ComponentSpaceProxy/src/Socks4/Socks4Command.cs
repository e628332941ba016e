using System;
using System.IO;
using System.Text;
using System.Net;
using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks4
{
	#region Enums

	/// <summary>
	/// Enum <see cref="CommandCode"/> provides the SOCKS 4 command codes.
	/// </summary>
	public enum CommandCode
	{
		/// <summary>
		/// Connect command.
		/// </summary>
		Connect = 0x01
	}
	#endregion

	#region Class Socks4Command

	/// <summary>
	/// Class <see cref="Socks4Command"/> provides a base class for SOCKS 4 commands.
	/// </summary>
	public abstract class Socks4Command
	{
		#region Constructors

		/// <summary>
		/// Initializes the <see cref="Socks4Command"/> class.
		/// </summary>
		/// <param name="commandCode">The command code.</param>
		internal Socks4Command(CommandCode commandCode)
		{
			// Always 4, even for SOCKS 4A; 4A differs only in the address bytes and the host name
			// appended after the user name.
			versionNumber = socks4VersionNumber;
			this.commandCode = commandCode;
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

		/// <summary>
		/// Gets the command code.
		/// </summary>
		public CommandCode CommandCode
		{
			get {return commandCode;}
		}

		/// <summary>
		/// Gets or sets the destination host name or IP address.
		/// </summary>
		public string DestinationAddress
		{
			get {return destinationAddress;}
			set {destinationAddress = value;}
		}

		/// <summary>
		/// Gets or sets the destination port.
		/// </summary>
		public int DestinationPort
		{
			get {return destinationPort;}
			set {destinationPort = value;}
		}

		/// <summary>
		/// Get or sets the user name.
		/// </summary>
		public string UserName
		{
			get {return userName;}
			set {userName = value;}
		}

		/// <summary>
		/// Gets or sets a boolean indicating if the SOCKS 4A protocol is being used.
		/// </summary>
		public bool IsSocks4A
		{
			get {return isSocks4A;}
			set {isSocks4A = value;}
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Converts the command to bytes suitable for sending to a SOCKS proxy server.
		/// </summary>
		/// <returns>A byte array.</returns>
		public byte[] ToByteArray()
		{
			try
			{
				MemoryStream ms = new MemoryStream();

				using (BinaryWriter binaryWriter = new BinaryWriter(ms))
				{
					// Request layout: version, command, 16-bit port, address bytes, user name,
					// zero byte, then the host name and a zero byte only when the 4A rule below
					// applies.
					binaryWriter.Write(versionNumber);
					binaryWriter.Write((byte) commandCode);

					Bits.Write16(binaryWriter, destinationPort);

					bool failedToResolve;
					binaryWriter.Write(DestinationAddressToByteArray(out failedToResolve));

					// A null user name sends an empty user ID, which is just the terminating zero
					// byte.
					if (userName != null)
					{
						binaryWriter.Write(Encoding.ASCII.GetBytes(userName));
					}

					// Always written, because it ends the user ID field even when no user name was
					// sent.
					binaryWriter.Write((byte) 0);

					// If required by the SOCKS 4A protocol, send the destination host name after the user name.
					if (isSocks4A && failedToResolve)
					{
						binaryWriter.Write(Encoding.ASCII.GetBytes(destinationAddress));
						binaryWriter.Write((byte) 0);
					}
				}

				// ToArray still returns the bytes after the writer has closed the stream.
				return ms.ToArray();
			}
			catch (Exception ex)
			{
				string error = "Failed to convert the SOCK4 command to a byte array.";

				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(error);
					Proxy.Trace(ex.ToString());
				}

				throw new ProxyException(error, ex);
			}
		}
		#endregion

		#region Private Methods

		/// <summary>
		/// Converts the destination address to a byte array.
		/// </summary>
		/// <param name="failedToResolve">Set if the host name could not be resolved.</param>
		private byte[] DestinationAddressToByteArray(out bool failedToResolve)
		{
			// Stays false when the name resolves, so only the IP address is sent and no host name
			// follows.
			failedToResolve = false;
			IPAddress ipAddress = null;

			try
			{
				ipAddress = Proxy.ResolveAddress(destinationAddress);
			}
			catch (Exception ex)
			{
				if (!isSocks4A)
				{
					// SOCKS 4A allows a SOCKS 4 server to handle host names.
					throw ex;
				}
				else
				{
					// Use an illegal/inadmissable IP address of 0.0.0.x, where x is non-zero.
					// This signifies to the proxy server that it should use the supplied host name.
					ipAddress = IPAddress.Parse(inadmissableIpAddress);
					// Tells ToByteArray to append the destination host name after the user name.
					failedToResolve = true;
				}
			}

			return ipAddress.GetAddressBytes();
		}
		#endregion

		#region Class Data

		private const byte socks4VersionNumber = 0x04;
		private const string inadmissableIpAddress = "0.0.0.1";
		private byte versionNumber;
		private CommandCode commandCode;
		private string destinationAddress;
		private int destinationPort;
		private string userName;
		private bool isSocks4A;
		#endregion
	}
	#endregion
}
