using System;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Text;

namespace cydevex.Module.Code.Helpers {
    public static class CryptoHelper {
        /// Prefiks novog formata: nonce(12) + tag(16) + ciphertext, sve u Base64
        public const string CurrentPrefix = "enc2:";
        /// Postavka (Encryption:Key): 32 slučajna bajta u Base64, npr. izlaz `openssl rand -base64 32`
        public const string KeySetting = "Encryption:Key";
        /// Postavke za stari format
        public const string LegacyPassphraseSetting = "Encryption:LegacyPassphrase";
        public const string LegacySaltSetting = "Encryption:LegacySalt";

        const int NonceSize = 12;
        const int TagSize = 16;
        const int KeySize = 32;

        static readonly object Sync = new object();

        /// <summary>
        /// Volatile so a thread seeing true also sees the fields written under the lock before it.
        /// </summary>
        static volatile bool _configured;
        static byte[] _key;
        static string _legacyPassphrase;
        static byte[] _legacySalt;
        static Func<string> _keyProvider;

        /// <summary>
        /// Učitava postavke enkripcije preko zadane funkcije za čitanje postavki.
        /// </summary>
        /// <param name="getSetting">Vraća vrijednost postavke ili null ako nije postavljena.</param>
        /// <param name="requireKey">Ako ključ nedostaje, baca InvalidOperationException.</param>
        /// <param name="developmentDefaults">Ne koristi se.</param>
        public static void Configure(Func<string, string> getSetting, bool requireKey = false, bool developmentDefaults = false) {
            ArgumentNullException.ThrowIfNull(getSetting);

            string keyValue = Blank(getSetting(KeySetting));
            string legacyPassphrase = Blank(getSetting(LegacyPassphraseSetting));
            string legacySalt = Blank(getSetting(LegacySaltSetting));

            byte[] key = ParseKey(keyValue);
            // With requireKey false a missing key is allowed here and only fails later in
            // RequireKey, unless a key provider supplies one.
            if (key == null && requireKey) {
                throw new InvalidOperationException(
                    $"The data encryption key is not set. Set the environment variable Encryption__Key (setting {KeySetting}) to 32 random bytes in Base64, e.g. from: openssl rand -base64 32");
            }

            lock (Sync) {
                _key = key;
                _legacyPassphrase = legacyPassphrase;
                // The salt is used as its ASCII bytes, not decoded from Base64.
                _legacySalt = legacySalt == null ? null : Encoding.ASCII.GetBytes(legacySalt);
                _configured = true;
            }
        }

        /// <summary>
        /// Postavlja izvor iz kojeg se ključ dohvaća kad nije postavljen (npr. s poslužitelja nakon prijave).
        /// </summary>
        public static void UseKeyProvider(Func<string> fetchKey) {
            ArgumentNullException.ThrowIfNull(fetchKey);
            lock (Sync) {
                _keyProvider = fetchKey;
            }
        }

        /// <summary>Key in Base64, for sending to the client over TLS on login.</summary>
        public static string GetKeyForClient() {
            return Convert.ToBase64String(RequireKey());
        }

        /// <summary>True if the process can also decrypt the old format (passphrase and salt are set).</summary>
        public static bool CanReadLegacy {
            get { EnsureConfigured(); return _legacyPassphrase != null && _legacySalt != null; }
        }

        /// <summary>True if the stored value is already in the new format.</summary>
        public static bool IsCurrentFormat(string storedValue) {
            // Ordinal comparison so the prefix check does not depend on culture.
            return storedValue != null && storedValue.StartsWith(CurrentPrefix, StringComparison.Ordinal);
        }

        /// <summary>Encrypts in the new format (AES-256-GCM): Base64(nonce ‖ tag ‖ ciphertext), prefix "enc2:".</summary>
        public static string Encrypt(string clearText) {
            // Null and empty strings are stored as given, unencrypted, and Decrypt returns them
            // unchanged.
            if (string.IsNullOrEmpty(clearText)) return clearText;

            byte[] key = RequireKey();
            byte[] plainBytes = Encoding.UTF8.GetBytes(clearText);
            // Layout is nonce 12, tag 16, ciphertext of plain length, e.g. 5 UTF-8 bytes give 33
            // bytes before Base64.
            var packed = new byte[NonceSize + TagSize + plainBytes.Length];
            Span<byte> nonce = packed.AsSpan(0, NonceSize);
            Span<byte> tag = packed.AsSpan(NonceSize, TagSize);
            Span<byte> cipher = packed.AsSpan(NonceSize + TagSize);

            // A new random 12-byte nonce per value; reusing a nonce with the same key would break
            // GCM.
            RandomNumberGenerator.Fill(nonce);
            using (var gcm = new AesGcm(key, TagSize)) {
                gcm.Encrypt(nonce, plainBytes, cipher, tag);
            }

            return CurrentPrefix + Convert.ToBase64String(packed);
        }

