using System;
using System.IO;
using System.Text;

namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5UsernamePasswordCommand.
	/// </summary>
	public class Socks5UsernamePasswordCommand
	{
		/// <summary>
		/// This is the version of the username/password sub-negotiation, not the SOCKS version 5.
		/// </summary>
		private const byte authenticationVersionNumber = 1;

		private byte versionNumber;
        private string userName;
        private string password;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="userName">User name</param>
		/// <param name="password">Password</param>
        public Socks5UsernamePasswordCommand(string userName, string password)
		{
			versionNumber = authenticationVersionNumber;

			this.userName = userName;
			this.password = password;
		}

		/// <summary>
		/// Get the SOCKS version number.
		/// </summary>
		public byte VersionNumber
		{
			get {return versionNumber;}
		}

        /// <summary>
        /// Get the user name.
        /// </summary>
        public string UserName
        {
            get { return userName; }
        }

        /// <summary>
        /// Get the password.
        /// </summary>
        public string Password
        {
            get { return password; }
        }

		/// <summary>
		/// Convert the command to a byte array.
		/// </summary>
		/// <returns>The command byte array.</returns>
		public byte[] ToByteArray()
		{
			// Layout: version, user name length, user name, password length, password. An empty or
			// null field is sent as a zero length with no bytes.
			try
			{
				MemoryStream memoryStream = new MemoryStream();

				using (BinaryWriter binaryWriter = new BinaryWriter(memoryStream))
				{
					// Write version.
					binaryWriter.Write(versionNumber);

					// Write username.
					if (userName != null && userName.Length > 0)
					{
                        byte [] bytes = Encoding.ASCII.GetBytes(userName);
                        // The length is a single byte, so ASCII strings longer than 255 bytes have
                        // their length truncated modulo 256 while all bytes are still written.
                        binaryWriter.Write((byte)bytes.Length);
						binaryWriter.Write(bytes);
					}
					else
					{
						binaryWriter.Write((byte)0);
					}

					// Write password.
					if (password != null && password.Length > 0)
					{
                        byte [] bytes = Encoding.ASCII.GetBytes(password);
                        binaryWriter.Write((byte)bytes.Length);
						binaryWriter.Write(bytes);
					}
					else
					{
						binaryWriter.Write((byte)0);
					}
				}

				// ToArray still works after the writer has closed the stream.
				return memoryStream.ToArray();
			}
			catch (Exception exception)
			{
				string trace = "Failed to convert the SOCK5 username/password command to a byte array.";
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
