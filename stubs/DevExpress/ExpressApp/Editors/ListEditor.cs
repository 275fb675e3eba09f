// Stand-in for the vendor framework (DevExpress XAF): list editors, the controls that show a list view's objects (the shell gives a grid; a class may register its own).
using System.Collections;
using DevExpress.ExpressApp.Model;

namespace DevExpress.ExpressApp.Editors {
    public enum SelectionType { None, FocusedObject, MultipleSelection, Full }

    /// <summary>Registers a list editor for lists of a class; with isDefault it replaces the grid for every list view of that class.</summary>
    [AttributeUsage(AttributeTargets.Class, Inherited = false)]
    public sealed class ListEditorAttribute : Attribute {
        public ListEditorAttribute(Type listElementType, bool isDefault = true) { ListElementType = listElementType; IsDefault = isDefault; }
        public Type ListElementType { get; }
        public bool IsDefault { get; }
    }

    /// <summary>A list editor that needs the collection source and the application before its controls are made.</summary>
    public interface IComplexListEditor {
        void Setup(CollectionSourceBase collectionSource, XafApplication application);
    }

    /// <summary>Shows the objects of its DataSource in a control it makes; tells the view what is selected and which row the user opened.</summary>
    public abstract class ListEditor : IDisposable {
        object dataSource;

        protected ListEditor(IModelListView model) { Model = model; }

        public IModelListView Model { get; }
        public object Control { get; private set; }

        /// <summary>The objects shown (the collection source's list).</summary>
        public object DataSource {
            get => dataSource;
            set {
                dataSource = value;
                if (Control != null) AssignDataSourceToControl(value);
            }
        }

        public object CreateControls() {
            Control = CreateControlsCore();
            AssignDataSourceToControl(dataSource);
            return Control;
        }

        protected abstract object CreateControlsCore();
        protected abstract void AssignDataSourceToControl(object dataSource);

        public abstract SelectionType SelectionType { get; }
        public abstract IList GetSelectedObjects();
        /// <summary>Shows the data source again.</summary>
        public abstract void Refresh();

        public event EventHandler SelectionChanged;
        public event EventHandler ProcessSelectedItem;

        protected void OnSelectionChanged() => SelectionChanged?.Invoke(this, EventArgs.Empty);
        /// <summary>The user opened the focused row (double click or Enter).</summary>
        protected void OnProcessSelectedItem() => ProcessSelectedItem?.Invoke(this, EventArgs.Empty);

        public virtual void Dispose() { }
    }
}
