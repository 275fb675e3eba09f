/*
 * Stores a Color as its 32-bit ARGB integer, with Color.Empty persisted as null and null read back
 * as Color.Empty.
 */
using System;
using System.Drawing;

namespace cydevex.Module.Code.Helpers {
    public class ColorValueConverter : DevExpress.Xpo.Metadata.ValueConverter {
        public override Type StorageType => typeof(int);

        public override object ConvertFromStorageType(object obj) {
            if (obj == null) return Color.Empty;
            return Color.FromArgb((int)obj);
        }

        public override object ConvertToStorageType(object obj) {
            if (obj == null || (Color)obj == Color.Empty) return null;
            return ((Color)obj).ToArgb();
        }
    }
}
