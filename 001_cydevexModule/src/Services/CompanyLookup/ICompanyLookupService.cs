/*
 * Two company lookup contracts. One returns a nullable single CompanyLookupResult for a country
 * code and tax ID, and the other returns a list of matches for a company name. Only the tax-ID
 * contract declares which register it uses.
 */
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using cydevex.Module.Code.System;
using cydevex.Module.Services.Models;

namespace cydevex.Module.Services.CompanyLookup;

public interface ICompanyLookupService
{
    CompanyRegistryType RegistryType { get; }
    
    Task<CompanyLookupResult?> FindByTaxIdAsync(string countryCode, string taxId, CancellationToken cancellationToken = default);
}

public interface ICompanyNameSearchService
{
    Task<IReadOnlyList<CompanyLookupResult>> FindByNameAsync(string countryCode, string companyName, CancellationToken cancellationToken = default);
}
