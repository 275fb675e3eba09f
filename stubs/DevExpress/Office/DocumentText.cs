// Stand-in for the vendor's office document model: the plain text model shared by the rich-text server and the reports.
namespace DevExpress.Office {
    public enum DocumentUnit {
        /// <summary>1/300 inch.</summary>
        Document,
        Millimeter
    }

    enum TextAlignment { Left, Center, Right }

    /// <summary>One paragraph: its text ('\n' a line break, '\f' a page break) and the look of its first run. A table row keeps its cells apart with '\t'.</summary>
    sealed class TextParagraph {
        public string Text = "";
        public TextAlignment Alignment;
        public bool Bold;
        public double FontSize = 11;
        public bool IsRow;
        public bool Borders;
        /// <summary>Relative cell widths of a row; equal widths when null.</summary>
        public double[] ColumnWeights;
        public int Section;
    }

    /// <summary>Page size and margins, in points.</summary>
    sealed class PageSetup {
        public double Width = 595.28, Height = 841.89;
        public double Left = 72, Right = 72, Top = 72, Bottom = 72;
        public double HeaderDistance = 35.4, FooterDistance = 35.4;
        public bool DifferentFirstPage;
    }

    static class Units {
        public static double ToPoints(float value, DocumentUnit unit) => unit == DocumentUnit.Millimeter ? value * 72.0 / 25.4 : value * 72.0 / 300.0;

        public static float FromPoints(double points, DocumentUnit unit) => (float)(unit == DocumentUnit.Millimeter ? points * 25.4 / 72.0 : points * 300.0 / 72.0);
    }
}
