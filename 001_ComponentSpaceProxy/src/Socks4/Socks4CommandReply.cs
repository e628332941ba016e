using System;
using System.IO;
using System.Net;
using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks4
{
	/// <summary>
	/// Enum <see cref="ReplyCode"/> provides the SOCKS 4 reply codes.
	/// </summary>
	public enum ReplyCode
	{
		/// <summary>
		/// Request granted.
		/// </summary>
		RequestGranted = 0x5A,

		/// <summary>
		/// Request rejected or failed.
		/// </summary>
		RequestRejected = 0x5B,
		
		/// <summary>
		/// SOCKS server cannot connect to identd on client.
		/// </summary>
		RequestRejectedConnectError = 0x5C,

		/// <summary>
		/// Different user names.
		/// </summary>
		RequestRejectedDifferentUserNames = 0x5D
	}

	/// <summary>
	/// Class <see cref="Socks4CommandReply"/> provides encapsulates the SOCKS 4 command reply.
	/// </summary>
	public class Socks4CommandReply
	{
		/// <summary>
		/// Initializes an instance of the <see cref="Socks4CommandReply"/> class.
		/// </summary>
		/// <param name="bytes">A byte array containing the command bytes received.</param>
		/// <param name="index">The start offset in the byte array.</param>
		/// <param name="count">Number of bytes to use from the byte array.</param>
		public Socks4CommandReply(byte[] bytes, int index, int count)
		{
			// The version and reply code take 2 bytes, so a shorter reply is rejected before
			// anything is read.
			if (count < minimumReplyLength)
			{
				throw new ProxyException("The command reply is too short.");
			}

			// Reads only the count bytes starting at index, so a larger receive buffer can be
			// passed as is.
			using (BinaryReader binaryReader = new BinaryReader(new MemoryStream(bytes, index, count)))
			{
				versionNumber = binaryReader.ReadByte();
				// The cast does not check the byte, so an undefined code is kept as its numeric
				// value.
				replyCode = (ReplyCode) binaryReader.ReadByte();

				// Any length over 2 is expected to hold the full 8-byte reply: 2 port bytes and 4
				// address bytes follow.
				if (count > minimumReplyLength)
				{
					destinationPort = Bits.Read16(binaryReader);
					IPAddress ipAddress = new IPAddress(binaryReader.ReadBytes(4));
					destinationAddress = ipAddress.ToString();
				}
				else
				{
					// A 2-byte reply leaves the port at 0 and the address null.
					destinationPort = 0;
					destinationAddress = null;
				}
			}
		}

		/// <summary>
		/// Gets the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

		/// <summary>
		/// Gets the reply code.
		/// </summary>
		public ReplyCode ReplyCode
		{
			get {return replyCode;}
		}

		/// <summary>
		/// Gets the destination IP address.
		/// </summary>
		public string DestinationAddress
		{
			get {return destinationAddress;}
		}

		/// <summary>
		/// Gets the destination port.
		/// </summary>
		public int DestinationPort
		{
			get {return destinationPort;}
		}

		#region Class Data

		private const int minimumReplyLength = 2;
		private byte versionNumber;
		private ReplyCode replyCode;
		private string destinationAddress;
		private int destinationPort;
		#endregion
	}
}
