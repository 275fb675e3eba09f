/// <summary>
/// Defines application-model node classes for three kinds of choice-action item, a creatable-class
/// entry, a list-view filter entry and a navigation item, plus the list node that holds navigation
/// items. Each class pairs a static InitializeNodeInfo with a static Create factory and with typed
/// properties. InitializeNodeInfo registers every value by string key, with its type, flags, an
/// optional reference path and a default. The properties read and write those same keys through
/// GetValue and SetValue. Computed defaults run through a static callback that casts the node to
/// its concrete class and forwards to a private method, which asks an external logic class for the
/// value.
/// </summary>
public class ModelCreatableItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.SystemModule.IModelCreatableItem, DevExpress.ExpressApp.Model.IModelBaseChoiceActionItem, DevExpress.ExpressApp.Model.IModelToolTip {
    /// <summary>
    /// Returns a new ModelCreatableItem bound to the given node info and id. The new modifier hides
    /// the inherited static Create, so a call made through this class yields this concrete type
    /// rather than a base node.
    /// </summary>
    public new static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelCreatableItem(nodeInfo, nodeId);
    }

    /// <summary>
    /// Registers each value under the same string key that its property passes to GetValue or
    /// SetValue. Renaming a key means changing it both here and in the matching accessor, or the
    /// property and the registration no longer refer to the same value.
    /// </summary>
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // ModelClass is typed as IModelClass, a reference to another model node. It is the only
        // value in this method registered with a path, Application.BOModel, which is given for the
        // node it refers to.
        nodeInfo.AddValueInfo("ModelClass", typeof(DevExpress.ExpressApp.Model.IModelClass), false, false, "Application.BOModel", "");
        // In persisted XML the ModelClass value is written under the attribute name ClassName
        // instead of its own key. A separate ClassName string value is also registered just below.
        nodeInfo.AddXmlName("ModelClass", "ClassName");
        // The default for ModelClass is computed by GetModelClassDefaultValue, and that calculator
        // is wrapped in a ModelValuePersistentPathCalculator. Navigation items use the same
        // wrapper type for View, but there it has no inner calculator.
        nodeInfo.AddDefaultValue("ModelClass", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelCreatableItem.GetModelClassDefaultValue)));
        nodeInfo.AddValueInfo("ClassName", typeof(string), false, false, "", "");
        // Caption is registered with the third argument true. In this file that flag is set only
        // on Caption, ToolTip, Description and ToolTipTitle, which are the values whose properties
        // carry Localizable(true).
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        // Caption has no fixed default. When it is not set, its value comes from
        // ModelCreatableItemLogic.Get_Caption through the static callback further down.
        nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelCreatableItem.GetCaptionDefaultValue));
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        // ImageName likewise falls back to ModelCreatableItemLogic.Get_ImageName when no value has
        // been set for it.
        nodeInfo.AddDefaultValue("ImageName", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelCreatableItem.GetImageNameDefaultValue));
        // Shortcut gets no default registration. ClassName is the only other string value of this
        // node registered without one.
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        // ToolTip uses a constant default instead of a calculator. It is the same constant as the
        // DefaultValue attribute on the ToolTip property, so change the two together.
        nodeInfo.AddDefaultValue("ToolTip", "");
    }

    /// <summary>
    /// Only passes node info and id to ModelNode. The class declares no fields, so every value
    /// lives in the base node and is reached by its key.
    /// </summary>
    public ModelCreatableItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Specifies the Application Model’s Class node representing the class whose instance is created when choosing the current item in the New Action.</summary>
    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("Specifies the Application Model’s Class node representing the class whose instance is created when choosing the current item in the New Action.")]
    public DevExpress.ExpressApp.Model.IModelClass ModelClass {
        get { return GetValue<DevExpress.ExpressApp.Model.IModelClass>("ModelClass"); }
        // Unlike every other setter in this file, assigning ModelClass goes through
        // ModelCreatableItemLogic.Set_ModelClass instead of SetValue. What ends up stored is
        // therefore decided by that logic method.
        set { DevExpress.ExpressApp.SystemModule.ModelCreatableItemLogic.Set_ModelClass(this, value); }
    }

    /// <summary>
    /// Target of the default calculator registered for ModelClass. It receives the base ModelNode
    /// and casts it to ModelCreatableItem, so passing a node of any other class throws
    /// InvalidCastException.
    /// </summary>
    public static object GetModelClassDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelCreatableItem)node).GetModelClassDefaultValue(); }
    /// <summary>
    /// Forwards this node to ModelCreatableItemLogic.Get_ModelClass. The result is what ModelClass
    /// reads as while no value has been set.
    /// </summary>
    private object GetModelClassDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelCreatableItemLogic.Get_ModelClass(this); }

    /// <summary>
    /// A plain string value with no default calculator. Its name is the same as the XML attribute
    /// that ModelClass is persisted under.
    /// </summary>
    public string ClassName {
        get { return GetValue<string>("ClassName"); }
        set { SetValue<string>("ClassName", value); }
    }

    /// <summary>Specifies the current Item caption.</summary>
    [System.ComponentModel.Description("Specifies the current Item caption.")]
    [System.ComponentModel.Localizable(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }

    /// <summary>
    /// Static callback for the Caption default. It uses the same cast-and-forward shape as the
    /// ModelClass callback and throws on a node of another class.
    /// </summary>
    public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelCreatableItem)node).GetCaptionDefaultValue(); }
    /// <summary>
    /// Asks ModelCreatableItemLogic.Get_Caption for the caption to show when none is stored.
    /// </summary>
    private object GetCaptionDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelCreatableItemLogic.Get_Caption(this); }


    /// <summary>Specifies the name of the image that is displayed for the current Item.</summary>
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.Description("Specifies the name of the image that is displayed for the current Item.")]
    [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue<string>("ImageName", value); }
    }

    /// <summary>
    /// Static callback for the ImageName default, cast to ModelCreatableItem like the other
    /// callbacks.
    /// </summary>
    public static object GetImageNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelCreatableItem)node).GetImageNameDefaultValue(); }
    /// <summary>
    /// Asks ModelCreatableItemLogic.Get_ImageName for the image name used while none is stored.
    /// </summary>
    private object GetImageNameDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelCreatableItemLogic.Get_ImageName(this); }

    /// <summary>Specifies the current Item’s shortcut.</summary>
    [System.ComponentModel.Description("Specifies the current Item’s shortcut.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue<string>("Shortcut", value); }
    }

    /// <summary>Specifies the tooltip text.</summary>
    [System.ComponentModel.DefaultValue("")]
    [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.Description("Specifies the tooltip text.")]
    [System.ComponentModel.Localizable(true)]
    public string ToolTip {
        get { return GetValue<string>("ToolTip"); }
        set { SetValue<string>("ToolTip", value); }
    }

}

