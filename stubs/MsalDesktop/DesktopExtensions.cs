// Stand-in for Microsoft.Identity.Client.Desktop (not served): the embedded-browser switch of MSAL's desktop package; the sign-in stand-in beside it (InteractiveSignIn.cs) shows its own window, so the builder is used as it is.
using Microsoft.Identity.Client;

namespace Microsoft.Identity.Client.Desktop {
    public static class DesktopExtensions {
        public static PublicClientApplicationBuilder WithWindowsEmbeddedBrowserSupport(this PublicClientApplicationBuilder builder) => builder;
    }
}
