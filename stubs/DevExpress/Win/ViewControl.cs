// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the control of a view (a list editor, or a detail form of property editors) kept in step with its object, edit mode and the conditional appearance rules.
using System.Collections.Concurrent;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.Utils;

namespace DevExpress.ExpressApp.Win.Shell {
    /// <summary>A list view shows its list editor's control; a detail view a caption and an editor per member, with the collection members in tabs below.</summary>
    sealed class ViewControl : IDisposable {
        readonly WindowForm form;
        readonly View view;
        readonly List<WinPropertyEditor> editors = new();
        readonly Dictionary<WinPropertyEditor, Label> captions = new();
        bool writing;

        public ViewControl(WindowForm form, View view) {
            this.form = form;
            this.view = view;
            Control = view switch {
                ListView list => CreateList(list),
                DetailView detail => CreateDetail(detail),
                _ => new Label { Text = view.Caption, Dock = DockStyle.Fill }
            };
            Control.Dock = DockStyle.Fill;
        }

        public Control Control { get; }

        // ---- list views ----

        Control CreateList(ListView list) {
            var editor = list.Editor ??= new GridListEditor(list.Model);
            if (editor is GridListEditor grid) grid.CustomizeAppearance = (obj, member, appearance) => AppearanceRules.ApplyColors(AppearanceRules.Matching(list, obj, member), appearance);
            editor.DataSource = list.CollectionSource.List;
            var control = (Control)editor.CreateControls();
            editor.SelectionChanged += (s, e) => list.SetSelection(editor.GetSelectedObjects());
            editor.ProcessSelectedItem += (s, e) => form.ProcessSelectedItem();
            list.DataSourceRefreshed += List_Refreshed;
            list.RefreshRequested += List_Refreshed;
            return control;
        }

        void List_Refreshed(object sender, EventArgs e) {
            var list = (ListView)view;
            if (list.Editor != null && !form.IsDisposed) list.Editor.DataSource = list.CollectionSource.List;
        }

        // ---- detail views ----

