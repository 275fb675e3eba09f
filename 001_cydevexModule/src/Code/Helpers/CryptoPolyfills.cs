/*
 * AesGcm exposes span-based Encrypt and Decrypt that run GCM over BouncyCastle's AesEngine. The
 * engine works on one buffer that holds the ciphertext followed by the tag. Run builds a new
 * cipher for each call from the cloned key and the tag size. Decrypt turns a tag mismatch into a
 * CryptographicException. Pbkdf2 is a static wrapper around the framework's Rfc2898DeriveBytes
 * constructor.
 */
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Modes;
using Org.BouncyCastle.Crypto.Parameters;

// net48 has neither AesGcm nor Rfc2898DeriveBytes.Pbkdf2: these stand in for them where CryptoHelper
// calls them, AES-GCM handing on to BouncyCastle.
namespace cydevex.Module.Code.Helpers
{
    internal sealed class AesGcm : global::System.IDisposable
    {
        private readonly byte[] _key;
        private readonly int _tagSize;

        public AesGcm(byte[] key, int tagSizeInBytes)
        {
            // The key is cloned, so later changes to the caller's array have no effect here, and
            // Dispose clears only this copy.
            _key = (byte[])key.Clone();
            _tagSize = tagSizeInBytes;
        }

        public void Encrypt(global::System.ReadOnlySpan<byte> nonce, global::System.ReadOnlySpan<byte> plaintext,
            global::System.Span<byte> ciphertext, global::System.Span<byte> tag)
        {
            // BouncyCastle writes the ciphertext and then the tag. For example, a 10-byte
            // plaintext with a 16-byte tag gives 26 bytes: bytes 0–9 go to ciphertext and bytes
            // 10–25 go to tag.
            var output = Run(true, nonce, plaintext.ToArray());
            output.AsSpan(0, plaintext.Length).CopyTo(ciphertext);
            output.AsSpan(plaintext.Length, _tagSize).CopyTo(tag);
        }

        public void Decrypt(global::System.ReadOnlySpan<byte> nonce, global::System.ReadOnlySpan<byte> ciphertext,
            global::System.ReadOnlySpan<byte> tag, global::System.Span<byte> plaintext)
        {
            // GCM decryption takes ciphertext and tag as one input, so both are joined in that
            // order before Run.
            var input = new byte[ciphertext.Length + tag.Length];
            ciphertext.CopyTo(input);
            tag.CopyTo(input.AsSpan(ciphertext.Length));
            byte[] output;
            try
            {
                // DoFinal inside Run checks the tag and throws InvalidCipherTextException when it
                // does not match.
                output = Run(false, nonce, input);
            }
            catch (InvalidCipherTextException ex)
            {
                // The same failure .NET's AesGcm reports for a wrong key or an altered value.
                throw new global::System.Security.Cryptography.CryptographicException("The authentication tag does not match.", ex);
            }
            // On decryption the output size leaves out the tag, so output holds exactly
            // ciphertext.Length plaintext bytes.
            output.AsSpan(0, ciphertext.Length).CopyTo(plaintext);
        }

        private byte[] Run(bool encrypt, global::System.ReadOnlySpan<byte> nonce, byte[] input)
        {
            var cipher = new GcmBlockCipher(new AesEngine());
            // AeadParameters takes the tag length in bits, so a 16-byte tag becomes 128.
            cipher.Init(encrypt, new AeadParameters(new KeyParameter(_key), _tagSize * 8, nonce.ToArray()));
            var output = new byte[cipher.GetOutputSize(input.Length)];
            // ProcessBytes may hold bytes back, such as the tag while decrypting. DoFinal writes
            // the rest starting at the offset ProcessBytes returned.
            int length = cipher.ProcessBytes(input, 0, input.Length, output, 0);
            cipher.DoFinal(output, length);
            return output;
        }

        /// <summary>
        /// Only the cloned key is zeroed. Run reads _key, so it should not be called after Dispose.
        /// </summary>
        public void Dispose() => global::System.Array.Clear(_key, 0, _key.Length);
    }

    internal static class Rfc2898DeriveBytes
    {
        public static byte[] Pbkdf2(string password, byte[] salt, int iterations,
            global::System.Security.Cryptography.HashAlgorithmName hashAlgorithm, int outputLength)
        {
            // The using disposes the derive-bytes instance once GetBytes has returned outputLength
            // bytes.
            using var kdf = new global::System.Security.Cryptography.Rfc2898DeriveBytes(password, salt, iterations, hashAlgorithm);
            return kdf.GetBytes(outputLength);
        }
    }
}
