// Stand-in for the vendor framework (DevExpress XAF): views (detail, list), their items and collection sources; the shell draws them.
using System.Collections;
using System.ComponentModel;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;

namespace DevExpress.ExpressApp {
    public enum ViewType { Any, DetailView, ListView, DashboardView }

    public enum Nesting { Any, Root, Nested }

    /// <summary>What a window or frame shows: a view of objects of one type from an object space.</summary>
    public abstract class View : IDisposable {
        object currentObject;
        bool isControlsCreated;

        protected View(string id, IObjectSpace objectSpace, bool isRoot) {
            Id = id; ObjectSpace = objectSpace; IsRoot = isRoot;
        }

        public string Id { get; }
        public string Caption { get; set; }
        public IObjectSpace ObjectSpace { get; }
        public bool IsRoot { get; }
        public IModelView Model { get; protected set; }
        public bool IsDisposed { get; private set; }
        public bool IsControlsCreated => isControlsCreated;
        /// <summary>The control the shell made for the view (set by CreateControls).</summary>
        public object Control { get; protected set; }
        public Utils.BoolList AllowEdit { get; } = new(true);

        public virtual object CurrentObject {
            get => currentObject;
            set {
                if (ReferenceEquals(currentObject, value)) return;
                currentObject = value;
                OnCurrentObjectChanged();
            }
        }

        public virtual IList SelectedObjects => CurrentObject is null ? new List<object>() : new List<object> { CurrentObject };

        public event EventHandler CurrentObjectChanged;
        public event EventHandler SelectionChanged;
        public event EventHandler ControlsCreated;
        public event CancelEventHandler QueryCanClose;
        public event EventHandler Closing;
        public event EventHandler Closed;
        public event EventHandler Disposed;

        protected virtual void OnCurrentObjectChanged() {
            CurrentObjectChanged?.Invoke(this, EventArgs.Empty);
            OnSelectionChanged();
        }

        protected void OnSelectionChanged() => SelectionChanged?.Invoke(this, EventArgs.Empty);

        /// <summary>Called by the shell once it has made the view's control.</summary>
        public void CreateControls(object control) {
            Control = control;
            isControlsCreated = true;
            ControlsCreated?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Asks the shell to show the view's data again.</summary>
        public virtual void Refresh() => RefreshRequested?.Invoke(this, EventArgs.Empty);

        /// <summary>Refresh; with refreshDataSource the object space is read again from the store first.</summary>
        public void Refresh(bool refreshDataSource) {
            if (refreshDataSource) ObjectSpace?.Refresh();
            Refresh();
        }

        public event EventHandler RefreshRequested;

        public bool CanClose() {
            var args = new CancelEventArgs();
            QueryCanClose?.Invoke(this, args);
            return !args.Cancel;
        }

        public bool Close() {
            if (!CanClose()) return false;
            Closing?.Invoke(this, EventArgs.Empty);
            Closed?.Invoke(this, EventArgs.Empty);
            Dispose();
            return true;
        }

        public void Dispose() {
            if (IsDisposed) return;
            IsDisposed = true;
            Disposed?.Invoke(this, EventArgs.Empty);
        }

        public override string ToString() => Id;
    }

    public abstract class ObjectView : View {
        protected ObjectView(string id, IObjectSpace objectSpace, Type objectType, bool isRoot) : base(id, objectSpace, isRoot) {
            ObjectTypeInfo = XafTypesInfo.Instance.FindTypeInfo(objectType);
            Caption = objectType.GetCustomAttributes(typeof(DisplayNameAttribute), true).OfType<DisplayNameAttribute>().FirstOrDefault()?.DisplayName ?? objectType.Name;
        }

        public ITypeInfo ObjectTypeInfo { get; }
    }

    /// <summary>A view made of items (property editors, static texts) laid out by the shell.</summary>
    public abstract class CompositeView : ObjectView {
        readonly List<ViewItem> items = new();

        protected CompositeView(string id, IObjectSpace objectSpace, Type objectType, bool isRoot) : base(id, objectSpace, objectType, isRoot) { }

        public IReadOnlyList<ViewItem> Items => items;

        public void AddItem(ViewItem item) {
            items.Add(item);
            item.View = this;
        }

        public ViewItem FindItem(string id) => items.FirstOrDefault(i => i.Id == id);

        public IEnumerable<T> GetItems<T>() where T : ViewItem => items.OfType<T>();
    }

    /// <summary>One object with an editor per visible member (Index order).</summary>
    public class DetailView : CompositeView {
        ViewEditMode viewEditMode = ViewEditMode.View;

