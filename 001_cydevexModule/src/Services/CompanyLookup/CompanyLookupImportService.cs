/*
 * Prepares a company import. It checks the arguments, fetches the company through the injected
 * ICompanyLookupService, and rejects a company that was not found or has an invalid tax ID. It
 * then resolves the address against the object space with CompanyLookupDataMapper. Hard failures
 * throw, while address problems come back only as warnings inside Address.
 */
using DevExpress.ExpressApp;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.Sales;
using cydevex.Module.Services.Models;
using System;
using System.Threading.Tasks;

namespace cydevex.Module.Services.CompanyLookup;

public sealed class CompanyLookupImportService
{
    private readonly ICompanyLookupService _lookupService;

    public CompanyLookupImportService(
        ICompanyLookupService lookupService)
    {
        _lookupService =
            lookupService ?? throw new ArgumentNullException(nameof(lookupService));
    }

    public async Task<CompanyLookupImportResult> PrepareAsync(
        IObjectSpace objectSpace,
        string countryCode,
        string taxId,
        System.Threading.CancellationToken cancellationToken = default)
    {
        ArgumentNullException.ThrowIfNull(objectSpace);

        if (string.IsNullOrWhiteSpace(countryCode))
        {
            throw new ArgumentException(
                "Država je obavezna.",
                nameof(countryCode));
        }

        if (string.IsNullOrWhiteSpace(taxId))
        {
            throw new ArgumentException(
                "Porezni broj je obavezan.",
                nameof(taxId));
        }

        // Any exception from the lookup service, such as an unsupported country or an HTTP error,
        // propagates unchanged to the caller.
        var company = await _lookupService.FindByTaxIdAsync(
            countryCode,
            taxId,
            cancellationToken);

        if (!company.Found)
        {
            throw new InvalidOperationException(
                "Tvrtka nije pronađena u registru.");
        }

        // Only an explicit true passes this check; any other value is treated as an invalid tax
        // ID.
        if (company.IsValidTaxId != true)
        {
            throw new InvalidOperationException(
                "Registar je vratio neispravan OIB.");
        }

        // Resolve reads the object space but creates nothing, so nothing is saved here.
        var address = CompanyLookupDataMapper.Resolve(
            objectSpace,
            company);

        return new CompanyLookupImportResult
        {
            Company = company,
            Address = address
        };
    }
}
