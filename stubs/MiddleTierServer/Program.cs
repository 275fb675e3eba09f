// Stands in for the portal's middle-tier server (not in the repository): updates the database at start, then answers logon (password or Azure AD token) and encryption-key requests on loopback.
using System.Configuration;
using System.Net;
using System.Security.Claims;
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
    /// The scheme the Azure AD bearer token comes under at logon (the client's middleTierServer_SchemeName).
    /// </summary>
    private const string AzureScheme = "AzureAd";

    /// <summary>
    /// Issued bearer tokens and the id of the user each was issued to; a restart forgets them all, so a client must log on again.
    /// </summary>
    private static readonly Dictionary<string, Guid> Tokens = new(StringComparer.Ordinal);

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

            if (UserOf(request.Headers["Authorization"]) == null)
            {
                Reply(response, 401, "Prijava je potrebna.");
                return;
            }

            Reply(response, 200, CryptoHelper.GetKeyForClient());
        }
        else if (path.Equals("/api/Authentication/CurrentUser", StringComparison.OrdinalIgnoreCase))
        {
            if (request.HttpMethod != "GET")
            {
                Reply(response, 405, "Use GET.");
                return;
            }

            Guid? user = UserOf(request.Headers["Authorization"]);
            Reply(response, user == null ? 401 : 200, user == null ? "Prijava je potrebna." : user.ToString());
        }
        else
        {
            Reply(response, 404, "Unknown path.");
        }
    }

    /// <summary>
    /// The body is the client's logon parameters as JSON (UserName, Password in any letter case);
    /// the Microsoft logon instead sends the Azure AD token in the Authorization header under the scheme AzureAd.
    /// The answer is a JSON string: the bearer token, or on 401 the reason shown at logon.
    /// </summary>
    private static void Authenticate(HttpListenerRequest request, HttpListenerResponse response)
    {
        string authorization = request.Headers["Authorization"];
        Guid? user;
        string reason;
        if (authorization != null && authorization.StartsWith(AzureScheme + " ", StringComparison.OrdinalIgnoreCase))
        {
            user = database.AuthenticateAzureAD(ReadAzureToken(authorization.Substring(AzureScheme.Length).Trim()), out reason);
        }
        else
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

            user = database.Authenticate(logon?.UserName, logon?.Password, out reason);
        }

        if (user == null)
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
        Tokens[token] = user.Value;
        Reply(response, 200, token);
    }

    /// <summary>
    /// The principal of an Azure AD token as the scheme's token validation hands it on. The sign-in stand-in's token
    /// is a plain one (a JWT with "alg":"none", nothing to verify): its claims are taken as they stand. A token that
    /// is not one gives a principal that is not signed in.
    /// </summary>
    private static ClaimsPrincipal ReadAzureToken(string token)
    {
        string[] parts = token.Split('.');
        try
        {
            string payload = parts.Length == 3 ? parts[1].Replace('-', '+').Replace('_', '/') : throw new FormatException();
            var claims = JsonSerializer.Deserialize<Dictionary<string, string>>(Convert.FromBase64String(payload.PadRight((payload.Length + 3) / 4 * 4, '=')));
            return new ClaimsPrincipal(new ClaimsIdentity(claims.Select(c => new Claim(c.Key, c.Value)), AzureScheme, "preferred_username", null));
        }
        catch (Exception ex) when (ex is FormatException or JsonException)
        {
            return new ClaimsPrincipal(new ClaimsIdentity());
        }
    }

    /// <summary>The user a bearer token was issued to; null without a valid one.</summary>
    private static Guid? UserOf(string authorization)
    {
        const string scheme = "Bearer ";
        return authorization != null
            && authorization.StartsWith(scheme, StringComparison.OrdinalIgnoreCase)
            && Tokens.TryGetValue(authorization.Substring(scheme.Length).Trim(), out Guid user) ? user : null;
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
