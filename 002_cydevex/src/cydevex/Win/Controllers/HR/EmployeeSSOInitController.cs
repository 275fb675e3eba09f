/*
 * Supplies the WinForms sign-in step for the base employee SSO controller. It reads the Azure AD
 * client and tenant IDs from app settings and signs the user in through MSAL, using an embedded
 * browser parented to the main form. It returns the account username, the object ID and, when
 * Microsoft Graph provides one, the profile photo bytes. A cancelled sign-in returns empty strings
 * and no photo instead of failing. Other MSAL errors and unexpected errors are logged through the
 * registered error logging service and rethrown as user-facing exceptions.
 */
using System;
using System.Configuration;
using System.Net.Http.Headers;
using System.Runtime.Versioning;
using System.Threading.Tasks;
using DevExpress.ExpressApp;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Identity.Client;
using Microsoft.Identity.Client.Desktop;
using DevExpress.ExpressApp.Win.Editors;
using cydevex.Module.Controllers.HR;
using cydevex.Module.Services;

namespace cydevex.Win.Controllers.HR;

/// <summary>
/// WinForms implementation of the Employee SSO Initialization using MSAL Interactive Browser (Embedded).
/// This allows native Windows apps to authenticate users via Microsoft and auto-populate their profiles 
/// and pictures.
/// </summary>
[SupportedOSPlatform("windows")]
public class EmployeeSSOInitController : EmployeeSSOInitControllerBase {
    protected override async Task<(string Email, string Id, byte[]? Photo)> AuthenticateWithAzureAsync() {
        string msClientId = ConfigurationManager.AppSettings["azureAD_ClientId"];
        string msTenantId = ConfigurationManager.AppSettings["azureAD_TenantId"];

        // This check sits outside the try block, so a missing setting is shown to the user
        // directly without being logged or wrapped.
        if (string.IsNullOrWhiteSpace(msClientId) || string.IsNullOrWhiteSpace(msTenantId)) {
            throw new UserFriendlyException("Microsoft Client ID ili Tenant ID nisu konfigurirani u App.config datoteci.");
        }

        try {
            // Build the Microsoft public client application
            var app = PublicClientApplicationBuilder.Create(msClientId)
                .WithAuthority(AzureCloudInstance.AzurePublic, msTenantId)
                .WithDefaultRedirectUri()
                .WithWindowsEmbeddedBrowserSupport()
                .Build();

            // Only the Graph User.Read scope is requested, and the resulting token is reused for
            // the photo request below.
            var scopes = new[] { "https://graph.microsoft.com/User.Read" };

            // Determine the parent window handle to center the embedded browser
            nint parentHandle = IntPtr.Zero;
            // When there is no main window, or its template is not a Form, IntPtr.Zero stays in
            // place and the browser opens without a parent.
            if (Application.MainWindow != null && Application.MainWindow.Template is System.Windows.Forms.Form mainForm) {
                parentHandle = mainForm.Handle;
            }

            // Acquire token interactively with prompt selection and embedded web view enabled
            var result = await app.AcquireTokenInteractive(scopes)
                .WithPrompt(Prompt.SelectAccount)
                .WithUseEmbeddedWebView(true)
                .WithParentActivityOrWindow(parentHandle)
                .ExecuteAsync();

            // Switch mouse pointer to loading state while retrieving profile data
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            string userName = result.Account.Username;
            // Prefers the oid claim from the ID token. If there is no claims principal or no oid
            // claim, it falls back to MSAL's UniqueId.
            string azureId = result.ClaimsPrincipal?.FindFirst("oid")?.Value ?? result.UniqueId;

            byte[]? photoBytes = null;
            // Photo retrieval is isolated from sign-in. A non-success status leaves photoBytes
            // null, and an exception is logged and ignored, so the user and ID are still returned.
            try {
                using var httpClient = new System.Net.Http.HttpClient();
                httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", result.AccessToken);
                var photoResponse = await httpClient.GetAsync("https://graph.microsoft.com/v1.0/me/photo/$value");
                if (photoResponse.IsSuccessStatusCode) {
                    photoBytes = await photoResponse.Content.ReadAsByteArrayAsync();
                }
            } catch (Exception photoEx) {
                var errorLoggingService = Application?.ServiceProvider?.GetService<IErrorLoggingService>();
                var currentUser = SecuritySystem.CurrentUserName ?? "Unknown User";
                errorLoggingService?.LogException(Application?.ObjectSpaceProvider, photoEx, currentUser, "Silent error: Failed to fetch Azure profile picture during SSO Init (WinForms).");
            }

            return (userName, azureId, photoBytes);
        } catch (MsalClientException ex) when (ex.ErrorCode == "authentication_canceled") {
            // User closed the authentication window, skip quietly.
            return (string.Empty, string.Empty, null);
        } catch (MsalClientException ex) {
            // The MSAL error code appears both in the logged context and in the message shown to
            // the user.
            LogWinFormsSsoError(ex, $"MSAL Authentication failed with ErrorCode: {ex.ErrorCode}");
            throw new UserFriendlyException($"Microsoft prijava je prekinuta. Razlog: {ex.Message} (Kod: {ex.ErrorCode})");
        } catch (Exception ex) {
            LogWinFormsSsoError(ex, "Unexpected global error during WinForms SSO Initialization.");
            throw new UserFriendlyException($"Neočekivana greška prilikom povezivanja s Microsoftom: {ex.Message}");
        } finally {
            // Runs on every path, including cancellation and rethrown errors, so the wait cursor
            // set after sign-in is always reset.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
        }
    }

    /// <summary>
    /// A failure while resolving or calling the logging service is swallowed so it cannot replace
    /// the original exception. If the application or service is missing, the log step is simply
    /// skipped.
    /// </summary>
    private void LogWinFormsSsoError(Exception ex, string context)
    {
        try
        {
            var errorLoggingService = Application?.ServiceProvider?.GetService<IErrorLoggingService>();
            var currentUser = SecuritySystem.CurrentUserName ?? "Unknown User";
            errorLoggingService?.LogException(Application?.ObjectSpaceProvider, ex, currentUser, context);
        }
        catch
        {
            // Ignore any failures while attempting to log the error.
        }
    }
}
