using System.Security.Cryptography;
using System.Text;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

/// <summary>The one encryption setting of the test run (CryptoHelper keeps it per process).</summary>
static class TestEncryption
{
    public const string LegacyPassphrase = "stara-lozinka";
    public const string LegacySalt = "sol-za-stari-format";
    public static readonly string Key = Convert.ToBase64String(Enumerable.Range(1, 32).Select(i => (byte)i).ToArray());

    public static void Configure() =>
        CryptoHelper.Configure(name => name switch {
            CryptoHelper.KeySetting => Key,
            CryptoHelper.LegacyPassphraseSetting => LegacyPassphrase,
            CryptoHelper.LegacySaltSetting => LegacySalt,
            _ => null!
        }, requireKey: true);

    // The previous format as it was written: PBKDF2-SHA1 (1000 rounds) gives key and IV, AES-CBC over UTF-16 text.
    public static string EncryptLegacy(string clearText)
    {
        using var kdf = new Rfc2898DeriveBytes(LegacyPassphrase, Encoding.ASCII.GetBytes(LegacySalt), 1000, HashAlgorithmName.SHA1);
        var keyAndIv = kdf.GetBytes(48);
        using var aes = Aes.Create();
        aes.Key = keyAndIv.Take(32).ToArray();
        aes.IV = keyAndIv.Skip(32).ToArray();
        var plain = Encoding.Unicode.GetBytes(clearText);
        using var encryptor = aes.CreateEncryptor();
        return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length));
    }
}