        public DetailView(string id, IObjectSpace objectSpace, object obj, bool isRoot, Func<IMemberInfo, PropertyEditor> createEditor = null)
            : base(id, objectSpace, obj?.GetType() ?? typeof(object), isRoot) {
            Model = new TypeViewModel(id, ObjectTypeInfo);
            foreach (var member in ViewMembers.For(ObjectTypeInfo, ViewType.DetailView))
                AddItem(createEditor?.Invoke(member) ?? new PropertyEditor(member));
            CurrentObject = obj;
        }

        public ViewEditMode ViewEditMode {
            get => viewEditMode;
            set {
                if (viewEditMode == value) return;
                viewEditMode = value;
                ViewEditModeChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler ViewEditModeChanged;
    }

    /// <summary>The objects of a collection source with a column per visible member.</summary>
    public class ListView : ObjectView {
        IList selectedObjects = new List<object>();

        public ListView(string id, CollectionSourceBase collectionSource, bool isRoot)
            : base(id, collectionSource.ObjectSpace, collectionSource.ObjectTypeInfo.Type, isRoot) {
            CollectionSource = collectionSource;
            base.Model = new TypeViewModel(id, ObjectTypeInfo);
            collectionSource.CriteriaApplied += (s, e) => RefreshDataSource();
            // ObjectSpace.Refresh() reads the objects again: the list shows what the store now holds.
            if (collectionSource.ObjectSpace != null) collectionSource.ObjectSpace.Reloaded += (s, e) => RefreshDataSource();
        }

        public CollectionSourceBase CollectionSource { get; }
        public new IModelListView Model => (IModelListView)base.Model;
        /// <summary>The editor that shows the objects (a grid unless another is registered for the view).</summary>
        public ListEditor Editor { get; set; }

        public override IList SelectedObjects => selectedObjects;

        /// <summary>Called by the shell when the user selects rows.</summary>
        public void SetSelection(IList objects) {
            selectedObjects = objects ?? new List<object>();
            base.CurrentObject = selectedObjects.Count > 0 ? selectedObjects[0] : null;
            OnSelectionChanged();
        }

        public override void Refresh() {
            CollectionSource.Reload();
            base.Refresh();
        }

        /// <summary>Reloads the collection source and asks the shell to show it again.</summary>
        public void RefreshDataSource() {
            CollectionSource.Reload();
            DataSourceRefreshed?.Invoke(this, EventArgs.Empty);
        }

        public event EventHandler DataSourceRefreshed;
    }

    /// <summary>The members a generated view shows: public, browsable, not hidden for that view type, in Index order.</summary>
    public static class ViewMembers {
        public static IEnumerable<IMemberInfo> For(ITypeInfo typeInfo, ViewType viewType) {
            if (typeInfo is null) return [];
            return typeInfo.Members
                .Where(m => m.IsPublic && m.IsVisible && !m.IsKey && m.Name != "This" && m.Name != "Session" && m.Name != "ClassInfo" && m.Name != "IsLoading" && m.Name != "IsDeleted")
                .Where(m => viewType == ViewType.ListView
                    ? (m.FindAttribute<VisibleInListViewAttribute>()?.Value ?? !m.IsList)
                    : (m.FindAttribute<VisibleInDetailViewAttribute>()?.Value ?? true))
                .OrderBy(m => m.FindAttribute<IndexAttribute>()?.Index ?? int.MaxValue)
                .ToList();
        }
    }

    /// <summary>The model of a view made from its type: the list columns are the members visible in list views.</summary>
    sealed class TypeViewModel : IModelListView, IModelDetailView {
        public TypeViewModel(string id, ITypeInfo typeInfo) {
            Id = id; ObjectTypeInfo = typeInfo;
            Caption = typeInfo?.Type.GetCustomAttributes(typeof(DisplayNameAttribute), true).OfType<DisplayNameAttribute>().FirstOrDefault()?.DisplayName ?? typeInfo?.Name;
            Columns = new ColumnList(this, ViewMembers.For(typeInfo, ViewType.ListView));
        }
        public string Id { get; }
        public IModelNode Parent => null;
        public string Caption { get; set; }
        public ITypeInfo ObjectTypeInfo { get; }
        public IModelColumns Columns { get; }

        sealed class ColumnList : List<IModelColumn>, IModelColumns {
            public ColumnList(IModelNode parent, IEnumerable<IMemberInfo> members) {
                Parent = parent;
                int i = 0;
                foreach (var m in members) Add(new Column(this, m, i++));
            }
            public string Id => "Columns";
            public IModelNode Parent { get; }
            public IModelColumn this[string id] => this.FirstOrDefault(c => c.Id == id);
        }

        sealed class Column : IModelColumn {
            public Column(IModelNode parent, IMemberInfo member, int index) { Parent = parent; MemberInfo = member; Index = index; Caption = member.DisplayName; }
            public string Id => MemberInfo.Name;
            public IModelNode Parent { get; }
            public string PropertyName => MemberInfo.Name;
            public string Caption { get; set; }
            public int Index { get; set; }
            public IMemberInfo MemberInfo { get; }
        }
    }

    /// <summary>Named criteria; the collection reloads when one is set or removed.</summary>
    public sealed class CriteriaDictionary : IEnumerable<KeyValuePair<string, CriteriaOperator>> {
        readonly Dictionary<string, CriteriaOperator> items = new();
        internal event EventHandler Changed;

        public CriteriaOperator this[string key] {
            get => items.TryGetValue(key, out var c) ? c : null;
            set { items[key] = value; Changed?.Invoke(this, EventArgs.Empty); }
        }

        public bool ContainsKey(string key) => items.ContainsKey(key);
        public int Count => items.Count;

        public bool Remove(string key) {
            if (!items.Remove(key)) return false;
            Changed?.Invoke(this, EventArgs.Empty);
            return true;
        }

        public void Clear() {
            items.Clear();
            Changed?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>All criteria joined with And (null when there is none).</summary>
        public CriteriaOperator GetCriteria() => CriteriaOperator.And(items.Values.Where(c => !ReferenceEquals(c, null)).ToArray());

        public IEnumerator<KeyValuePair<string, CriteriaOperator>> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>The objects a list view shows: the objects of the type in its object space that fit all named criteria.</summary>
    public abstract class CollectionSourceBase : IDisposable {
        IList list;

        protected CollectionSourceBase(IObjectSpace objectSpace, Type objectType) {
            ObjectSpace = objectSpace;
            ObjectTypeInfo = XafTypesInfo.Instance.FindTypeInfo(objectType);
            Criteria.Changed += (s, e) => { list = null; CriteriaApplied?.Invoke(this, EventArgs.Empty); };
        }

        public IObjectSpace ObjectSpace { get; }
        public ITypeInfo ObjectTypeInfo { get; }
        public Type ObjectType => ObjectTypeInfo.Type;
        public CriteriaDictionary Criteria { get; } = new();

        public IList List => list ??= LoadList();

        protected virtual IList LoadList() => ObjectSpace.GetObjects(ObjectType, Criteria.GetCriteria(), true);

        public void Reload() => list = null;

        public event EventHandler CriteriaApplied;

        public void Dispose() { }
    }

    public class CollectionSource : CollectionSourceBase {
        public CollectionSource(IObjectSpace objectSpace, Type objectType) : base(objectSpace, objectType) { }
    }
}

namespace DevExpress.ExpressApp.Editors {
    public enum ViewEditMode { View, Edit }

    public enum ViewItemVisibility { Show, Hide, ShowEmptySpace }

    /// <summary>One item of a composite view; the shell makes its control.</summary>
    public abstract class ViewItem {
        protected ViewItem(string id) { Id = id; }
        public string Id { get; }
        public string Caption { get; set; }
        public CompositeView View { get; internal set; }
        public object Control { get; set; }
        public Utils.BoolList Visible { get; } = new(true);
        public object CurrentObject => View?.CurrentObject;
    }

    /// <summary>Shows and edits one member of the view's current object.</summary>
    public class PropertyEditor : ViewItem {
        public PropertyEditor(IMemberInfo memberInfo) : base(memberInfo.Name) {
            MemberInfo = memberInfo;
            Caption = memberInfo.DisplayName;
            AllowEdit["ReadOnlyMember"] = !memberInfo.IsReadOnly;
        }

        public IMemberInfo MemberInfo { get; }
        public string PropertyName => MemberInfo.Name;
        public Utils.BoolList AllowEdit { get; } = new(true);

        public object PropertyValue {
            get => MemberInfo.GetValue(CurrentObject);
            set {
                if (CurrentObject is null) return;
                MemberInfo.SetValue(CurrentObject, value);
                View?.ObjectSpace?.SetModified(CurrentObject);
            }
        }
    }

    /// <summary>A fixed text in a layout; its Text may be set by controllers.</summary>
    public class StaticText : ViewItem {
        string text;
        public StaticText(string id, string text) : base(id) { this.text = text; }
        public string Text {
            get => text;
            set { text = value; TextChanged?.Invoke(this, EventArgs.Empty); }
        }
        public event EventHandler TextChanged;
    }
}
