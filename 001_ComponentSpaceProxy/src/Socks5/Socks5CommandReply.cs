using System.IO;
using System.Net;
using System.Text;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5CommandReply.
	/// </summary>
	public class Socks5CommandReply
	{
		private const int minimumReplyLength = 2;
		private const int ipv4AddressLength = 4;
		private const int ipv6AddressLength = 16;

		private	byte versionNumber;
		private ReplyCode replyCode;
		private AddressType addressType;
		private string	serverBoundAddress;
		private int serverBoundPort;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="bytes">A message byte array.</param>
		/// <param name="index">The offset in the array to start extracting the message.</param>
		/// <param name="count">The number of bytes in the message.</param>
		public Socks5CommandReply(byte[] bytes, int index, int count)
		{
			// A two-byte reply (version and code) is accepted; the bound address fields then stay
			// empty.
			if (count < minimumReplyLength)
			{
				throw new ProxyException("The command reply is too short.");
			}

			using (BinaryReader binaryReader = new BinaryReader(new MemoryStream(bytes, index, count)))
			{
				versionNumber = binaryReader.ReadByte();
				replyCode = (ReplyCode)binaryReader.ReadByte();

				// If the reply has more than two bytes, the full address and port must follow, or
				// the reader throws end of stream.
				if (count > minimumReplyLength)
				{
					binaryReader.ReadByte();	// reserved

					addressType = (AddressType)binaryReader.ReadByte();
					switch (addressType)
					{
						case AddressType.IPv4:
							serverBoundAddress = new IPAddress(binaryReader.ReadBytes(ipv4AddressLength)).ToString();
							break;

						case AddressType.DomainName:
							byte nameLength = binaryReader.ReadByte();
							// ReadBytes returns fewer bytes without error if the reply is
							// truncated.
							byte[] nameBytes = binaryReader.ReadBytes(nameLength);
							serverBoundAddress = new string(Encoding.ASCII.GetChars(nameBytes));
							break;

						case AddressType.IPv6:
							serverBoundAddress = new IPAddress(binaryReader.ReadBytes(ipv6AddressLength)).ToString();
							break;

						default:
							string trace = "The address type is unknown.";
							Proxy.Trace(trace);
							throw new ProxyException(trace);
					}

					serverBoundPort = Bits.Read16(binaryReader);
				}
				else
				{
					// Zero is used as the "no address" marker for the address type.
					addressType = (AddressType)0;
					serverBoundAddress = null;
					serverBoundPort = 0;
				}
			}
		}

		/// <summary>
		/// Get the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

		/// <summary>
		/// Get the SOCKS reply code.
		/// </summary>
		public ReplyCode ReplyCode
		{
			get {return replyCode;}
		}

		/// <summary>
		/// Get the server bound address type.
		/// </summary>
		public AddressType AddressType
		{
			get {return addressType;}
		}

		/// <summary>
		/// Get the server bound address.
		/// </summary>
		public string ServerBoundAddress
		{
			get {return serverBoundAddress;}
		}

		/// <summary>
		/// Get the server bound port.
		/// </summary>
		public int ServerBoundPort
		{
			get {return serverBoundPort;}
		}
	}
}
