using System;

namespace cydevex.Module.Code.Helpers;

/// <summary>
/// Resolves a required configuration or environment-variable value, failing fast with a
/// message that names the setting and the environment variable that can supply it.
/// </summary>
public static class RequiredSetting
{
    public static string Get(string? value, string name)
    {
        // Whitespace-only counts as missing. Colons become "__" in the variable name, so
        // "Encryption:LegacySalt" is reported as Encryption__LegacySalt.
        if (string.IsNullOrWhiteSpace(value))
            throw new InvalidOperationException(
                $"Setting {name} is not set. On the server set the environment variable {name.Replace(":", "__")}.");

        return value;
    }
}
