// Stand-in for the vendor's rich-text document server: loads .docx or plain text, replaces text, places pictures and exports a PDF.
using DevExpress.Office;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit {
    public enum DocumentFormat {
        OpenXml,
        Doc,
        Rtf,
        PlainText,
        OpenDocument,
        Html,
        Mht,
        WordML,
        ePub
    }

    public class RichEditDocumentServer : IDisposable {
        public Document Document { get; private set; } = new Document();

        /// <summary>OpenXml is read as a .docx package (body, tables, headers and footers); any other format is read as plain text, one paragraph a line.</summary>
        public void LoadDocument(Stream stream, DocumentFormat format) {
            var document = new Document();
            if (format == DocumentFormat.OpenXml) {
                OpenXmlReader.Read(stream, document);
            } else {
                using var reader = new StreamReader(stream, System.Text.Encoding.UTF8, true, 4096, true);
                var lines = reader.ReadToEnd().Replace("\r\n", "\n").Split('\n');
                document.Paragraphs.AddRange(lines.Select(l => new TextParagraph { Text = l.TrimEnd('\r') }));
                document.Sections.Add(new Section(new PageSetup()));
            }
            Document = document;
        }

        /// <summary>Writes the document as PDF: the body wrapped on the sections' pages, each page with its section's header and footer (a section without its own takes the previous section's), and the pictures over the text.</summary>
        public void ExportToPdf(Stream stream) {
            var sections = new List<SectionLayout>();
            SectionLayout previous = null;
            foreach (var section in Document.Sections) {
                var layout = new SectionLayout { Page = section.Page };
                layout.Header = Part(section.Headers, HeaderFooterType.Odd) ?? previous?.Header;
                layout.FirstHeader = Part(section.Headers, HeaderFooterType.First) ?? previous?.FirstHeader;
                layout.Footer = Part(section.Footers, HeaderFooterType.Odd) ?? previous?.Footer;
                layout.FirstFooter = Part(section.Footers, HeaderFooterType.First) ?? previous?.FirstFooter;
                sections.Add(previous = layout);
            }
            var pictures = Document.Shapes.Select(s => new PdfPicture {
                Data = s.ImageData,
                AnchorParagraph = s.AnchorParagraph,
                Left = s.LeftPoints,
                Top = s.TopPoints,
                Width = s.WidthPoints,
                Height = s.HeightPoints,
                Link = s.Hyperlink?.NavigateUri,
                ToolTip = s.Hyperlink?.ToolTip
            });
            PdfOutput.Write(stream, Document.Paragraphs, sections, pictures);
        }

        static List<TextParagraph> Part(Dictionary<HeaderFooterType, SubDocument> parts, HeaderFooterType type) => parts.TryGetValue(type, out var part) ? part.Paragraphs : null;

        public void Dispose() {
        }
    }
}

namespace DevExpress.XtraRichEdit.Commands {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.XtraRichEdit.Model {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.XtraRichEdit.API.Native {
    using System.Drawing;
    using DevExpress.Drawing;

    [Flags]
    public enum SearchOptions {
        /// <summary>Case-insensitive search.</summary>
        None = 0
    }

    public enum HeaderFooterType { First, Odd, Even }

    public enum ShapeRelativeHorizontalPosition { Page }

    public enum ShapeRelativeVerticalPosition { Page }

    public enum ShapeHorizontalAlignment { None }

    public enum ShapeVerticalAlignment { None }

    public enum TextWrappingType { InFrontOfText }

    /// <summary>A text part of the document: the body or one header or footer.</summary>
    public class SubDocument {
        internal readonly List<TextParagraph> Paragraphs = new List<TextParagraph>();

        /// <summary>Replaces every occurrence within each paragraph's text, so a match split over several runs of the source is found too. A vertical tab in the replacement becomes a line break.</summary>
        public int ReplaceAll(string find, string replaceWith, SearchOptions options) {
            if (string.IsNullOrEmpty(find)) {
                return 0;
            }
            var replacement = (replaceWith ?? "").Replace('\v', '\n');
            var count = 0;
            foreach (var paragraph in Paragraphs) {
                var text = paragraph.Text;
                var index = text.IndexOf(find, StringComparison.OrdinalIgnoreCase);
                if (index < 0) {
                    continue;
                }
                var result = new System.Text.StringBuilder();
                var start = 0;
                while (index >= 0) {
                    result.Append(text, start, index - start).Append(replacement);
                    start = index + find.Length;
                    count++;
                    index = text.IndexOf(find, start, StringComparison.OrdinalIgnoreCase);
                }
                paragraph.Text = result.Append(text, start, text.Length - start).ToString();
            }
            return count;
        }
    }

    public class Document : SubDocument {
        public Document() {
            Shapes = new ShapeCollection(this);
        }

