using System.IO;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5UsernamePasswordReply.
	/// </summary>
	public class Socks5UsernamePasswordReply
	{
		private const int fixedLength = 2;

		private byte versionNumber;
		private AuthenticationStatus authenticationStatus;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="bytes">A message byte array.</param>
		/// <param name="index">The offset in the array to start extracting the message.</param>
		/// <param name="count">The number of bytes in the message.</param>
		public Socks5UsernamePasswordReply(byte[] bytes, int index, int count)
		{
			// Two bytes are needed: version and status.
			if (count < fixedLength)
			{
				string trace = "The username/password reply is too short.";
				Proxy.Trace(trace);
				throw new ProxyException(trace);
			}

			// Only the first two bytes are read; any extra bytes are ignored.
			using (BinaryReader binaryReader = new BinaryReader(new MemoryStream(bytes, index, count)))
			{
				versionNumber = binaryReader.ReadByte();
				authenticationStatus = (AuthenticationStatus)binaryReader.ReadByte();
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
		/// Get the authentication status.
		/// </summary>
		public AuthenticationStatus AuthenticationStatus
		{
			get {return authenticationStatus;}
		}
	}
}
