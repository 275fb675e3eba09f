/*
 * Calls the court-register HTTP API. It obtains an OAuth client-credentials token, caches it until
 * shortly before it expires, and fetches company details by OIB, which FindByTaxIdAsync passes to
 * CroatianCompanyLookupMapper. _requestLock serializes lookups and spaces them at least 11 seconds
 * apart using _lastRequestOn, and _tokenLock guards token refresh. The token is fetched while the
 * request lock is held, so the locks are always taken in that order. A 401 response clears the
 * cached token so that the next lookup fetches a new one.
 */
using System.Net.Http;
using System.Net.Http.Headers;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.System;
using cydevex.Module.Services.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;
namespace cydevex.Module.Services.CompanyLookup;

public sealed class CroatianCompanyLookupService :
    ICompanyLookupService
{
    private readonly HttpClient _httpClient;

    private readonly string _clientId;

    private readonly string _clientSecret;

    private readonly string _baseUrl;

    /// <summary>
    /// A null token or a passed _tokenExpiresOn means a fresh token must be requested.
    /// </summary>
    private string? _accessToken;

    private DateTimeOffset _tokenExpiresOn;

    /// <summary>
    /// This starts at the default value, so the first lookup never waits.
    /// </summary>
    private DateTimeOffset _lastRequestOn;

    public CompanyRegistryType RegistryType =>
        CompanyRegistryType.CroatianCourtRegister;

    /// <summary>
    /// Allows one token refresh at a time, so concurrent callers do not each request a token.
    /// </summary>
    private readonly SemaphoreSlim _tokenLock = new(1, 1);

    /// <summary>
    /// Allows one registry request at a time, which the 11-second spacing depends on.
    /// </summary>
    private readonly SemaphoreSlim _requestLock = new(1, 1);

    /// <summary>
    /// The credentials are stored without checks; blank values fail only when a token is first
    /// requested.
    /// </summary>
    public CroatianCompanyLookupService(
        HttpClient httpClient,
        string clientId,
        string clientSecret,
        bool useTestEnvironment = false)
    {
        _httpClient =
            httpClient ??
            throw new ArgumentNullException(nameof(httpClient));

        _clientId = clientId;
        _clientSecret = clientSecret;

        // The setting CourtRegister:BaseUrl (environment variable CourtRegister__BaseUrl) points the
        // service at another register address, e.g. a stand-in on this machine.
        _baseUrl = Environment.GetEnvironmentVariable("CourtRegister__BaseUrl") is { Length: > 0 } configuredBaseUrl
            ? configuredBaseUrl.TrimEnd('/')
            : useTestEnvironment
            ? "https://sudreg-data-test.gov.hr"
            : "https://sudreg-data.gov.hr";
    }

    /// <summary>
    /// Checks the cache once without the lock, which is the cheap path, and again after acquiring
    /// it, so callers that waited reuse the token another caller just fetched.
    /// </summary>
    private async Task<string> GetAccessTokenAsync(
        CancellationToken cancellationToken)
    {
        if (_accessToken is not null &&
            DateTimeOffset.UtcNow < _tokenExpiresOn)
        {
            return _accessToken;
        }

        await _tokenLock.WaitAsync(cancellationToken);

        try
        {
            if (_accessToken is not null &&
                DateTimeOffset.UtcNow < _tokenExpiresOn)
            {
                return _accessToken;
            }

            if (string.IsNullOrWhiteSpace(_clientId) ||
                string.IsNullOrWhiteSpace(_clientSecret))
            {
                throw new InvalidOperationException(
                    "Sudski registar API nije konfiguriran.");
            }

            using var request =
                new HttpRequestMessage(
                    HttpMethod.Post,
                    $"{_baseUrl}/api/oauth/token");

            // Basic authentication sends the UTF-8 bytes of "id:secret" encoded as Base64.
            var credentials =
                _clientId + ":" + _clientSecret;

            var encodedCredentials =
                Convert.ToBase64String(
                    System.Text.Encoding.UTF8
                        .GetBytes(credentials));

            request.Headers.Authorization =
                new AuthenticationHeaderValue(
                    "Basic",
                    encodedCredentials);

            request.Content = new FormUrlEncodedContent(
                new Dictionary<string, string>
                {
                    ["grant_type"] =
                        "client_credentials"
                });

            using var response =
                await _httpClient.SendAsync(
                    request,
                    cancellationToken);

            response.EnsureSuccessStatusCode();

            using var document =
                JsonDocument.Parse(
                    await response.Content.ReadAsStringAsync(
                        cancellationToken));

            // GetProperty throws if access_token or expires_in is missing, and GetInt32 throws if
            // expires_in is not an integer.
            _accessToken =
                document.RootElement
                    .GetProperty("access_token")
                    .GetString();

            var expiresIn =
                document.RootElement
                    .GetProperty("expires_in")
                    .GetInt32();

            if (string.IsNullOrEmpty(_accessToken))
            {
                throw new InvalidOperationException(
                    "API nije vratio pristupni token.");
            }

            // Sixty seconds are taken off the lifetime so a token is not used right at its expiry.
            // For example, expires_in 300 is cached for 240 s, while expires_in 30 gives 0, so the
            // next call fetches again.
            _tokenExpiresOn =
                DateTimeOffset
                    .UtcNow
                    .AddSeconds(
                        Math.Max(0, expiresIn - 60));

            return _accessToken;
        }
        finally
        {
            _tokenLock.Release();
        }
    }

    public async Task<JsonDocument>
        GetCompanyByOibAsync(
            string oib,
            CancellationToken cancellationToken = default)
    {
        // The OIB is normalized and validated before any lock or HTTP call, so a bad input fails
        // at once without using up a request slot.
        var cleanOib =
            OibValidator.NormalizeOib(oib);

        if (!OibValidator.IsValidOib(cleanOib))
        {
            throw new ArgumentException(
                "Neispravan hrvatski OIB.",
                nameof(oib));
        }

        await _requestLock.WaitAsync(
            cancellationToken);

        try
        {
            // For example, if the last request was sent 4 s ago, this waits 7 s. If cancellation
            // ends the delay, it throws and the finally block still releases the lock.
            var elapsed =
                DateTimeOffset.UtcNow -
                _lastRequestOn;

            if (elapsed <
                TimeSpan.FromSeconds(11))
            {
                await Task.Delay(
                    TimeSpan.FromSeconds(11)
                        - elapsed,
                    cancellationToken);
            }

            var accessToken =
                await GetAccessTokenAsync(
                    cancellationToken);

            var requestUrl =
                $"{_baseUrl}/api/javni/detalji_subjekta" +
                $"?tip_identifikatora=oib" +
                $"&identifikator={Uri.EscapeDataString(cleanOib)}";

            using var request =
                new HttpRequestMessage(
                    HttpMethod.Get,
                    requestUrl);

            request.Headers.Authorization =
                new AuthenticationHeaderValue(
                    "Bearer",
                    accessToken);

            request.Headers.Accept.Add(
                new MediaTypeWithQualityHeaderValue(
                    "application/json"));

            // The timestamp is set just before sending, so the spacing is measured between send
            // starts and also counts requests that fail.
            _lastRequestOn =
                DateTimeOffset.UtcNow;

            using var response =
                await _httpClient.SendAsync(
                    request,
                    cancellationToken);

            // Only 401 clears the token; other error statuses throw from EnsureSuccessStatusCode
            // and keep the cached token.
            if (response.StatusCode ==
                System.Net.HttpStatusCode
                    .Unauthorized)
            {
                _accessToken = null;
                _tokenExpiresOn = default;

                throw new InvalidOperationException(
                    "Autentikacija Sudskog registra nije uspjela.");
            }

            response.EnsureSuccessStatusCode();

            var jsonContent =
                await response.Content
                    .ReadAsStringAsync(
                        cancellationToken);

            // The caller owns the returned JsonDocument and must dispose it, as FindByTaxIdAsync
            // does with using.
            return JsonDocument.Parse(
                jsonContent);
        }
        finally
        {
            _requestLock.Release();
        }
    }

    public async Task<CompanyLookupResult>
        FindByTaxIdAsync(
            string countryCode,
            string taxId,
            CancellationToken cancellationToken =
                default)
    {
        // Only "HR" in any letter case is accepted; the tax ID itself is validated inside
        // GetCompanyByOibAsync.
        if (!string.Equals(
                countryCode,
                "HR",
                StringComparison.OrdinalIgnoreCase))
        {
            throw new ArgumentException(
                "Ovaj servis podržava samo hrvatske OIB brojeve.",
                nameof(countryCode));
        }

        using var document =
            await GetCompanyByOibAsync(
                taxId,
                cancellationToken);

        return CroatianCompanyLookupMapper.Map(
            document);
    }
}
