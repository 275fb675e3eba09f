/*
 * Builds a CroatianCompanyLookupService from configuration stored in the XPO session. It reads the
 * settings instance and looks for an enabled court-register configuration attached to it. It
 * requires exactly one such configuration with a non-blank client ID and secret, and throws
 * InvalidOperationException otherwise. The given HttpClient is passed straight to the service,
 * which does not create its own.
 */
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.System;
using cydevex.Module.Services.CompanyLookup;
using DevExpress.Xpo;
using System;
using System.Linq;
using System.Net.Http;

namespace cydevex.Module.Services.CompanyLookup;

public static class CroatianCompanyLookupFactory
{
    public static CroatianCompanyLookupService Create(
        Session session,
        HttpClient httpClient,
        bool useTestEnvironment = false)
    {
        ArgumentNullException.ThrowIfNull(session);
        ArgumentNullException.ThrowIfNull(httpClient);

        var settings = CYDEVEX_Settings.GetInstance(session);

        // Take(2) is enough to separate "none", "exactly one" and "several" without loading every
        // matching row.
        var registrySettings = new XPQuery<CompanyRegistrySettings>(session)
            .Where(x =>
                x.Settings == settings &&
                x.RegistryType == CompanyRegistryType.CroatianCourtRegister &&
                x.IsEnabled)
            .Take(2)
            .ToList();

        if (registrySettings.Count == 0)
        {
            throw new InvalidOperationException(
                "Sudski registar nije aktiviran u CYDEVEX postavkama.");
        }

        if (registrySettings.Count > 1)
        {
            throw new InvalidOperationException(
                "Pronađeno je više aktivnih konfiguracija Sudskog registra. Provjerite CYDEVEX postavke.");
        }

        var configuration = registrySettings[0];

        // Checking credentials here makes a misconfiguration fail when the service is created,
        // before any token request.
        if (string.IsNullOrWhiteSpace(configuration.ClientId) ||
            string.IsNullOrWhiteSpace(configuration.ClientSecret))
        {
            throw new InvalidOperationException(
                "Sudski registar nema konfiguriran Client ID ili Client Secret.");
        }

        return new CroatianCompanyLookupService(
            httpClient,
            configuration.ClientId,
            configuration.ClientSecret,
            useTestEnvironment);
    }
}
