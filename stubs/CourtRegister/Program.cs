// Stands in for the Croatian court register's public API: answers its OAuth token and company-details requests on loopback from companies.json.
using System.Configuration;
using System.Globalization;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json;
using System.Web;

namespace CourtRegister;

/// <summary>
/// Main reads its settings and loads the data file into memory, then serves one request at a time
/// on an HttpListener, routing by path and method to IssueToken or SendCompany. IssueToken mints
/// each token from 32 random bytes and stores it in the shared Tokens map with its UTC expiry.
/// SendCompany accepts a Bearer header only while its token is in that map and unexpired, and
/// removes a token once it has expired. Every answer, errors included, goes out as UTF-8 JSON
/// through Reply, which closes the response.
/// </summary>
internal static class Program
{
    /// <summary>
    /// Issued bearer tokens and when each stops being accepted; a restart forgets them all, so a
    /// client holding one gets 401 and must fetch a new one.
    /// </summary>
    private static readonly Dictionary<string, DateTime> Tokens = new(StringComparer.Ordinal);

    /// <summary>
    /// Each company's JSON as written in the data file, keyed by its OIB.
    /// </summary>
    private static Dictionary<string, string> companies;

    private static string clientId;
    private static string clientSecret;
    private static int tokenLifetimeSeconds;

    /// <summary>
    /// The first command-line argument, if any, replaces the Prefix setting (the tests give their own port).
    /// </summary>
    private static void Main(string[] args)
    {
        string prefix = args.Length > 0 ? args[0] : Setting("Prefix");
        clientId = Setting("ClientId");
        clientSecret = Setting("ClientSecret");
        tokenLifetimeSeconds = int.Parse(Setting("TokenLifetimeSeconds"), CultureInfo.InvariantCulture);

        string file = Setting("CompaniesFile");
        if (!Path.IsPathRooted(file))
        {
            file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file);
        }

        companies = LoadCompanies(file);

        using var listener = new HttpListener();
        listener.Prefixes.Add(prefix);
        listener.Start();
        Console.WriteLine($"Court register stand-in: {companies.Count} companies from {file}, listening on {prefix}");

