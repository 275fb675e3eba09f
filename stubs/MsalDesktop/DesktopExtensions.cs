// Stand-in for Microsoft.Identity.Client.Desktop (not served): the embedded-browser switch of MSAL's desktop package; on .NET Framework the main MSAL package holds its own embedded browser, so the builder is used as it is.
using Microsoft.Identity.Client;

namespace Microsoft.Identity.Client.Desktop {
    public static class DesktopExtensions {
        public static PublicClientApplicationBuilder WithWindowsEmbeddedBrowserSupport(this PublicClientApplicationBuilder builder) => builder;
    }
}
