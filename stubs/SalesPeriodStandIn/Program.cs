// Stand-in for the two servers the SalesPeriod desktop client talks to and that can't be had here:
// the SalesPeriod SOAP web service (SalesPeriodService.cs) and the alert push server (below, a TCP
// server in the same process). Operator commands on standard input change the data and push.
// It serves the addresses of the client's app.config, from data.xml beside the program.
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using SoapCore;

namespace SalesPeriodStandIn;

public static class Program
{
    static readonly object LogGate = new();

    public static void Log(string line)
    {
        lock (LogGate) Console.WriteLine(line);
    }

    public static void Main()
    {
        var soapUrl = new Uri("http://127.0.0.1:8731/spapplication/SalesPeriodWebService.asmx");
        var alertEndpoint = IPEndPoint.Parse("127.0.0.1:8732");
        var dataPath = Path.Combine(AppContext.BaseDirectory, "data.xml");

        var store = new Store(dataPath);
        var alerts = new AlertServer(alertEndpoint, store);

        var builder = WebApplication.CreateBuilder();
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        builder.WebHost.UseUrls(soapUrl.GetLeftPart(UriPartial.Authority));
        builder.Services.AddSingleton(store);
        builder.Services.AddSingleton<SalesPeriodWebService>();
        builder.Services.AddSoapCore();
        var app = builder.Build();
        // The cast picks the IApplicationBuilder overload (WebApplication also is an endpoint builder).
        ((IApplicationBuilder)app).UseSoapEndpoint<SalesPeriodWebService>(soapUrl.AbsolutePath,
            new SoapEncoderOptions(), SoapSerializer.XmlSerializer);

        alerts.Start();
        app.Start();
        Log($"data: {dataPath} ({store.Summary()})");
        Log($"SOAP web service: {soapUrl}");
        Log($"alert server: tcp {alertEndpoint}");
        Log("commands: alert <triggerId> [company] [last] [first] | source <sourceId> <status> | trigger <triggerId> <status> | list | help");

        new Thread(() => ReadCommands(store, alerts)) { IsBackground = true, Name = "stdin" }.Start();
        app.WaitForShutdown();
    }

    static void ReadCommands(Store store, AlertServer alerts)
    {
        string line;
        while ((line = Console.ReadLine()) != null)
        {
            var words = Regex.Matches(line, "\"([^\"]*)\"|(\\S+)")
                .Select(m => m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value).ToArray();
            if (words.Length == 0) continue;
            try
            {
                Command(words, store, alerts);
            }
            catch (Exception ex)
            {
                Log($"error: {ex.Message}");
            }
        }
        Log("stdin closed: no more operator commands; still serving");
    }

    static void Command(string[] w, Store store, AlertServer alerts)
    {
        string Arg(int i) => i < w.Length ? w[i] : null;
        switch (w[0].ToLowerInvariant())
        {
            case "alert" when w.Length >= 2 && int.TryParse(w[1], out var triggerId):
                var added = store.AddAlert(triggerId, Arg(2), Arg(3), Arg(4));
                if (added == null) { Log($"no trigger {triggerId}"); return; }
                Log($"added alert {added.Value.AlertId} to trigger {triggerId} (customer {added.Value.SalesPeriodId})");
                alerts.Push(added.Value.SalesPeriodId);
                break;
            case "source" or "trigger" when w.Length >= 3 && int.TryParse(w[1], out var id) && int.TryParse(w[2], out var status):
                var sp = store.SetStatus(w[0].ToLowerInvariant() == "source", id, status);
                if (sp == null) { Log($"no {w[0]} {id}"); return; }
                Log($"{w[0]} {id} status set to {status} (customer {sp})");
                alerts.Push(sp.Value);
                break;
            case "list":
                foreach (var l in store.Listing()) Log(l);
                break;
            default:
                Log("commands: alert <triggerId> [company] [last] [first] | source <sourceId> <status> | trigger <triggerId> <status> | list");
                break;
        }
    }
}

/// <summary>
/// The alert push server: clients send "[Initialized]|&lt;SalesPeriodId&gt;|" after sign-in and
/// "[New Data Received]" after each update; it pushes "[New Alerts]|alert|trigger|source" (the
/// customer's newest stamps) to that customer's connections. A message is a line (CRLF or LF).
/// </summary>
public sealed class AlertServer
{
    sealed class Connection
    {
        public TcpClient Tcp;
        public string Name;
        public int? SalesPeriodId;
    }

    readonly TcpListener _listener;
    readonly Store _store;
    readonly List<Connection> _connections = new();

    public AlertServer(IPEndPoint endpoint, Store store)
    {
        _listener = new TcpListener(endpoint);
        _store = store;
    }

    public void Start()
    {
        _listener.Start();
        _ = AcceptLoop();
    }

    async Task AcceptLoop()
    {
        while (true)
        {
            var tcp = await _listener.AcceptTcpClientAsync();
            var c = new Connection { Tcp = tcp, Name = tcp.Client.RemoteEndPoint?.ToString() };
            lock (_connections) _connections.Add(c);
            Program.Log($"alert server: {c.Name} connected");
            _ = ReadLoop(c);
        }
    }

    async Task ReadLoop(Connection c)
    {
        var reader = new StreamReader(c.Tcp.GetStream(), Encoding.UTF8);
        try
        {
            string line;
            while ((line = await reader.ReadLineAsync()) != null) Handle(c, line);
        }
        catch (Exception) { /* connection dropped */ }
        finally
        {
            lock (_connections) _connections.Remove(c);
            c.Tcp.Dispose();
            Program.Log($"alert server: {c.Name} disconnected");
        }
    }

    void Handle(Connection c, string message)
    {
        message = message.Trim();
        if (message.Length == 0) return;
        if (message.StartsWith("[Initialized]"))
        {
            var parts = message.Split('|');
            if (parts.Length > 1 && int.TryParse(parts[1], out var sp)) c.SalesPeriodId = sp;
            Program.Log($"alert server: {c.Name} initialized for customer {c.SalesPeriodId}");
        }
        else
        {
            Program.Log($"alert server: {c.Name} says {message}");
        }
    }

    public void Push(int salesPeriodId)
    {
        var (a, t, s) = _store.NewestStamps(salesPeriodId);
        var message = $"[New Alerts]|{a}|{t}|{s}";
        var bytes = Encoding.UTF8.GetBytes(message + "\r\n");
        List<Connection> targets;
        lock (_connections) targets = _connections.Where(c => c.SalesPeriodId == salesPeriodId).ToList();
        int sent = 0;
        foreach (var c in targets)
        {
            try
            {
                lock (c) c.Tcp.GetStream().Write(bytes);
                sent++;
            }
            catch (Exception ex)
            {
                Program.Log($"alert server: push to {c.Name} failed: {ex.Message}");
            }
        }
        Program.Log($"push {message} to {sent} connection(s) of customer {salesPeriodId}");
    }
}
