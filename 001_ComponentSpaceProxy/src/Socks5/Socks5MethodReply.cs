using System.IO;
using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks5
{
	#region Class Socks5MethodReply

	/// <summary>
	/// Class <see cref="Socks5MethodReply"/> encapsulates the method reply used by SOCKS 5 proxy servers.
	/// </summary>
	public class Socks5MethodReply
	{
		#region Constructors

		/// <summary>
		/// Initializes an instance of the <see cref="Socks5MethodReply"/> class.
		/// </summary>
		/// <param name="bytes">A byte array containing the method reply bytes received.</param>
		/// <param name="index">The start offset in the byte array.</param>
		/// <param name="count">Number of bytes to use from the byte array.</param>
		public Socks5MethodReply(byte[] bytes, int index, int count)
		{
			// A method reply is exactly a version byte and the chosen method, and any extra bytes
			// are ignored.
			if (count < fixedLength)
			{
				string error = "The method reply is too short.";
				Proxy.Trace(error);
				throw new ProxyException(error);
			}

			using (BinaryReader binaryReader = new BinaryReader(new MemoryStream(bytes, index, count)))
			{
				versionNumber = binaryReader.ReadByte();
				// The cast does not check the byte; 0xFF (NoAcceptableMethods) is still a valid
				// reply, so the caller must check MethodType.
				methodType = (MethodType) binaryReader.ReadByte();
			}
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
		/// Gets the method type.
		/// </summary>
		public MethodType MethodType
		{
			get {return methodType;}
		}
		#endregion

		#region Class Data

		private const int fixedLength = 2;
		private byte versionNumber;
		private MethodType methodType;
		#endregion
	}
	#endregion
}
