namespace ComponentSpace.Proxy.Socks5
{
	/// <summary>
	/// Summary description for Socks5ConnectCommand.
	/// </summary>
	public class Socks5ConnectCommand : Socks5Command
	{
		/// <summary>
		/// Only the command code differs from the base command.
		/// </summary>
		public Socks5ConnectCommand() : base(CommandCode.Connect)
		{
		}
	}
}
