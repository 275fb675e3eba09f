/*
 * Defines the views section of the application model and the registries of view items and property
 * editors as node classes. ModelViews holds dashboard, list and detail views, plus a read-only
 * list of list-editor types whose default is computed on demand through
 * ModelModelViewsEditorTypeLogic, and a chosen default list editor. ModelRegisteredViewItems holds
 * registered view items and property editors and exposes a PropertyEditors child list; that list
 * and ModelRegisteredViewItem carry the same Name, DefaultItemType and RegisteredTypes values.
 * Each Type-valued setting is registered beside a read-only list of types and uses one type
 * converter, named both in the registration and in the property attribute.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.Editors;

using DevExpress.ExpressApp.Model.DomainLogics;
using Llamachant.Module.Win.Modules.LLM.Gemini;

public class ModelViews : ModelNodeList<IModelView>, IModelViews {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) => new ModelViews(nodeInfo, nodeId);

    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Each view kind gets its own element name and node class, with no generic "Item" alias.
        nodeInfo.AddListChildInfo("DashboardView", typeof(ModelDashboardView), typeof(IModelViews));
        nodeInfo.AddListChildInfo("ListView", typeof(ModelListView), typeof(IModelViews));
        nodeInfo.AddListChildInfo("DetailView", typeof(ModelDetailView), typeof(IModelViews));
        // The fourth argument marks ListEditorsType read-only, which matches the getter-only
        // property below.
        nodeInfo.AddValueInfo("ListEditorsType", typeof(IEnumerable<Type>), false, true, "", "");
        // The default comes from a calculator delegate bound to the static
        // GetListEditorsTypeDefaultValue, so it is computed from the node itself rather than
        // stored as a constant.
        nodeInfo.AddDefaultValue("ListEditorsType", new ModelValueDefaultCalculator(GetListEditorsTypeDefaultValue), (string)null);
        // The fifth argument names ListEditorsType, pairing this Type value with the read-only
        // type list registered just above, as ProtectedContentPropertyEditor and DefaultItemType
        // are paired with their own lists further down.
        nodeInfo.AddValueInfo("DefaultListEditor", typeof(Type), false, false, "ListEditorsType", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("DefaultListEditor", new ModelValuePersistentPathCalculator());
    }
    public static object GetListEditorsTypeDefaultValue(ModelNode node) {
        // The calculator passes a plain ModelNode, so this cast assumes it is only attached to
        // ModelViews nodes; any other node type would throw InvalidCastException.
        return ((ModelViews)node).GetListEditorsTypeDefaultValue();
    }
    private object GetListEditorsTypeDefaultValue() {
        // Lets the static calculator work through this instance; the list itself is produced by
        // ModelModelViewsEditorTypeLogic.Get_ListEditorsType.
        return ModelModelViewsEditorTypeLogic.Get_ListEditorsType(this);
    }
    public ModelViews(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    public IModelDetailView GetDefaultDetailView<T>() {
        // Both generic lookups delegate to ModelViewsDomainLogic, passing this node as the views
        // collection.
        return ModelViewsDomainLogic.GetDefaultDetailView<T>(this);
    }
    public IModelListView GetDefaultListView<T>() {
        return ModelViewsDomainLogic.GetDefaultListView<T>(this);
    }
    public IEnumerable<Type> ListEditorsType => GetValue<IEnumerable<Type>>("ListEditorsType");
    /// <summary>
    /// The converter name in this attribute is the same string passed to AddValueInfo for
    /// DefaultListEditor; keep the two identical when either changes.
    /// </summary>
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Appearance")]
    [DescriptionAttribute("Specifies the List Editor that is used to display a List View by default.")]
    public Type DefaultListEditor {
        get => GetValue<Type>("DefaultListEditor");
        set => SetValue<Type>("DefaultListEditor", value);
    }
}
public class ModelRegisteredViewItems : ModelNodeList<IModelRegisteredViewItem>, IModelRegisteredViewItems {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) => new ModelRegisteredViewItems(nodeInfo, nodeId);

    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // PropertyEditor entries are created as ModelRegisteredPropertyEditor, the single
        // registered property editor class, so such an entry is a view item that carries the
        // property editor values.
        nodeInfo.AddListChildInfo("PropertyEditor", typeof(ModelRegisteredPropertyEditor), typeof(IModelRegisteredViewItems));
        nodeInfo.AddListChildInfo("ViewItem", typeof(ModelRegisteredViewItem), typeof(IModelRegisteredViewItems));
        // Besides its list entries, the node owns a single named PropertyEditors child, reached
        // through the property below.
        nodeInfo.AddChildInfo("PropertyEditors", typeof(ModelRegisteredPropertyEditors), typeof(IModelRegisteredViewItems), true);
    }
    public ModelRegisteredViewItems(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [DescriptionAttribute("Provides access to the PropertyEditors child node.")]
    public IModelRegisteredPropertyEditors PropertyEditors => (IModelRegisteredPropertyEditors)this[nameof(PropertyEditors)];
}
public class ModelRegisteredPropertyEditors : ModelNodeList<IModelRegisteredPropertyEditor>, IModelRegisteredPropertyEditors {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) => new ModelRegisteredPropertyEditors(nodeInfo, nodeId);

    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("RegisteredPropertyEditor", typeof(ModelRegisteredPropertyEditor), typeof(IModelRegisteredPropertyEditors));
        nodeInfo.AddListChildInfo("Item", typeof(ModelRegisteredPropertyEditor), typeof(IModelRegisteredPropertyEditors));
        // The property-editors list carries its own values as well as entries;
        // ProtectedContentPropertyEditor is paired with the read-only
        // ProtectedContentRegisteredTypes list named in the fifth argument.
        nodeInfo.AddValueInfo("ProtectedContentPropertyEditor", typeof(Type), false, false, "ProtectedContentRegisteredTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("ProtectedContentPropertyEditor", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("ProtectedContentRegisteredTypes", typeof(List<Type>), false, true, "", "");
        // Name, DefaultItemType and RegisteredTypes are registered here exactly as in
        // ModelRegisteredViewItem, so the list node exposes the same three values as a single view
        // item.
        nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("DefaultItemType", typeof(Type), false, false, "RegisteredTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("DefaultItemType", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("RegisteredTypes", typeof(List<Type>), false, true, "", "");
    }
    public ModelRegisteredPropertyEditors(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Appearance")]
    [DescriptionAttribute("Specifies the Property Editor that displays a property prohibited to an end-user by the Security System.")]
    public Type ProtectedContentPropertyEditor {
        get => GetValue<Type>("ProtectedContentPropertyEditor");
        set => SetValue<Type>("ProtectedContentPropertyEditor", value);
    }
    /// <summary>
    /// Getter-only, matching the read-only flag in its registration; the same holds for
    /// RegisteredTypes below.
    /// </summary>
    public List<Type> ProtectedContentRegisteredTypes => GetValue<List<Type>>("ProtectedContentRegisteredTypes");
    [Category("Data")]
    [DescriptionAttribute("Specifies the name of a View Item.")]
    public string Name {
        get => GetValue<string>("Name");
        set => SetValue<string>("Name", value);
    }
    [DescriptionAttribute("Specifies a View Item type that will be used in a UI by default.")]
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Appearance")]
    public Type DefaultItemType {
        get => GetValue<Type>("DefaultItemType");
        set => SetValue<Type>("DefaultItemType", value);
    }
    public List<Type> RegisteredTypes => GetValue<List<Type>>("RegisteredTypes");
}
public class ModelRegisteredViewItem : ModelNode, IModelRegisteredViewItem {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) => new ModelRegisteredViewItem(nodeInfo, nodeId);

    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
        // DefaultItemType is paired with RegisteredTypes through the fifth argument and gets its
        // default from a ModelValuePersistentPathCalculator, like the matching value on the
        // property-editors list.
        nodeInfo.AddValueInfo("DefaultItemType", typeof(Type), false, false, "RegisteredTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("DefaultItemType", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("RegisteredTypes", typeof(List<Type>), false, true, "", "");
    }
    public ModelRegisteredViewItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Category("Data")]
    [DescriptionAttribute("Specifies the name of a View Item.")]
    public string Name {
        get => GetValue<string>("Name");
        set => SetValue<string>("Name", value);
    }
    [DescriptionAttribute("Specifies a View Item type that will be used in a UI by default.")]
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Appearance")]
    public Type DefaultItemType {
        get => GetValue<Type>("DefaultItemType");
        set => SetValue<Type>("DefaultItemType", value);
    }
    public List<Type> RegisteredTypes => GetValue<List<Type>>("RegisteredTypes");
}
