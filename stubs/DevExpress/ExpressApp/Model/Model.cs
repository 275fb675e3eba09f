// Stand-in for the vendor framework (DevExpress XAF): the application model nodes the views are described by, made from type info.
using DevExpress.ExpressApp.DC;

namespace DevExpress.ExpressApp.Model {
    /// <summary>Sets a model property of a class or member (e.g. "AllowEdit", "DisplayFormat", "RowCount").</summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface | AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true, Inherited = true)]
    public sealed class ModelDefaultAttribute : Attribute {
        public ModelDefaultAttribute(string propertyName, string propertyValue) { PropertyName = propertyName; PropertyValue = propertyValue; }
        public string PropertyName { get; }
        public string PropertyValue { get; }
    }

    public interface IModelNode {
        string Id { get; }
        IModelNode Parent { get; }
    }

    public interface IModelView : IModelNode {
        string Caption { get; set; }
        ITypeInfo ObjectTypeInfo { get; }
    }

    public interface IModelColumn : IModelNode {
        string PropertyName { get; }
        string Caption { get; set; }
        int Index { get; set; }
        IMemberInfo MemberInfo { get; }
    }

    public interface IModelColumns : IModelNode, IEnumerable<IModelColumn> {
        int Count { get; }
        IModelColumn this[string id] { get; }
    }

    public interface IModelListView : IModelView {
        IModelColumns Columns { get; }
    }

    public interface IModelDetailView : IModelView { }

    /// <summary>The model interfaces modules add to framework nodes (ModuleBase.ExtendModelInterfaces).</summary>
    public sealed class ModelInterfaceExtenders {
        readonly List<(Type extended, Type extender)> pairs = new();
        public void Add<TExtendedInterface, TExtenderInterface>() => Add(typeof(TExtendedInterface), typeof(TExtenderInterface));
        public void Add(Type extendedInterface, Type extenderInterface) => pairs.Add((extendedInterface, extenderInterface));
        public IReadOnlyList<Type> GetExtenders(Type extendedInterface) => pairs.Where(p => p.extended == extendedInterface).Select(p => p.extender).ToList();
    }
}

namespace DevExpress.ExpressApp.Model.Core {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
