// Stand-in for the vendor's PDF export: lays the plain text model out on pages with PDFsharp (text wrapped, headers, footers, table rows, pictures with links).
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace DevExpress.Office {
    /// <summary>The page setup of one section and the header and footer text its pages show.</summary>
    sealed class SectionLayout {
        public PageSetup Page = new PageSetup();
        public List<TextParagraph> FirstHeader, Header, FirstFooter, Footer;
    }

    /// <summary>A picture placed on the page of its anchor paragraph, position and size in points from the page's top left corner.</summary>
    sealed class PdfPicture {
        public byte[] Data;
        public int AnchorParagraph;
        public double Left, Top, Width, Height;
        public string Link, ToolTip;
    }

    sealed class PdfOutput {
        const double CellPadding = 2;

        readonly PdfDocument _pdf = new PdfDocument();
        readonly Dictionary<(double, bool), XFont> _fonts = new Dictionary<(double, bool), XFont>();
        readonly Dictionary<int, int> _paragraphPages = new Dictionary<int, int>();
        XGraphics _gfx;
        SectionLayout _section;
        int _sectionFirstPage;
        double _y, _bottom;

        public static void Write(Stream stream, IReadOnlyList<TextParagraph> body, IReadOnlyList<SectionLayout> sections, IEnumerable<PdfPicture> pictures) {
            FontResolver.Register();
            if (sections.Count == 0) {
                sections = new[] { new SectionLayout() };
            }
            var output = new PdfOutput();
            output.WriteBody(body, sections);
            output.WritePictures(pictures);
            output._pdf.Save(stream, false);
        }

        void WriteBody(IReadOnlyList<TextParagraph> body, IReadOnlyList<SectionLayout> sections) {
            var previousWasRow = false;
            for (var i = 0; i < body.Count; i++) {
                var paragraph = body[i];
                var section = sections[Math.Min(paragraph.Section, sections.Count - 1)];
                if (_gfx == null || section != _section) {
                    // A new section starts on a new page.
                    _section = section;
                    _sectionFirstPage = _pdf.PageCount;
                    NewPage();
                }
                var left = _section.Page.Left;
                var right = _section.Page.Width - _section.Page.Right;
                _paragraphPages[i] = _pdf.PageCount - 1;
                if (paragraph.IsRow) {
                    _y = WriteRow(paragraph, left, right, _y, true, true);
                } else {
                    if (previousWasRow) {
                        _y += 4;
                    }
                    var parts = paragraph.Text.Split('\f');
                    for (var p = 0; p < parts.Length; p++) {
                        if (p > 0) {
                            NewPage();
                        }
                        _y = WriteLines(paragraph, parts[p], left, right, _y, true, true);
                    }
                    _y += paragraph.FontSize * 0.35;
                }
                previousWasRow = paragraph.IsRow;
            }
            if (_gfx == null) {
                _section = sections[0];
                NewPage();
            }
            _gfx.Dispose();
        }

        /// <summary>Starts a page of the current section with its header and footer; the body runs from below the header (or the top margin) to above the footer (or the bottom margin).</summary>
        void NewPage() {
            _gfx?.Dispose();
            var setup = _section.Page;
            var page = _pdf.AddPage();
            page.Width = XUnit.FromPoint(setup.Width);
            page.Height = XUnit.FromPoint(setup.Height);
            _gfx = XGraphics.FromPdfPage(page);

            var first = _pdf.PageCount - 1 == _sectionFirstPage && setup.DifferentFirstPage;
            var header = first ? _section.FirstHeader : _section.Header;
            var footer = first ? _section.FirstFooter : _section.Footer;
            var left = setup.Left;
            var right = setup.Width - setup.Right;

            _y = Math.Max(setup.Top, WriteBlock(header, left, right, setup.HeaderDistance, true) + 6);
            var footerTop = setup.Height - setup.FooterDistance - WriteBlock(footer, left, right, 0, false);
            WriteBlock(footer, left, right, footerTop, true);
            _bottom = Math.Min(setup.Height - setup.Bottom, footerTop - 6);
        }

        double WriteBlock(List<TextParagraph> paragraphs, double left, double right, double y, bool draw) {
            foreach (var paragraph in paragraphs ?? new List<TextParagraph>()) {
                y = paragraph.IsRow ? WriteRow(paragraph, left, right, y, draw, false) : WriteLines(paragraph, paragraph.Text.Replace('\f', '\n'), left, right, y, draw, false);
            }
            return y;
        }

        /// <summary>Writes the text's lines from y on and gives the y below them. In the body (flow) a line that does not fit goes to a new page.</summary>
        double WriteLines(TextParagraph paragraph, string text, double left, double right, double y, bool draw, bool flow) {
            var font = Font(paragraph);
            var lineHeight = font.GetHeight();
            foreach (var line in Layout(text, font, right - left)) {
                if (flow && y + lineHeight > _bottom && y > _section.Page.Top + 1) {
                    NewPage();
                    y = _y;
                }
                if (draw) {
                    var width = line.Count == 0 ? 0 : line[line.Count - 1].X + line[line.Count - 1].Width;
                    var shift = paragraph.Alignment switch { TextAlignment.Center => (right - left - width) / 2, TextAlignment.Right => right - left - width, _ => 0 };
                    foreach (var piece in line) {
                        _gfx.DrawString(piece.Text, font, XBrushes.Black, left + shift + piece.X, y, XStringFormats.TopLeft);
                    }
                }
                y += lineHeight;
            }
            return y;
        }

        /// <summary>Writes a table row: its tab-parted cells side by side in columns of the row's relative widths, each cell's text wrapped in its column.</summary>
        double WriteRow(TextParagraph row, double left, double right, double y, bool draw, bool flow) {
            var font = Font(row);
            var lineHeight = font.GetHeight();
            var cells = row.Text.Split('\t');
            var weights = row.ColumnWeights != null && row.ColumnWeights.Length == cells.Length ? row.ColumnWeights : cells.Select(_ => 1.0).ToArray();
            var total = weights.Sum();
            var widths = weights.Select(w => (right - left) * w / total).ToArray();
            var layouts = cells.Select((cell, c) => Layout(cell, font, Math.Max(1, widths[c] - 2 * CellPadding))).ToArray();
            var height = layouts.Max(l => l.Count) * lineHeight + 2 * CellPadding;
            if (flow && y + height > _bottom && y > _section.Page.Top + 1) {
                NewPage();
                y = _y;
            }
            if (draw) {
                var x = left;
                for (var c = 0; c < cells.Length; c++) {
                    if (row.Borders) {
                        _gfx.DrawRectangle(XPens.Black, x, y, widths[c], height);
                    }
                    var ly = y + CellPadding;
                    foreach (var line in layouts[c]) {
                        foreach (var piece in line) {
                            _gfx.DrawString(piece.Text, font, XBrushes.Black, x + CellPadding + piece.X, ly, XStringFormats.TopLeft);
                        }
                        ly += lineHeight;
                    }
                    x += widths[c];
                }
            }
            return y + height;
        }

        /// <summary>Draws each picture over the text of the page its anchor paragraph is on, with a link annotation over it when it has a link.</summary>
        void WritePictures(IEnumerable<PdfPicture> pictures) {
            foreach (var picture in pictures) {
                var page = _pdf.Pages[Math.Min(_paragraphPages.TryGetValue(picture.AnchorParagraph, out var index) ? index : 0, _pdf.PageCount - 1)];
                using (var gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)) {
                    var image = Image(picture.Data);
                    gfx.DrawImage(image, picture.Left, picture.Top, picture.Width, picture.Height);
                }
                if (!string.IsNullOrEmpty(picture.Link)) {
                    // Annotation rectangles are in PDF space, whose origin is the bottom left corner.
                    var height = page.Height.Point;
                    var link = page.AddWebLink(new PdfRectangle(new XPoint(picture.Left, height - picture.Top - picture.Height), new XPoint(picture.Left + picture.Width, height - picture.Top)), picture.Link);
                    if (!string.IsNullOrEmpty(picture.ToolTip)) {
                        link.Contents = picture.ToolTip;
                    }
                }
            }
        }

        /// <summary>PDFsharp reads JPEG, BMP and colour PNG; any other image (e.g. a 1-bit PNG) is redrawn as a colour PNG first.</summary>
        static XImage Image(byte[] data) {
            try {
                return XImage.FromStream(new MemoryStream(data));
            } catch (InvalidOperationException) {
                using var source = System.Drawing.Image.FromStream(new MemoryStream(data));
                using var bitmap = new System.Drawing.Bitmap(source.Width, source.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
                using (var g = System.Drawing.Graphics.FromImage(bitmap)) {
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                    g.DrawImage(source, 0, 0, source.Width, source.Height);
                }
                var png = new MemoryStream();
                bitmap.Save(png, System.Drawing.Imaging.ImageFormat.Png);
                png.Position = 0;
                return XImage.FromStream(png);
            }
        }

        XFont Font(TextParagraph paragraph) {
            var key = (paragraph.FontSize, paragraph.Bold);
            if (!_fonts.TryGetValue(key, out var font)) {
                _fonts[key] = font = new XFont(FontResolver.Family, paragraph.FontSize, paragraph.Bold ? XFontStyleEx.Bold : XFontStyleEx.Regular, new XPdfFontOptions(PdfFontEncoding.Unicode));
            }
            return font;
        }

        /// <summary>Breaks the text into lines of pieces (x from the line start, text, width): at line breaks, at tab stops every half inch, and between words where the width is full; a word longer than the width is cut.</summary>
        List<List<(double X, string Text, double Width)>> Layout(string text, XFont font, double width) {
            var lines = new List<List<(double X, string Text, double Width)>>();
            foreach (var hardLine in text.Split('\n')) {
                var line = new List<(double X, string Text, double Width)>();
                lines.Add(line);
                var x = 0.0;
                var wrapped = false;
                foreach (System.Text.RegularExpressions.Match token in System.Text.RegularExpressions.Regex.Matches(hardLine, @"\t| +|[^\t ]+")) {
                    var t = token.Value;
                    if (t == "\t") {
                        x = (Math.Floor(x / 36) + 1) * 36;
                        continue;
                    }
                    var w = Measure(t, font);
                    if (t[0] == ' ') {
                        // Spaces that would start a wrapped line are dropped.
                        if (x > 0 || !wrapped) {
                            x += w;
                        }
                        continue;
                    }
                    if (x + w > width && x > 0) {
                        line = new List<(double X, string Text, double Width)>();
                        lines.Add(line);
                        x = 0;
                        wrapped = true;
                    }
                    while (w > width && t.Length > 1) {
                        var fit = 1;
                        while (fit < t.Length - 1 && Measure(t.Substring(0, fit + 1), font) <= width) {
                            fit++;
                        }
                        line.Add((0, t.Substring(0, fit), Measure(t.Substring(0, fit), font)));
                        line = new List<(double X, string Text, double Width)>();
                        lines.Add(line);
                        wrapped = true;
                        t = t.Substring(fit);
                        w = Measure(t, font);
                    }
                    line.Add((x, t, w));
                    x += w;
                }
            }
            return lines;
        }

        double Measure(string text, XFont font) => _gfx.MeasureString(text, font).Width;

        /// <summary>Serves PDFsharp the machine's TrueType sans font: DejaVu Sans on Linux, Arial on Windows.</summary>
        sealed class FontResolver : IFontResolver {
            public const string Family = "DejaVu Sans";

            static readonly string[] Folders = { "/usr/share/fonts/truetype/dejavu", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "Fonts") };
            static readonly object Lock = new object();

            public static void Register() {
                lock (Lock) {
                    if (GlobalFontSettings.FontResolver == null) {
                        GlobalFontSettings.FontResolver = new FontResolver();
                    }
                }
            }

            public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo(bold ? "Bold" : "Regular");

            public byte[] GetFont(string faceName) {
                var names = faceName == "Bold" ? new[] { "DejaVuSans-Bold.ttf", "arialbd.ttf" } : new[] { "DejaVuSans.ttf", "arial.ttf" };
                var file = Folders.SelectMany(folder => names.Select(name => Path.Combine(folder, name))).FirstOrDefault(File.Exists)
                    ?? throw new FileNotFoundException("No TrueType font for the PDF export: install fonts-dejavu-core (" + Folders[0] + ").");
                return File.ReadAllBytes(file);
            }
        }
    }
}
