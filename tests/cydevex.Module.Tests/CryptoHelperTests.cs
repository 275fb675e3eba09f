/*
 * Checks the CryptoHelper string encryption. A value encrypted in the current format decrypts back
 * and gets a different ciphertext on each call. Changing one bit of a current-format value makes
 * decryption throw. A value in the legacy format decrypts and ReEncrypt rewrites it once into the
 * current format. The static constructor sets the process-wide key settings before any test in the
 * class calls CryptoHelper.
 */
using System.Security.Cryptography;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

public class CryptoHelperTests
{
    /// <summary>
    /// A static constructor runs before the first test of this class touches CryptoHelper, so every
    /// test sees the same key, legacy passphrase and legacy salt.
    /// </summary>
    static CryptoHelperTests() => TestEncryption.Configure();

    static string EncryptLegacy(string clearText) => TestEncryption.EncryptLegacy(clearText);

    [Fact]
    public void RoundTripsInCurrentFormatWithFreshNonce()
    {
        // The text has non-ASCII letters, so the round trip also checks the text encoding and not
        // only the cipher.
        const string secret = "Tajna vrijednost čćžšđ 123";
        var first = CryptoHelper.Encrypt(secret);
        var second = CryptoHelper.Encrypt(secret);

        Assert.StartsWith(CryptoHelper.CurrentPrefix, first);
        // Two encryptions of the same text differ, so each call adds fresh randomness to its
        // output, and both results still decrypt to the original.
        Assert.NotEqual(first, second);
        Assert.Equal(secret, CryptoHelper.Decrypt(first));
        Assert.Equal(secret, CryptoHelper.Decrypt(second));
        // Null and empty inputs pass through: encrypting null gives null and decrypting an empty
        // string gives an empty string, with no exception.
        Assert.Null(CryptoHelper.Encrypt(null!));
        Assert.Equal("", CryptoHelper.Decrypt(""));
    }

    [Fact]
    public void AlteredValueFailsAuthentication()
    {
        // Removes the format prefix and Base64-decodes the rest, so the test can change the raw
        // packed bytes.
        var packed = Convert.FromBase64String(CryptoHelper.Encrypt("iznos 1000 EUR").Substring(CryptoHelper.CurrentPrefix.Length));
        // Flips the lowest bit of the last byte, so the tampered value differs from the original
        // by exactly one bit.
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
        // ReEncrypt returns a current-format value unchanged, so running a migration twice writes
        // nothing new the second time.
        Assert.Equal(current, CryptoHelper.ReEncrypt(current));
    }
}
