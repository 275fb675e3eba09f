using System;
using System.Diagnostics;
using cydevex.Module.Controllers.Security;

namespace cydevex.Win.Controllers.Security;

/// <summary>
/// Windows implementation of the M365 authorization: the built authorization URL opens in the
/// default browser, where the delegated account signs in.
/// </summary>
public class M365SettingsWinController : M365SettingsController {
    /// <summary>
    /// Windows opens a URL with the shell; under Mono on Linux the desktop's xdg-open does.
    /// </summary>
    protected override void PerformRedirect(string url) {
        if (Environment.OSVersion.Platform == PlatformID.Unix) {
            Process.Start("xdg-open", "\"" + url + "\"");
        } else {
            Process.Start(new ProcessStartInfo(url) { UseShellExecute = true });
        }
    }
}
