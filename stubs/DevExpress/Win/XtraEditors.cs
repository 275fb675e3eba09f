// Stand-in for the vendor's editor controls (DevExpress XtraEditors) that the portal's custom Windows controls (absence Gantt, shift roster) build their filter bars from: plain Windows Forms controls with the members they use.
using System.Collections;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.Utils {
    public enum DefaultBoolean { Default, True, False }

    public enum FormatType { None, Numeric, DateTime, Custom }

    /// <summary>A display or edit format: a .NET format string for values of the kind.</summary>
    public class FormatInfo {
        public string FormatString { get; set; }
        public FormatType FormatType { get; set; }
    }
}

namespace DevExpress.Data.Mask { static class NamespaceMarker { } }
namespace DevExpress.XtraEditors.Mask { static class NamespaceMarker { } }

namespace DevExpress.XtraEditors.Controls {
    public enum BorderStyles { Default, NoBorder, Simple, Flat }

    /// <summary>A column of a lookup's drop-down: the member it shows.</summary>
    public class LookUpColumnInfo {
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; }
        public string FieldName { get; }
    }

    public class LookUpColumnInfoCollection : Collection<LookUpColumnInfo> { }
}

namespace DevExpress.XtraEditors.Repository {
    /// <summary>Input mask settings (kept; the editors parse what is typed in the current culture).</summary>
    public class MaskSettings {
        readonly Dictionary<string, object> values = new();
        public void Set(string name, object value) => values[name] = value;
        public object Get(string name) => values.TryGetValue(name, out var v) ? v : null;
    }

    public class RepositoryItem {
        public FormatInfo DisplayFormat { get; } = new();
        public FormatInfo EditFormat { get; } = new();
        public MaskSettings MaskSettings { get; } = new();
        public DefaultBoolean AllowNullInput { get; set; }
        public string NullValuePrompt { get; set; }
        /// <summary>A setting changed: the editor shows it again.</summary>
        internal event EventHandler Changed;
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class RepositoryItemDateEdit : RepositoryItem {
        public DefaultBoolean CalendarTimeEditing { get; set; }
    }

    public class RepositoryItemTextEdit : RepositoryItem { }

    /// <summary>The rows of a lookup (DataSource), the member shown (DisplayMember) and the member that is its value (ValueMember).</summary>
    public class RepositoryItemLookUpEdit : RepositoryItem {
        object dataSource;
        public object DataSource { get => dataSource; set { dataSource = value; OnChanged(); } }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public string NullText { get; set; } = "";
        public LookUpColumnInfoCollection Columns { get; } = new();
        public bool ShowHeader { get; set; } = true;
        public bool ShowFooter { get; set; } = true;
    }
}

namespace DevExpress.XtraEditors {
    public class XtraUserControl : UserControl { }

    public class PanelControl : Panel {
        BorderStyles borderStyle;
        public new BorderStyles BorderStyle {
            get => borderStyle;
            set { borderStyle = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
    }

    public class XtraScrollableControl : ScrollableControl {
        public XtraScrollableControl() { AutoScroll = true; }
    }

    public class SimpleButton : Button {
        readonly ToolTip tip = new();
        public SimpleButton() {
            Appearance = new AppearanceObject();
            FlatStyle = FlatStyle.System;
        }
        public AppearanceObject Appearance { get; }
        public string ToolTip { get => tip.GetToolTip(this); set => tip.SetToolTip(this, value); }
        protected override void OnPaint(PaintEventArgs e) {
            if (!Appearance.ForeColor.IsEmpty) ForeColor = Appearance.ForeColor;
            base.OnPaint(e);
        }
    }

    public class CheckEdit : CheckBox {
        public CheckEdit() { AutoSize = true; }
    }

    public class LabelControl : Label {
        public LabelControl() { AutoSize = true; }
    }

    /// <summary>A text box; NullValuePrompt shows greyed while it is empty and has no focus.</summary>
    public class TextEdit : TextBox {
        public RepositoryItemTextEdit Properties { get; } = new();

        protected override void WndProc(ref Message m) {
            base.WndProc(ref m);
            if (m.Msg == 0x000F && Text.Length == 0 && !Focused && !string.IsNullOrEmpty(Properties.NullValuePrompt)) {
                using var g = CreateGraphics();
                TextRenderer.DrawText(g, Properties.NullValuePrompt, Font, new Point(1, 1), SystemColors.GrayText);
            }
        }
    }

    /// <summary>A drop-down list of the DataSource's rows shown by DisplayMember; EditValue is the chosen row's ValueMember (null: NullText).</summary>
    public class LookUpEdit : UserControl {
        readonly ComboBox box = new() { Dock = DockStyle.Fill, DropDownStyle = ComboBoxStyle.DropDownList, FormattingEnabled = true };
        object editValue;
        bool filling;

        public LookUpEdit() {
            Height = 22;
            Controls.Add(box);
            box.Format += (s, e) => e.Value = e.ListItem is NullRow ? Properties.NullText : Member(e.ListItem, Properties.DisplayMember)?.ToString() ?? "";
            box.SelectedIndexChanged += (s, e) => { if (!filling) EditValue = box.SelectedItem is NullRow or null ? null : Member(box.SelectedItem, Properties.ValueMember); };
            Properties.Changed += (s, e) => Fill();
        }

        public RepositoryItemLookUpEdit Properties { get; } = new();

        public object EditValue {
            get => editValue;
            set {
                if (Equals(editValue, value)) return;
                editValue = value;
                Select();
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler EditValueChanged;

        static object Member(object row, string member) =>
            string.IsNullOrEmpty(member) ? row : row?.GetType().GetProperty(member)?.GetValue(row);

        void Fill() {
            filling = true;
            try {
                box.Items.Clear();
                var rows = (Properties.DataSource as IEnumerable)?.Cast<object>().ToList() ?? [];
                // The NullText row, unless the data source has its own row of no value.
                if (!rows.Any(r => Member(r, Properties.ValueMember) is null)) box.Items.Add(NullRow.Item);
                foreach (var row in rows) box.Items.Add(row);
            } finally { filling = false; }
            Select();
        }

        new void Select() {
            filling = true;
            try { box.SelectedItem = box.Items.Cast<object>().FirstOrDefault(r => r is not NullRow && Equals(Member(r, Properties.ValueMember), editValue)) ?? NullRow.Item; } finally { filling = false; }
        }

        sealed class NullRow { public static readonly NullRow Item = new(); }
    }

    public partial class DateEdit {
        public RepositoryItemDateEdit Properties { get; } = new();
    }
}
