// Stand-in for the vendor framework (DevExpress XAF middle-tier security client): logon through the server's HTTP API (password or Azure AD), then the user read from the database; framework-wide settings the program sets.
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text.Json;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;

namespace DevExpress.ExpressApp {
    public enum FrameworkSettingsCompatibilityMode { v20_1, v22_1, v23_2, Latest }

    public static class FrameworkSettings {
        public static FrameworkSettingsCompatibilityMode DefaultSettingsCompatibilityMode { get; set; } = FrameworkSettingsCompatibilityMode.Latest;
    }

    /// <summary>The exceptions the framework throws for its own failures.</summary>
    public static class XafExceptions {
        public static class Authentication {
            /// <summary>The server refused the logon: its reason is the message.</summary>
            public static void ThrowAuthenticationFailedFromResponse(string reason) =>
                throw new Security.AuthenticationException(string.IsNullOrEmpty(reason) ? "Logon failed." : reason);
        }
    }
}

namespace DevExpress.ExpressApp.Security {
    public enum ReferenceWithoutAssociationPermissionsMode { Default, All }

    public abstract class SecurityStrategy {
        public static ReferenceWithoutAssociationPermissionsMode AutoAssociationReferencePropertyMode { get; set; }
    }

    /// <summary>A refused logon (wrong name or password, inactive or locked user).</summary>
    public class AuthenticationException : UserFriendlyException {
        public AuthenticationException(string message) : base(message) { }
    }

    /// <summary>The logon window's values: user name and password.</summary>
    public class AuthenticationStandardLogonParameters {
        public string UserName { get; set; }
        public string Password { get; set; }
    }

    /// <summary>The Microsoft sign-in's result at logon: the access token the sign-in service issued.</summary>
    public class AzureADLogonParameters {
        public string AccessToken { get; set; }
    }

    public class AzureADOptions {
        public string ClientId { get; set; }
        public string TenantId { get; set; }
        public string Instance { get; set; }
        public string[] Scopes { get; set; }
        public string SchemeName { get; set; }
    }

    public class CustomAuthenticateEventArgs : EventArgs {
        public CustomAuthenticateEventArgs(object logonParameters, HttpClient httpClient) { LogonParameters = logonParameters; HttpClient = httpClient; }
        public object LogonParameters { get; }
        public HttpClient HttpClient { get; }
        /// <summary>Set by a handler that made the logon request itself.</summary>
        public bool Handled { get; set; }
    }

    public delegate void CustomAuthenticateHandler(object sender, MiddleTierClientSecurityBase security, CustomAuthenticateEventArgs args);

    public class MiddleTierSecurityEvents {
        /// <summary>Runs once for the client made for the server, before any request.</summary>
        public Action<HttpClient> OnHttpClientCreated { get; set; }
        /// <summary>Makes the logon request and sets Handled.</summary>
        public CustomAuthenticateHandler OnCustomAuthenticate { get; set; }
    }

    public class MiddleTierSecurityOptions {
        public Uri BaseAddress { get; set; }
        public MiddleTierSecurityEvents Events { get; } = new();
    }

    /// <summary>The security of a client whose logon the middle-tier server checks.</summary>
    public abstract class MiddleTierClientSecurityBase : ISecurityStrategyBase {
        /// <summary>The user and role types for design-time tools, which have no server to ask.</summary>
        public static Type DesignModeUserType { get; set; }
        public static Type DesignModeRoleType { get; set; }

        public object User { get; protected set; }
        public object UserId { get; protected set; }
        public string UserName { get; protected set; }
        public bool IsAuthenticated => User != null;
        public abstract Type UserType { get; }
        public Type LogonParametersType { get; protected set; } = typeof(AuthenticationStandardLogonParameters);
        public AzureADOptions AzureAD { get; protected set; }

        public virtual void Logoff() {
            User = null; UserId = null; UserName = null;
        }
    }

    /// <summary>
    /// Sends the logon to the server through the program's OnCustomAuthenticate; on success the user of that name is read
    /// from the database through the application's object space.
    /// </summary>
    public class MiddleTierClientSecurity : MiddleTierClientSecurityBase {
        readonly XafApplication application;
        readonly MiddleTierSecurityOptions options = new();
        IObjectSpace userObjectSpace;

        MiddleTierClientSecurity(XafApplication application) { this.application = application; }

