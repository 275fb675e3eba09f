/*
 * Persists a field of type T as an encrypted string. Values become invariant-culture text, or
 * Base64 for byte arrays, before CryptoHelper.Encrypt. Reading reverses this by decrypting and
 * parsing back to T, or to its underlying type when T is nullable.
 */
using System;
using System.Globalization;
using DevExpress.Xpo.Metadata;

namespace cydevex.Module.Code.Helpers {
    /// <summary>
    /// Šifrira vrijednost polja pri spremanju u bazu pomoću CryptoHelper i dešifrira je pri čitanju.
    /// </summary>
    /// <typeparam name="T">Tip vrijednosti polja u aplikaciji.</typeparam>
    public class EncryptedValueConverter<T> : ValueConverter {
        public override Type StorageType => typeof(string);

        public override object ConvertToStorageType(object value) {
            if (value == null) return null;

            string clearText;
            if (value is byte[] bytes) {
                clearText = Convert.ToBase64String(bytes);
            } else {
                clearText = Convert.ToString(value, CultureInfo.InvariantCulture);
            }

            return CryptoHelper.Encrypt(clearText);
        }

        public override object ConvertFromStorageType(object value) {
            if (value == null) return null;

            // A non-string or empty stored value yields default(T), so an empty value read for T
            // string comes back as null.
            if (!(value is string stored) || string.IsNullOrEmpty(stored)) {
                return default(T);
            }

            string clearText = CryptoHelper.Decrypt(stored);

            Type underlyingType = typeof(T);
            Type targetType = Nullable.GetUnderlyingType(underlyingType) ?? underlyingType;

            if (targetType == typeof(byte[])) {
                return Convert.FromBase64String(clearText);
            }

            // Enum.Parse accepts the member name that Convert.ToString wrote and also a numeric
            // string.
            if (targetType.IsEnum) {
                return Enum.Parse(targetType, clearText);
            }

            if (targetType == typeof(DateTimeOffset)) {
                return DateTimeOffset.Parse(clearText, CultureInfo.InvariantCulture);
            }

            if (targetType == typeof(TimeSpan)) {
                return TimeSpan.Parse(clearText, CultureInfo.InvariantCulture);
            }

            if (targetType == typeof(Guid)) {
                return Guid.Parse(clearText);
            }

            // Other types such as int, decimal or DateTime go through Convert.ChangeType with the
            // same invariant culture used when writing, so decimal separators survive the round
            // trip.
            return Convert.ChangeType(clearText, targetType, CultureInfo.InvariantCulture);
        }
    }
}