        /// <summary>Decrypts both formats. Values without the prefix are treated as the old format.</summary>
        public static string Decrypt(string storedValue) {
            if (string.IsNullOrEmpty(storedValue)) return storedValue;

            // Any non-empty value without "enc2:" goes to the old format, including plain text,
            // which then fails Base64 or padding checks.
            if (!IsCurrentFormat(storedValue)) {
                return DecryptLegacy(storedValue);
            }

            return DecryptCurrent(storedValue);
        }

        /// <summary>
        /// Converts a value stored in the old format to the new format; values already in the new format are returned unchanged.
        /// </summary>
        public static string ReEncrypt(string storedValue) {
            if (string.IsNullOrEmpty(storedValue) || IsCurrentFormat(storedValue)) return storedValue;
            // Converting needs both the old settings and the new key.
            return Encrypt(DecryptLegacy(storedValue));
        }

        static string DecryptCurrent(string storedValue) {
            byte[] key = RequireKey();
            byte[] packed = Convert.FromBase64String(storedValue.Substring(CurrentPrefix.Length));
            if (packed.Length < NonceSize + TagSize) {
                throw new CryptographicException("The encrypted value is too short.");
            }

            // Decrypt throws if the tag does not match, so a wrong key or altered value fails
            // instead of returning garbage.
            var plain = new byte[packed.Length - NonceSize - TagSize];
            using (var gcm = new AesGcm(key, TagSize)) {
                gcm.Decrypt(packed.AsSpan(0, NonceSize), packed.AsSpan(NonceSize + TagSize), packed.AsSpan(NonceSize, TagSize), plain);
            }

            return Encoding.UTF8.GetString(plain);
        }

        static string DecryptLegacy(string storedValue) {
            EnsureConfigured();
            string passPhrase = _legacyPassphrase;
            byte[] salt = _legacySalt;
            if (passPhrase == null || salt == null) {
                throw new InvalidOperationException(
                    $"A value in the old encryption format was found, but {LegacyPassphraseSetting} and {LegacySaltSetting} are not set. " +
                    "Set them (environment variables Encryption__LegacyPassphrase and Encryption__LegacySalt) and run the re-encryption: cydevex-server --reencrypt");
            }

            byte[] cipherBytes = Convert.FromBase64String(storedValue);
            // The old format derives a 48-byte block: the first 32 bytes are the AES key, the last
            // 16 the IV. Changing iterations, hash or salt makes old values unreadable.
            byte[] keyAndIV = Rfc2898DeriveBytes.Pbkdf2(passPhrase, salt, 1000, HashAlgorithmName.SHA1, KeySize + 16);

            using (var aes = Aes.Create()) {
                aes.Key = keyAndIV.AsSpan(0, KeySize).ToArray();
                aes.IV = keyAndIV.AsSpan(KeySize).ToArray();
                using (var decryptor = aes.CreateDecryptor()) {
                    byte[] clearBytes = decryptor.TransformFinalBlock(cipherBytes, 0, cipherBytes.Length);
                    // Old values decode as UTF-16, unlike the new format's UTF-8.
                    return Encoding.Unicode.GetString(clearBytes);
                }
            }
        }

        static byte[] RequireKey() {
            EnsureConfigured();
            if (_key != null) return _key;

            // The provider is called at most once successfully; a failed or null fetch leaves the
            // key unset so the next call tries again.
            lock (Sync) {
                if (_key == null && _keyProvider != null) {
                    _key = ParseKey(_keyProvider());
                }
            }

            byte[] key = _key;
            if (key == null) {
                if (_keyProvider != null) {
                    throw new InvalidOperationException("The data encryption key could not be fetched from the server. Sign in again or check the connection.");
                }

                throw new InvalidOperationException($"The data encryption key is not set. Set the environment variable Encryption__Key (setting {KeySetting}).");
            }

            return key;
        }

        static void EnsureConfigured() {
            // Without an explicit Configure, settings come from environment variables with ":"
            // replaced by "__", e.g. Encryption__Key.
            if (_configured) return;
            // Bez izričitog Configure() postavke se čitaju iz varijabli okoline.
            Configure(name => Environment.GetEnvironmentVariable(name.Replace(":", "__")), requireKey: false, developmentDefaults: false);
        }

        static byte[] ParseKey(string value) {
            value = Blank(value);
            if (value == null) return null;

            byte[] bytes;
            try {
                bytes = Convert.FromBase64String(value);
            } catch (FormatException) {
                throw new InvalidOperationException($"{KeySetting} is not valid Base64.");
            }

            // Exactly 32 bytes is required for AES-256; a 16 or 24-byte key is rejected even
            // though AES accepts it.
            if (bytes.Length != KeySize) {
                throw new InvalidOperationException($"{KeySetting} must be {KeySize} bytes (Base64 of 32 random bytes); it is {bytes.Length}.");
            }

            return bytes;
        }

        static string Blank(string value) {
            return string.IsNullOrWhiteSpace(value) ? null : value.Trim();
        }
    }
}
