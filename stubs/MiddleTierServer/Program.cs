// Stands in for the portal's middle-tier server (not in the repository): updates the database at start, then answers logon and encryption-key requests on loopback.
using System.Configuration;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.Encodings.Web;
using System.Text.Json;
using System.Text.Unicode;
using cydevex.Module.Code.Helpers;

namespace MiddleTierServer;

internal static class Program
{
    /// <summary>
    /// Issued bearer tokens; a restart forgets them all, so a client must log on again.
    /// </summary>
    private static readonly HashSet<string> Tokens = new(StringComparer.Ordinal);

    /// <summary>Letters such as č stay as they are in the answers.</summary>
    private static readonly JsonSerializerOptions ReplyOptions = new() { Encoder = JavaScriptEncoder.Create(UnicodeRanges.All) };

    private static PortalDatabase database;

    /// <summary>
    /// The first argument, if any, is the HttpListener prefix; otherwise the Prefix setting.
    /// </summary>
    private static void Main(string[] args)
    {
        string prefix = args.Length > 0 ? args[0] : Setting("Prefix");
        string connectionString = Environment.GetEnvironmentVariable("CYDEVEX_DB")
            ?? ConfigurationManager.ConnectionStrings["ConnectionString"]?.ConnectionString
            ?? throw new ConfigurationErrorsException("Connection string 'ConnectionString' is missing in MiddleTierServer.exe.config.");

        // Encryption:Key and the legacy settings: an environment variable (":" written "__")
        // wins over appSettings. The server cannot hand out a key it does not have.
        CryptoHelper.Configure(
            name => Environment.GetEnvironmentVariable(name.Replace(":", "__")) ?? ConfigurationManager.AppSettings[name],
            requireKey: true);

        database = new PortalDatabase(connectionString);
        Console.WriteLine($"Middle-tier stand-in: updating the database {database.Name}");
        Console.WriteLine(database.Update()
            ? "Database is up to date."
            : "Database update skipped: values in the old encryption format remain (see above).");

        using var listener = new HttpListener();
        listener.Prefixes.Add(prefix);
        listener.Start();
        Console.WriteLine($"Middle-tier stand-in listening on {prefix}");

        while (true)
        {
            HttpListenerContext context = listener.GetContext();
            try
            {
                Handle(context);
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                Reply(context.Response, 500, ex.Message);
            }
        }
    }

    private static string Setting(string name)
    {
        return ConfigurationManager.AppSettings[name]
            ?? throw new ConfigurationErrorsException($"appSettings key '{name}' is missing in MiddleTierServer.exe.config.");
    }

    private static void Handle(HttpListenerContext context)
    {
        HttpListenerRequest request = context.Request;
        HttpListenerResponse response = context.Response;
        string path = request.Url.AbsolutePath.TrimEnd('/');
        Console.WriteLine($"{DateTime.Now:HH:mm:ss} {request.HttpMethod} {request.Url.PathAndQuery}");

        if (path.Equals("/api/Authentication/Authenticate", StringComparison.OrdinalIgnoreCase))
        {
            if (request.HttpMethod != "POST")
            {
                Reply(response, 405, "Use POST.");
                return;
            }

            Authenticate(request, response);
        }
        else if (path.Equals("/api/EncryptionKey", StringComparison.OrdinalIgnoreCase))
        {
            if (request.HttpMethod != "GET")
            {
                Reply(response, 405, "Use GET.");
                return;
            }

            if (!HasValidToken(request.Headers["Authorization"]))
            {
                Reply(response, 401, "Prijava je potrebna.");
                return;
            }

            Reply(response, 200, CryptoHelper.GetKeyForClient());
        }
        else
        {
            Reply(response, 404, "Unknown path.");
        }
    }

    /// <summary>
    /// The body is the client's logon parameters as JSON (UserName, Password in any letter case);
    /// the answer is a JSON string: the bearer token, or on 401 the reason shown at logon.
    /// </summary>
    private static void Authenticate(HttpListenerRequest request, HttpListenerResponse response)
    {
        LogonParameters logon;
        try
        {
            using var reader = new StreamReader(request.InputStream, Encoding.UTF8);
            logon = JsonSerializer.Deserialize<LogonParameters>(reader.ReadToEnd(), new JsonSerializerOptions(JsonSerializerDefaults.Web));
        }
        catch (JsonException ex)
        {
            Reply(response, 400, ex.Message);
            return;
        }

        if (database.Authenticate(logon?.UserName, logon?.Password, out string reason) == null)
        {
            Reply(response, 401, reason);
            return;
        }

        byte[] random = new byte[32];
        using (var generator = RandomNumberGenerator.Create())
        {
            generator.GetBytes(random);
        }

        string token = Convert.ToBase64String(random).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        Tokens.Add(token);
        Reply(response, 200, token);
    }

    private static bool HasValidToken(string authorization)
    {
        const string scheme = "Bearer ";
        return authorization != null
            && authorization.StartsWith(scheme, StringComparison.OrdinalIgnoreCase)
            && Tokens.Contains(authorization.Substring(scheme.Length).Trim());
    }

    /// <summary>Every answer, success or not, is one JSON string, as the client reads it.</summary>
    private static void Reply(HttpListenerResponse response, int status, string text)
    {
        byte[] bytes = new UTF8Encoding(false).GetBytes(JsonSerializer.Serialize(text, ReplyOptions));
        response.StatusCode = status;
        response.ContentType = "application/json; charset=utf-8";
        response.ContentLength64 = bytes.Length;
        response.OutputStream.Write(bytes, 0, bytes.Length);
        response.Close();
    }

    private sealed class LogonParameters
    {
        public string UserName { get; set; }

        public string Password { get; set; }
    }
}
