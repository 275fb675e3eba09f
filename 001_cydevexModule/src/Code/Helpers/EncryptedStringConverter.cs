/*
 * XPO value converter that keeps a property as encrypted text. CryptoHelper encrypts on write and
 * decrypts on read, and non-string values reach it as null.
 */
using System;
using DevExpress.Xpo.Metadata;

namespace cydevex.Module.Code.Helpers {
   public class EncryptedStringConverter : ValueConverter {
    public override Type StorageType => typeof(string);

    public override object ConvertFromStorageType(object value) {
        return CryptoHelper.Decrypt(value as string);
    }

    public override object ConvertToStorageType(object value) {
        return CryptoHelper.Encrypt(value as string);
    }
}
}
