/*
 * Exercises the proxy clients end to end against Peer, a scripted loopback server that plays the
 * proxy, or the target itself for ProxyType.None, and answers each expected request with canned
 * bytes. Each test builds a client through Client and connects. It then either pushes ping through
 * the result with AssertTunnel or expects a ProxyException through AssertFails. Where Peer.Got is
 * compared with Peer.Expected, the exact handshake bytes and the tunnelled ping are checked as
 * well. Bytes are written as strings of one char per byte, in hex through X, so requests, replies
 * and recorded data compare as plain strings.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using ComponentSpace.Proxy.Socks4;
using Xunit;

// The trace test adds a listener that every thread writes to, so the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ComponentSpace.Proxy.Tests
{
	// A one-connection server on 127.0.0.1. The script alternates an expected request and a reply:
	// for each pair it reads as many bytes as the request has, records them, then writes the reply.
	// After the script it closes the connection. Strings carry one byte per char.
	sealed class Peer : IDisposable
	{
		/// <summary>
		/// Port 0 lets the system pick a free port, which Port reads back once the listener has
		/// started.
		/// </summary>
		readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
		/// <summary>
		/// Serve fills this on a pool thread while the test reads Got, so both sides take the lock
		/// on it.
		/// </summary>
		readonly List<char> got = new List<char>();
		public readonly string Expected;

		public Peer(params string[] script)
		{
			// Even entries are the requests, so for the script (Ping, Pong) this is "ping": the
			// bytes a correct client sends in total.
			Expected = string.Concat(script.Where((part, i) => i % 2 == 0));
			// Starting here, before Serve runs, binds the port so Port is valid and a client can
			// connect even before AcceptTcpClient is reached.
			listener.Start();
			// The constructor does not wait for Serve; all of Serve's outcomes show up only in Got
			// and in what the client receives.
			Task.Run(() => Serve(script));
		}

		public int Port => ((IPEndPoint)listener.LocalEndpoint).Port;

		public string Got { get { lock (got) return new string(got.ToArray()); } }

		void Serve(string[] script)
		{
			try
			{
				// Disposing the connection after the last pair closes it, which the empty-reply
				// and incomplete-reply tests rely on.
				using (TcpClient connection = listener.AcceptTcpClient())
				{
					NetworkStream stream = connection.GetStream();
					for (int i = 0; i < script.Length; i += 2)
					{
						byte[] request = new byte[script[i].Length];
						// One Read may return fewer bytes than asked, so this loops until the
						// request is complete.
						for (int n = 0, r; n < request.Length; n += r)
						{
							// A read of 0 means the client closed; the partial request is not
							// recorded, so a later Expected/Got comparison fails.
							if ((r = stream.Read(request, n, request.Length - n)) == 0) return;
						}
						lock (got) got.AddRange(request.Select(b => (char)b));
						// An empty reply writes nothing, which leaves the client waiting until the
						// close or the next pair.
						byte[] reply = script[i + 1].Select(c => (byte)c).ToArray();
						stream.Write(reply, 0, reply.Length);
					}
				}
			}
			catch (Exception)
			{
				// The client gave up or the listener was stopped; the test reports what matters.
			}
		}

		/// <summary>
		/// Stopping the listener also ends a Serve still blocked in AcceptTcpClient (as with an
		/// empty script); its exception is swallowed above.
		/// </summary>
		public void Dispose() => listener.Stop();
	}

	public class ProxyTests
	{
		/// <summary>
		/// The .invalid top-level name is reserved, so the name never resolves.
		/// </summary>
		const string Ping = "ping", Pong = "pong", Unresolvable = "no-such-host.invalid";
		/// <summary>
		/// Version 0 and code 5A (request granted), with port and address left zero.
		/// </summary>
		static readonly string Socks4Granted = X("00 5A 00 00 00 00 00 00");
		/// <summary>
		/// Kept as hex text because Socks5Peer runs every reply through X itself.
		/// </summary>
		const string Socks5Granted = "05 00 00 01 7F 00 00 01 C3 50";  // bound to 127.0.0.1:50000

		// Hex bytes as a string of one char per byte.
		static string X(string hex) => new string(hex.Split(' ').Select(h => (char)Convert.ToByte(h, 16)).ToArray());

		static IProxyClient Client(ProxyType type, int port)
		{
			IProxyClient client = ProxyClientFactory.CreateProxyClient(new ProxySettings(type, "127.0.0.1", port));
			// A stalled handshake then fails after 5 seconds instead of hanging the run.
			client.SendTimeout = client.ReceiveTimeout = 5000;
			return client;
		}

		/// <summary>
		/// Gives a port that was free a moment ago and now has no listener, so a connect to it is
		/// refused.
		/// </summary>
		static int ClosedPort()
		{
			var listener = new TcpListener(IPAddress.Loopback, 0);
			listener.Start();
			int port = ((IPEndPoint)listener.LocalEndpoint).Port;
			listener.Stop();
			return port;
		}

		// Sends "ping" through the connection, expects "pong" back, and closes it.
		static void AssertTunnel(TcpClient tcpClient)
		{
			using (tcpClient)
			{
				NetworkStream stream = tcpClient.GetStream();
				stream.Write(Ping.Select(c => (byte)c).ToArray(), 0, Ping.Length);
				byte[] answer = new byte[Pong.Length];
				int n = 0;
				// Stops after 4 bytes or at end of stream; on an early close n stays short and the
				// assertion shows the partial text.
				for (int r; n < answer.Length && (r = stream.Read(answer, n, answer.Length - n)) > 0; n += r) { }
				Assert.Equal(Pong, new string(answer.Take(n).Select(b => (char)b).ToArray()));
			}
		}

		// The call must throw ProxyException with the fragment somewhere in its chain of messages.
		static void AssertFails(string fragment, Func<object> call)
		{
			Exception exception = Assert.Throws<ProxyException>(call);
			string messages = "";
			// Each message is followed by "\n", so a fragment ending in "\n" matches only the end
			// of a message.
			for (; exception != null; exception = exception.InnerException) messages += exception.Message + "\n";
			Assert.Contains(fragment, messages);
		}

		// 1. Factory.

		[Fact]
		public void FactoryRejectsAnUnknownType()
		{
			// 99 matches no member of ProxyType.
			AssertFails("The proxy type is unknown.", () => ProxyClientFactory.CreateProxyClient(new ProxySettings((ProxyType)99, "127.0.0.1", 1080)));
		}

		// 2. Direct connection, and a refused port, the server's for None and the proxy's for a proxy.

		[Fact]
		public void DirectConnectionReachesTheServer()
		{
			using (var peer = new Peer(Ping, Pong))
			{
				// The proxy port is 0 here; the test expects the None client to go straight to the
				// peer's port.
				AssertTunnel(Client(ProxyType.None, 0).Connect("127.0.0.1", peer.Port, null, null));
			}
		}

		[Theory]
		[InlineData(ProxyType.None)]
		[InlineData(ProxyType.Http)]
		public void ARefusedPortGivesProxyException(ProxyType type)
		{
			int port = ClosedPort();
			// For Http the proxy and the target share the closed port, so the refusal comes from
			// the connect to the proxy.
			AssertFails("An error occurred connecting to the", () => Client(type, port).Connect("127.0.0.1", port, null, null));
		}

		// 3. HTTP CONNECT.

		[Theory]
		[InlineData(null, null, "")]
		[InlineData("user", "pass", "Authorization: Basic dXNlcjpwYXNz\r\nProxy-Authorization: Basic dXNlcjpwYXNz\r\n")]
		public void HttpSendsConnectAndTunnelsOn2xx(string userName, string password, string headers)
		{
			// With credentials, both headers carry Basic with the base64 of "user:pass". The 200
			// reply has an extra header line that the client must read past before the tunnel
			// starts.
			using (var peer = new Peer("CONNECT example.com:443 HTTP/1.1\r\n" + headers + "\r\n",
				"HTTP/1.1 200 Connection established\r\nVia: test\r\n\r\n", Ping, Pong))
			{
				AssertTunnel(Client(ProxyType.Http, peer.Port).Connect("example.com", 443, userName, password));
				Assert.Equal(peer.Expected, peer.Got);
			}
		}

		/// <summary>
		/// 407 is a non-2xx status, and an SSH banner is not an HTTP status line. "200 OK" without
		/// the blank line that ends the headers is followed by the close. An empty reply writes
		/// nothing before the close.
		/// </summary>
		[Theory]
		[InlineData("HTTP/1.1 407 Proxy Authentication Required\r\n\r\n", "An HTTP error response code of 407")]
		[InlineData("SSH-2.0-OpenSSH_9.2\r\n", "The response format is unexpected.")]
		[InlineData("HTTP/1.1 200 OK\r\n", "The response received from the proxy server is incomplete.")]
		[InlineData("", "No response was received from the proxy server.")]
		public void HttpRefusalOrBadReplyGivesProxyException(string reply, string fragment)
		{
			using (var peer = new Peer("CONNECT example.com:443 HTTP/1.1\r\n\r\n", reply))
			{
				AssertFails(fragment, () => Client(ProxyType.Http, peer.Port).Connect("example.com", 443, null, null));
			}
		}

		// 4. SOCKS 4 and 4A.

		[Fact]
		public void Socks4SendsTheConnectRequestAndTunnelsOn5A()
		{
			// Version 4, command 1, port 8080, 127.0.0.1, user id "bob", zero; the password is not sent.
			using (var peer = new Peer(X("04 01 1F 90 7F 00 00 01") + "bob" + X("00"), Socks4Granted, Ping, Pong))
			{
				// The password "secret" is passed, but the expected bytes hold only the user id.
				AssertTunnel(Client(ProxyType.Socks4, peer.Port).Connect("127.0.0.1", 8080, "bob", "secret"));
				Assert.Equal(peer.Expected, peer.Got);
			}
		}

		[Theory]
		[InlineData("5B", "RequestRejected\n")]
		[InlineData("42", "66\n")]
		public void Socks4ReplyOtherThan5AGivesProxyExceptionNamingTheCode(string code, string name)
		{
			// Port 00 50 is 80 and the empty user id is just its terminating zero. 5B is a known
			// code, shown by name, while 42 (decimal 66) is not and appears as a number.
			using (var peer = new Peer(X("04 01 00 50 7F 00 00 01 00"), X("00 " + code + " 00 00 00 00 00 00")))
			{
				AssertFails("The proxy server returned the error code - " + name, () => Client(ProxyType.Socks4, peer.Port).Connect("127.0.0.1", 80, null, null));
			}
		}

		[Fact]
		public void Socks4ReplyAddressIsReadInNetworkOrder()
		{
			byte[] bytes = X("00 5A 1F 90 7F 00 00 01").Select(c => (byte)c).ToArray();
			Assert.Equal("127.0.0.1", new Socks4CommandReply(bytes, 0, bytes.Length).DestinationAddress);
		}

		// 5. SOCKS 4A host names.

		[Fact]
		public void Socks4ASendsAnUnresolvableNameAfterTheUserId()
		{
			using (var peer = new Peer(X("04 01 00 50 00 00 00 01 00") + Unresolvable + X("00"), Socks4Granted, Ping, Pong))
			{
				AssertTunnel(Client(ProxyType.Socks4A, peer.Port).Connect(Unresolvable, 80, null, null));
				Assert.Equal(peer.Expected, peer.Got);
			}
		}

		[Fact]
		public void Socks4FailsOnAnUnresolvableName()
		{
			// The empty script means no connection is expected: plain SOCKS 4 must resolve the
			// name itself and fail first.
			using (var peer = new Peer())
			{
				AssertFails("resolve the server address: " + Unresolvable, () => Client(ProxyType.Socks4, peer.Port).Connect(Unresolvable, 80, null, null));
			}
		}

		// 6. SOCKS 5.

		// Method offer (no authentication, or username/password), then with credentials the
		// sub-negotiation (version 1, "user", "pass"), then connect to 127.0.0.1:8080; a null reply
		// ends the script there.
		static Peer Socks5Peer(bool withCredentials, string methodReply, string authReply, string connectReply)
		{
			// The offer is version 5, one method, then 02 (username/password) or 00 (none), so
			// only one method is offered in each case.
			var script = new List<string> { X(withCredentials ? "05 01 02" : "05 01 00"), X(methodReply) };
			if (authReply != null) script.AddRange(new[] { X("01 04") + "user" + X("04") + "pass", X(authReply) });
			if (connectReply != null) script.AddRange(new[] { X("05 01 00 01 7F 00 00 01 1F 90"), X(connectReply), Ping, Pong });
			return new Peer(script.ToArray());
		}

		static TcpClient Socks5Connect(Peer peer, bool withCredentials)
		{
			return Client(ProxyType.Socks5, peer.Port).Connect("127.0.0.1", 8080, withCredentials ? "user" : null, withCredentials ? "pass" : null);
		}

		/// <summary>
		/// "05 00" picks no authentication; "05 02" picks username/password, and "01 00" reports
		/// success.
		/// </summary>
		[Theory]
		[InlineData(false, "05 00", null)]
		[InlineData(true, "05 02", "01 00")]
		public void Socks5NegotiatesConnectsAndTunnels(bool withCredentials, string methodReply, string authReply)
		{
			using (Peer peer = Socks5Peer(withCredentials, methodReply, authReply, Socks5Granted))
			{
				AssertTunnel(Socks5Connect(peer, withCredentials));
				Assert.Equal(peer.Expected, peer.Got);
			}
		}

		/// <summary>
		/// FF means no offered method is acceptable, "01 01" is a failed sub-negotiation, and reply
		/// code 05 is ConnectionRefused.
		/// </summary>
		[Theory]
		[InlineData(false, "05 FF", null, null, "The proxy server did not accept the authentication method.")]
		[InlineData(true, "05 02", "01 01", null, "The proxy server failed to authenticate the user.")]
		[InlineData(false, "05 00", null, "05 05 00 01 00 00 00 00 00 00", "The proxy server returned the error code - ConnectionRefused")]
		public void Socks5RefusalGivesProxyException(bool withCredentials, string methodReply, string authReply, string connectReply, string fragment)
		{
			using (Peer peer = Socks5Peer(withCredentials, methodReply, authReply, connectReply))
			{
				AssertFails(fragment, () => Socks5Connect(peer, withCredentials));
			}
		}

		// 7. Asynchronous connect.

		[Fact]
		public void BeginConnectRaisesConnectCompletedAndEndConnectGivesTheConnection()
		{
			using (Peer peer = Socks5Peer(false, "05 00", null, Socks5Granted))
			{
				IProxyClient client = Client(ProxyType.Socks5, peer.Port);
				IAsyncResult raised = null;
				var done = new ManualResetEventSlim();
				// The handler keeps the IAsyncResult so the test can check that the event refers
				// to the same call that BeginConnect started.
				client.ConnectCompleted += (sender, e) => { raised = e.AsyncResult; done.Set(); };
				IAsyncResult result = client.BeginConnect("127.0.0.1", 8080, null, null);
				Assert.True(done.Wait(5000));
				Assert.Same(result, raised);
				AssertTunnel(client.EndConnect(result));
				Assert.Equal(peer.Expected, peer.Got);
			}
		}

		[Fact]
		public void EndConnectRethrowsTheFailureOfTheHandshake()
		{
			using (var peer = new Peer("CONNECT example.com:443 HTTP/1.1\r\n\r\n", "HTTP/1.1 407 Proxy Authentication Required\r\n\r\n"))
			{
				IProxyClient client = Client(ProxyType.Http, peer.Port);
				// The 407 happens in the background handshake and must come out of EndConnect as a
				// ProxyException.
				AssertFails("An HTTP error response code of 407", () => client.EndConnect(client.BeginConnect("example.com", 443, null, null)));
			}
		}

		// 8. Trace output, switched on by this assembly's App.config.

		[Fact]
		public void TheConfiguredSwitchTracesTheHandshake()
		{
			var log = new StringWriter();
			var listener = new TextWriterTraceListener(log);
			// Trace.Listeners is process-wide, so the finally removes the listener before other
			// tests write trace output.
			Trace.Listeners.Add(listener);
			try
			{
				using (var peer = new Peer(X("04 01 1F 90 7F 00 00 01 00"), Socks4Granted, Ping, Pong))
				{
					AssertTunnel(Client(ProxyType.Socks4, peer.Port).Connect("127.0.0.1", 8080, null, null));
				}
			}
			finally
			{
				Trace.Listeners.Remove(listener);
			}

			string nl = Environment.NewLine;
			Assert.Contains("Connecting to: 127.0.0.1:8080" + nl, log.ToString());
			// Traced bytes are lowercase hex separated by spaces, on their own line after the
			// label.
			Assert.Contains("Sending:" + nl + "04 01 1f 90 7f 00 00 01 00" + nl, log.ToString());
			Assert.Contains("Received:" + nl + "00 5a 00 00 00 00 00 00" + nl, log.ToString());
		}

		// 9. A server that speaks first: its greeting comes in one packet with the proxy's reply.

		[Theory]
		[InlineData(ProxyType.Http)]
		[InlineData(ProxyType.Socks4)]
		[InlineData(ProxyType.Socks5)]
		public void AGreetingThatComesWithTheProxyReplyReachesTheCaller(ProxyType type)
		{
			var script = new List<string>();
			// The proxy's reply and the target's pong arrive in one write. The client must not
			// swallow the bytes after the handshake reply while it reads that reply.
			if (type == ProxyType.Http) script.AddRange(new[] { "CONNECT 127.0.0.1:8080 HTTP/1.1\r\n\r\n", "HTTP/1.1 200 OK\r\n\r\n" + Pong });
			if (type == ProxyType.Socks4) script.AddRange(new[] { X("04 01 1F 90 7F 00 00 01 00"), Socks4Granted + Pong });
			if (type == ProxyType.Socks5) script.AddRange(new[] { X("05 01 00"), X("05 00"), X("05 01 00 01 7F 00 00 01 1F 90"), X(Socks5Granted) + Pong });
			// Pong has already been sent, so the peer answers ping with nothing; AssertTunnel must
			// get "pong" from the data the client kept.
			script.AddRange(new[] { Ping, "" });
			using (var peer = new Peer(script.ToArray()))
			{
				AssertTunnel(Client(type, peer.Port).Connect("127.0.0.1", 8080, null, null));
			}
		}
	}
}
