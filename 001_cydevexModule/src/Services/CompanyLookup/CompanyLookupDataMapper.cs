/*
 * Turns a registry lookup result into this application's Country, County and PostalCode objects by
 * walking country, then county within that country, then postal code within both, each query
 * narrowed by the previous choice. Each step needs its input present and exactly one match.
 * Otherwise it adds a warning and returns the partly filled result, so callers must check Warnings
 * and the null fields. All name comparisons go through Same, which normalizes whitespace and case
 * before an ordinal compare.
 */
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.Services.Models;
using System;
using System.Linq;
using DevExpress.ExpressApp;
namespace cydevex.Module.Services.CompanyLookup;

public static class CompanyLookupDataMapper
{
    public static CompanyLookupAddressResult Resolve(
        IObjectSpace objectSpace,
        CompanyLookupResult source)
    {
        ArgumentNullException.ThrowIfNull(objectSpace);
        ArgumentNullException.ThrowIfNull(source);

        var result = new CompanyLookupAddressResult();

        if (string.IsNullOrWhiteSpace(source.CountryCode))
        {
            result.Warnings.Add("Registar nije vratio oznaku države.");
            return result;
        }

        var normalizedCountryCode = Normalize(source.CountryCode);

        // The name match runs in memory over the returned objects. Take(2) stops at a second
        // match, which is enough to tell a unique country from a missing or ambiguous one.
        var countries = objectSpace
            .GetObjects<Country>()
            .Where(country => Same(country.Code, normalizedCountryCode))
            .Take(2)
            .ToList();

        if (countries.Count != 1)
        {
            result.Warnings.Add($"Država '{normalizedCountryCode}' nije jednoznačno pronađena.");
            return result;
        }

        result.Country = countries[0];

        if (string.IsNullOrWhiteSpace(source.CountyName))
        {
            result.Warnings.Add("Registar nije vratio naziv županije.");
            return result;
        }

        // The criteria keep only counties of the resolved country, so equal county names in other
        // countries cannot cause ambiguity.
        var counties = objectSpace
            .GetObjects<County>(
                DevExpress.Data.Filtering.CriteriaOperator.Parse(
                    "Country = ?",
                    result.Country))
            .Where(county => Same(county.Name, source.CountyName))
            .Take(2)
            .ToList();

        if (counties.Count != 1)
        {
            result.Warnings.Add($"Županija '{source.CountyName}' nije jednoznačno pronađena.");
            return result;
        }

        result.County = counties[0];

        // City and Place are both required; the registry's postal code is only an optional extra
        // filter.
        if (string.IsNullOrWhiteSpace(source.City) || string.IsNullOrWhiteSpace(source.Place))
        {
            result.Warnings.Add("Nedostaje grad ili naselje za siguran odabir poštanskog broja.");
            return result;
        }

        // When the source has no postal code, city and place alone must pick one row. For example,
        // two rows with the same city and place but codes 10000 and 10010 give the "several
        // records" warning rather than a guess.
        var postalCodes = objectSpace
            .GetObjects<PostalCode>(
                DevExpress.Data.Filtering.CriteriaOperator.Parse(
                    "Country = ? AND County = ?",
                    result.Country,
                    result.County))
            .Where(postalCode => Same(postalCode.City, source.City))
            .Where(postalCode => Same(postalCode.Place, source.Place))
            .Where(postalCode =>
                string.IsNullOrWhiteSpace(source.PostalCode) ||
                Same(postalCode.Code, source.PostalCode))
            .Take(2)
            .ToList();

        if (postalCodes.Count == 1)
        {
            result.PostalCode = postalCodes[0];
            result.ResolvedPostalCode = postalCodes[0].Code;
        }
        else
        {
            result.Warnings.Add(
                postalCodes.Count == 0
                    ? "Nije pronađen odgovarajući poštanski broj."
                    : "Više poštanskih zapisa odgovara istoj lokaciji. Potrebna je provjera.");
        }

        return result;
    }

    /// <summary>
    /// Null and whitespace-only values both normalize to the empty string, so two missing values
    /// compare equal.
    /// </summary>
    private static bool Same(string left, string right)
    {
        return string.Equals(
            Normalize(left),
            Normalize(right),
            StringComparison.Ordinal);
    }

    /// <summary>
    /// A null separator array makes Split break on any whitespace, and empty entries are dropped.
    /// For example, "  grad   zagreb " becomes "GRAD ZAGREB".
    /// </summary>
    private static string Normalize(string value)
    {
        if (string.IsNullOrWhiteSpace(value))
        {
            return string.Empty;
        }

        return string.Join(
            " ",
            value.Split(
                    (char[])null,
                    StringSplitOptions.RemoveEmptyEntries)
                .Select(s => s.ToUpperInvariant()));
    }
}
