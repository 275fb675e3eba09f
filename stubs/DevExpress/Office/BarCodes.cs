// Stand-in for the vendor's bar code generator: QR codes drawn by QRCoder and saved as PNG.
using DevExpress.Drawing;
using QRCoder;

namespace DevExpress.BarCodes {
    public enum Symbology {
        QRCode
    }

    public enum QRCodeCompactionMode {
        Byte
    }

    public enum QRCodeErrorLevel {
        L
    }

    public enum QRCodeVersion {
        AutoVersion
    }

    public class BarCodeGeneratorOptions {
        public bool ShowCodeText { get; set; } = true;
    }

    public class QRCodeOptions : BarCodeGeneratorOptions {
        public QRCodeCompactionMode CompactionMode { get; set; }

        public QRCodeErrorLevel ErrorLevel { get; set; }

        public QRCodeVersion Version { get; set; }
    }

    public class BarCodeOptions {
        public QRCodeOptions QRCode { get; } = new QRCodeOptions();
    }

    public class BarCode : IDisposable {
        /// <summary>Pixels drawn for one module of the code.</summary>
        const int ModulePixels = 10;

        public Symbology Symbology { get; set; }

        public BarCodeOptions Options { get; } = new BarCodeOptions();

        public string CodeText { get; set; }

        /// <summary>The bytes encoded in byte compaction; CodeText's UTF-8 bytes when not set.</summary>
        public byte[] CodeBinaryData { get; set; }

        /// <summary>Writes the QR code of the data as a PNG image (no text line is drawn under it).</summary>
        public void Save(Stream stream, DXImageFormat format) {
            var data = CodeBinaryData ?? System.Text.Encoding.UTF8.GetBytes(CodeText ?? "");
            using var generator = new QRCodeGenerator();
            using var code = generator.CreateQrCode(data, QRCodeGenerator.ECCLevel.L);
            var png = new PngByteQRCode(code).GetGraphic(ModulePixels);
            stream.Write(png, 0, png.Length);
        }

        public void Dispose() {
        }
    }
}
