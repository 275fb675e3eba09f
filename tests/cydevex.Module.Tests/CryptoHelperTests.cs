using System.Security.Cryptography;
using System.Text;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

public class CryptoHelperTests
{
    const string LegacyPassphrase = "stara-lozinka";
    const string LegacySalt = "sol-za-stari-format";
    static readonly string Key = Convert.ToBase64String(Enumerable.Range(1, 32).Select(i => (byte)i).ToArray());

    static CryptoHelperTests() =>
        CryptoHelper.Configure(name => name switch {
            CryptoHelper.KeySetting => Key,
            CryptoHelper.LegacyPassphraseSetting => LegacyPassphrase,
            CryptoHelper.LegacySaltSetting => LegacySalt,
            _ => null!
        }, requireKey: true);

    // The previous format as it was written: PBKDF2-SHA1 (1000 rounds) gives key and IV, AES-CBC over UTF-16 text.
    static string EncryptLegacy(string clearText)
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

    [Fact]
    public void RoundTripsInCurrentFormatWithFreshNonce()
    {
        const string secret = "Tajna vrijednost čćžšđ 123";
        var first = CryptoHelper.Encrypt(secret);
        var second = CryptoHelper.Encrypt(secret);

        Assert.StartsWith(CryptoHelper.CurrentPrefix, first);
        Assert.NotEqual(first, second);
        Assert.Equal(secret, CryptoHelper.Decrypt(first));
        Assert.Equal(secret, CryptoHelper.Decrypt(second));
        Assert.Null(CryptoHelper.Encrypt(null!));
        Assert.Equal("", CryptoHelper.Decrypt(""));
    }

    [Fact]
    public void AlteredValueFailsAuthentication()
    {
        var packed = Convert.FromBase64String(CryptoHelper.Encrypt("iznos 1000 EUR").Substring(CryptoHelper.CurrentPrefix.Length));
        packed[packed.Length - 1] ^= 0x01;

        Assert.ThrowsAny<CryptographicException>(() => CryptoHelper.Decrypt(CryptoHelper.CurrentPrefix + Convert.ToBase64String(packed)));
    }

    [Fact]
    public void ReadsLegacyFormatAndReEncryptsItToCurrentFormat()
    {
        var legacy = EncryptLegacy("client-secret-42");

        Assert.False(CryptoHelper.IsCurrentFormat(legacy));
        Assert.Equal("client-secret-42", CryptoHelper.Decrypt(legacy));

        var current = CryptoHelper.ReEncrypt(legacy);
        Assert.True(CryptoHelper.IsCurrentFormat(current));
        Assert.Equal("client-secret-42", CryptoHelper.Decrypt(current));
        Assert.Equal(current, CryptoHelper.ReEncrypt(current));
    }
}
