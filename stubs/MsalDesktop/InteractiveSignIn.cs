// Stand-in for the interactive sign-in of MSAL.NET (Microsoft.Identity.Client) with the Microsoft sign-in service behind it, which this machine cannot reach: AcquireTokenInteractive asks for the account (user name and object id) in a small window and returns them, with a plain (unsigned) token of the same claims in place of the service's signed one.
using System.Drawing;
using System.Security.Claims;
using System.Text.Json;
using System.Windows.Forms;

namespace Microsoft.Identity.Client {
    public enum AzureCloudInstance { None, AzurePublic, AzureChina, AzureGermany, AzureUsGovernment }

    /// <summary>How the sign-in window treats an account already signed in (this one always asks).</summary>
    public readonly struct Prompt {
        Prompt(string value) { Value = value; }
        public string Value { get; }
        public static readonly Prompt SelectAccount = new("select_account");
    }

    public interface IAccount {
        string Username { get; }
    }

    public class MsalException : Exception {
        public MsalException(string errorCode, string errorMessage) : base(errorMessage) { ErrorCode = errorCode; }
        public string ErrorCode { get; }
    }

    /// <summary>A sign-in failure on this side; ErrorCode "authentication_canceled" when the user closed the window.</summary>
    public class MsalClientException : MsalException {
        public MsalClientException(string errorCode, string errorMessage) : base(errorCode, errorMessage) { }
    }

    /// <summary>The account signed in: its user name, its object id (UniqueId and the "oid" claim).</summary>
    public class AuthenticationResult {
        public AuthenticationResult(string accessToken, IAccount account, string uniqueId, string tenantId, ClaimsPrincipal claimsPrincipal) {
            AccessToken = accessToken; Account = account; UniqueId = uniqueId; TenantId = tenantId; ClaimsPrincipal = claimsPrincipal;
        }
        public IAccount Account { get; }
        public string UniqueId { get; }
        public string TenantId { get; }
        public ClaimsPrincipal ClaimsPrincipal { get; }
        /// <summary>A JWT of the account's claims with "alg":"none" and no signature: the sign-in service would sign it.</summary>
        public string AccessToken { get; }
    }

    public interface IPublicClientApplication {
        AcquireTokenInteractiveParameterBuilder AcquireTokenInteractive(IEnumerable<string> scopes);
    }

    public sealed class PublicClientApplicationBuilder {
        string clientId, tenantId;

        PublicClientApplicationBuilder() { }

        public static PublicClientApplicationBuilder Create(string clientId) {
            if (string.IsNullOrWhiteSpace(clientId)) throw new ArgumentException("The client id is empty.", nameof(clientId));
            return new PublicClientApplicationBuilder { clientId = clientId };
        }

        public PublicClientApplicationBuilder WithAuthority(AzureCloudInstance azureCloudInstance, string tenant) {
            tenantId = tenant;
            return this;
        }

        public PublicClientApplicationBuilder WithDefaultRedirectUri() => this;

        public IPublicClientApplication Build() => new PublicClientApplication(clientId, tenantId);

        sealed class PublicClientApplication : IPublicClientApplication {
            readonly string clientId, tenantId;
            public PublicClientApplication(string clientId, string tenantId) { this.clientId = clientId; this.tenantId = tenantId; }
            public AcquireTokenInteractiveParameterBuilder AcquireTokenInteractive(IEnumerable<string> scopes) => new(clientId, tenantId);
        }
    }

    public sealed class AcquireTokenInteractiveParameterBuilder {
        readonly string clientId, tenantId;
        IntPtr parent;

        internal AcquireTokenInteractiveParameterBuilder(string clientId, string tenantId) { this.clientId = clientId; this.tenantId = tenantId; }

        public AcquireTokenInteractiveParameterBuilder WithPrompt(Prompt prompt) => this;
        public AcquireTokenInteractiveParameterBuilder WithUseEmbeddedWebView(bool useEmbeddedWebView) => this;

        public AcquireTokenInteractiveParameterBuilder WithParentActivityOrWindow(IntPtr window) {
            parent = window;
            return this;
        }

        /// <summary>Shows the sign-in window (on the calling thread) and returns the account entered.</summary>
        public Task<AuthenticationResult> ExecuteAsync() {
            using var window = new SignInForm(tenantId);
            var owner = parent == IntPtr.Zero ? null : Control.FromHandle(parent);
            if ((owner == null ? window.ShowDialog() : window.ShowDialog(owner)) != DialogResult.OK)
                return Task.FromException<AuthenticationResult>(new MsalClientException("authentication_canceled", "User canceled authentication."));
            var claims = new ClaimsIdentity(new[] {
                new Claim("oid", window.ObjectId), new Claim("tid", tenantId ?? ""), new Claim("aud", clientId),
                new Claim("preferred_username", window.UserName), new Claim(ClaimTypes.Name, window.UserName)
            }, "AzureAd");
            return Task.FromResult(new AuthenticationResult(PlainToken(claims), new Account(window.UserName), window.ObjectId, tenantId, new ClaimsPrincipal(claims)));
        }

        static string PlainToken(ClaimsIdentity claims) {
            static string Part(object value) => Convert.ToBase64String(JsonSerializer.SerializeToUtf8Bytes(value)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
            return Part(new { alg = "none", typ = "JWT" }) + "." + Part(claims.Claims.ToDictionary(c => c.Type, c => c.Value)) + ".";
        }

        sealed class Account : IAccount {
            public Account(string username) { Username = username; }
            public string Username { get; }
        }
    }

    /// <summary>The account to sign in with: its user name and its object id in the directory.</summary>
    sealed class SignInForm : Form {
        readonly TextBox userName = new() { Width = 300 };
        readonly TextBox objectId = new() { Width = 300 };

        public SignInForm(string tenantId) {
            Text = "Microsoft prijava – " + tenantId;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(420, 125);
            Controls.Add(new Label { Text = "Račun:", AutoSize = true, Location = new Point(12, 18) });
            Controls.Add(new Label { Text = "Object ID:", AutoSize = true, Location = new Point(12, 50) });
            userName.Location = new Point(100, 15);
            objectId.Location = new Point(100, 47);
            Controls.Add(userName);
            Controls.Add(objectId);
            var buttons = new FlowLayoutPanel { FlowDirection = FlowDirection.RightToLeft, Dock = DockStyle.Bottom, Height = 40, Padding = new Padding(6) };
            var cancel = new Button { Text = "Odustani", DialogResult = DialogResult.Cancel };
            var ok = new Button { Text = "Prijava" };
            ok.Click += (s, e) => { if (UserName.Length > 0 && ObjectId.Length > 0) DialogResult = DialogResult.OK; };
            buttons.Controls.Add(cancel);
            buttons.Controls.Add(ok);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        public string UserName => userName.Text.Trim();
        public string ObjectId => objectId.Text.Trim();
    }
}
