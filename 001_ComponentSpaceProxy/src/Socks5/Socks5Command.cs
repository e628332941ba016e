using System;
using System.IO;
using System.Net;
using System.Text;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5Command.
	/// </summary>
	public abstract class Socks5Command
	{
		/// <summary>
		/// Every command is stamped with SOCKS version 5.
		/// </summary>
		private const byte socks5VersionNumber = 5;

		private byte versionNumber;
		private CommandCode commandCode;
		private AddressType addressType;
		private string destinationAddress;
		private int destinationPort;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="commandCode">The SOCKS command code.</param>
		internal Socks5Command(CommandCode commandCode)
		{
			versionNumber = socks5VersionNumber;
			// IPv4 is the default, so a host name is resolved locally before sending unless the
			// caller switches to DomainName.
			addressType = AddressType.IPv4;
			this.commandCode = commandCode;
		}

		/// <summary>
		/// Get the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

		/// <summary>
		/// Get the SOCKS command code.
		/// </summary>
		public CommandCode CommandCode
		{
			get {return commandCode;}
		}

		/// <summary>
		/// Get or set the address type.
		/// </summary>
		public AddressType AddressType
		{
			get {return addressType;}
			set {addressType = value;}
		}

		/// <summary>
		/// Get or set the destination address.
		/// </summary>
		public string DestinationAddress
		{
			get {return destinationAddress;}
			set {destinationAddress = value;}
		}

		/// <summary>
		/// Get or set the destination port.
		/// </summary>
		public int DestinationPort
		{
			get {return destinationPort;}
			set {destinationPort = value;}
		}

		/// <summary>
		/// Convert the command to a byte array.
		/// </summary>
		/// <returns>The command byte array.</returns>
		public byte[] ToByteArray()
		{
			// Layout: version, command, reserved zero, address type, address bytes, then a 2-byte
			// big-endian port.
			try
			{
				MemoryStream memoryStream = new MemoryStream();

				using (BinaryWriter binaryWriter = new BinaryWriter(memoryStream))
				{
					binaryWriter.Write(versionNumber);
					binaryWriter.Write((byte)commandCode);
					binaryWriter.Write((byte)0);	// reserved
					binaryWriter.Write((byte)addressType);
					binaryWriter.Write(DestinationAddressToByteArray());
					Bits.Write16(binaryWriter, destinationPort);
				}

				return memoryStream.ToArray();
			}
			catch (Exception exception)
			{
				string trace = "Failed to convert the SOCK5 command to a byte array.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}

		// Convert the destination address to a byte array.
		private byte[] DestinationAddressToByteArray()
		{
			switch (addressType)
			{
				case AddressType.IPv4:
					// A host name is resolved here through DNS, and its first IPv4 address is used.
					return Proxy.ResolveAddress(destinationAddress).GetAddressBytes();

				case AddressType.DomainName:
					MemoryStream memoryStream = new MemoryStream(destinationAddress.Length + 1);
                    byte[] bytes = Encoding.ASCII.GetBytes(destinationAddress);
					// A one-byte length prefix precedes the name, so names over 255 ASCII bytes do
					// not fit the length field.
					int domainCount = bytes.Length;
					memoryStream.WriteByte((byte)domainCount);
					memoryStream.Write(bytes, 0, domainCount);
					
					return memoryStream.ToArray();

				case AddressType.IPv6:
					// Unlike IPv4, this must be a literal address; no DNS lookup is made.
					return IPAddress.Parse(destinationAddress).GetAddressBytes();

				default:
					string trace = "The address type is unknown.";
					Proxy.Trace(trace);
					throw new ProxyException(trace);
			}
		}
	}
}
