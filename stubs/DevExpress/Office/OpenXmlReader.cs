// Stand-in for the vendor's .docx import: reads the paragraphs, table rows, sections, headers and footers of a WordprocessingML package.
using System.IO.Compression;
using System.Xml.Linq;
using DevExpress.Office;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit {
    /// <summary>
    /// Reads a .docx zip into the plain text model. Body paragraphs and table rows are added to
    /// document.Paragraphs, each tagged with the index of its section, and each sectPr becomes a
    /// Section with page size, margins and header and footer paragraphs. Unlike the vendor's rich
    /// text import, which keeps formatting per run, pictures and real tables, this keeps only each
    /// paragraph's text and alignment and the bold and size of its first text run, and joins each
    /// table row into one paragraph with tabs between its cells.
    /// </summary>
    static class OpenXmlReader {
        static readonly XNamespace W = "http://schemas.openxmlformats.org/wordprocessingml/2006/main";
        static readonly XNamespace R = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";
        static readonly XNamespace Rel = "http://schemas.openxmlformats.org/package/2006/relationships";

        /// <summary>Run look of a style: font size in points and bold, null where the style leaves it open.</summary>
        sealed class RunLook {
            public double? Size;
            public bool? Bold;
        }

        public static void Read(Stream stream, Document document) {
            using var zip = new ZipArchive(stream, ZipArchiveMode.Read, true);
            var body = Load(zip, "word/document.xml")?.Root?.Element(W + "body") ?? throw new InvalidDataException("The document has no word/document.xml body.");
            var relations = (Load(zip, "word/_rels/document.xml.rels")?.Root?.Elements(Rel + "Relationship") ?? Enumerable.Empty<XElement>())
                .ToDictionary(r => (string)r.Attribute("Id"), r => (string)r.Attribute("Target"));
            var styles = ReadStyles(Load(zip, "word/styles.xml"));

            // Paragraphs up to and including one that carries a sectPr belong to that section; the body's own sectPr closes the last one.
            var sectionIndex = 0;
            foreach (var block in body.Elements()) {
                if (block.Name == W + "sectPr") {
                    document.Sections.Add(ReadSection(block, zip, relations, styles));
                    continue;
                }
                foreach (var paragraph in ReadBlock(block, styles)) {
                    paragraph.Section = sectionIndex;
                    document.Paragraphs.Add(paragraph);
                }
                var sectPr = block.Element(W + "pPr")?.Element(W + "sectPr");
                if (sectPr != null) {
                    document.Sections.Add(ReadSection(sectPr, zip, relations, styles));
                    sectionIndex++;
                }
            }
            if (document.Sections.Count == 0) {
                document.Sections.Add(new Section(new PageSetup()));
            }
        }

        static XDocument Load(ZipArchive zip, string path) {
            var entry = zip.GetEntry(path);
            if (entry == null) {
                return null;
            }
            using var s = entry.Open();
            return XDocument.Load(s);
        }

        static Dictionary<string, RunLook> ReadStyles(XDocument styles) {
            var result = new Dictionary<string, RunLook>();
            if (styles?.Root == null) {
                return result;
            }
            result[""] = Look(styles.Root.Element(W + "docDefaults")?.Element(W + "rPrDefault")?.Element(W + "rPr"), null);
            var all = styles.Root.Elements(W + "style").Where(s => s.Attribute(W + "styleId") != null).ToDictionary(s => (string)s.Attribute(W + "styleId"));
            foreach (var id in all.Keys) {
                // A style's own values win over those of the styles it is based on.
                var look = new RunLook();
                for (var (style, depth) = (all[id], 0); style != null && depth < 10; depth++) {
                    Look(style.Element(W + "rPr"), look);
                    var basedOn = (string)style.Element(W + "basedOn")?.Attribute(W + "val");
                    style = basedOn != null && all.TryGetValue(basedOn, out var parent) ? parent : null;
                }
                result[id] = look;
            }
            return result;
        }

        /// <summary>Fills what the rPr sets and is still open in look.</summary>
        static RunLook Look(XElement rPr, RunLook look) {
            look ??= new RunLook();
            if (rPr == null) {
                return look;
            }
            var size = (string)rPr.Element(W + "sz")?.Attribute(W + "val");
            if (look.Size == null && size != null && double.TryParse(size, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, out var halfPoints)) {
                look.Size = halfPoints / 2;
            }
            var bold = rPr.Element(W + "b");
            if (look.Bold == null && bold != null) {
                var val = (string)bold.Attribute(W + "val");
                look.Bold = val == null || !(val == "0" || val == "false" || val == "off");
            }
            return look;
        }

        static Section ReadSection(XElement sectPr, ZipArchive zip, Dictionary<string, string> relations, Dictionary<string, RunLook> styles) {
            var page = new PageSetup();
            var size = sectPr.Element(W + "pgSz");
            if (size != null) {
                page.Width = Twips(size, "w", page.Width);
                page.Height = Twips(size, "h", page.Height);
            }
            var margins = sectPr.Element(W + "pgMar");
            if (margins != null) {
                page.Top = Math.Abs(Twips(margins, "top", page.Top));
                page.Bottom = Math.Abs(Twips(margins, "bottom", page.Bottom));
                page.Left = Twips(margins, "left", page.Left);
                page.Right = Twips(margins, "right", page.Right);
                page.HeaderDistance = Twips(margins, "header", page.HeaderDistance);
                page.FooterDistance = Twips(margins, "footer", page.FooterDistance);
            }
            var titlePg = sectPr.Element(W + "titlePg");
            page.DifferentFirstPage = titlePg != null && (string)titlePg.Attribute(W + "val") is not ("0" or "false" or "off");

            var section = new Section(page);
            ReadParts(sectPr, "headerReference", "hdr", section.Headers, zip, relations, styles);
            ReadParts(sectPr, "footerReference", "ftr", section.Footers, zip, relations, styles);
            return section;
        }

        static void ReadParts(XElement sectPr, string reference, string root, Dictionary<HeaderFooterType, SubDocument> parts, ZipArchive zip, Dictionary<string, string> relations, Dictionary<string, RunLook> styles) {
            foreach (var r in sectPr.Elements(W + reference)) {
                var type = (string)r.Attribute(W + "type") switch { "first" => HeaderFooterType.First, "even" => HeaderFooterType.Even, _ => HeaderFooterType.Odd };
                if (!relations.TryGetValue((string)r.Attribute(R + "id") ?? "", out var target)) {
                    continue;
                }
                var path = target.StartsWith("/") ? target.TrimStart('/') : "word/" + target;
                var part = Load(zip, path)?.Root;
                if (part == null || part.Name != W + root) {
                    continue;
                }
                var sub = new SubDocument();
                foreach (var block in part.Elements()) {
                    sub.Paragraphs.AddRange(ReadBlock(block, styles));
                }
                parts[type] = sub;
            }
        }

        static double Twips(XElement element, string attribute, double fallback) =>
            double.TryParse((string)element.Attribute(W + attribute), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, out var twips) ? twips / 20 : fallback;

        /// <summary>A paragraph gives one paragraph; a table gives one row paragraph per table row, its cells parted by tabs.</summary>
        static IEnumerable<TextParagraph> ReadBlock(XElement block, Dictionary<string, RunLook> styles) {
            if (block.Name == W + "p") {
                yield return ReadParagraph(block, styles);
            } else if (block.Name == W + "tbl") {
                foreach (var row in block.Elements(W + "tr")) {
                    var cells = row.Elements(W + "tc").ToList();
                    var first = cells.SelectMany(c => c.Descendants(W + "p")).FirstOrDefault();
                    var paragraph = first != null ? ReadParagraph(first, styles) : new TextParagraph();
                    paragraph.IsRow = true;
                    paragraph.Alignment = TextAlignment.Left;
                    paragraph.Text = string.Join("\t", cells.Select(c => string.Join("\n", c.Descendants(W + "p").Select(p => ParagraphText(p).Replace('\t', ' ')))));
                    paragraph.ColumnWeights = cells.Select(c => Math.Max(1, Twips(c.Element(W + "tcPr")?.Element(W + "tcW") ?? new XElement("none"), "w", 1))).ToArray();
                    yield return paragraph;
                }
            } else if (block.Name == W + "sdt") {
                // A content control wraps ordinary paragraphs and tables.
                foreach (var inner in block.Element(W + "sdtContent")?.Elements() ?? Enumerable.Empty<XElement>()) {
                    foreach (var paragraph in ReadBlock(inner, styles)) {
                        yield return paragraph;
                    }
                }
            }
        }

        static TextParagraph ReadParagraph(XElement p, Dictionary<string, RunLook> styles) {
            var pPr = p.Element(W + "pPr");
            var styleId = (string)pPr?.Element(W + "pStyle")?.Attribute(W + "val") ?? "Normal";
            // The first run's own formatting, then the paragraph style, then the document defaults.
            var look = Look(p.Descendants(W + "r").FirstOrDefault(r => r.Element(W + "t") != null)?.Element(W + "rPr"), null);
            if (styles.TryGetValue(styleId, out var style)) {
                look.Size ??= style.Size;
                look.Bold ??= style.Bold;
            }
            if (styles.TryGetValue("", out var defaults)) {
                look.Size ??= defaults.Size;
            }
            return new TextParagraph {
                Text = ParagraphText(p),
                Alignment = (string)pPr?.Element(W + "jc")?.Attribute(W + "val") switch { "center" => TextAlignment.Center, "right" or "end" => TextAlignment.Right, _ => TextAlignment.Left },
                Bold = look.Bold ?? false,
                FontSize = look.Size ?? 11
            };
        }

        /// <summary>The text of all runs of the paragraph joined, whatever wraps them (hyperlinks, insertions, fields).</summary>
        static string ParagraphText(XElement p) {
            var text = new System.Text.StringBuilder();
            foreach (var e in p.Descendants()) {
                // The fallback copy of a text box repeats the text of its preferred copy.
                if (e.Parent?.Name != W + "r" || e.Ancestors().Any(a => a.Name.LocalName == "Fallback")) {
                    continue;
                }
                if (e.Name == W + "t") {
                    text.Append(e.Value);
                } else if (e.Name == W + "tab") {
                    text.Append('\t');
                } else if (e.Name == W + "br") {
                    text.Append((string)e.Attribute(W + "type") == "page" ? '\f' : '\n');
                } else if (e.Name == W + "cr") {
                    text.Append('\n');
                } else if (e.Name == W + "noBreakHyphen") {
                    text.Append('-');
                }
            }
            return text.ToString();
        }
    }
}
