// Stand-in for the vendor's model domain-logic classes (the *Logic classes the node classes' default calculators call); each reads what its name says from the node it is given.
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Templates;
using DevExpress.Persistent.Base;
using static DevExpress.ExpressApp.Model.Core.NodeLogic;

namespace DevExpress.ExpressApp.Model.DomainLogics {
    public static class DefaultListViewNewItemRowPositionDomainLogic {
        public static object Get_DefaultListViewNewItemRowPosition(object node) => default(NewItemRowPosition);
    }
    public static class DefaultListViewShowFindPanelDomainLogic {
        public static object Get_DefaultListViewShowFindPanel(object node) => false;
    }
    /// <summary>No editors are registered with the stand-in, so no editor type is found.</summary>
    public static class EditorFactoryLogics {
        public static object Get_EditorType(object node) => null;
        public static object Get_ListEditorsType(object node) => Type.EmptyTypes;
    }
    public static class ModelActionsLogic {
        public static void AfterConstruction(object node) { }
    }
    public static class ModelBOModelClassMembersLogic {
        public static void AfterConstruction(object node) { }
    }
    public static class ModelBOModelLogic {
        public static IModelClass GetClass(object boModel, Type type) =>
            type == null ? null : Items<IModelClass>(boModel).FirstOrDefault(c => Id(c) == type.FullName);
    }
    public static class ModelBandDomainLogic {
        public static object Get_Caption(object node) => Caption(Id(node));
    }
    public static class ModelBandsLayoutDomainLogic {
        public static object Get_Index(object node) => Index(node);
    }
    public static class ModelBandedLayoutItemDomainLogic {
        /// <summary>The bands of the nearest bands layout: the node's own list, or the BandsLayout child of a node above.</summary>
        public static object Get_Bands(object node) {
            for(ModelNode current = (node as ModelNode)?.Parent; current != null; current = current.Parent) {
                if(current is IModelList<IModelBand> bands) return bands;
                if(Child(current, "BandsLayout") is IModelList<IModelBand> layout) return layout;
            }
            return List(Enumerable.Empty<IModelBand>());
        }
    }
    public static class ModelClassDashboardsVisibilityLogic {
        public static object Get_IsVisibleInDashboards(object node) => true;
    }
    public static class ModelClassReportsVisibilityLogic {
        public static object Get_IsVisibleInReports(object node) => true;
    }
    public static class ModelClassShowAutoFilterRowDomainLogic {
        public static object Get_DefaultListViewShowAutoFilterRow(object node) => false;
    }
    public static class ModelClassNavigationItemDomainLogic {
        public static object Get_IsNavigationItem(object node) => false;
        public static object Get_NavigationGroupName(object node) => null;
    }
    /// <summary>A class node's Id is the full name of its type; its members are the nodes of its OwnMembers list.</summary>
    public static class ModelClassLogic {
        public static IModelMember FindOwnMember(object modelClass, string memberName) =>
            Items<IModelMember>(Child(modelClass, "OwnMembers")).FirstOrDefault(m => Id(m) == memberName);
        public static IModelMember FindMember(object modelClass, string memberName) {
            for(int depth = 0; modelClass != null && depth < 64; depth++, modelClass = Value<IModelClass>(modelClass, "BaseClass")) {
                IModelMember member = FindOwnMember(modelClass, memberName);
                if(member != null) return member;
            }
            return null;
        }
        public static object Get_AllMembers(object modelClass) {
            IEnumerable<IModelMember> own = Items<IModelMember>(Child(modelClass, "OwnMembers"));
            IModelClass baseClass = Value<IModelClass>(modelClass, "BaseClass");
            return List(baseClass == null ? own : own.Concat(Value<IModelList<IModelMember>>(baseClass, "AllMembers") ?? Enumerable.Empty<IModelMember>()));
        }
        public static object Get_BaseClass(object modelClass) {
            string baseName = FindType(Id(modelClass))?.BaseType?.FullName;
            return Items<IModelClass>((modelClass as ModelNode)?.Parent).FirstOrDefault(c => Id(c) == baseName);
        }
        public static object Get_ShortName(object modelClass) => Id(modelClass)?.Substring(Id(modelClass).LastIndexOf('.') + 1);
        /// <summary>
        /// Always null here, while the vendor class node takes its image from the class's ImageName
        /// attribute; so Get_DefaultListViewImage and Get_DefaultDetailViewImage, which read
        /// ImageName, give null unless the node has ImageName set.
        /// </summary>
        public static object Get_ImageName(object modelClass) => null;
        public static object Get_DefaultListViewImage(object modelClass) => Value<string>(modelClass, "ImageName");
        public static object Get_DefaultDetailViewImage(object modelClass) => Value<string>(modelClass, "ImageName");
        public static object Get_DefaultListViewAllowEdit(object modelClass) => false;
        public static object Get_DefaultListViewMasterDetailMode(object modelClass) => MasterDetailMode.ListViewOnly;
        public static object Get_DefaultProperty(object modelClass) => FindMember(modelClass, "Name") != null ? "Name" : null;
        public static object Get_FriendlyKeyProperty(object modelClass) => null;
        public static object Get_IsCreatableItem(object modelClass) => false;
        public static object Get_ObjectCaptionFormat(object modelClass) {
            string defaultProperty = Value<string>(modelClass, "DefaultProperty");
            return string.IsNullOrEmpty(defaultProperty) ? null : "{0:" + defaultProperty + "}";
        }
    }
    /// <summary>A column shows the member named by its PropertyName (its Id when none is set).</summary>
    public static class ModelColumnDomainLogic {
        public static object Get_FieldName(object column) => Value<string>(column, "PropertyName") ?? Id(column);
        public static object Get_GroupInterval(object column) => GroupInterval.None;
        public static object Get_ImageEditorMode(object column) => ImageEditorMode.PictureEdit;
        public static object Get_Index(object column) => Index(column);
        public static object Get_PropertyEditorType(object column) => Value<Type>(Value<IModelMember>(column, "ModelMember"), "PropertyEditorType");
        public static object Get_Width(object column) => 0;
    }
    public static class ModelColumnsDomainLogic {
        public static object Get_Index(IModelColumns columns) => Index(columns);
        /// <summary>The columns whose Index is set and not negative, in Index order.</summary>
        public static IList<IModelColumn> GetVisibleColumns(IModelColumns columns) =>
            Items<IModelColumn>(columns).Where(c => Value<int?>(c, "Index") >= 0).OrderBy(c => Value<int?>(c, "Index")).ToList();
    }
    public static class ModelControllerLogic {
        public static object Get_BaseController(object controller) => null;
    }
    public static class ModelViewControllerLogic {
        public static object Get_TargetObjectType(object controller) => null;
        public static object Get_TargetViewId(object controller) => null;
        public static object Get_TargetViewNesting(object controller) => default(Nesting);
        public static object Get_TargetViewType(object controller) => default(ViewType);
    }
    public static class ModelWindowControllerLogic {
        public static object Get_TargetWindowType(object controller) => default(WindowType);
    }
    public static class ModelActionLogic {
        public static object Get_Category(object action) => null;
        public static object Get_ConfirmationMessage(object action) => null;
        public static object Get_Controller(object action) => Ancestor<IModelController>(action);
        public static object Get_DefaultItemMode(object action) => default(DefaultItemMode);
        public static object Get_ImageMode(object action) => default(ImageMode);
        public static object Get_ImageName(object action) => null;
        public static object Get_NullValuePrompt(object action) => null;
        public static object Get_PaintStyle(object action) => ActionItemPaintStyle.Default;
        public static object Get_QuickAccess(object action) => false;
        public static object Get_SelectionDependencyType(object action) => default(SelectionDependencyType);
        public static object Get_ShortCaption(object action) => null;
        public static object Get_Shortcut(object action) => null;
        public static object Get_ShowItemsOnClick(object action) => false;
        public static object Get_TargetObjectType(object action) => null;
        public static object Get_TargetObjectsCriteria(object action) => null;
        public static object Get_TargetObjectsCriteriaMode(object action) => default(TargetObjectsCriteriaMode);
        public static object Get_TargetViewId(object action) => null;
        public static object Get_TargetViewNesting(object action) => default(Nesting);
        public static object Get_TargetViewType(object action) => default(ViewType);
        public static object Get_ToolTip(object action) => Value<string>(action, "Caption");
    }
    public static class ModelActionContainerViewItemLogic {
        public static object Get_ActionContainer(object item) =>
            Items<IModelActionContainer>(Child(Child(Application(item), "ActionDesign"), "ActionToContainerMapping")).FirstOrDefault(c => Id(c) == Id(item));
    }
    public static class ModelDashboardViewItemLogic {
        public static object Get_Views(object item) => List(Views<IModelView>(item));
    }
    public static class ModelDashboardViewLogic {
        public static object Get_Caption(object view) => Caption(Id(view));
        public static object Get_ImageName(object view) => null;
    }
    public static class ModelMemberLogic {
        public static object Get_ModelClass(object member) => Ancestor<IModelClass>(member);
        /// <summary>
        /// Null here, whereas the vendor member node takes its type and MemberInfo from the class's
        /// type info; unless Type is set on the node, Get_AllowNull below finds no type and answers
        /// true, even for an int member.
        /// </summary>
        public static object Get_Type(object member) => null;
        public static object Get_MemberInfo(object member) => null;
        public static object Get_Index(object member) => Index(member);
        public static object Get_AllowAdd(object member) => default(AllowAdd);
        public static object Get_AllowClear(object member) => true;
        public static object Get_AllowEdit(object member) => true;
        /// <summary>Null is allowed unless the member's type is a value type that is not nullable.</summary>
        public static object Get_AllowNull(object member) {
            Type type = Value<Type>(member, "Type");
            // Example: int gives false; int? gives true because GetUnderlyingType returns int;
            // string gives true because it is not a value type.
            return type == null || !type.IsValueType || Nullable.GetUnderlyingType(type) != null;
        }
        public static object Get_CaptionForFalse(object member) => bool.FalseString;
        public static object Get_CaptionForTrue(object member) => bool.TrueString;
        public static object Get_DataSourceCriteria(object member) => null;
        public static object Get_DataSourceCriteriaProperty(object member) => null;
        public static object Get_DisplayFormat(object member) => null;
        public static object Get_EditMask(object member) => null;
        public static object Get_EditMaskType(object member) => default(EditMaskType);
        public static object Get_ImmediatePostData(object member) => false;
        public static object Get_IsPassword(object member) => false;
        public static object Get_IsVisibleInDetailView(object member) => null;
        public static object Get_IsVisibleInListView(object member) => null;
        public static object Get_IsVisibleInLookupListView(object member) => null;
        public static object Get_LookupEditorMode(object member) => LookupEditorMode.Auto;
        public static object Get_LookupProperty(object member) => null;
        public static object Get_NullText(object member) => null;
        public static object Get_PropertyEditorType(object member) => null;
        /// <summary>
        /// Empty here, unlike the vendor member node, which offers the property editors registered
        /// for the member's type.
        /// </summary>
        public static object Get_PropertyEditorTypes(object member) => Type.EmptyTypes;
        public static object Get_RowCount(object member) => 0;
        public static object Get_Size(object member) => DevExpress.Xpo.SizeAttribute.DefaultStringMappingFieldSize;
    }
    /// <summary>Property editors and columns read these from the member they show.</summary>
    public class ModelMemberViewItemDomainLogic {
        /// <summary>The member of the view's class named by the item's PropertyName (its Id when none is set).</summary>
        public object Get_ModelMember(object item) {
            IModelClass modelClass = Value<IModelClass>(Ancestor<IModelObjectView>(item), "ModelClass");
            return ModelClassLogic.FindMember(modelClass, Value<string>(item, "PropertyName") ?? Id(item));
        }
        public static object Get_AllowClear(object item) => Value<bool>(Value<IModelMember>(item, "ModelMember"), "AllowClear");
        public static object Get_DataSourceProperty(object item) => Value<string>(Value<IModelMember>(item, "ModelMember"), "DataSourceProperty");
        public static object Get_DataSourceCriteriaProperty(object item) => Value<string>(Value<IModelMember>(item, "ModelMember"), "DataSourceCriteriaProperty");
        public static object Get_MaxLength(object item) => Value<int>(Value<IModelMember>(item, "ModelMember"), "Size");
        public static object Get_ImageEditorMode(object item) => ImageEditorMode.PictureEdit;
        public static object Get_ImageEditorCustomHeight(object item) => 0;
        public static object Get_ImageEditorFixedWidth(object item) => 0;
        public static object Get_ImageEditorFixedHeight(object item) => 0;
        public static object Get_ParentView(object item) => Ancestor<IModelView>(item);
        public static object Get_Views(object item) => List(Views<IModelView>(item));
    }
    /// <summary>A class's default views are the ones its node in the application's BOModel names.</summary>
    public static class ModelViewsDomainLogic {
        static IModelClass ClassOf<T>(object views) => Items<IModelClass>(Child(Application(views), "BOModel")).FirstOrDefault(c => Id(c) == typeof(T).FullName);
        public static IModelDetailView GetDefaultDetailView<T>(object views) => Value<IModelDetailView>(ClassOf<T>(views), "DefaultDetailView");
        public static IModelListView GetDefaultListView<T>(object views) => Value<IModelListView>(ClassOf<T>(views), "DefaultListView");
    }
    public static class ModelModelViewsEditorTypeLogic {
        /// <summary>
        /// Always empty here, whereas the vendor logic lists the list editor types registered for
        /// the node; EditorFactoryLogics.Get_ListEditorsType above gives the same empty array.
        /// </summary>
        public static object Get_ListEditorsType(object node) => Type.EmptyTypes;
    }
    public static class ModelObjectViewLogic {
        public static object Get_Caption(object view) => Value<string>(Value<IModelClass>(view, "ModelClass"), "Caption") ?? Caption(Id(view));
    }
    public static class ModelListViewLogic {
        public static object Get_AllowEdit(object listView) => Value<bool>(Value<IModelClass>(listView, "ModelClass"), "DefaultListViewAllowEdit");
        public static object Get_DataAccessMode(object listView) => CollectionSourceDataAccessMode.Client;
        public static object Get_UseServerMode(object listView) => false;
        public static object Get_FilterEnabled(object listView) => true;
        public static object Get_MasterDetailMode(object listView) =>
            Value<IModelClass>(listView, "ModelClass") is IModelClass modelClass ? Value<MasterDetailMode>(modelClass, "DefaultListViewMasterDetailMode") : MasterDetailMode.ListViewOnly;
        public static object Get_IsMasterDetailModeLinkVisible(object listView) => Value<MasterDetailMode>(listView, "MasterDetailMode") == MasterDetailMode.ListViewAndDetailView;
        public static void Set_UseServerMode(object listView, object value) => (listView as ModelNode)?.SetValue("UseServerMode", value);
        public static void Set_FreezeColumnIndices(object listView, object value) => (listView as ModelNode)?.SetValue("FreezeColumnIndices", value);
    }
    public static class ModelDetailViewLogic {
        public static object Get_AllowEdit(object detailView) => true;
        public static void Set_FreezeLayout(object detailView, object value) => (detailView as ModelNode)?.SetValue("FreezeLayout", value);
    }
    public static class ModelOptionsLogic {
        public static object Get_UseServerMode(object options) => false;
        public static void Set_UseServerMode(object options, object value) => (options as ModelNode)?.SetValue("UseServerMode", value);
    }
    public static class ModelViewDomainLogic {
        public static object Get_AsObjectView(object view) => view as IModelObjectView;
    }
    public static class ResourceClassDomainLogic {
        public static object Get_ResourceClasses(object listView) => List(Items<IModelClass>(Child(Application(listView), "BOModel")));
        public static object Get_ResourceClass(object listView) => null;
    }
    public static class ShowAutoFilterRowDomainLogic {
        public static object Get_ShowAutoFilterRow(object listView) => Value<bool>(Value<IModelClass>(listView, "ModelClass"), "DefaultListViewShowAutoFilterRow");
    }
    public static class ShowFindPanelDomainLogic {
        public static object Get_ShowFindPanel(object listView) => Value<bool>(Value<IModelClass>(listView, "ModelClass"), "DefaultListViewShowFindPanel");
    }
    public static class NewItemRowPositionDomainLogic {
        public static object Get_NewItemRowPosition(object listView) => Value<NewItemRowPosition>(Value<IModelClass>(listView, "ModelClass"), "DefaultListViewNewItemRowPosition");
    }
}
