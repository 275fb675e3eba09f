/*
 * Defines the application-model node that describes one business class. A static registration step
 * declares each named value and child collection with its type and flags, and attaches a default
 * calculator to most values. When a value has no stored setting, its calculator runs through a
 * static wrapper that casts the node back to ModelClass and calls a private instance method. Most
 * of those methods hand the node to a shared domain-logic class, but the KeyProperty and
 * IsCloneable defaults are derived here from the base class. The public properties read and write
 * the same named slots through GetValue and SetValue, or reach child nodes through the indexer, so
 * every string key must match its registration in InitializeNodeInfo.
 */
using System;
using System.Collections.Generic;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.CloneObject;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.FileAttachments.Win;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.ConditionalAppearance;
using LLamachant.Module.Win.Core.Model.Lists;

/// <summary>
/// Implements the class-level interfaces in its declaration without fields of its own. Every value
/// lives in the generic storage of ModelNode and every collection is a child node, so all state
/// travels with the node.
/// </summary>
public class ModelClass : ModelNode, IModelClass, IModelNode, IModelClassDesignable, IModelClassShowAutoFilterRow, IModelClassShowFindPanel, IModelClassCloneable, IModelConditionalAppearance, IModelClassDashboardsVisibility, IModelCommonFileTypeFilters, IModelClassReportsVisibility, IModelClassNewItemRow, IModelClassNavigation
{

