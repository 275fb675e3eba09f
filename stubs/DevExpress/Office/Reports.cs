// Stand-in for the vendor's report engine: an XML layout (.repx) of bands bound to the report's data, rendered as text or PDF.
using System.Collections;
using System.Globalization;
using System.Xml.Linq;
using DevExpress.Office;

namespace DevExpress.XtraReports.Parameters {
    public class Parameter {
        public string Name { get; set; }

        public Type Type { get; set; } = typeof(string);

        public object Value { get; set; }

        public string Description { get; set; }

        /// <summary>Member of the data rows this parameter selects on: only rows whose member equals Value are printed (all rows while Value is null).</summary>
        public string FilterMember { get; set; }
    }

    public class ParameterCollection : List<Parameter> {
        /// <summary>The parameter of that name, null when there is none.</summary>
        public Parameter this[string name] => this.FirstOrDefault(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
    }
}

namespace DevExpress.XtraReports.UI {
    using DevExpress.XtraReports.Parameters;

    /// <summary>
    /// A report read from an XML layout:
    /// &lt;Report DataType="full type name of the rows" RequestParameters="true|false"&gt;
    ///   &lt;Parameter Name Type Description FilterMember/&gt;
    ///   &lt;ReportHeader&gt; printed once, &lt;Detail&gt; once for each data row, &lt;ReportFooter&gt; once at the end; each band holds
    ///   &lt;Label Text/&gt;, &lt;Field Caption Member Format BoolText="yes;no"/&gt; and &lt;Table Caption Member&gt;&lt;Column Caption Member Format BoolText Width/&gt;&lt;/Table&gt;
    ///   (Member a property path of the row, e.g. Supplier.Name; Bold, FontSize and Align="Center|Right" on any element).
    /// </summary>
    public class XtraReport {
        XElement _layout = new XElement("Report");

        public ParameterCollection Parameters { get; } = new ParameterCollection();

        /// <summary>Whether a preview asks for the parameter values before it shows the report.</summary>
        public bool RequestParameters { get; set; } = true;

        /// <summary>Full name of the type of the data rows the layout is written for; a host loads rows of that type into DataSource.</summary>
        public string ObjectTypeName => (string)_layout.Attribute("DataType");

        /// <summary>The data rows: an enumerable of rows, or a single row.</summary>
        public object DataSource { get; set; }

        public void LoadLayout(Stream stream) {
            _layout = XDocument.Load(stream).Root ?? throw new InvalidDataException("The report layout is empty.");
            Parameters.Clear();
            foreach (var p in _layout.Elements("Parameter")) {
                Parameters.Add(new Parameter {
                    Name = (string)p.Attribute("Name"),
                    Type = Type.GetType((string)p.Attribute("Type") ?? "System.String") ?? typeof(string),
                    Description = (string)p.Attribute("Description"),
                    FilterMember = (string)p.Attribute("FilterMember")
                });
            }
            RequestParameters = (bool?)_layout.Attribute("RequestParameters") ?? true;
        }

        public void SaveLayout(Stream stream) {
            new XDocument(_layout).Save(stream);
        }

        /// <summary>The report bound to its data as plain text: fields as "Caption: value", tables as columns parted by " | ".</summary>
        public string ExportToText() {
            var text = new System.Text.StringBuilder();
            foreach (var paragraph in Render()) {
                if (paragraph.IsRow) {
                    text.AppendLine(paragraph.Text.Replace("\n", " ").Replace("\t", " | "));
                } else {
                    text.AppendLine(paragraph.Text);
                }
            }
            return text.ToString();
        }

        /// <summary>The report bound to its data as an A4 PDF.</summary>
        public void ExportToPdf(Stream stream) {
            var page = new PageSetup { Left = 56.7, Right = 56.7, Top = 56.7, Bottom = 56.7 };
            PdfOutput.Write(stream, Render(), new[] { new SectionLayout { Page = page } }, Enumerable.Empty<PdfPicture>());
        }

