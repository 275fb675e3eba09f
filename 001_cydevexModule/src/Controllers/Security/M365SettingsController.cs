using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using cydevex.Module.BusinessObjects.System;
using System.Web;

namespace cydevex.Module.Controllers.Security
{
    /// <summary>
    /// Adds an action on the settings detail view that builds the Microsoft identity platform
    /// authorization URL for the delegated account.
    /// </summary>
    public class M365SettingsController : ObjectViewController<DetailView, CYDEVEX_Settings>
    {
        private SimpleAction authorizeAction;

        public M365SettingsController()
        {
            authorizeAction = new SimpleAction(this, "AuthorizeM365", DevExpress.Persistent.Base.PredefinedCategory.Edit)
            {
                Caption = "Authorize M365",
                ToolTip = "Starts the OAuth2 process to authorize a Delegated Service Account.",
                ImageName = "Action_Logon"
            };
            authorizeAction.Execute += AuthorizeAction_Execute;
        }

        private void AuthorizeAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var currentSettings = e.CurrentObject as CYDEVEX_Settings;
            // Nothing happens when the current object is not a settings instance.
            if (currentSettings == null) return;

            // 1. Construct the standard Microsoft Identity Platform Auth URL
            // Use /common/ or your specific tenant ID in the authority segment
            string authUrl = BuildAuthUrl(currentSettings);

            // 2. Trigger the redirection
            // Since we are restricted to controllers, we use PerformRedirect
            PerformRedirect(authUrl);
        }

        /// <summary>
        /// Builds an authorization-code request; response_mode=query returns the code in the
        /// redirect URI's query string.
        /// </summary>
        private string BuildAuthUrl(CYDEVEX_Settings settings)
        {
            // Define the "Least Privileged" Scopes 
            // offline_access: mandatory to receive the refresh token
            // Mail.ReadWrite: allows the Graph Proxy to organize mail for the Purchasing Module
            // Mail.Send: allows the worktime notification system to send messages

            // Fetch scopes from settings, or use a secure default
            string scopes = settings.DelegatedScopes ?? "offline_access Mail.ReadWrite Mail.Send User.Read";

            // Encode them as URL-safe for the browser
            string encodedScopes = HttpUtility.UrlEncode(scopes);
            // The redirect URI must match the one registered for the client, or the sign-in page
            // rejects the request.
            string redirectUri = HttpUtility.UrlEncode(settings.GraphRedirectUri);

            // Tenant and client id are inserted without encoding, so they must already be URL-safe
            // identifiers.
            return $"https://login.microsoftonline.com/{settings.DelegatedTenantId}/oauth2/v2.0/authorize?" +
                   $"client_id={settings.DelegatedClientId}&" +
                   $"response_type=code&" +
                   $"redirect_uri={redirectUri}&" +
                   $"response_mode=query&" +
                   $"scope={encodedScopes}";
        }

        /// <summary>
        /// Handles the browser redirection. Can be overridden in a WebPlatform-Specific Controller.
        /// </summary>
        protected virtual void PerformRedirect(string url)
        {
        }
    }
}
