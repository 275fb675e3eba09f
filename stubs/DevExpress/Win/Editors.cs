// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the grid list editor and the property editors of detail views, plain Windows Forms controls.
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.ExpressApp.Win.Editors {
    /// <summary>How the shell writes a value as text: the member's DisplayFormat, dates short, objects by their default member.</summary>
    public static class DisplayText {
        public static string Of(object value, IMemberInfo member = null) {
            var format = member?.FindAttributes<ModelDefaultAttribute>().FirstOrDefault(a => a.PropertyName == "DisplayFormat")?.PropertyValue;
            if (value != null && !string.IsNullOrEmpty(format) && format.Contains("{0")) {
                try { return string.Format(CultureInfo.CurrentCulture, format, value); } catch (FormatException) { }
            }
            return Of(value);
        }

        public static string Of(object value) => value switch {
            null => "",
            string s => s,
            DateTime d => d.ToString(d.TimeOfDay == TimeSpan.Zero ? "d" : "g", CultureInfo.CurrentCulture),
            bool b => b ? "✔" : "",
            Enum e => EnumCaption(e),
            byte[] bytes => $"({bytes.Length} B)",
            IFormattable f => f.ToString(null, CultureInfo.CurrentCulture),
            _ when value.GetType().IsClass && XafTypesInfo.Instance.FindTypeInfo(value.GetType())?.DefaultMember is { } m => Of(m.GetValue(value)),
            _ => value.ToString()
        };

        public static string EnumCaption(Enum value) {
            var field = value.GetType().GetField(value.ToString());
            return field?.GetCustomAttributes(typeof(DisplayNameAttribute), false).OfType<DisplayNameAttribute>().FirstOrDefault()?.DisplayName ?? value.ToString();
        }

        /// <summary>The member's value, or the error's message when its getter fails.</summary>
        public static object ValueOf(IMemberInfo member, object obj) {
            try { return member.GetValue(obj); } catch (Exception e) { return "⚠ " + (e.InnerException ?? e).Message; }
        }
    }

    static class MemberInfoExtensions {
        public static IEnumerable<T> FindAttributes<T>(this IMemberInfo member) where T : Attribute =>
            member.Owner.Type.GetProperty(member.Name, System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.DeclaredOnly)
                ?.GetCustomAttributes(typeof(T), true).OfType<T>() ?? [];

        public static string ModelDefault(this IMemberInfo member, string name) =>
            member.FindAttributes<ModelDefaultAttribute>().FirstOrDefault(a => a.PropertyName == name)?.PropertyValue;
    }

    /// <summary>
    /// The grid of a list view: a read-only DataGridView with a column per model column; each cell goes through
    /// GridView.RowCellStyle (and the class's list appearance rules) before it is drawn.
    /// </summary>
    public class GridListEditor : ListEditor {
        DataGridView grid;
        List<IModelColumn> columns;
        List<object> rows = new();
        bool filling;

        public GridListEditor(IModelListView model) : base(model) { }

        public GridView GridView { get; } = new();
        /// <summary>
        /// This stub's list editor shows a Windows Forms DataGridView. The DevExpress
        /// GridListEditor shows an XtraGrid GridControl, and its Grid property returns that
        /// control.
        /// </summary>
        public DataGridView Grid => grid;
        /// <summary>Styles a row's cells from rules outside the grid (the shell's appearance rules).</summary>
        public Action<object, string, AppearanceObject> CustomizeAppearance { get; set; }

        protected override object CreateControlsCore() {
            grid = new DataGridView {
                ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, AllowUserToResizeRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = true, RowHeadersVisible = false,
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, BackgroundColor = SystemColors.Window, Dock = DockStyle.Fill
            };
            columns = Model.Columns.Where(c => c.Index >= 0).OrderBy(c => c.Index).ToList();
            foreach (var c in columns) {
                GridView.Columns.Add(new GridColumn { FieldName = c.PropertyName, Caption = c.Caption, VisibleIndex = GridView.Columns.Count });
                grid.Columns.Add(new DataGridViewTextBoxColumn { Name = c.PropertyName, HeaderText = c.Caption, SortMode = DataGridViewColumnSortMode.Automatic, Width = 120 });
            }
            grid.CellFormatting += Grid_CellFormatting;
            grid.SelectionChanged += (s, e) => { if (!filling) OnSelectionChanged(); };
            grid.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) OnProcessSelectedItem(); };
            grid.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { e.Handled = true; OnProcessSelectedItem(); } };
            return grid;
        }

        protected override void AssignDataSourceToControl(object dataSource) {
            if (grid is null) return;
            filling = true;
            try {
                var selected = GetSelectedObjects().Cast<object>().ToList();
                grid.Rows.Clear();
                rows = (dataSource as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
                foreach (var obj in rows) {
                    var index = grid.Rows.Add(columns.Select(c => (object)DisplayText.Of(DisplayText.ValueOf(c.MemberInfo, obj), c.MemberInfo)).ToArray());
                    grid.Rows[index].Tag = obj;
                }
                grid.ClearSelection();
                foreach (DataGridViewRow row in grid.Rows) if (selected.Contains(row.Tag)) row.Selected = true;
            } finally { filling = false; }
            OnSelectionChanged();
        }

        void Grid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e) {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var obj = grid.Rows[e.RowIndex].Tag;
            var appearance = new AppearanceObject { Font = e.CellStyle.Font ?? grid.Font };
            CustomizeAppearance?.Invoke(obj, columns[e.ColumnIndex].PropertyName, appearance);
            GridView.RaiseRowCellStyle(new RowCellStyleEventArgs(e.RowIndex, GridView.Columns[e.ColumnIndex], e.Value, appearance));
            if (appearance.Font != null) {
                e.CellStyle.Font = appearance.Font;
                // Mono draws no text in a cell whose font is taller than its row: the row grows to fit.
                var row = grid.Rows[e.RowIndex];
                if (row.Height < appearance.Font.Height + 6) row.Height = appearance.Font.Height + 6;
            }
            if (!appearance.ForeColor.IsEmpty) e.CellStyle.ForeColor = appearance.ForeColor;
            if (!appearance.BackColor.IsEmpty) e.CellStyle.BackColor = appearance.BackColor;
        }

        public override SelectionType SelectionType => SelectionType.Full;

        public override IList GetSelectedObjects() => grid?.SelectedRows.Cast<DataGridViewRow>().OrderBy(r => r.Index).Select(r => r.Tag).ToList() ?? new List<object>();

        public override void Refresh() => AssignDataSourceToControl(DataSource);

        public override void Dispose() => grid?.Dispose();
    }

    /// <summary>A property editor that makes a Windows Forms control, shows the member's value in it and writes it back.</summary>
    public abstract class WinPropertyEditor : PropertyEditor {
        bool reading;

        protected WinPropertyEditor(IMemberInfo member) : base(member) { }

        public new Control Control => (Control)base.Control;

        public Control CreateControl() {
            base.Control = CreateControlCore();
            ReadValue();
            return Control;
        }

        protected abstract Control CreateControlCore();
        protected abstract void ShowValue(object value);
        /// <summary>Writes what the control holds into the member (the shell calls it before every action).</summary>
        public virtual void WriteValue() { }
        public abstract void SetReadOnly(bool readOnly);

        /// <summary>Whether the user may change the member: the member has a setter and no AllowEdit=False default.</summary>
        public bool IsEditable => AllowEdit.ResultValue && !string.Equals(MemberInfo.ModelDefault("AllowEdit"), "False", StringComparison.OrdinalIgnoreCase);

        public void ReadValue() {
            if (Control is null) return;
            reading = true;
            try { ShowValue(CurrentObject is null ? null : DisplayText.ValueOf(MemberInfo, CurrentObject)); } finally { reading = false; }
        }

        protected void Write(object value) {
            if (reading || CurrentObject is null || !IsEditable) return;
            if (Equals(MemberInfo.GetValue(CurrentObject), value)) return;
            PropertyValue = value;
        }
    }

    public class StringPropertyEditor : WinPropertyEditor {
        public StringPropertyEditor(IMemberInfo member) : base(member) { }
        TextBox Box => (TextBox)Control;

        protected override Control CreateControlCore() {
            var unlimited = MemberInfo.FindAttribute<global::DevExpress.Xpo.SizeAttribute>()?.Size == global::DevExpress.Xpo.SizeAttribute.Unlimited;
            var box = new TextBox { Multiline = unlimited, Height = unlimited ? 60 : 22, ScrollBars = unlimited ? ScrollBars.Vertical : ScrollBars.None };
            box.UseSystemPasswordChar = string.Equals(MemberInfo.ModelDefault("PasswordMode"), "True", StringComparison.OrdinalIgnoreCase);
            box.Validated += (s, e) => WriteValue();
            return box;
        }

        protected override void ShowValue(object value) => Box.Text = value as string ?? DisplayText.Of(value, MemberInfo);
        public override void WriteValue() => Write(Box.Text.Length == 0 && MemberInfo.GetValue(CurrentObject) is null ? null : Box.Text);
        public override void SetReadOnly(bool readOnly) => Box.ReadOnly = readOnly;
    }

    /// <summary>Whole and decimal numbers typed as text in the current culture.</summary>
    public class NumericPropertyEditor : WinPropertyEditor {
        public NumericPropertyEditor(IMemberInfo member) : base(member) { }
        TextBox Box => (TextBox)Control;
        Type ValueType => Nullable.GetUnderlyingType(MemberInfo.MemberType) ?? MemberInfo.MemberType;

        protected override Control CreateControlCore() {
            var box = new TextBox { TextAlign = HorizontalAlignment.Right };
            box.Validating += (s, e) => {
                var ok = Box.Text.Trim().Length == 0 || decimal.TryParse(Box.Text, NumberStyles.Number, CultureInfo.CurrentCulture, out _);
                Box.BackColor = ok ? SystemColors.Window : Color.MistyRose;
            };
            box.Validated += (s, e) => WriteValue();
            return box;
        }

        // Read-only: the member's DisplayFormat; editable: every digit it holds.
        protected override void ShowValue(object value) => Box.Text = Box.ReadOnly ? DisplayText.Of(value, MemberInfo) : DisplayText.Of(value);

        public override void WriteValue() {
            if (Box.ReadOnly) return;
            var text = Box.Text.Trim();
            if (text.Length == 0) { Write(Nullable.GetUnderlyingType(MemberInfo.MemberType) != null ? null : Convert.ChangeType(0, ValueType)); return; }
            if (decimal.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, out var d)) Write(Convert.ChangeType(d, ValueType, CultureInfo.CurrentCulture));
        }

        public override void SetReadOnly(bool readOnly) {
            if (Box.ReadOnly == readOnly) return;
            Box.ReadOnly = readOnly;
            ReadValue();
        }
    }

    public class DatePropertyEditor : WinPropertyEditor {
        public DatePropertyEditor(IMemberInfo member) : base(member) { }
        DateEdit Edit => (DateEdit)Control;

        protected override Control CreateControlCore() {
            var edit = new DateEdit();
            edit.EditValueChanged += (s, e) => WriteValue();
            return edit;
        }

        protected override void ShowValue(object value) => Edit.DateTime = value as DateTime?;

        public override void WriteValue() {
            var value = Edit.DateTime;
            if (value is null && Nullable.GetUnderlyingType(MemberInfo.MemberType) is null) value = DateTime.MinValue;
            Write(value);
        }

        public override void SetReadOnly(bool readOnly) => Edit.ReadOnly = readOnly;
    }

    /// <summary>A value typed as text and read by its type's converter (a time of day "08:30", a colour "Red" or "#FF8000").</summary>
    public class ConvertedTextPropertyEditor : WinPropertyEditor {
        public ConvertedTextPropertyEditor(IMemberInfo member) : base(member) { }
        TextBox Box => (TextBox)Control;
        TypeConverter Converter => TypeDescriptor.GetConverter(Nullable.GetUnderlyingType(MemberInfo.MemberType) ?? MemberInfo.MemberType);

        protected override Control CreateControlCore() {
            var box = new TextBox();
            box.Validated += (s, e) => WriteValue();
            return box;
        }

        protected override void ShowValue(object value) => Box.Text = value is null ? "" : Converter.ConvertToString(null, CultureInfo.CurrentCulture, value);

        public override void WriteValue() {
            var text = Box.Text.Trim();
            object value;
            try { value = text.Length == 0 ? null : Converter.ConvertFromString(null, CultureInfo.CurrentCulture, text); } catch (Exception) { Box.BackColor = Color.MistyRose; return; }
            Box.BackColor = SystemColors.Window;
            if (value is null && Nullable.GetUnderlyingType(MemberInfo.MemberType) is null) value = Activator.CreateInstance(MemberInfo.MemberType);
            Write(value);
        }

        public override void SetReadOnly(bool readOnly) => Box.ReadOnly = readOnly;
    }

    public class BooleanPropertyEditor : WinPropertyEditor {
        public BooleanPropertyEditor(IMemberInfo member) : base(member) { }
        CheckBox Box => (CheckBox)Control;

        protected override Control CreateControlCore() {
            var box = new CheckBox { AutoSize = true };
            box.CheckedChanged += (s, e) => WriteValue();
            return box;
        }

        protected override void ShowValue(object value) => Box.Checked = value is true;
        public override void WriteValue() => Write(Box.Checked);
        public override void SetReadOnly(bool readOnly) => Box.Enabled = !readOnly;
    }

    /// <summary>A choice among the enumeration's values (and none, for a nullable member).</summary>
    public class EnumPropertyEditor : WinPropertyEditor {
        public EnumPropertyEditor(IMemberInfo member) : base(member) { }
        ComboBox Box => (ComboBox)Control;

        protected override Control CreateControlCore() {
            var type = Nullable.GetUnderlyingType(MemberInfo.MemberType) ?? MemberInfo.MemberType;
            var box = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = nameof(Choice.Caption) };
            if (Nullable.GetUnderlyingType(MemberInfo.MemberType) != null) box.Items.Add(new Choice(null, ""));
            foreach (Enum v in Enum.GetValues(type)) box.Items.Add(new Choice(v, DisplayText.EnumCaption(v)));
            box.SelectionChangeCommitted += (s, e) => WriteValue();
            return box;
        }

        protected override void ShowValue(object value) => Box.SelectedItem = Box.Items.Cast<Choice>().FirstOrDefault(c => Equals(c.Value, value));
        public override void WriteValue() { if (Box.SelectedItem is Choice c) Write(c.Value); }
        public override void SetReadOnly(bool readOnly) => Box.Enabled = !readOnly;

        sealed class Choice {
            public Choice(object value, string caption) { Value = value; Caption = caption; }
            public object Value { get; }
            public string Caption { get; }
            public override string ToString() => Caption;
        }
    }

    /// <summary>A reference to another object, chosen among the objects of its class in the view's object space (read when the list opens).</summary>
    public class LookupPropertyEditor : WinPropertyEditor {
        bool loaded;
        public LookupPropertyEditor(IMemberInfo member) : base(member) { }
        ComboBox Box => (ComboBox)Control;

        protected override Control CreateControlCore() {
            var box = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, FormattingEnabled = true };
            box.Format += (s, e) => e.Value = e.ListItem is Empty ? "" : DisplayText.Of(e.ListItem);
            box.DropDown += (s, e) => LoadItems();
            box.SelectionChangeCommitted += (s, e) => WriteValue();
            return box;
        }

        void LoadItems() {
            // [DataSourceProperty]: the choices are the list the named property path of the object gives (all objects while it is null), read at each opening.
            var dataSource = MemberInfo.FindAttribute<global::DevExpress.Persistent.Base.DataSourcePropertyAttribute>()?.DataSourceProperty;
            if (loaded && dataSource is null || View?.ObjectSpace is null) return;
            loaded = true;
            var current = Box.SelectedItem;
            var source = dataSource?.Split('.').Aggregate(CurrentObject, (o, name) => o?.GetType().GetProperty(name)?.GetValue(o)) as IEnumerable;
            var objects = (source ?? View.ObjectSpace.GetObjects(MemberInfo.MemberType)).Cast<object>().OrderBy(o => DisplayText.Of(o), StringComparer.CurrentCulture).ToList();
            Box.BeginUpdate();
            Box.Items.Clear();
            Box.Items.Add(Empty.Item);
            foreach (var o in objects) Box.Items.Add(o);
            Box.SelectedItem = current is Empty || current is null ? Empty.Item : current;
            Box.EndUpdate();
        }

        protected override void ShowValue(object value) {
            if (!loaded) {
                Box.Items.Clear();
                Box.Items.Add(Empty.Item);
                if (value != null) Box.Items.Add(value);
            }
            Box.SelectedItem = value ?? Empty.Item;
        }

        public override void WriteValue() => Write(Box.SelectedItem is Empty ? null : Box.SelectedItem);
        public override void SetReadOnly(bool readOnly) => Box.Enabled = !readOnly;

        sealed class Empty { public static readonly Empty Item = new(); }
    }

    /// <summary>The objects of a collection member, read-only, in a grid made when it is first shown.</summary>
    public class ListPropertyEditor : WinPropertyEditor {
        public ListPropertyEditor(IMemberInfo member) : base(member) { }
        DataGridView Grid => (DataGridView)Control;

        /// <summary>Set by the shell: the parts of an aggregated collection are edited inside their owner (New from the grid's menu, a double-click opens a row), in a popup over the owner's object space; another association's objects are linked and unlinked (the grid's menu) and a double-click opens one in its own window.</summary>
        public WinApplication Application { get; set; }

        protected override Control CreateControlCore() {
            var grid = new DataGridView {
                ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, Dock = DockStyle.Fill, BackgroundColor = SystemColors.Window
            };
            if (Application != null && MemberInfo.IsAggregated) {
                grid.ContextMenuStrip = new ContextMenuStrip();
                grid.ContextMenuStrip.Items.Add("New", null, (s, e) => EditPart(View.ObjectSpace.CreateObject(MemberInfo.ListElementType), true));
                grid.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) EditPart(grid.Rows[e.RowIndex].Tag, false); };
            } else if (Application != null && MemberInfo.IsAssociation) {
                grid.ContextMenuStrip = new ContextMenuStrip();
                grid.ContextMenuStrip.Items.Add("Link", null, (s, e) => Link());
                grid.ContextMenuStrip.Items.Add("Unlink", null, (s, e) => Change(list => {
                    foreach (var o in grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Tag).ToList()) list.Remove(o);
                }));
                grid.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) Open(grid.Rows[e.RowIndex].Tag); };
            }
            return grid;
        }

        /// <summary>Link: the objects of the element class in a popup list over the owner's object space; OK adds the selected ones. Saving the owner saves the links.</summary>
        void Link() {
            var list = Application.CreateListView(View.ObjectSpace, MemberInfo.ListElementType, false);
            Application.ShowViewStrategy.ShowViewInPopupWindow(list, () => Change(items => {
                foreach (var o in list.SelectedObjects.Cast<object>().Where(o => !items.Contains(o)).ToList()) items.Add(o);
            }));
        }

        /// <summary>A linked object opens in a window of its own, over an object space of its own.</summary>
        void Open(object linked) {
            var space = Application.CreateObjectSpace(MemberInfo.ListElementType);
            Application.ShowViewStrategy.ShowView(new ShowViewParameters { CreatedView = Application.CreateDetailView(space, space.GetObject(linked)) }, null);
        }

        void Change(Action<IList> change) {
            change((IList)PropertyValue);
            View.ObjectSpace.SetModified(CurrentObject);
            ReadValue();
        }

        /// <summary>A new part joins the collection; Cancel drops it again. Saving the owner saves the parts.</summary>
        void EditPart(object part, bool isNew) {
            if (isNew) ((IList)PropertyValue).Add(part);
            var detail = Application.CreateDetailView(View.ObjectSpace, part, false);
            Application.ShowViewStrategy.ShowViewInPopupWindow(detail, null, () => { if (isNew) View.ObjectSpace.Delete(part); });
            ReadValue();
        }

        protected override void ShowValue(object value) {
            var members = ViewMembers.For(XafTypesInfo.Instance.FindTypeInfo(MemberInfo.ListElementType), ViewType.ListView).ToList();
            if (Grid.Columns.Count == 0) foreach (var m in members) Grid.Columns.Add(m.Name, m.DisplayName);
            Grid.Rows.Clear();
            foreach (var o in (value as IEnumerable)?.Cast<object>() ?? [])
                Grid.Rows[Grid.Rows.Add(members.Select(m => (object)DisplayText.Of(DisplayText.ValueOf(m, o), m)).ToArray())].Tag = o;
        }

        public override void SetReadOnly(bool readOnly) { }
    }

    /// <summary>Any other member: its text, read-only.</summary>
    public class ReadOnlyPropertyEditor : WinPropertyEditor {
        public ReadOnlyPropertyEditor(IMemberInfo member) : base(member) { AllowEdit["NoEditor"] = false; }
        protected override Control CreateControlCore() => new TextBox { ReadOnly = true };
        protected override void ShowValue(object value) => ((TextBox)Control).Text = DisplayText.Of(value, MemberInfo);
        public override void SetReadOnly(bool readOnly) { }
    }
}