/// <summary>
/// Model node for a list-view filter choice. It stores a criteria string together with a caption, a
/// description, an image, a shortcut and a tooltip, and it exposes a TargetType that this class
/// lets callers read but not assign.
/// </summary>
public class ModelListViewFilterItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.SystemModule.IModelListViewFilterItem, DevExpress.ExpressApp.Model.IModelBaseChoiceActionItem, DevExpress.ExpressApp.Model.IModelToolTip {
    /// <summary>
    /// Factory returning a ModelListViewFilterItem for the given node info and id. As in the other
    /// classes, new hides the inherited static Create.
    /// </summary>
    public new static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelListViewFilterItem(nodeInfo, nodeId);
    }

    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // TargetType is registered with the fourth argument true, and its property has only a
        // getter. Its value is supplied by GetTargetTypeDefaultValue.
        nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, true, "", "");
        nodeInfo.AddDefaultValue("TargetType", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelListViewFilterItem.GetTargetTypeDefaultValue));
        // Criteria is kept as a plain string with no default. Nothing in this class parses or
        // checks the text.
        nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, "", "");
        // Description is flagged like the other localizable strings but has no default entry,
        // unlike Caption and ImageName.
        nodeInfo.AddValueInfo("Description", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        // Caption and ImageName defaults for filter items come from
        // ModelNavigationItemDomainLogic, the same logic class that navigation items use, not from
        // ModelListViewFilterItemLogic.
        nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelListViewFilterItem.GetCaptionDefaultValue));
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageName", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelListViewFilterItem.GetImageNameDefaultValue));
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        // Constant tooltip default, matching the DefaultValue attribute on the ToolTip property
        // below.
        nodeInfo.AddDefaultValue("ToolTip", "");
    }

    public ModelListViewFilterItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>
    /// Casts the node to ModelListViewFilterItem and forwards it. A node of another class throws
    /// InvalidCastException here.
    /// </summary>
    public static object GetTargetTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelListViewFilterItem)node).GetTargetTypeDefaultValue(); }
    /// <summary>
    /// ModelListViewFilterItemLogic.Get_TargetType computes the type from this node. This is the
    /// only logic call in the class that is specific to filter items.
    /// </summary>
    private object GetTargetTypeDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelListViewFilterItemLogic.Get_TargetType(this); }

    /// <summary>
    /// Read-only access to TargetType. With no setter, callers holding this class can only read the
    /// computed or stored type.
    /// </summary>
    public System.Type TargetType { get { return GetValue<System.Type>("TargetType"); } }

    /// <summary>Specifies the criteria applied to the List View when the current filter is applied.</summary>
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies the criteria applied to the List View when the current filter is applied.")]
    [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string Criteria {
        get { return GetValue<string>("Criteria"); }
        set { SetValue<string>("Criteria", value); }
    }

    /// <summary>Specifies the current filter description.</summary>
    [System.ComponentModel.Description("Specifies the current filter description.")]
    [System.ComponentModel.Localizable(true)]
    public string Description {
        get { return GetValue<string>("Description"); }
        set { SetValue<string>("Description", value); }
    }
    /// <summary>Specifies the current Item caption.</summary>
    [System.ComponentModel.Description("Specifies the current Item caption.")]
    [System.ComponentModel.Localizable(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }

    /// <summary>
    /// Static callback for the Caption default of filter items, with the same cast-and-forward
    /// shape as the others.
    /// </summary>
    public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelListViewFilterItem)node).GetCaptionDefaultValue(); }
    /// <summary>
    /// Uses the navigation-item domain logic to derive the caption when none is stored.
    /// </summary>
    private object GetCaptionDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_Caption(this); }


    /// <summary>Specifies the name of the image that is displayed for the current Item.</summary>
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.Description("Specifies the name of the image that is displayed for the current Item.")]
    [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue<string>("ImageName", value); }
    }

    /// <summary>
    /// Static callback for the filter item's ImageName default.
    /// </summary>
    public static object GetImageNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelListViewFilterItem)node).GetImageNameDefaultValue(); }
    /// <summary>
    /// Uses ModelNavigationItemDomainLogic.Get_ImageName, the same source as navigation items, for
    /// the image name while none is stored.
    /// </summary>
    private object GetImageNameDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_ImageName(this); }

    /// <summary>Specifies the current Item’s shortcut.</summary>
    [System.ComponentModel.Description("Specifies the current Item’s shortcut.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue<string>("Shortcut", value); }
    }

    /// <summary>Specifies the tooltip text.</summary>
    [System.ComponentModel.DefaultValue("")]
    [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.Description("Specifies the tooltip text.")]
    [System.ComponentModel.Localizable(true)]
    public string ToolTip {
        get { return GetValue<string>("ToolTip"); }
        set { SetValue<string>("ToolTip", value); }
    }

}