        // One request at a time: the portal spaces its lookups at least 11 seconds apart.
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
                Reply(context.Response, 500, Error("server_error", ex.Message));
            }
        }
    }

    private static string Setting(string name)
    {
        return ConfigurationManager.AppSettings[name]
            ?? throw new ConfigurationErrorsException($"appSettings key '{name}' is missing in CourtRegister.exe.config.");
    }

    /// <summary>
    /// Reads the data file (a JSON array of subjects, // comments allowed); a subject is found by
    /// "potpuni_oib", else by "oib".
    /// </summary>
    private static Dictionary<string, string> LoadCompanies(string file)
    {
        var result = new Dictionary<string, string>(StringComparer.Ordinal);
        var options = new JsonDocumentOptions { CommentHandling = JsonCommentHandling.Skip };

        using JsonDocument document = JsonDocument.Parse(File.ReadAllText(file, Encoding.UTF8), options);
        foreach (JsonElement company in document.RootElement.EnumerateArray())
        {
            string oib = company.TryGetProperty("potpuni_oib", out JsonElement fullOib)
                ? fullOib.GetString()
                : company.GetProperty("oib").GetRawText();

            result.Add(oib, company.GetRawText());
        }

        return result;
    }

    private static void Handle(HttpListenerContext context)
    {
        HttpListenerRequest request = context.Request;
        HttpListenerResponse response = context.Response;
        string path = request.Url.AbsolutePath.TrimEnd('/');
        Console.WriteLine($"{DateTime.Now:HH:mm:ss} {request.HttpMethod} {request.Url.PathAndQuery}");

        if (path == "/api/oauth/token")
        {
            if (request.HttpMethod != "POST")
            {
                Reply(response, 405, Error("method_not_allowed", "Use POST."));
                return;
            }

            IssueToken(request, response);
        }
        else if (path == "/api/javni/detalji_subjekta")
        {
            if (request.HttpMethod != "GET")
            {
                Reply(response, 405, Error("method_not_allowed", "Use GET."));
                return;
            }

            SendCompany(request, response);
        }
        else
        {
            Reply(response, 404, Error("not_found", "Unknown path."));
        }
    }

    /// <summary>
    /// OAuth 2 client credentials: the client id and secret come in a Basic Authorization header,
    /// grant_type in the form body.
    /// </summary>
    private static void IssueToken(HttpListenerRequest request, HttpListenerResponse response)
    {
        if (!IsConfiguredClient(request.Headers["Authorization"]))
        {
            response.AddHeader("WWW-Authenticate", "Basic realm=\"sudreg\"");
            Reply(response, 401, Error("invalid_client", "Unknown client id or wrong secret."));
            return;
        }

        string body;
        using (var reader = new StreamReader(request.InputStream, Encoding.UTF8))
        {
            body = reader.ReadToEnd();
        }

        if (HttpUtility.ParseQueryString(body)["grant_type"] != "client_credentials")
        {
            Reply(response, 400, Error("unsupported_grant_type", "Only client_credentials is supported."));
            return;
        }

        byte[] random = new byte[32];
        using (var generator = RandomNumberGenerator.Create())
        {
            generator.GetBytes(random);
        }

        string token = Convert.ToBase64String(random).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        Tokens[token] = DateTime.UtcNow.AddSeconds(tokenLifetimeSeconds);

        response.AddHeader("Cache-Control", "no-store");
        Reply(response, 200, JsonSerializer.Serialize(new Dictionary<string, object>
        {
            ["access_token"] = token,
            ["token_type"] = "Bearer",
            ["expires_in"] = tokenLifetimeSeconds
        }));
    }

    private static bool IsConfiguredClient(string authorization)
    {
        const string scheme = "Basic ";
        if (authorization == null || !authorization.StartsWith(scheme, StringComparison.OrdinalIgnoreCase))
        {
            return false;
        }

        string credentials;
        try
        {
            credentials = Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(scheme.Length).Trim()));
        }
        catch (FormatException)
        {
            return false;
        }

        int colon = credentials.IndexOf(':');
        return colon >= 0
            && credentials.Substring(0, colon) == clientId
            && credentials.Substring(colon + 1) == clientSecret;
    }

    private static void SendCompany(HttpListenerRequest request, HttpListenerResponse response)
    {
        if (!HasValidToken(request.Headers["Authorization"]))
        {
            response.AddHeader("WWW-Authenticate", "Bearer error=\"invalid_token\"");
            Reply(response, 401, Error("invalid_token", "Missing, unknown or expired access token."));
            return;
        }

        if (request.QueryString["tip_identifikatora"] != "oib")
        {
            Reply(response, 400, Error("invalid_request", "tip_identifikatora must be oib."));
            return;
        }

        string oib = request.QueryString["identifikator"];
        if (oib == null || !companies.TryGetValue(oib, out string company))
        {
            Reply(response, 404, Error("not_found", $"Subjekt s OIB-om {oib} nije pronađen."));
            return;
        }

        Reply(response, 200, company);
    }

    private static bool HasValidToken(string authorization)
    {
        const string scheme = "Bearer ";
        if (authorization == null || !authorization.StartsWith(scheme, StringComparison.OrdinalIgnoreCase))
        {
            return false;
        }

        string token = authorization.Substring(scheme.Length).Trim();
        if (!Tokens.TryGetValue(token, out DateTime expiresOn))
        {
            return false;
        }

        if (DateTime.UtcNow >= expiresOn)
        {
            Tokens.Remove(token);
            return false;
        }

        return true;
    }

    private static string Error(string code, string description)
    {
        return JsonSerializer.Serialize(new Dictionary<string, string>
        {
            ["error"] = code,
            ["error_description"] = description
        });
    }

    private static void Reply(HttpListenerResponse response, int status, string json)
    {
        byte[] bytes = new UTF8Encoding(false).GetBytes(json);
        response.StatusCode = status;
        response.ContentType = "application/json; charset=utf-8";
        response.ContentLength64 = bytes.Length;
        response.OutputStream.Write(bytes, 0, bytes.Length);
        response.Close();
    }
}
