using System;
using System.Collections;
using System.IO;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5MethodCommand.
	/// </summary>
	public class Socks5MethodCommand
	{
		private const byte socks5VersionNumber = 5;

		private byte versionNumber;
		/// <summary>
		/// Insertion order is kept, and that is the order written on the wire.
		/// </summary>
		private ArrayList methodTypes = new ArrayList();

		/// <summary>
		/// Constructor
		/// </summary>
		public Socks5MethodCommand()
		{
			versionNumber = socks5VersionNumber;
		}

		/// <summary>
		/// Get the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

		/// <summary>
		/// Get the method types.
		/// </summary>
		public IList MethodTypes
		{
			get {return methodTypes;}
		}

		/// <summary>
		/// Add a method type.
		/// </summary>
		/// <param name="methodType">Method type.</param>
		public void AddMethod(MethodType methodType)
		{
			methodTypes.Add(methodType);
		}

		/// <summary>
		/// Convert the command to a byte array.
		/// </summary>
		/// <returns>The command byte array.</returns>
		public byte[] ToByteArray()
		{
			try
			{
				MemoryStream memoryStream = new MemoryStream();

				using (BinaryWriter binaryWriter = new BinaryWriter(memoryStream))
				{
					// Write version.
					binaryWriter.Write(versionNumber);

					// Write number of methods.
					binaryWriter.Write((byte)methodTypes.Count);

					// Write methods.
					foreach (MethodType methodType in methodTypes)
					{
						binaryWriter.Write((byte)methodType);
					}
				}

				return memoryStream.ToArray();
			}
			catch (Exception exception)
			{
				string trace = "Failed to convert the SOCK5 method command to a byte array.";
				if (Proxy.TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}
	}
}