/// <summary>
/// Navigation tree node. Besides caption, image, shortcut and tooltip values, it holds the View to
/// open, an optional object key, visibility and quick-access flags, tooltip title and icon
/// settings, and a display style for its children. It also has a read-only ItemPath and a nested
/// Items list of further navigation items.
/// </summary>
public class ModelNavigationItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.SystemModule.IModelNavigationItem, DevExpress.ExpressApp.Model.IModelBaseChoiceActionItem, DevExpress.ExpressApp.Model.IModelToolTip, DevExpress.ExpressApp.Model.IModelChoiceActionItemChildItemsDisplayStyle, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Security.IModelNavigationItemPath {
    /// <summary>
    /// Returns a new ModelNavigationItem for the given node info and id. The new modifier hides the
    /// base static Create.
    /// </summary>
    public new static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelNavigationItem(nodeInfo, nodeId);
    }

    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // Items is registered as a child node of type ModelNavigationItems, which in turn accepts
        // ModelNavigationItem entries, so items can nest inside items. The Items property reads
        // this child back through the indexer with the same key.
        nodeInfo.AddChildInfo("Items", typeof(ModelNavigationItems), typeof(DevExpress.ExpressApp.SystemModule.IModelNavigationItem), true);
        // ObjectKey has no default, so it holds only what is stored for it.
        nodeInfo.AddValueInfo("ObjectKey", typeof(string), false, false, "", "");
        // View refers to a node and carries the path Application.Views. The next line persists it
        // in XML under the name ViewId instead of View.
        nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "Application.Views", "");
        nodeInfo.AddXmlName("View", "ViewId");
        // The View default uses the persistent-path calculator without an inner calculator.
        // ModelClass on creatable items, by contrast, wraps GetModelClassDefaultValue.
        nodeInfo.AddDefaultValue("View", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
        // QuickAccessItem gets no default entry, while Visible below is given an explicit default
        // of true.
        nodeInfo.AddValueInfo("QuickAccessItem", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("Visible", typeof(bool), false, false, "", "");
        // This registered default matches the DefaultValue(true) attribute on Visible. If one is
        // changed without the other, the registered and declared defaults disagree.
        nodeInfo.AddDefaultValue("Visible", true);
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        // The Caption default comes from ModelNavigationItemDomainLogic.Get_Caption through
        // GetCaptionDefaultValue.
        nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelNavigationItem.GetCaptionDefaultValue));
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        // The ImageName default comes from ModelNavigationItemDomainLogic.Get_ImageName through
        // GetImageNameDefaultValue.
        nodeInfo.AddDefaultValue("ImageName", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelNavigationItem.GetImageNameDefaultValue));
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        // Constant tooltip default, the same constant as the DefaultValue attribute on ToolTip.
        nodeInfo.AddDefaultValue("ToolTip", "");
        nodeInfo.AddValueInfo("ChildItemsDisplayStyle", typeof(DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle), false, false, "", "");
        // The ChildItemsDisplayStyle default is supplied by
        // ModelChoiceActionItemChildItemsDisplayStyleDomainLogic, a different logic class from the
        // one used for caption and image.
        nodeInfo.AddDefaultValue("ChildItemsDisplayStyle", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelNavigationItem.GetChildItemsDisplayStyleDefaultValue));
        nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
        // ToolTipTitle uses a constant default, kept in line with its DefaultValue attribute.
        nodeInfo.AddDefaultValue("ToolTipTitle", "");
        nodeInfo.AddValueInfo("ToolTipIconType", typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
        // The registered SuperTip default repeats the DefaultValue attribute on ToolTipIconType,
        // so change both together.
        nodeInfo.AddDefaultValue("ToolTipIconType", DevExpress.Persistent.Base.ToolTipIconType.SuperTip);
        // ItemPath is registered with the fourth argument true, like TargetType on filter items,
        // and its property has only a getter.
        nodeInfo.AddValueInfo("ItemPath", typeof(string), false, true, "", "");
        // The ItemPath value is computed by ModelNavigationItemPathDomainLogic from the security
        // namespace, through GetItemPathDefaultValue.
        nodeInfo.AddDefaultValue("ItemPath", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelNavigationItem.GetItemPathDefaultValue));
    }

    /// <summary>
    /// Passes node info and id to ModelNode. Every value of this node lives in the base node's
    /// store.
    /// </summary>
    public ModelNavigationItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Provides access to the child Items node.</summary>
    [System.ComponentModel.Description("Provides access to the child Items node.")]
    public DevExpress.ExpressApp.SystemModule.IModelNavigationItems Items { get { return ((DevExpress.ExpressApp.SystemModule.IModelNavigationItems)(this["Items"])); } }
    /// <summary>Specifies the key property value (Oid by default) of the object that is present in the navigation control.</summary>
    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("Specifies the key property value (Oid by default) of the object that is present in the navigation control.")]
    public string ObjectKey {
        get { return GetValue<string>("ObjectKey"); }
        set { SetValue<string>("ObjectKey", value); }
    }
    /// <summary>Specifies the View displayed when choosing the current item in the navigation control.</summary>
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.Description("Specifies the View displayed when choosing the current item in the navigation control.")]
    public DevExpress.ExpressApp.Model.IModelView View {
        get { return GetValue<DevExpress.ExpressApp.Model.IModelView>("View"); }
        set { SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value); }
    }
    /// <summary>Specifies if the current navigation item is available via the QuickAccessNavigation Action Container in the ASP.NET Web Forms application.</summary>
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies if the current navigation item is available via the QuickAccessNavigation Action Container in the ASP.NET Web Forms application.")]
    public bool QuickAccessItem {
        get { return GetValue<bool>("QuickAccessItem"); }
        set { SetValue<bool>("QuickAccessItem", value); }
    }
    /// <summary>Indicates whether the current navigation item is active.</summary>
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.DefaultValue(true)]
    [System.ComponentModel.Description("Indicates whether the current navigation item is active.")]
    public bool Visible {
        get { return GetValue<bool>("Visible"); }
        set { SetValue<bool>("Visible", value); }
    }
    /// <summary>Specifies the current Item caption.</summary>
    [System.ComponentModel.Description("Specifies the current Item caption.")]
    [System.ComponentModel.Localizable(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }

    /// <summary>
    /// Static callback for the Caption default. It casts to ModelNavigationItem, so a node of
    /// another class throws.
    /// </summary>
    public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelNavigationItem)node).GetCaptionDefaultValue(); }
    /// <summary>
    /// Derives the caption from ModelNavigationItemDomainLogic when none is stored.
    /// </summary>
    private object GetCaptionDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_Caption(this); }


    /// <summary>Specifies the name of the image that is displayed for the current Item.</summary>
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.Description("Specifies the name of the image that is displayed for the current Item.")]
    [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue<string>("ImageName", value); }
    }

    /// <summary>
    /// Static callback for the ImageName default, with the same cast as the other callbacks.
    /// </summary>
    public static object GetImageNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelNavigationItem)node).GetImageNameDefaultValue(); }
    /// <summary>
    /// Derives the image name from ModelNavigationItemDomainLogic when none is stored.
    /// </summary>
    private object GetImageNameDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_ImageName(this); }

    /// <summary>Specifies the current Item’s shortcut.</summary>
    [System.ComponentModel.Description("Specifies the current Item’s shortcut.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue<string>("Shortcut", value); }
    }

    /// <summary>Specifies the tooltip text.</summary>
    [System.ComponentModel.DefaultValue("")]
    [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.Description("Specifies the tooltip text.")]
    [System.ComponentModel.Localizable(true)]
    public string ToolTip {
        get { return GetValue<string>("ToolTip"); }
        set { SetValue<string>("ToolTip", value); }
    }

    /// <summary>Specifies the navbar group style when the IModelRootNavigationItems.NavigationStyle property is set to NavigationStyle.NavBar. Has effect in WinForms applications only.</summary>
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies the navbar group style when the IModelRootNavigationItems.NavigationStyle property is set to NavigationStyle.NavBar. Has effect in WinForms applications only.")]
    public DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle ChildItemsDisplayStyle {
        get { return GetValue<DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle>("ChildItemsDisplayStyle"); }
        set { SetValue<DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle>("ChildItemsDisplayStyle", value); }
    }

    /// <summary>
    /// Static callback for the ChildItemsDisplayStyle default, cast to ModelNavigationItem.
    /// </summary>
    public static object GetChildItemsDisplayStyleDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelNavigationItem)node).GetChildItemsDisplayStyleDefaultValue(); }
    /// <summary>
    /// Forwards this node to the display-style domain logic, which picks the style used while none
    /// is stored.
    /// </summary>
    private object GetChildItemsDisplayStyleDefaultValue() { return DevExpress.ExpressApp.SystemModule.ModelChoiceActionItemChildItemsDisplayStyleDomainLogic.Get_ChildItemsDisplayStyle(this); }

    /// <summary>Specifies the title of the tooltip. Has effect in Windows Forms applications only.</summary>
    [System.ComponentModel.DefaultValue("")]
    [System.ComponentModel.Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
    [System.ComponentModel.Localizable(true)]
    public string ToolTipTitle {
        get { return GetValue<string>("ToolTipTitle"); }
        set { SetValue<string>("ToolTipTitle", value); }
    }

    /// <summary>Specifies the tooltip icon. Has effect in Windows Forms applications only.</summary>
    [System.ComponentModel.DefaultValue(DevExpress.Persistent.Base.ToolTipIconType.SuperTip)]
    [System.ComponentModel.Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
    public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType {
        get { return GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType"); }
        set { SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value); }
    }

    /// <summary>
    /// ItemPath has no setter. Callers get the value computed through GetItemPathDefaultValue and
    /// cannot assign it through this class.
    /// </summary>
    [System.ComponentModel.Category("Misc")]
    [System.ComponentModel.Description("")]
    public string ItemPath { get { return GetValue<string>("ItemPath"); } }

    /// <summary>
    /// Static callback for ItemPath. It casts the base node to ModelNavigationItem and forwards it.
    /// </summary>
    public static object GetItemPathDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelNavigationItem)node).GetItemPathDefaultValue(); }
    /// <summary>
    /// ModelNavigationItemPathDomainLogic.Get_ItemPath builds the path from this node.
    /// </summary>
    private object GetItemPathDefaultValue() { return DevExpress.ExpressApp.Security.ModelNavigationItemPathDomainLogic.Get_ItemPath(this); }

}

