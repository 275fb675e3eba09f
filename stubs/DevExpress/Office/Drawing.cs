// Stand-in for the vendor's drawing primitives (DevExpress.Drawing): font styles, image formats and an image over System.Drawing.
namespace DevExpress.Drawing {
    [Flags]
    public enum DXFontStyle {
        Regular = 0,
        Bold = 1,
        Strikeout = 8
    }

    public enum DXImageFormat {
        Png
    }

    /// <summary>An image read from a stream. The encoded bytes are kept so a document can embed them as they are.</summary>
    public class DXImage : IDisposable {
        DXImage(byte[] data) {
            Data = data;
            Image = System.Drawing.Image.FromStream(new MemoryStream(data));
        }

        internal System.Drawing.Image Image { get; private set; }

        internal byte[] Data { get; }

        public static DXImage FromStream(Stream stream) {
            var copy = new MemoryStream();
            stream.CopyTo(copy);
            return new DXImage(copy.ToArray());
        }

        public void Dispose() {
            Image?.Dispose();
            Image = null;
        }
    }
}
