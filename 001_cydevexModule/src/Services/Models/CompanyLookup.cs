/*
 * Data carriers for company lookups. They hold the company that was found, with tax identifier
 * validity, address parts, registry data and listed persons. They also hold a single person entry,
 * and an import result that pairs the company with a separate address result. None of them contain
 * logic.
 */
using System;
using System.Collections.Generic;

namespace cydevex.Module.Services.Models
{
    public sealed class CompanyLookupResult
    {
        public bool Found { get; set; }
        /// <summary>
        /// Being nullable, this allows a third state besides valid and invalid.
        /// </summary>
        public bool? IsValidTaxId { get; set; }
        public string TaxId { get; set; }
        public string CompanyName { get; set; }
        public string CountryCode { get; set; }
        public string Address { get; set; }
        public string City { get; set; }
        public string PostalCode { get; set; }
        public string RegistrationNumber { get; set; }
        public string Source { get; set; }
        /// <summary>
        /// Defaults to the UTC time at which the result object was created.
        /// </summary>
        public DateTime RetrievedOn { get; set; } = DateTime.UtcNow;
        public string? FullCompanyName { get; set; }
        public string? CountyName { get; set; }
        public string? Place { get; set; }
        /// <summary>
        /// Starts as an empty list, even though the type allows null.
        /// </summary>
        public List<CompanyLookupPersonResult>? Persons { get; set; } = new List<CompanyLookupPersonResult>();
        public string? Email { get; set; }
    }

    public sealed class CompanyLookupPersonResult
    {
        public string FullName { get; set; }
        public string RoleOrPosition { get; set; }
    }

    public sealed class CompanyLookupImportResult
    {
        /// <summary>
        /// Both members are required and init-only, so they must be set in the object initializer
        /// and cannot change afterwards.
        /// </summary>
        public required CompanyLookupResult Company { get; init; }
        public required CompanyLookupAddressResult Address { get; init; }
    }
}