        internal static MiddleTierClientSecurity Create(XafApplication application, Action<MiddleTierSecurityOptions> configure, Type logonParametersType, AzureADOptions azureAD) {
            var security = new MiddleTierClientSecurity(application) { AzureAD = azureAD };
            if (logonParametersType != null) security.LogonParametersType = logonParametersType;
            configure?.Invoke(security.options);
            if (security.options.BaseAddress is null) throw new InvalidOperationException("The middle-tier server address (BaseAddress) is not set.");
            return security;
        }

        public Uri BaseAddress => options.BaseAddress;

        /// <summary>The client of the server: made once, handed to OnHttpClientCreated, then used for the logon and by the program.</summary>
        public HttpClient HttpClient { get; private set; }

        /// <summary>The least derived user class of the application's business classes, unless design-time tools named one.</summary>
        public override Type UserType => DesignModeUserType ?? application.ModulesManager.ExportedTypes
            .Where(t => typeof(ISecurityUser).IsAssignableFrom(t) && typeof(PersistentBase).IsAssignableFrom(t))
            .OrderBy(t => Depth(t)).FirstOrDefault();

        static int Depth(Type t) { int d = 0; for (; t != null; t = t.BaseType) d++; return d; }

        public object CreateLogonParameters() => Activator.CreateInstance(LogonParametersType);

        /// <summary>Logs on with the parameters; throws AuthenticationException with the server's reason when refused.</summary>
        public void Logon(object logonParameters) {
            if (HttpClient is null) {
                HttpClient = new HttpClient { BaseAddress = options.BaseAddress };
                options.Events.OnHttpClientCreated?.Invoke(HttpClient);
            }
            if (logonParameters is AzureADLogonParameters azure) {
                LogonWithAzureAD(azure);
                return;
            }
            var args = new CustomAuthenticateEventArgs(logonParameters, HttpClient);
            options.Events.OnCustomAuthenticate?.Invoke(application, this, args);
            if (!args.Handled) throw new NotSupportedException("This client logs on only through the program's OnCustomAuthenticate.");

            var userName = (logonParameters as AuthenticationStandardLogonParameters)?.UserName
                ?? logonParameters.GetType().GetProperty("UserName")?.GetValue(logonParameters) as string;
            LoadUser(userName);
        }

        /// <summary>
        /// The framework's own logon for the Microsoft sign-in (OnCustomAuthenticate is the program's password logon):
        /// the token goes to the server under the Azure AD scheme name, the server answers with a bearer token for the
        /// user it matched and then names that user.
        /// </summary>
        void LogonWithAzureAD(AzureADLogonParameters parameters) {
            var logon = new HttpRequestMessage(HttpMethod.Post, "api/Authentication/Authenticate");
            logon.Headers.Authorization = new AuthenticationHeaderValue(AzureAD.SchemeName, parameters.AccessToken);
            HttpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("bearer", Send(logon));
            LoadUser(null, Guid.Parse(Send(new HttpRequestMessage(HttpMethod.Get, "api/Authentication/CurrentUser"))));
        }

        /// <summary>The server's answer (a JSON string); a 401 throws its reason.</summary>
        string Send(HttpRequestMessage request) {
            using var response = HttpClient.SendAsync(request).GetAwaiter().GetResult();
            var text = JsonSerializer.Deserialize<string>(response.Content.ReadAsStringAsync().GetAwaiter().GetResult());
            if (response.StatusCode == HttpStatusCode.Unauthorized) XafExceptions.Authentication.ThrowAuthenticationFailedFromResponse(text);
            response.EnsureSuccessStatusCode();
            return text;
        }

        void LoadUser(string userName, object key = null) {
            var userType = UserType ?? throw new InvalidOperationException("The application has no user class.");
            userObjectSpace?.Dispose();
            userObjectSpace = application.CreateObjectSpace(userType);
            var user = (key != null ? userObjectSpace.GetObjectByKey(userType, key) : userObjectSpace.FindObject(userType, CriteriaOperator.Parse("UserName = ?", userName))) as ISecurityUser
                ?? throw new AuthenticationException($"The user '{userName ?? key}' is not in the database.");
            User = user;
            UserId = userObjectSpace.GetKeyValue(user);
            UserName = user.UserName;
        }

        /// <summary>Reads the current user (and its roles) from the database again.</summary>
        public void ReloadUser() {
            if (User is null) return;
            userObjectSpace.Refresh();
            User = userObjectSpace.GetObjectByKey(User.GetType(), UserId);
        }

        public override void Logoff() {
            base.Logoff();
            userObjectSpace?.Dispose();
            userObjectSpace = null;
            if (HttpClient != null) HttpClient.DefaultRequestHeaders.Authorization = null;
        }
    }
}
