/*
 * Reads the encryption key and salt from environment variables on every access, with no caching.
 * It throws InvalidOperationException when either variable is unset or empty.
 */
using System;
using System.Text;

namespace cydevex.Module.Code.Helpers {
    public static class EncryptionConfig
    {
        public static string EncryptionKey
        {
            get
            {
                // Dohvaćamo ključ iz systemske varijable
                var key = Environment.GetEnvironmentVariable("ENCRYPTION_KEY");
                if (string.IsNullOrEmpty(key))
                    throw new InvalidOperationException("ENCRYPTION_KEY environment variable is missing.");
                return key;
            }
        }

        public static byte[] Salt
        {
            get
            {
                // Dohvaćamo salt iz systemske varijable
                var saltString = Environment.GetEnvironmentVariable("ENCRYPTION_SALT");
                if (string.IsNullOrEmpty(saltString))
                    throw new InvalidOperationException("ENCRYPTION_SALT environment variable is missing.");

                // Encoding.ASCII replaces any non-ASCII character with '?', so such characters in
                // the salt all produce the same byte.
                return Encoding.ASCII.GetBytes(saltString);
            }
        }
    }
}
