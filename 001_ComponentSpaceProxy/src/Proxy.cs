#define TRACE

using System;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace ComponentSpace.Proxy
{
	/// <summary>
	/// Proxy singleton class.
	/// </summary>
	internal class Proxy
	{
		/// <summary>
		/// Proxy trace switch.
		/// </summary>
		internal static BooleanSwitch traceSwitch = new BooleanSwitch("ComponentSpace.Proxy", "Proxy Class Library");

		/// <summary>
		/// Licence reminder hook; does nothing.
		/// </summary>
		public static void ShowNagDialog()
		{
		}

		/// <summary>
		/// Get whether trace is enabled.
		/// </summary>
		public static bool TraceEnabled
		{
			// The switch is read from the application configuration under the name
			// "ComponentSpace.Proxy".
			get {return traceSwitch.Enabled;}
		}

		/// <summary>
		/// Trace a text string.
		/// </summary>
		/// <param name="text">The text string.</param>
		public static void Trace(string text)
		{
			if (!traceSwitch.Enabled)
			{
				return;
			}

			// Flushing on each call writes trace output immediately, even if the process crashes
			// afterwards.
			System.Diagnostics.Trace.WriteLine(text);
			System.Diagnostics.Trace.Flush();
		}

		/// <summary>
		/// Trace the specified bytes in their entirety.
		/// </summary>
		/// <param name="text">Text to be pre-pended to the bytes</param>
		/// <param name="bytes">The bytes to be traced.</param>
		public static void TraceBytes(string text, byte[] bytes)
		{
			TraceBytes(text, bytes, 0, bytes.Length);
		}

		/// <summary>
		/// Trace the specified bytes.
		/// </summary>
		/// <param name="text">Text to be pre-pended to the bytes</param>
		/// <param name="bytes">The bytes to be traced.</param>
		/// <param name="index">Starting index.</param>
		/// <param name="count">Number of bytes to trace.</param>
		public static void TraceBytes(string text, byte[] bytes, int index, int count)
		{
			if (!traceSwitch.Enabled)
			{
				return;
			}

			StringBuilder stringBuilder = new StringBuilder();
			stringBuilder.Append(text);
			for (int i = 0; i < count; i++)
			{
				string prefix = " ";
				// Sixteen bytes per line; each line starts on a new line after the text.
				if (i % 16 == 0)
				{
					prefix = Environment.NewLine;
				}

				stringBuilder.AppendFormat("{0}{1:x2}", prefix, bytes[index + i]);
			}

			stringBuilder.Append(Environment.NewLine);

			Trace(stringBuilder.ToString());
		}

        /// <summary>
        /// Resolve the server address.
        /// </summary>
        /// <param name="serverAddress">The server address.</param>
        /// <returns>An IP address.</returns>
        public static IPAddress ResolveAddress(string serverAddress)
        {
			try
			{
				// Try to convert the address as dotted-quad.
				IPAddress iPAddress = null;
				try
				{
					// Parsing accepts literal IPv4 and IPv6 addresses without a DNS lookup.
					iPAddress = IPAddress.Parse(serverAddress);
				}
				catch (FormatException)
				{
					IPHostEntry hostEntry = Dns.GetHostEntry(serverAddress);
					// The first IPv4 result is used, as connections are made over IPv4; without
					// one the first result is, and an empty list throws and is wrapped below.
					iPAddress = Array.Find(hostEntry.AddressList, address => address.AddressFamily == AddressFamily.InterNetwork) ?? hostEntry.AddressList[0];
				}

				return iPAddress;
			}
			catch (Exception exception)
			{
                string trace = "An error occurred attempting to resolve the server address: " + serverAddress;
				if (TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}

        /// <summary>
        /// Resolve the server address.
        /// </summary>
        /// <param name="serverAddress">The server address.</param>
        /// <param name="port">The server port.</param>
        /// <returns>An IP end point.</returns>
        public static IPEndPoint ResolveAddress(string serverAddress, int port)
        {
			try
			{
                return new IPEndPoint(ResolveAddress(serverAddress), port);
			}
            catch (ProxyException exception)
            {
                // Rethrowing this way resets the stack trace but avoids wrapping a ProxyException
                // twice.
                throw exception;
            }
			catch (Exception exception)
			{
                string trace = "An error occurred attempting to resolve the server address: " + serverAddress + ":" + port;
				if (TraceEnabled)
				{
					Proxy.Trace(trace);
					Proxy.Trace(exception.ToString());
				}

				throw new ProxyException(trace, exception);
			}
		}
	}
}
