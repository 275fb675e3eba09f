using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Text;
using Npgsql;

namespace cydevex.Server.Tests;

/// <summary>
/// Drops the server's test database (the test database's name + "_server", so the other test
/// assemblies' runs on the test database go on beside it), then starts the middle-tier stand-in
/// against it on a free loopback port with a key of its own, and waits until the server listens:
/// the server makes the database anew.
/// </summary>
public sealed class ServerFixture : IDisposable
{
    static readonly TimeSpan StartTimeout = TimeSpan.FromMinutes(10);

    readonly Process server;
    readonly StringBuilder log = new();
    readonly TaskCompletionSource<bool> listening = new();

    public ServerFixture()
    {
        var test = new NpgsqlConnectionStringBuilder(Environment.GetEnvironmentVariable("CYDEVEX_DB") is { Length: > 0 } fromEnvironment
            ? fromEnvironment
            : "Host=127.0.0.1;Port=5432;Database=cydevex_test;Username=cydevex;Password=cydevex");
        var own = new NpgsqlConnectionStringBuilder(test.ConnectionString) { Database = test.Database + "_server" };
        ConnectionString = own.ConnectionString;
        using (var connection = new NpgsqlConnection(test.ConnectionString))
        {
            connection.Open();
            using var command = new NpgsqlCommand($"DROP DATABASE IF EXISTS \"{own.Database}\" WITH (FORCE)", connection);
            command.ExecuteNonQuery();
        }

        byte[] key = new byte[32];
        using (var random = RandomNumberGenerator.Create()) random.GetBytes(key);
        Key = Convert.ToBase64String(key);

        var probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        int port = ((IPEndPoint)probe.LocalEndpoint).Port;
        probe.Stop();
        BaseAddress = new Uri($"http://127.0.0.1:{port}/");

        string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MiddleTierServer.exe");
        bool mono = Type.GetType("Mono.Runtime") != null;
        var start = new ProcessStartInfo(mono ? "mono" : exe, (mono ? $"\"{exe}\" " : "") + BaseAddress) {
            UseShellExecute = false,
            RedirectStandardOutput = true,
            RedirectStandardError = true,
            WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        };
        start.EnvironmentVariables["CYDEVEX_DB"] = ConnectionString;
        start.EnvironmentVariables["Encryption__Key"] = Key;

        server = new Process { StartInfo = start, EnableRaisingEvents = true };
        server.OutputDataReceived += (s, e) => Read(e.Data);
        server.ErrorDataReceived += (s, e) => Read(e.Data);
        server.Exited += (s, e) => listening.TrySetResult(false);
        server.Start();
        server.BeginOutputReadLine();
        server.BeginErrorReadLine();

        if (!listening.Task.Wait(StartTimeout) || !listening.Task.Result)
            throw new InvalidOperationException("The server did not start:\n" + Log);
    }

    public string ConnectionString { get; }
    public string Key { get; }
    public Uri BaseAddress { get; }
    public string Log { get { lock (log) return log.ToString(); } }

    public NpgsqlConnection Open()
    {
        var connection = new NpgsqlConnection(ConnectionString);
        connection.Open();
        return connection;
    }

    void Read(string? line)
    {
        if (line == null) return;
        lock (log) log.AppendLine(line);
        if (line.StartsWith("Middle-tier stand-in listening on", StringComparison.Ordinal)) listening.TrySetResult(true);
    }

    public void Dispose()
    {
        if (!server.HasExited) server.Kill();
        server.Dispose();
    }
}