        Control CreateDetail(DetailView detail) {
            var root = new Panel();
            var scroll = new Panel { Dock = DockStyle.Fill, AutoScroll = true };
            var table = new TableLayoutPanel { ColumnCount = 2, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Padding = new Padding(8), Location = new Point(0, 0) };
            table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 420));
            TabControl tabs = null;
            // Static texts of the layout (texts controllers fill) come first, each with its caption.
            foreach (var text in detail.GetItems<StaticText>()) {
                var value = new Label { Text = text.Text, AutoSize = true, Anchor = AnchorStyles.Left, Margin = new Padding(3, 6, 3, 3), Font = new Font(table.Font, FontStyle.Bold) };
                text.Control = value;
                text.TextChanged += (s, e) => value.Text = text.Text;
                table.Controls.Add(new Label { Text = text.Caption + ":", AutoSize = true, Anchor = AnchorStyles.Left, Margin = new Padding(3, 6, 8, 3) });
                table.Controls.Add(value);
            }
            foreach (var editor in detail.GetItems<WinPropertyEditor>()) {
                editors.Add(editor);
                // A controller that locks or frees an editor (AllowEdit) shows at once.
                editor.AllowEdit.ResultValueChanged += (s, e) => { if (!form.IsDisposed) RefreshValues(); };
                if (editor is ListPropertyEditor) {
                    tabs ??= new TabControl { Dock = DockStyle.Bottom, Height = 220 };
                    var page = new TabPage(editor.Caption) { Tag = editor };
                    tabs.TabPages.Add(page);
                    continue;
                }
                var caption = new Label { Text = editor.Caption + ":", AutoSize = true, Anchor = AnchorStyles.Left, Margin = new Padding(3, 6, 8, 3) };
                var control = editor.CreateControl();
                control.Anchor = AnchorStyles.Left | AnchorStyles.Right;
                if (editor is BooleanPropertyEditor) control.Anchor = AnchorStyles.Left;
                captions[editor] = caption;
                table.Controls.Add(caption);
                table.Controls.Add(control);
            }
            scroll.Controls.Add(table);
            root.Controls.Add(scroll);
            if (tabs != null) {
                root.Controls.Add(new Splitter { Dock = DockStyle.Bottom });
                root.Controls.Add(tabs);
                tabs.SelectedIndexChanged += (s, e) => ShowTab(tabs.SelectedTab);
                tabs.HandleCreated += (s, e) => ShowTab(tabs.SelectedTab);
            }
            detail.ObjectSpace.ObjectChanged += ObjectSpace_Changed;
            detail.ObjectSpace.Committed += ObjectSpace_Changed;
            detail.ObjectSpace.Reloaded += ObjectSpace_Changed;
            detail.ObjectSpace.RolledBack += ObjectSpace_Changed;
            detail.CurrentObjectChanged += ObjectSpace_Changed;
            detail.ViewEditModeChanged += ObjectSpace_Changed;
            return root;
        }

        void ShowTab(TabPage page) {
            if (page?.Tag is not ListPropertyEditor editor || editor.Control != null) return;
            var control = editor.CreateControl();
            page.Controls.Add(control);
        }

        void ObjectSpace_Changed(object sender, EventArgs e) {
            if (!writing && !form.IsDisposed) RefreshValues();
        }

        /// <summary>Shows the current values and applies the edit mode and appearance rules.</summary>
        public void RefreshValues() {
            if (view is not DetailView detail) return;
            var obj = detail.CurrentObject;
            bool viewEditable = detail.ViewEditMode == ViewEditMode.Edit && detail.AllowEdit.ResultValue;
            foreach (var editor in editors) {
                if (editor.Control is null) continue;
                editor.ReadValue();
                var rules = AppearanceRules.Matching(detail, obj, editor.PropertyName).ToList();
                editor.SetReadOnly(!viewEditable || !editor.IsEditable || rules.Any(r => !r.Enabled));
                // Only Hide hides the editor and its caption here, so a rule asking for
                // ShowEmptySpace leaves both shown. In XAF, ShowEmptySpace hides the item and
                // keeps its place empty.
                bool visible = !rules.Any(r => r.Visibility == ViewItemVisibility.Hide);
                editor.Control.Visible = visible;
                if (captions.TryGetValue(editor, out var caption)) caption.Visible = visible;
                var appearance = new AppearanceObject { Font = editor.Control.Parent?.Font ?? editor.Control.Font };
                AppearanceRules.ApplyColors(rules, appearance);
                editor.Control.ForeColor = appearance.ForeColor.IsEmpty ? SystemColors.WindowText : appearance.ForeColor;
                if (editor.Control is TextBox or ComboBox) editor.Control.BackColor = appearance.BackColor.IsEmpty ? SystemColors.Window : appearance.BackColor;
                if (caption != null) caption.Font = appearance.Font;
            }
            // A class without a default property is titled with its display name alone.
            form.Text = detail.ObjectTypeInfo?.DefaultMember != null && DisplayText.Of(obj) is { Length: > 0 } title ? $"{detail.Caption} – {title}" : detail.Caption;
        }

        /// <summary>Writes what the editors hold into the object (before an action runs or the window closes).</summary>
        public void WriteValues() {
            if (view is not DetailView) return;
            writing = true;
            try {
                foreach (var editor in editors.Where(e => e.Control != null && e.IsEditable)) editor.WriteValue();
            } catch (Exception e) {
                form.Application.HandleException(e);
            } finally {
                writing = false;
            }
            RefreshValues();
        }

        public void Dispose() {
            if (view is ListView list) {
                list.DataSourceRefreshed -= List_Refreshed;
                list.RefreshRequested -= List_Refreshed;
                list.Editor?.Dispose();
            } else if (view is DetailView detail && detail.ObjectSpace is { IsDisposed: false } space) {
                space.ObjectChanged -= ObjectSpace_Changed;
                space.Committed -= ObjectSpace_Changed;
                space.Reloaded -= ObjectSpace_Changed;
                space.RolledBack -= ObjectSpace_Changed;
            }
            Control.Dispose();
        }
    }

    /// <summary>The [Appearance] rules of a class and its members that apply to a member of an object in a view.</summary>
    static class AppearanceRules {
        sealed class Rule {
            public Rule(AppearanceAttribute attribute, string member) { Attribute = attribute; Member = member; }
            public AppearanceAttribute Attribute { get; }
            public string Member { get; }
        }

        static readonly ConcurrentDictionary<Type, List<Rule>> rules = new();
        static readonly ConcurrentDictionary<string, CriteriaOperator> criteria = new();

        static List<Rule> For(Type type) => rules.GetOrAdd(type, t =>
            t.GetCustomAttributes(typeof(AppearanceAttribute), true).OfType<AppearanceAttribute>().Select(a => new Rule(a, null))
                .Concat(t.GetProperties().SelectMany(p => p.GetCustomAttributes(typeof(AppearanceAttribute), true).OfType<AppearanceAttribute>().Select(a => new Rule(a, p.Name))))
                .OrderBy(r => r.Attribute.Priority).ToList());

        public static IEnumerable<AppearanceAttribute> Matching(View view, object obj, string member) {
            if (obj is null) yield break;
            foreach (var rule in For(obj.GetType())) {
                var a = rule.Attribute;
                // Rules whose AppearanceItemType is Action are skipped, so they neither hide nor
                // disable any action. XAF's conditional appearance module applies such rules to
                // the actions named in TargetItems.
                if (a.AppearanceItemType == "Action" || !InContext(a.Context, view) || !Targets(rule, member) || !Fits(a.Criteria, obj)) continue;
                yield return a;
            }
        }

        static bool InContext(string context, View view) =>
            string.IsNullOrEmpty(context) || context == "Any" || context == "DetailView" && view is DetailView || context == "ListView" && view is ListView
            || context.Split(';').Select(c => c.Trim()).Contains(view.Id);

        static bool Targets(Rule rule, string member) {
            var targets = rule.Attribute.TargetItems;
            if (string.IsNullOrWhiteSpace(targets)) return rule.Member == member;
            return targets.Split(';', ',').Select(t => t.Trim()).Any(t => t == "*" || t == member);
        }

        static bool Fits(string text, object obj) {
            if (string.IsNullOrWhiteSpace(text)) return true;
            try { return CriteriaEvaluator.Fit(criteria.GetOrAdd(text, t => CriteriaOperator.Parse(t)), obj); } catch (Exception) { return false; }
        }

        public static void ApplyColors(IEnumerable<AppearanceAttribute> matching, AppearanceObject appearance) {
            foreach (var a in matching) {
                if (Color(a.FontColor) is { } fore) appearance.ForeColor = fore;
                if (Color(a.BackColor) is { } back) appearance.BackColor = back;
                if (a.FontStyle != Drawing.DXFontStyle.Regular && appearance.Font != null) appearance.Font = new Font(appearance.Font, (FontStyle)(int)a.FontStyle);
            }
        }

        static Color? Color(string name) {
            if (string.IsNullOrWhiteSpace(name)) return null;
            try { return ColorTranslator.FromHtml(name.Trim()); } catch (Exception) { return null; }
        }
    }
}
