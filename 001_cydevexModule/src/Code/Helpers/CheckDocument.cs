/*
 * Maps a file name's extension to the rich-edit document format used to load it. Open XML is the
 * default when the name is blank, has no extension or has an extension not listed.
 */
using System;

namespace cydevex.Module.Code.Helpers {
    public static class CheckDocument {
        public static DevExpress.XtraRichEdit.DocumentFormat GetDocumentFormat(string fileName) {
            if (string.IsNullOrWhiteSpace(fileName)) {
                return DevExpress.XtraRichEdit.DocumentFormat.OpenXml;
            }
            // GetExtension keeps the dot and lower-casing makes the match case-insensitive, so
            // Report.DOCX yields .docx. A name without an extension yields an empty string and
            // falls to the default arm.
            var extension = global::System.IO.Path.GetExtension(fileName).ToLowerInvariant();
            return extension switch {
                ".docx" => DevExpress.XtraRichEdit.DocumentFormat.OpenXml,
                ".docm" => DevExpress.XtraRichEdit.DocumentFormat.OpenXml,
                ".dotx" => DevExpress.XtraRichEdit.DocumentFormat.OpenXml,
                ".dotm" => DevExpress.XtraRichEdit.DocumentFormat.OpenXml,
                ".doc" => DevExpress.XtraRichEdit.DocumentFormat.Doc,
                ".dot" => DevExpress.XtraRichEdit.DocumentFormat.Doc,
                ".rtf" => DevExpress.XtraRichEdit.DocumentFormat.Rtf,
                ".txt" => DevExpress.XtraRichEdit.DocumentFormat.PlainText,
                ".odt" => DevExpress.XtraRichEdit.DocumentFormat.OpenDocument,
                ".html" => DevExpress.XtraRichEdit.DocumentFormat.Html,
                ".htm" => DevExpress.XtraRichEdit.DocumentFormat.Html,
                ".mht" => DevExpress.XtraRichEdit.DocumentFormat.Mht,
                ".xml" => DevExpress.XtraRichEdit.DocumentFormat.WordML,
                ".epub" => DevExpress.XtraRichEdit.DocumentFormat.ePub,
                _ => DevExpress.XtraRichEdit.DocumentFormat.OpenXml,
            };
        }
    }
}