        /// <summary>The rows of DataSource that every parameter with a FilterMember selects.</summary>
        IEnumerable<object> Rows() {
            var rows = DataSource switch { null => Enumerable.Empty<object>(), string s => new object[] { s }, IEnumerable list => list.Cast<object>(), var one => new[] { one } };
            foreach (var parameter in Parameters.Where(p => !string.IsNullOrEmpty(p.FilterMember) && p.Value != null)) {
                rows = rows.Where(row => Same(Value(row, parameter.FilterMember), parameter.Value)).ToList();
            }
            return rows;
        }

        static bool Same(object a, object b) => Equals(a, b) || (a != null && b != null && a.ToString() == b.ToString());

        List<TextParagraph> Render() {
            var output = new List<TextParagraph>();
            Band(_layout.Element("ReportHeader"), null, output);
            foreach (var row in Rows()) {
                Band(_layout.Element("Detail"), row, output);
            }
            Band(_layout.Element("ReportFooter"), null, output);
            return output;
        }

        void Band(XElement band, object row, List<TextParagraph> output) {
            foreach (var element in band?.Elements() ?? Enumerable.Empty<XElement>()) {
                switch (element.Name.LocalName) {
                    case "Label":
                        output.Add(Paragraph(element, (string)element.Attribute("Text") ?? ""));
                        break;
                    case "Field":
                        output.Add(Paragraph(element, (string)element.Attribute("Caption") + ": " + Display(element, row)));
                        break;
                    case "Table":
                        if (element.Attribute("Caption") != null) {
                            output.Add(Paragraph(element, (string)element.Attribute("Caption")));
                        }
                        var columns = element.Elements("Column").ToList();
                        var weights = columns.Select(c => (double?)c.Attribute("Width") ?? 1).ToArray();
                        var header = Paragraph(element, string.Join("\t", columns.Select(c => ((string)c.Attribute("Caption") ?? "").Replace('\t', ' '))));
                        header.IsRow = header.Borders = header.Bold = true;
                        header.ColumnWeights = weights;
                        output.Add(header);
                        foreach (var item in Value(row, (string)element.Attribute("Member")) is IEnumerable items and not string ? items.Cast<object>() : Enumerable.Empty<object>()) {
                            var line = new TextParagraph { Text = string.Join("\t", columns.Select(c => Display(c, item).Replace('\t', ' '))), IsRow = true, Borders = true, ColumnWeights = weights, FontSize = header.FontSize };
                            output.Add(line);
                        }
                        break;
                }
            }
        }

        static TextParagraph Paragraph(XElement element, string text) => new TextParagraph {
            Text = text,
            Bold = (bool?)element.Attribute("Bold") ?? false,
            FontSize = (double?)element.Attribute("FontSize") ?? 10,
            Alignment = (string)element.Attribute("Align") switch { "Center" => TextAlignment.Center, "Right" => TextAlignment.Right, _ => TextAlignment.Left }
        };

        /// <summary>The element's member of the row, formatted with its Format (e.g. {0:N2}), for a yes/no value its BoolText, for an enum value its display name.</summary>
        static string Display(XElement element, object row) {
            var value = Value(row, (string)element.Attribute("Member"));
            var boolText = ((string)element.Attribute("BoolText"))?.Split(';');
            if (value is bool b && boolText?.Length == 2) {
                return b ? boolText[0] : boolText[1];
            }
            if (value == null) {
                return "";
            }
            if (value is Enum) {
                // An enum value shows the display name its field is given by an attribute with a DisplayName property.
                var caption = value.GetType().GetField(value.ToString())?.GetCustomAttributes(false)
                    .Select(a => a.GetType().GetProperty("DisplayName")?.GetValue(a) as string).FirstOrDefault(c => !string.IsNullOrEmpty(c));
                if (caption != null) {
                    return caption;
                }
            }
            var format = (string)element.Attribute("Format");
            return format != null ? string.Format(CultureInfo.CurrentCulture, format, value) : Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        /// <summary>Follows a property path such as Supplier.Name from the row; null where a step is null or missing.</summary>
        static object Value(object row, string path) {
            if (string.IsNullOrEmpty(path)) {
                return null;
            }
            var value = row;
            foreach (var name in path.Split('.')) {
                value = value?.GetType().GetProperties().FirstOrDefault(p => p.Name == name && p.GetIndexParameters().Length == 0)?.GetValue(value);
            }
            return value;
        }
    }
}
