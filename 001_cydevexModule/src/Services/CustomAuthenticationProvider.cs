/*
 * Resolves the logged-on user for single sign-on by matching the Azure AD object identifier claim
 * of the current principal to a stored ApplicationUserLoginInfo record and its ApplicationUser.
 * Authenticate returns a UserResult when a linked user exists. It returns null when there is no
 * authenticated principal or no identifier claim. It throws a user-facing message when the
 * identifier has no linked user. Any other exception is logged through the error logging service
 * with the principal's name and then rethrown.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using System;
using System.Linq;
using cydevex.Module.BusinessObjects;
using System.Linq.Expressions;
using System.Security.Claims;
using Microsoft.Extensions.DependencyInjection;

namespace cydevex.Module.Services;

public class CustomAuthenticationProvider : IAuthenticationProviderV2 {
    readonly UserManager userManager;
    readonly IErrorLoggingService errorLoggingService;
    readonly IServiceProvider serviceProvider;

    public CustomAuthenticationProvider(
        UserManager userManager,
        IErrorLoggingService errorLoggingService,
        IServiceProvider serviceProvider
        ) {
        this.userManager = userManager;
        this.errorLoggingService = errorLoggingService;
        this.serviceProvider = serviceProvider;
    }

    public object Authenticate(IObjectSpace objectSpace) {
        try {
            // The cast yields null when the principal is not a ClaimsPrincipal, and that leads to
            // the null return below.
            var principal = userManager.GetCurrentPrincipal() as ClaimsPrincipal;

            if (principal != null && (principal.Identity?.IsAuthenticated ?? false)) {
                // Dohvati Azure OID
                var oid = principal.FindFirst("http://schemas.microsoft.com/identity/claims/objectidentifier")?.Value ?? principal.FindFirst("oid")?.Value;

                if (!string.IsNullOrEmpty(oid)) {
                    // The provider name is compared case-insensitively by lowercasing both sides,
                    // while the identifier must match exactly.
                    var azureLogin = objectSpace.FirstOrDefault<ApplicationUserLoginInfo>(l => l.LoginProviderName.ToLower().Trim() == "AzureAd".ToLower().Trim() && l.ProviderUserKey == oid);

                    if (azureLogin?.User != null) {
                        // The user is loaded again by key so that the returned object belongs to
                        // the object space passed in.
                        var xafUser = objectSpace.GetObjectByKey<ApplicationUser>(azureLogin.User.Oid);
                        if(xafUser != null) {
                            return new UserResult<ApplicationUser>(xafUser);
                        }
                    }

                    // Reached when an identifier is present but no login record or user matches
                    // it; the same text is given in Croatian, English and German.
                    throw new UserFriendlyException("🇭🇷 Vaš profil nije povezan s Azure računom. Molimo prijavite se redovno (korisničko ime i lozinka), a zatim povežite račun u postavkama svog profila.\n\n🇬🇧 Your profile is not linked to an Azure account. Please log in normally (username and password) first, then link your account in your profile settings.\n\n🇩🇪 Ihr Profil ist nicht mit einem Azure-Konto verknüpft. Bitte melden Sie sich zunächst regulär (Benutzername und Passwort) an und verknüpfen Sie dann Ihr Konto in Ihren Profileinstellungen.");
                }
            }

            return null;
        } catch(Exception ex) when(ex is not UserFriendlyException) {
            // The exception filter lets UserFriendlyException pass through untouched, so only
            // unexpected errors are logged here, with a placeholder when no name is available.
            var currentUser = userManager.GetCurrentPrincipal()?.Identity?.Name ?? "Unknown user / SSO Attempt";
            string contextInfo = "Error during CustomAuthenticationProvider authentication (SSO)";
            var objectSpaceProvider = serviceProvider.GetService<IObjectSpaceProvider>();

            errorLoggingService?.LogException(objectSpaceProvider, ex, currentUser, contextInfo);

            // A bare throw rethrows the original exception with its stack trace intact.
            throw;
        }
    }
}
