/*
 * Runs the middle-tier server as a child process for the whole test collection, with its own
 * PostgreSQL database and a random encryption key. The constructor first drops that database. It
 * then starts the executable, directly or through mono, and passes the connection string and the
 * key in environment variables. Output and error lines are gathered into a shared log, and the
 * constructor blocks until a line announces that the server is listening, or until it exits or
 * times out. Only after that is CYDEVEX_DB set in the test process, so clients use the same
 * database; Dispose kills the server if it is still running.
 */
using System.Configuration;
using System.Diagnostics;
using System.Security.Cryptography;
using System.Text;
using Npgsql;

namespace cydevex.Win.Tests;

/// <summary>
/// Starts the middle-tier stand-in at the client's MiddleTierServerUrl (the tests' App.config, a loopback
/// port of their own) with a key of its own against a database of these tests (the test database's name +
/// "_win", made anew), waits until it listens, and points the client's database at it through CYDEVEX_DB.
/// </summary>
public sealed class ServerFixture : IDisposable
{
    /// <summary>The portal's test classes share one server and its database, one class at a time.</summary>
    [CollectionDefinition(nameof(ServerFixture))]
    public sealed class Portal : ICollectionFixture<ServerFixture> { }

    static readonly TimeSpan StartTimeout = TimeSpan.FromMinutes(10);

    readonly Process server;
    readonly StringBuilder log = new();
    readonly TaskCompletionSource<bool> listening = new();

    public ServerFixture()
    {
        // An empty or unset CYDEVEX_DB falls back to the local default connection.
        var test = new NpgsqlConnectionStringBuilder(Environment.GetEnvironmentVariable("CYDEVEX_DB") is { Length: > 0 } fromEnvironment
            ? fromEnvironment
            : "Host=127.0.0.1;Port=5432;Database=cydevex_test;Username=cydevex;Password=cydevex");
        // For example, "cydevex_test" becomes "cydevex_test_win".
        var own = new NpgsqlConnectionStringBuilder(test.ConnectionString) { Database = test.Database + "_win" };
        ConnectionString = own.ConnectionString;
        using (var connection = new NpgsqlConnection(test.ConnectionString))
        {
            connection.Open();
            // Runs over a connection to the test database, since a database cannot be dropped
            // while connected to it; FORCE ends its other sessions.
            using var command = new NpgsqlCommand($"DROP DATABASE IF EXISTS \"{own.Database}\" WITH (FORCE)", connection);
            command.ExecuteNonQuery();
        }

        byte[] key = new byte[32];
        // 32 random bytes give a 44-character Base64 key.
        using (var random = RandomNumberGenerator.Create()) random.GetBytes(key);
        Key = Convert.ToBase64String(key);

        BaseAddress = new Uri(ConfigurationManager.AppSettings["MiddleTierServerUrl"]);

        string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MiddleTierServer.exe");
        // Under Mono the executable is started through "mono" with its path as the first argument;
        // the server address follows in both cases.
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
        // If the server exits before listening, the wait ends at once with false.
        server.Exited += (s, e) => listening.TrySetResult(false);
        server.Start();
        server.BeginOutputReadLine();
        server.BeginErrorReadLine();

        // Fails on a timeout or an early exit, and puts everything the server printed into the
        // message.
        if (!listening.Task.Wait(StartTimeout) || !listening.Task.Result)
            throw new InvalidOperationException("The server did not start:\n" + Log);

        Environment.SetEnvironmentVariable("CYDEVEX_DB", ConnectionString);
    }

    public string ConnectionString { get; }
    public string Key { get; }
    public Uri BaseAddress { get; }
    /// <summary>
    /// Read runs on the process's reader threads, so the log is locked on both sides.
    /// </summary>
    public string Log { get { lock (log) return log.ToString(); } }

    void Read(string? line)
    {
        // A null line marks the end of a stream.
        if (line == null) return;
        lock (log) log.AppendLine(line);
        // TrySetResult ignores later matches and a later exit once the outcome is set.
        if (line.StartsWith("Middle-tier stand-in listening on", StringComparison.Ordinal)) listening.TrySetResult(true);
    }

    public void Dispose()
    {
        if (!server.HasExited) server.Kill();
        server.Dispose();
    }
}