        public DocumentUnit Unit { get; set; } = DocumentUnit.Document;

        public DocumentRange Range => new DocumentRange(new DocumentPosition(0));

        public SectionCollection Sections { get; } = new SectionCollection();

        public ShapeCollection Shapes { get; }

        // Edits apply at once; there is nothing to batch.
        public void BeginUpdate() {
        }

        public void EndUpdate() {
        }
    }

    public class DocumentPosition {
        internal DocumentPosition(int paragraph) {
            Paragraph = paragraph;
        }

        internal int Paragraph { get; }
    }

    public class DocumentRange {
        internal DocumentRange(DocumentPosition start) {
            Start = start;
        }

        public DocumentPosition Start { get; }
    }

    public class SectionCollection : List<Section> {
    }

    public class Section {
        internal readonly Dictionary<HeaderFooterType, SubDocument> Headers = new Dictionary<HeaderFooterType, SubDocument>();
        internal readonly Dictionary<HeaderFooterType, SubDocument> Footers = new Dictionary<HeaderFooterType, SubDocument>();

        internal Section(PageSetup page) {
            Page = page;
        }

        internal PageSetup Page { get; }

        public bool HasHeader(HeaderFooterType type) => Headers.ContainsKey(type);

        public bool HasFooter(HeaderFooterType type) => Footers.ContainsKey(type);

        public SubDocument BeginUpdateHeader(HeaderFooterType type) => Get(Headers, type);

        public void EndUpdateHeader(SubDocument header) {
        }

        public SubDocument BeginUpdateFooter(HeaderFooterType type) => Get(Footers, type);

        public void EndUpdateFooter(SubDocument footer) {
        }

        static SubDocument Get(Dictionary<HeaderFooterType, SubDocument> parts, HeaderFooterType type) {
            if (!parts.TryGetValue(type, out var part)) {
                parts[type] = part = new SubDocument();
            }
            return part;
        }
    }

    public class DocumentImageSource {
        DocumentImageSource(DXImage image) {
            Image = image;
        }

        internal DXImage Image { get; }

        public static DocumentImageSource FromImage(DXImage image) => new DocumentImageSource(image ?? throw new ArgumentNullException(nameof(image)));
    }

    public class ShapeCollection : List<Shape> {
        readonly Document _document;

        internal ShapeCollection(Document document) {
            _document = document;
        }

        /// <summary>Adds a floating picture anchored at the position's paragraph, at the image's own size.</summary>
        public Shape InsertPicture(DocumentPosition position, DocumentImageSource imageSource) {
            var image = imageSource.Image.Image;
            var shape = new Shape(_document, imageSource.Image.Data, position.Paragraph) {
                WidthPoints = image.Width * 72.0 / image.HorizontalResolution,
                HeightPoints = image.Height * 72.0 / image.VerticalResolution
            };
            Add(shape);
            return shape;
        }
    }

    /// <summary>A floating picture. Size and Offset are read and written in the document's Unit; the offset is from the page's top left corner.</summary>
    public class Shape {
        readonly Document _document;

        internal Shape(Document document, byte[] imageData, int anchorParagraph) {
            _document = document;
            ImageData = imageData;
            AnchorParagraph = anchorParagraph;
        }

        internal byte[] ImageData { get; }
        internal int AnchorParagraph { get; }
        internal double WidthPoints, HeightPoints, LeftPoints, TopPoints;

        public SizeF Size {
            get => new SizeF(Units.FromPoints(WidthPoints, _document.Unit), Units.FromPoints(HeightPoints, _document.Unit));
            set {
                WidthPoints = Units.ToPoints(value.Width, _document.Unit);
                HeightPoints = Units.ToPoints(value.Height, _document.Unit);
            }
        }

        public PointF Offset {
            get => new PointF(Units.FromPoints(LeftPoints, _document.Unit), Units.FromPoints(TopPoints, _document.Unit));
            set {
                LeftPoints = Units.ToPoints(value.X, _document.Unit);
                TopPoints = Units.ToPoints(value.Y, _document.Unit);
            }
        }

        public ShapeRelativeHorizontalPosition RelativeHorizontalPosition { get; set; }

        public ShapeRelativeVerticalPosition RelativeVerticalPosition { get; set; }

        public ShapeHorizontalAlignment HorizontalAlignment { get; set; }

        public ShapeVerticalAlignment VerticalAlignment { get; set; }

        public TextWrappingType TextWrapping { get; set; }

        public Hyperlink Hyperlink { get; private set; }

        public Hyperlink AddHyperlink() => Hyperlink = new Hyperlink();
    }

    public class Hyperlink {
        public string NavigateUri { get; set; }

        public string ToolTip { get; set; }
    }
}
