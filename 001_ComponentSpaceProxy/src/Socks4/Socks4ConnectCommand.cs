using System.Net.Sockets;

namespace ComponentSpace.Proxy.Socks4
{
	#region Class Socks4ConnectCommand

	/// <summary>
	/// Class <see cref="Socks4ConnectCommand"/> provides a SOCKS 4 connect command.
	/// </summary>
	public class Socks4ConnectCommand : Socks4Command
	{
		#region Constructors

		/// <summary>
		/// Initializes the <see cref="Socks4ConnectCommand"/> class.
		/// </summary>
		public Socks4ConnectCommand() : base(CommandCode.Connect)
		{
		}
		#endregion
	}
	#endregion
}
