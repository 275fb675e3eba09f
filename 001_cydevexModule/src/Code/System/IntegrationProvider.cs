/*
 * External integration providers, with None at 0 as the unset default value.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.System;

public enum IntegrationProvider
{
    [XafDisplayName("Nije odabrano")]
    None = 0,

    [XafDisplayName("Microsoft 365")]
    Microsoft365 = 1,

    [XafDisplayName("Google Workspace")]
    Google = 2,

    [XafDisplayName("SMTP / POP3 / IMAP")]
    CustomSmtpPop = 3
}

/// <summary>
/// Microsoft 365 authentication modes. The last two members each name a primary mode followed by a
/// fallback mode.
/// </summary>
public enum M365AuthenticationMode
{
    AppOnly = 0,
    Delegated = 1,
    DelegatedWithAppOnlyFallback = 2,
    AppOnlyWithDelegatedFallback = 3
}
