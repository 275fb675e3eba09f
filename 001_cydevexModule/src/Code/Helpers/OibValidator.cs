using System.Linq;

namespace cydevex.Module.Code.Helpers;

/// <summary>
/// Croatian personal identification number (OIB) validator (ISO 7064, MOD 11-10).
/// </summary>
public static class OibValidator
{
    /// <summary>
    /// Normalizes an OIB value by removing whitespace and the optional "HR" prefix.
    /// </summary>
    public static string NormalizeOib(string? oib)
    {
        if (string.IsNullOrWhiteSpace(oib))
        {
            return string.Empty;
        }

        // Whitespace anywhere is removed and the text upper-cased before the prefix check, so " hr
        // 123 " becomes "123".
        var normalized = new string(oib.Where(c => !char.IsWhiteSpace(c)).ToArray()).ToUpperInvariant();
        if (normalized.StartsWith("HR", global::System.StringComparison.Ordinal))
        {
            normalized = normalized.Substring(2);
        }

        return normalized;
    }

    /// <summary>
    /// Validates the Croatian OIB (ISO 7064, MOD 11-10).
    /// </summary>
    public static bool IsValidOib(string? oib)
    {
        var normalized = NormalizeOib(oib);
        if (normalized.Length != 11)
        {
            return false;
        }

        if (!normalized.All(c => c >= '0' && c <= '9'))
        {
            return false;
        }

        // The running value starts at 10. Each of the first ten digits is added modulo 10, with 0
        // replaced by 10, and the result is doubled modulo 11.
        int a = 10;
        for (int i = 0; i < 10; i++)
        {
            a += normalized[i] - '0';
            a %= 10;
            if (a == 0)
            {
                a = 10;
            }
            a *= 2;
            a %= 11;
        }

        // A remainder of 1 would give 10, which maps to check digit 0.
        int checkSum = 11 - a;
        if (checkSum == 10)
        {
            checkSum = 0;
        }

        return checkSum == normalized[10] - '0';
    }
}
