/*
 * Converts the court register's company-detail JSON into a CompanyLookupResult. It reads top-level
 * identifiers and the nested tvrtka, skracena_tvrtka and sjediste objects through GetObject and
 * GetString. These helpers return default or null rather than throwing for missing or wrong-typed
 * properties, so an absent section just leaves its fields null. Mapping fails only for a
 * non-object root, or when both the full name and the registration number are missing. Found is
 * always true, the country is fixed to HR, and tax ID validity is computed locally with
 * OibValidator.
 */
using cydevex.Module.Code.Helpers;
using cydevex.Module.Services.Models;
using System;
using System.Text.Json;

namespace cydevex.Module.Services.CompanyLookup;

public static class CroatianCompanyLookupMapper
{
    public static CompanyLookupResult Map(JsonDocument document)
    {
        ArgumentNullException.ThrowIfNull(document);

        var root = document.RootElement;

        if (root.ValueKind != JsonValueKind.Object)
        {
            throw new JsonException(
                "Neočekivan JSON format Sudskog registra.");
        }

        // A missing section yields a default JsonElement whose kind is Undefined, and GetString on
        // it returns null, so later reads need no null checks.
        var company = GetObject(root, "tvrtka");
        var shortCompany = GetObject(root, "skracena_tvrtka");
        var seat = GetObject(root, "sjediste");

        var taxId =
            GetString(root, "potpuni_oib") ??
            GetString(root, "oib");

        // The full form is preferred; otherwise the short number is left-padded to nine digits.
        // For example, a numeric mbs of 80000001 is read as raw text "80000001" and becomes
        // "080000001".
        var registrationNumber =
            GetString(root, "potpuni_mbs") ??
            GetString(root, "mbs")?.PadLeft(9, '0');

        var fullName =
            GetString(company, "ime");

        var shortName =
            GetString(shortCompany, "ime");

        // Either the name or the registration number alone is enough to accept the response.
        if (string.IsNullOrWhiteSpace(fullName) &&
            string.IsNullOrWhiteSpace(registrationNumber))
        {
            throw new JsonException(
                "Odgovor Sudskog registra ne sadrži podatke o tvrtki.");
        }

        var street =
            GetString(seat, "ulica");

        var houseNumber =
            GetString(seat, "kucni_broj");

        var houseNumberSuffix =
            GetString(seat, "kucni_podbroj");

        var address = BuildAddress(
            street,
            houseNumber,
            houseNumberSuffix);

        // Takes the adresa of the first element that has a non-blank one; elements that are not
        // objects yield null and are skipped.
        string? email = null;

        if (root.TryGetProperty("email_adrese", out var emailAddresses) &&
            emailAddresses.ValueKind == JsonValueKind.Array)
        {
            foreach (var emailElement in emailAddresses.EnumerateArray())
            {
                email = GetString(emailElement, "adresa");

                if (!string.IsNullOrWhiteSpace(email))
                {
                    break;
                }
            }
        }

        // CompanyName prefers the short name and falls back to the full one, and Place falls back
        // to a settlement given outside the code list.
        return new CompanyLookupResult
        {
            Found =
                true,

            IsValidTaxId =
                OibValidator.IsValidOib(taxId),

            TaxId =
                taxId,

            RegistrationNumber =
                registrationNumber,

            CompanyName =
                shortName ?? fullName,

            FullCompanyName =
                fullName,

            CountryCode =
                "HR",

            Address =
                address,

            CountyName =
                GetString(seat, "naziv_zupanije"),

            City =
                GetString(seat, "naziv_opcine"),

            Place =
                GetString(seat, "naziv_naselja") ??
                GetString(seat, "naselje_van_sifrarnika"),

            PostalCode =
                GetString(seat, "postanski_broj"),

            Email =
                email,

            Source =
                "Sudski registar RH",

            RetrievedOn =
                DateTime.UtcNow
        };
    }

    /// <summary>
    /// Returns the named child only when both the element and the child are JSON objects; any other
    /// case gives the default element.
    /// </summary>
    private static JsonElement GetObject(
        JsonElement element,
        string propertyName)
    {
        if (element.ValueKind == JsonValueKind.Object &&
            element.TryGetProperty(
                propertyName,
                out var child) &&
            child.ValueKind == JsonValueKind.Object)
        {
            return child;
        }

        return default;
    }

    /// <summary>
    /// Strings are returned as-is and numbers as their raw JSON text (for example 10000 becomes
    /// "10000"). Booleans, arrays, objects and explicit nulls give null.
    /// </summary>
    private static string? GetString(
        JsonElement element,
        string propertyName)
    {
        if (element.ValueKind != JsonValueKind.Object ||
            !element.TryGetProperty(
                propertyName,
                out var child) ||
            child.ValueKind == JsonValueKind.Null)
        {
            return null;
        }

        return child.ValueKind switch
        {
            JsonValueKind.String =>
                child.GetString(),

            JsonValueKind.Number =>
                child.GetRawText(),

            _ =>
                null
        };
    }

    /// <summary>
    /// The suffix is appended to the number without a space. For example, "Glavna", "12", " b"
    /// gives "12b" and then "Glavna 12b". All-null or blank parts give null instead of an empty
    /// string.
    /// </summary>
    private static string? BuildAddress(
        string? street,
        string? number,
        string? suffix)
    {
        var houseNumber =
            (number + suffix?.Trim()).Trim();

        var address =
            (street?.Trim() + " " + houseNumber).Trim();

        return string.IsNullOrWhiteSpace(address)
            ? null
            : address;
    }
}