    /// <summary>
    /// Factory whose signature mirrors the constructor. It passes nodeInfo and nodeId straight
    /// through, so any setup belongs in InitializeNodeInfo or in the ModelNode base.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelClass(nodeInfo, nodeId);
    }

    /// <summary>
    /// Registers this node's schema on nodeInfo. Each AddValueInfo names a value with its type, two
    /// flags and two strings, each AddDefaultValue ties a calculator to one of those names, and
    /// each AddChildInfo declares a child node with its node type and interface. The names are the
    /// same literals the properties below pass to GetValue, SetValue and the indexer, so renaming a
    /// value means changing both places.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        // The fourth argument is true for AllMembers, TypeInfo, ListEditorsType, Name, ShortName
        // and BaseClass, which are exactly the values whose properties below have no setter. Every
        // other value passes false and has a setter.
        nodeInfo.AddValueInfo("AllMembers", typeof(IModelList<IModelMember>), false, true, "", "");
        nodeInfo.AddDefaultValue("AllMembers", new ModelValueDefaultCalculator(GetAllMembersDefaultValue), (string)null);
        // Child nodes go through AddChildInfo rather than AddValueInfo. OwnMembers,
        // InterfaceLinks, AppearanceRules and FileTypeFilters are later reached through the
        // indexer and cast to their interfaces, not through GetValue.
        nodeInfo.AddChildInfo("OwnMembers", typeof(ModelBOModelClassMembers), typeof(IModelClass), true);
        nodeInfo.AddChildInfo("InterfaceLinks", typeof(ModelClassInterfaces), typeof(IModelClass), true);
        // TypeInfo and Name get no default calculator here, so their values are whatever the node
        // holds. GetKeyPropertyDefaultValue reads TypeInfo and copes with it being null.
        nodeInfo.AddValueInfo("TypeInfo", typeof(ITypeInfo), false, true, "", "");
        nodeInfo.AddValueInfo("ListEditorsType", typeof(IEnumerable<Type>), false, true, "", "");
        nodeInfo.AddDefaultValue("ListEditorsType", new ModelValueDefaultCalculator(GetListEditorsTypeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("Name", typeof(string), false, true, "", "");
        nodeInfo.AddValueInfo("ShortName", typeof(string), false, true, "", "");
        nodeInfo.AddDefaultValue("ShortName", new ModelValueDefaultCalculator(GetShortNameDefaultValue), (string)null);
        nodeInfo.AddValueInfo("BaseClass", typeof(IModelClass), false, true, "", "");
        nodeInfo.AddDefaultValue("BaseClass", new ModelValueDefaultCalculator(GetBaseClassDefaultValue), (string)null);
        // EditorType is the only value whose fifth argument names another value, ListEditorsType,
        // and whose sixth names a converter type. The same converter string appears on the
        // EditorType property's TypeConverter attribute, so the two should be kept identical.
        nodeInfo.AddValueInfo("EditorType", typeof(Type), false, false, "ListEditorsType", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // In XML the value is stored under the name EditorTypeName, while code keeps using
        // EditorType, so saved model files carry the other name.
        nodeInfo.AddXmlName("EditorType", "EditorTypeName");
        // The EditorType default is a ModelValuePersistentPathCalculator wrapped around the usual
        // ModelValueDefaultCalculator. The cast to IModelValueCalculator selects the
        // AddDefaultValue overload that takes a calculator object rather than a calculator plus a
        // string.
        nodeInfo.AddDefaultValue("EditorType", (IModelValueCalculator)new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetEditorTypeDefaultValue)));
        nodeInfo.AddValueInfo("DefaultProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultProperty", new ModelValueDefaultCalculator(GetDefaultPropertyDefaultValue), (string)null);
        nodeInfo.AddValueInfo("FriendlyKeyProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("FriendlyKeyProperty", new ModelValueDefaultCalculator(GetFriendlyKeyPropertyDefaultValue), (string)null);
        // The third argument is true only for ObjectCaptionFormat and Caption, the two properties
        // that also carry LocalizableAttribute(true).
        nodeInfo.AddValueInfo("ObjectCaptionFormat", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ObjectCaptionFormat", new ModelValueDefaultCalculator(GetObjectCaptionFormatDefaultValue), (string)null);
        nodeInfo.AddValueInfo("KeyProperty", typeof(string), false, false, "", "");
        // KeyProperty passes the string BaseClass as its third argument, which matches
        // GetKeyPropertyDefaultValue reading BaseClass and its KeyProperty. The calculators
        // registered with null here do not read the base class in this file.
        nodeInfo.AddDefaultValue("KeyProperty", new ModelValueDefaultCalculator(GetKeyPropertyDefaultValue), "BaseClass");
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultListViewImage", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewImage", new ModelValueDefaultCalculator(GetDefaultListViewImageDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultDetailViewImage", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultDetailViewImage", new ModelValueDefaultCalculator(GetDefaultDetailViewImageDefaultValue), (string)null);
        // Caption, DefaultLookupEditorMode and IsDesigned are declared with no default calculator,
        // unlike most of the values around them.
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("DefaultListViewAllowEdit", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewAllowEdit", new ModelValueDefaultCalculator(GetDefaultListViewAllowEditDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultListViewMasterDetailMode", typeof(MasterDetailMode), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewMasterDetailMode", new ModelValueDefaultCalculator(GetDefaultListViewMasterDetailModeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("IsCreatableItem", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsCreatableItem", new ModelValueDefaultCalculator(GetIsCreatableItemDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultLookupEditorMode", typeof(LookupEditorMode), false, false, "", "");
        // The three default-view values take Application.Views as their fifth argument and a
        // ModelValuePersistentPathCalculator with no inner calculator. Unlike EditorType, no
        // method in this class computes their defaults.
        nodeInfo.AddValueInfo("DefaultListView", typeof(IModelListView), false, false, "Application.Views", "");
        nodeInfo.AddDefaultValue("DefaultListView", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("DefaultLookupListView", typeof(IModelListView), false, false, "Application.Views", "");
        nodeInfo.AddDefaultValue("DefaultLookupListView", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("DefaultDetailView", typeof(IModelDetailView), false, false, "Application.Views", "");
        nodeInfo.AddDefaultValue("DefaultDetailView", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("IsDesigned", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("DefaultListViewShowAutoFilterRow", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewShowAutoFilterRow", new ModelValueDefaultCalculator(GetDefaultListViewShowAutoFilterRowDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultListViewShowFindPanel", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewShowFindPanel", new ModelValueDefaultCalculator(GetDefaultListViewShowFindPanelDefaultValue), (string)null);
        nodeInfo.AddValueInfo("IsCloneable", typeof(bool), false, false, "", "");
        // The string passed with IsCloneable spells out the same cast to IModelClassCloneable on
        // BaseClass that GetIsCloneableDefaultValue performs.
        nodeInfo.AddDefaultValue("IsCloneable", new ModelValueDefaultCalculator(GetIsCloneableDefaultValue), "((IModelClassCloneable)BaseClass)");
        nodeInfo.AddChildInfo("AppearanceRules", typeof(ModelAppearanceRules), typeof(IModelConditionalAppearance), true);
        nodeInfo.AddValueInfo("IsVisibleInDashboards", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsVisibleInDashboards", new ModelValueDefaultCalculator(GetIsVisibleInDashboardsDefaultValue), (string)null);
        nodeInfo.AddChildInfo("FileTypeFilters", typeof(ModelFileTypeFilters), typeof(IModelCommonFileTypeFilters), true);
        nodeInfo.AddValueInfo("IsVisibleInReports", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsVisibleInReports", new ModelValueDefaultCalculator(GetIsVisibleInReportsDefaultValue), (string)null);
        nodeInfo.AddValueInfo("DefaultListViewNewItemRowPosition", typeof(NewItemRowPosition), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultListViewNewItemRowPosition", new ModelValueDefaultCalculator(GetDefaultListViewNewItemRowPositionDefaultValue), (string)null);
        nodeInfo.AddValueInfo("IsNavigationItem", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsNavigationItem", new ModelValueDefaultCalculator(GetIsNavigationItemDefaultValue), (string)null);
        nodeInfo.AddValueInfo("NavigationGroupName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("NavigationGroupName", new ModelValueDefaultCalculator(GetNavigationGroupNameDefaultValue), (string)null);
    }

    /// <summary>
    /// Each static Get…DefaultValue method is the delegate handed to ModelValueDefaultCalculator.
    /// It casts the node to ModelClass, which throws InvalidCastException if the calculator is
    /// attached to another node type, and then forwards to the private overload of the same name.
    /// </summary>
    public static object GetAllMembersDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetAllMembersDefaultValue();
    }
    /// <summary>
    /// The private overloads pass this node to a static logic class, so the actual rule for
    /// AllMembers, like most defaults below, is decided outside this file.
    /// </summary>
    private object GetAllMembersDefaultValue()
    {
        return ModelClassLogic.Get_AllMembers(this);
    }

    public static object GetListEditorsTypeDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetListEditorsTypeDefaultValue();
    }
    private object GetListEditorsTypeDefaultValue()
    {
        // The ListEditorsType and EditorType defaults both come from EditorFactoryLogics rather
        // than ModelClassLogic, which keeps the choice of list editor separate from the other
        // class defaults.
        return EditorFactoryLogics.Get_ListEditorsType(this);
    }

    public static object GetShortNameDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetShortNameDefaultValue();
    }
    private object GetShortNameDefaultValue()
    {
        return ModelClassLogic.Get_ShortName(this);
    }

    public static object GetBaseClassDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetBaseClassDefaultValue();
    }
    private object GetBaseClassDefaultValue()
    {
        // The BaseClass default is computed by ModelClassLogic. GetKeyPropertyDefaultValue and
        // GetIsCloneableDefaultValue both read BaseClass, so whatever this returns decides the
        // chain they walk.
        return ModelClassLogic.Get_BaseClass(this);
    }

    public static object GetEditorTypeDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetEditorTypeDefaultValue();
    }
    private object GetEditorTypeDefaultValue()
    {
        return EditorFactoryLogics.Get_EditorType(this);
    }

    public static object GetDefaultPropertyDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultPropertyDefaultValue();
    }
    private object GetDefaultPropertyDefaultValue()
    {
        return ModelClassLogic.Get_DefaultProperty(this);
    }

    public static object GetFriendlyKeyPropertyDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetFriendlyKeyPropertyDefaultValue();
    }
    private object GetFriendlyKeyPropertyDefaultValue()
    {
        return ModelClassLogic.Get_FriendlyKeyProperty(this);
    }

    public static object GetObjectCaptionFormatDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetObjectCaptionFormatDefaultValue();
    }
    private object GetObjectCaptionFormatDefaultValue()
    {
        return ModelClassLogic.Get_ObjectCaptionFormat(this);
    }

    public static object GetKeyPropertyDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetKeyPropertyDefaultValue();
    }
    /// <summary>
    /// A key member declared on the type itself is used first; otherwise the key is inherited from
    /// the base class. A class with no base class gets its type's key member, and a base class with
    /// no stored key repeats the same lookup one level up the chain.
    /// </summary>
    private object GetKeyPropertyDefaultValue()
    {
        // Suppose TypeInfo.KeyMember returns a member named Oid whose Owner is the base type's
        // info. The owner check fails here, BaseClass is not null, and the base's KeyProperty is
        // returned. On the base node the owner check passes, so the answer is Oid.
        ITypeInfo typeInfo = TypeInfo;
        // A null TypeInfo yields a null keyMember, so a node without type information falls
        // through to its base class, or to null when it has none.
        IMemberInfo keyMember = typeInfo != null ? typeInfo.KeyMember : null;
        // Owner is compared by reference with this node's TypeInfo, so a key member counts as
        // declared here only if it reports this exact type info as its owner.
        if (keyMember != null && keyMember.Owner == typeInfo)
        {
            return keyMember.Name;
        }
        // Reading the BaseClass property, rather than recomputing it, lets a stored BaseClass
        // value choose which node supplies the inherited key.
        IModelClass baseClass = BaseClass;
        if (baseClass != null)
        {
            // Because this reads the base node's public KeyProperty, changing KeyProperty on a
            // base node also changes the default of every derived node that stores nothing of its
            // own.
            return baseClass.KeyProperty;
        }
        // When TypeInfo is null or reports no key member, the result is null, which leaves
        // KeyProperty empty for a class at the root of the chain.
        return keyMember != null ? keyMember.Name : null;
    }

    public static object GetImageNameDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetImageNameDefaultValue();
    }
    private object GetImageNameDefaultValue()
    {
        return ModelClassLogic.Get_ImageName(this);
    }

    public static object GetDefaultListViewImageDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewImageDefaultValue();
    }
    private object GetDefaultListViewImageDefaultValue()
    {
        return ModelClassLogic.Get_DefaultListViewImage(this);
    }

    public static object GetDefaultDetailViewImageDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultDetailViewImageDefaultValue();
    }
    private object GetDefaultDetailViewImageDefaultValue()
    {
        return ModelClassLogic.Get_DefaultDetailViewImage(this);
    }

    public static object GetDefaultListViewAllowEditDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewAllowEditDefaultValue();
    }
    private object GetDefaultListViewAllowEditDefaultValue()
    {
        return ModelClassLogic.Get_DefaultListViewAllowEdit(this);
    }

    public static object GetDefaultListViewMasterDetailModeDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewMasterDetailModeDefaultValue();
    }
    private object GetDefaultListViewMasterDetailModeDefaultValue()
    {
        return ModelClassLogic.Get_DefaultListViewMasterDetailMode(this);
    }

    public static object GetIsCreatableItemDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetIsCreatableItemDefaultValue();
    }
    private object GetIsCreatableItemDefaultValue()
    {
        return ModelClassLogic.Get_IsCreatableItem(this);
    }

    public static object GetDefaultListViewShowAutoFilterRowDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewShowAutoFilterRowDefaultValue();
    }
    private object GetDefaultListViewShowAutoFilterRowDefaultValue()
    {
        // The auto filter row, find panel, new item row and navigation defaults each come from
        // their own logic class rather than ModelClassLogic, matching the extra model interfaces
        // in the class declaration.
        return ModelClassShowAutoFilterRowDomainLogic.Get_DefaultListViewShowAutoFilterRow(this);
    }

    public static object GetDefaultListViewShowFindPanelDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewShowFindPanelDefaultValue();
    }
    private object GetDefaultListViewShowFindPanelDefaultValue()
    {
        return DefaultListViewShowFindPanelDomainLogic.Get_DefaultListViewShowFindPanel(this);
    }

    public static object GetIsCloneableDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetIsCloneableDefaultValue();
    }
    private object GetIsCloneableDefaultValue()
    {
        // This is a plain interface cast. A null BaseClass passes through as null, but a base node
        // that doesn't implement IModelClassCloneable would throw InvalidCastException instead of
        // yielding false.
        IModelClassCloneable baseClass = (IModelClassCloneable)BaseClass;
        // IsCloneable is inherited down the chain. For C deriving from B deriving from A, with
        // only A storing true, C reads B's IsCloneable, B reads A's stored true, so C is
        // cloneable. A root class with nothing stored gets false, and the bool is boxed because
        // calculators return object.
        return baseClass != null ? baseClass.IsCloneable : false;
    }

    public static object GetIsVisibleInDashboardsDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetIsVisibleInDashboardsDefaultValue();
    }
    private object GetIsVisibleInDashboardsDefaultValue()
    {
        // Dashboard visibility and report visibility each have their own logic class, so the two
        // flags are computed independently of each other.
        return ModelClassDashboardsVisibilityLogic.Get_IsVisibleInDashboards(this);
    }

    public static object GetIsVisibleInReportsDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetIsVisibleInReportsDefaultValue();
    }
    private object GetIsVisibleInReportsDefaultValue()
    {
        return ModelClassReportsVisibilityLogic.Get_IsVisibleInReports(this);
    }

    public static object GetDefaultListViewNewItemRowPositionDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetDefaultListViewNewItemRowPositionDefaultValue();
    }
    private object GetDefaultListViewNewItemRowPositionDefaultValue()
    {
        return DefaultListViewNewItemRowPositionDomainLogic.Get_DefaultListViewNewItemRowPosition(this);
    }

    public static object GetIsNavigationItemDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetIsNavigationItemDefaultValue();
    }
    private object GetIsNavigationItemDefaultValue()
    {
        return ModelClassNavigationItemDomainLogic.Get_IsNavigationItem(this);
    }

    public static object GetNavigationGroupNameDefaultValue(ModelNode node)
    {
        return ((ModelClass)node).GetNavigationGroupNameDefaultValue();
    }
    private object GetNavigationGroupNameDefaultValue()
    {
        return ModelClassNavigationItemDomainLogic.Get_NavigationGroupName(this);
    }

    /// <summary>
    /// The constructor only forwards to ModelNode. Nothing here reads a value, so no default
    /// calculator runs during construction.
    /// </summary>
    public ModelClass(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    /// <summary>
    /// Member lookup by name is delegated to ModelClassLogic with this node, so what comes back for
    /// an unknown or empty name is decided there.
    /// </summary>
    public IModelMember FindMember(string memberName)
    {
        return ModelClassLogic.FindMember(this, memberName);
    }

    /// <summary>
    /// This is the counterpart of FindMember and delegates to ModelClassLogic.FindOwnMember, so any
    /// difference between the two lookups lives in that class.
    /// </summary>
    public IModelMember FindOwnMember(string memberName)
    {
        return ModelClassLogic.FindOwnMember(this, memberName);
    }

    /// <summary>
    /// Read-only, matching the true flag in its registration. When nothing is stored, the list
    /// comes from GetAllMembersDefaultValue.
    /// </summary>
    public IModelList<IModelMember> AllMembers {
        get {
            return this.GetValue<IModelList<IModelMember>>("AllMembers");
        }
    }

    [System.ComponentModel.DescriptionAttribute("Provides access to the OwnMembers node.")]
    public IModelBOModelClassMembers OwnMembers {
        get {
            return (IModelBOModelClassMembers)this["OwnMembers"];
        }
    }

    /// <summary>
    /// Same indexer-and-cast pattern as OwnMembers, for the child registered as
    /// ModelClassInterfaces.
    /// </summary>
    public IModelClassInterfaces InterfaceLinks {
        get {
            return (IModelClassInterfaces)this["InterfaceLinks"];
        }
    }

    /// <summary>
    /// TypeInfo has neither a setter nor a default calculator. GetKeyPropertyDefaultValue treats a
    /// null value as having no key information.
    /// </summary>
    public ITypeInfo TypeInfo {
        get {
            return this.GetValue<ITypeInfo>("TypeInfo");
        }
    }

    /// <summary>
    /// Read-only list of editor types. EditorType's registration names this value as its fifth
    /// argument.
    /// </summary>
    public IEnumerable<Type> ListEditorsType {
        get {
            return this.GetValue<IEnumerable<Type>>("ListEditorsType");
        }
    }

    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Indicates the current class type.")]
    public string Name {
        get {
            return this.GetValue<string>("Name");
        }
    }

    /// <summary>
    /// Read-only. When nothing is stored, the value comes from ModelClassLogic.Get_ShortName.
    /// </summary>
    public string ShortName {
        get {
            return this.GetValue<string>("ShortName");
        }
    }

    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Indicates the current class’ base class.")]
    public IModelClass BaseClass {
        get {
            return this.GetValue<IModelClass>("BaseClass");
        }
    }

    [System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.DescriptionAttribute("Specifies the List Editor that is used for objects of the current class in a UI.")]
    public Type EditorType {
        get {
            return this.GetValue<Type>("EditorType");
        }
        set {
            this.SetValue<Type>("EditorType", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Specifies the property that represents the current class in a Property Editor by default.")]
    public string DefaultProperty{
        get {
            return this.GetValue<string>("DefaultProperty");
        }
        set {
            this.SetValue<string>("DefaultProperty", value);
        }
    }
    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Specifies the property that is considered an analog of the BaseObject.Oid property, to use more suitable values.")]
    public string FriendlyKeyProperty {
        get
        {
            return this.GetValue<string>("FriendlyKeyProperty");
        }
        set
        {
            this.SetValue<string>("FriendlyKeyProperty", value);
        }
    }

    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.CategoryAttribute("Format")]
    [System.ComponentModel.DescriptionAttribute("Specifies the format of the current class caption.")]
    public string ObjectCaptionFormat {
        get {
            return this.GetValue<string>("ObjectCaptionFormat");
        }
        set {
            this.SetValue<string>("ObjectCaptionFormat", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Specifies the property that is considered a key.")]
    public string KeyProperty {
        get {
            return this.GetValue<string>("KeyProperty");
        }
        set {
            this.SetValue<string>("KeyProperty", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the current class.")]
    public string ImageName {
        get {
            return this.GetValue<string>("ImageName");
        }
        set {
            this.SetValue<string>("ImageName", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed in the default Detail View of the current class.")]
    public string DefaultListViewImage {
        get {
            return this.GetValue<string>("DefaultListViewImage");
        }
        set {
            this.SetValue<string>("DefaultListViewImage", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed in the default Detail View of the current class.")]
    public string DefaultDetailViewImage {
        get {
            return this.GetValue<string>("DefaultDetailViewImage");
        }
        set {
            this.SetValue<string>("DefaultDetailViewImage", value);
        }
    }
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.DescriptionAttribute("Specifies the current class’ caption.")]
    public string Caption {
        get {
            return this.GetValue<string>("Caption");
        }
        set {
            this.SetValue<string>("Caption", value);
        }
    }
    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DefaultValueAttribute(false)]
    [System.ComponentModel.DescriptionAttribute("Specifies whether in-place editing is allowed in List Views whose IModelObjectView.ModelClass property is set to the corresponding IModelClass instance. This option does not affect lookup List Views.")]
    public bool DefaultListViewAllowEdit {
        get {
            return this.GetValue<bool>("DefaultListViewAllowEdit");
        }
        set {
            this.SetValue<bool>("DefaultListViewAllowEdit", value);
        }
    }

    [System.ComponentModel.DefaultValueAttribute(MasterDetailMode.ListViewOnly)]
    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies whether to display the default Detail View near the current List View. This option affects List Views whose IModelObjectView.ModelClass property is set to the corresponding IModelClass instance and does not affect lookup List Views.")]
    public MasterDetailMode DefaultListViewMasterDetailMode {
        // The DefaultValueAttribute names ListViewOnly, while InitializeNodeInfo registers a
        // ModelClassLogic calculator for this value as well.
        get {
            return this.GetValue<MasterDetailMode>("DefaultListViewMasterDetailMode");
        }
        set {
            this.SetValue<MasterDetailMode>("DefaultListViewMasterDetailMode", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Indicates whether the current class can represent an item in the New Action, when objects of another type are displayed in the List View.")]
    public bool IsCreatableItem {
        get {
            return this.GetValue<bool>("IsCreatableItem");
        }
        set {
            this.SetValue<bool>("IsCreatableItem", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies the default mode for Lookup Property Editors bound to reference properties of the current type.")]
    public LookupEditorMode DefaultLookupEditorMode {
        get {
            return this.GetValue<LookupEditorMode>("DefaultLookupEditorMode");
        }
        set {
            this.SetValue<LookupEditorMode>("DefaultLookupEditorMode", value);
        }
    }
    ///<summary>
    /// <para>Specifies what List View is displayed for the current object in any scenario, by default.</para>
    ///</summary>
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.DescriptionAttribute("Specifies what List View is displayed for the current object in any scenario, by default.")]
    public IModelListView DefaultListView {
        get {
            return this.GetValue<IModelListView>("DefaultListView");
        }
        set {
            this.SetValue<IModelListView>("DefaultListView", value);
        }
    }
    ///<summary>
    /// <para>Specifies what Lookup List View is displayed for the current object in any scenario, by default.</para>
    ///</summary>
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.DescriptionAttribute("Specifies what Lookup List View is displayed for the current object in any scenario, by default.")]
    public IModelListView DefaultLookupListView {
        get {
            return this.GetValue<IModelListView>("DefaultLookupListView");
        }
        set {
            this.SetValue<IModelListView>("DefaultLookupListView", value);
        }
    }
    ///<summary>
    /// <para>Specifies what Detail View is displayed for the current object in any scenario, by default.</para>
    ///</summary>
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.DescriptionAttribute("Specifies what Detail View is displayed for the current object in any scenario, by default.")]
    public IModelDetailView DefaultDetailView {
        get {
            return this.GetValue<IModelDetailView>("DefaultDetailView");
        }
        set {
            this.SetValue<IModelDetailView>("DefaultDetailView", value);
        }
    }

    /// <summary>
    /// Plain stored flag, registered without a calculator and not read anywhere else in this class.
    /// </summary>
    public bool IsDesigned {
        get {
            return this.GetValue<bool>("IsDesigned");
        }
        set {
            this.SetValue<bool>("IsDesigned", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies whether to display the Auto Filter Row in the default List View.")]
    public bool DefaultListViewShowAutoFilterRow {
        get {
            return this.GetValue<bool>("DefaultListViewShowAutoFilterRow");
        }
        set {
            this.SetValue<bool>("DefaultListViewShowAutoFilterRow", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies the IModelListViewShowFindPanel.ShowFindPanel property’s default value for the current class’s List Views.")]
    public bool DefaultListViewShowFindPanel {
        get {
            return this.GetValue<bool>("DefaultListViewShowFindPanel");
        }
        set {
            this.SetValue<bool>("DefaultListViewShowFindPanel", value);
        }
    }
    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Indicates whether objects of the current class can be cloned.")]
    public bool IsCloneable {
        get {
            return this.GetValue<bool>("IsCloneable");
        }
        set {
            this.SetValue<bool>("IsCloneable", value);
        }
    }

    /// <summary>
    /// This child is declared against IModelConditionalAppearance rather than IModelClass and is
    /// read through the indexer like OwnMembers.
    /// </summary>
    public IModelAppearanceRules AppearanceRules {
        get {
            return (IModelAppearanceRules)this["AppearanceRules"];
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies whether the current class can serve as a data source for dashboards.")]
    public bool IsVisibleInDashboards {
        get {
            return this.GetValue<bool>("IsVisibleInDashboards");
        }
        set {
            this.SetValue<bool>("IsVisibleInDashboards", value);
        }
    }

    [System.ComponentModel.DescriptionAttribute("Provides access to the Application Model‘s FileTypeFilters node.")]
    public IModelFileTypeFilters FileTypeFilters {
        get {
            return (IModelFileTypeFilters)this["FileTypeFilters"];
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Specifies whether the current class can serve as a data source for ReportDataV2 and Analysis objects.")]
    public bool IsVisibleInReports {
        get {
            return this.GetValue<bool>("IsVisibleInReports");
        }
        set {
            this.SetValue<bool>("IsVisibleInReports", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Indicate whether to display the new item row in the default editable List View.")]
    public NewItemRowPosition DefaultListViewNewItemRowPosition {
        get {
            return this.GetValue<NewItemRowPosition>("DefaultListViewNewItemRowPosition");
        }
        set {
            this.SetValue<NewItemRowPosition>("DefaultListViewNewItemRowPosition", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Behavior")]
    [System.ComponentModel.DescriptionAttribute("Indicates whether the current class can represent an item of the navigation control.")]
    public bool IsNavigationItem {
        // Both navigation values default through ModelClassNavigationItemDomainLogic. Storing
        // IsNavigationItem does not touch NavigationGroupName in this class.
        get {
            return this.GetValue<bool>("IsNavigationItem");
        }
        set {
            this.SetValue<bool>("IsNavigationItem", value);
        }
    }

    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.DescriptionAttribute("Indicates the navigation control group to which the current class belongs, according to code.")]
    public string NavigationGroupName {
        get {
            return this.GetValue<string>("NavigationGroupName");
        }
        set {
            this.SetValue<string>("NavigationGroupName", value);
        }
    }
}
