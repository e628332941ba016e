using System;
using System.IO;
using System.Net.Sockets;
using System.Text;
using ComponentSpace.Proxy;

// Connects to host:port through a proxy, sends "GET / HTTP/1.0" and prints the first line of the
// answer. The trace of the handshake is switched on in App.config.
static class Program
{
	static int Main(string[] args)
	{
		if (args.Length < 5 || args.Length > 7)
		{
			Console.Error.WriteLine("usage: ProxyExample.exe None|Http|Socks4|Socks4A|Socks5 proxyAddress proxyPort host port [userName [password]]");
			return 2;
		}

		try
		{
			ProxyType proxyType = (ProxyType)Enum.Parse(typeof(ProxyType), args[0], true);
			string userName = args.Length > 5 ? args[5] : null;
			string password = args.Length > 6 ? args[6] : null;

			IProxyClient proxyClient = ProxyClientFactory.CreateProxyClient(proxyType, args[1], int.Parse(args[2]));
			using (TcpClient tcpClient = proxyClient.Connect(args[3], int.Parse(args[4]), userName, password))
			{
				NetworkStream stream = tcpClient.GetStream();
				byte[] request = Encoding.ASCII.GetBytes("GET / HTTP/1.0\r\n\r\n");
				stream.Write(request, 0, request.Length);
				Console.WriteLine(new StreamReader(stream, Encoding.ASCII).ReadLine());
			}
			return 0;
		}
		catch (Exception exception)
		{
			for (Exception e = exception; e != null; e = e.InnerException)
			{
				Console.Error.WriteLine("error: " + e.Message);
			}
			return 1;
		}
	}
}
