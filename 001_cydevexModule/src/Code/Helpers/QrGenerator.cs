using System;
using System.IO;
using System.Text;

using DevExpress.BarCodes;
using DevExpress.Drawing;

namespace cydevex.Module.Code.Helpers;

public static class QrGenerator
{
    /// <summary>
    /// Creates a QR barcode image containing the verification URL.
    /// </summary>
    public static string SaveVerificationQrToStream(string baseUrl, string docType, string documentId, string signatureHash, Stream outputStream)
    {
        ArgumentNullException.ThrowIfNull(outputStream);

        // A null baseUrl falls back to localhost. Trailing slashes are trimmed so the path does
        // not start with "//".
        var url = (baseUrl ?? "https://localhost").TrimEnd('/');
        // docType, documentId and signatureHash are inserted without URL escaping, so they must
        // already be URL-safe.
        string plainText = $"{url}/api/documentverify?type={docType}&id={documentId}&sig={signatureHash}";

        // Ako potpis nije valjan (prazni su), QR kod vodi na stranicu za nevaljani potpis
        if (string.IsNullOrWhiteSpace(signatureHash) || string.IsNullOrWhiteSpace(documentId))
        {
            // A missing signature or document id replaces the verification URL entirely, and this
            // fixed text is what gets returned.
            plainText = "https://docverify.example/invalid-signature";
        }

        using var barCode = new BarCode();
        barCode.Symbology = Symbology.QRCode;

        // QR code size, error correction etc.
        barCode.Options.QRCode.CompactionMode = QRCodeCompactionMode.Byte;
        barCode.Options.QRCode.ErrorLevel = QRCodeErrorLevel.L;
        ((BarCodeGeneratorOptions)barCode.Options.QRCode).ShowCodeText = false;
        barCode.Options.QRCode.Version = QRCodeVersion.AutoVersion;

        barCode.CodeText = plainText;

        // Byte compaction encodes the raw UTF-8 bytes of the text
        barCode.CodeBinaryData = Encoding.UTF8.GetBytes(plainText);

        try
        {
            // Position is reset to 0 so the caller can read the PNG from the start, which requires
            // a seekable stream. The encoded text is returned to the caller.
            barCode.Save(outputStream, DXImageFormat.Png);
            outputStream.Position = 0;
            return plainText;
        }
        catch (Exception ex)
        {
            // The original exception type is kept only as InnerException.
            throw new Exception($"QR Generation failed for URL: {plainText}. Error: {ex.Message}", ex);
        }
    }
}