/// <summary>
/// List node holding navigation entries. It is the type registered as the Items child of
/// ModelNavigationItem, which is what lets the navigation tree nest.
/// </summary>
public class ModelNavigationItems : DevExpress.ExpressApp.Model.Core.ModelNodeList<DevExpress.ExpressApp.SystemModule.IModelNavigationItem>, DevExpress.ExpressApp.SystemModule.IModelNavigationItems, DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.SystemModule.IModelNavigationItem> {
    /// <summary>
    /// Returns a new ModelNavigationItems list for the given node info and id. The new modifier
    /// hides the base static Create.
    /// </summary>
    public new static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelNavigationItems(nodeInfo, nodeId);
    }

    /// <summary>
    /// Declares which element node kinds this list accepts, each under its own node name.
    /// </summary>
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // Entries named Item are created as ModelNavigationItem.
        nodeInfo.AddListChildInfo("Item", typeof(ModelNavigationItem), typeof(DevExpress.ExpressApp.SystemModule.IModelNavigationItems));
        // Entries named DashboardNavigationItem are created as ModelDashboardNavigationItem from
        // the EFCoreOData.Module.BusinessObjects namespace. Both kinds are registered against
        // IModelNavigationItems, so one list can mix them.
        nodeInfo.AddListChildInfo("DashboardNavigationItem", typeof(EFCoreOData.Module.BusinessObjects.ModelDashboardNavigationItem), typeof(DevExpress.ExpressApp.SystemModule.IModelNavigationItems));
    }

    /// <summary>
    /// Passes node info and id to ModelNodeList. The list's contents come from the registrations
    /// above.
    /// </summary>
    public ModelNavigationItems(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
}
