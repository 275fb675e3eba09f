using System.Collections.Generic;
using cydevex.Module.BusinessObjects.CRM;

namespace cydevex.Module.Services.Models
{
    /// <summary>
    /// The country, county and postal code records matched to a registry address, with a warning
    /// for each part that could not be matched.
    /// </summary>
    public sealed class CompanyLookupAddressResult
    {
        public Country? Country { get; set; }
        public County? County { get; set; }
        public PostalCode? PostalCode { get; set; }
        public string? ResolvedPostalCode { get; set; }
        public List<string> Warnings { get; } = new List<string>();
    }
}
