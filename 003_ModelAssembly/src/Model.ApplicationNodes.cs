/*
 * Defines the concrete node classes behind the application model interfaces: view variants, hidden
 * actions, ribbon, file attachment, scheduler and dashboard options, the localization tree, the
 * business object class list, schema modules and image sources. Each class pairs a static Create
 * factory with a static InitializeNodeInfo that registers on a ModelNodeInfo the node's values,
 * their defaults and the element names its children may use. The properties then read and write
 * those values through GetValue and SetValue by the same string key, so a key must match its
 * registration exactly. Computed defaults go through ModelValueDefaultCalculator delegates that
 * cast the node back to its class and forward to a Logic class, while fixed defaults are constants
 * repeated in [DefaultValue] attributes.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Linq;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.ViewVariantsModule;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.ExpressApp.Win.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.ExpressApp.FileAttachments.Win;
using DevExpress.ExpressApp.Scheduler.Win;
using DevExpress.XtraScheduler;

/// <summary>
/// A list of variant nodes that also holds a Current reference pointing at one variant.
/// </summary>
public class ModelVariants : ModelNodeList<IModelVariant>, IModelVariants {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelVariants(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // "Variant" and "Item" both register ModelVariant as the child type, so a child under
        // either element name becomes the same node class.
        nodeInfo.AddListChildInfo("Variant", typeof(ModelVariant), typeof(IModelVariants));
        nodeInfo.AddListChildInfo("Item", typeof(ModelVariant), typeof(IModelVariants));
        // Current is typed IModelVariant and passes "this" where ModelVariant.View passes "Views",
        // so the two references are declared the same way apart from that argument.
        nodeInfo.AddValueInfo("Current", typeof(IModelVariant), false, false, "this", "");
        // Current has no constant default; a ModelValuePersistentPathCalculator supplies it, as it
        // does for ModelVariant.View.
        nodeInfo.AddDefaultValue("Current", new ModelValuePersistentPathCalculator());
    }
    public ModelVariants(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies a node of the currently selected View variant.")]
    [Category("Behavior")]
    public IModelVariant Current {
        // The "Current" key must stay identical to the name registered in InitializeNodeInfo;
        // renaming only one side would leave the property reading a different value from the one
        // that was registered.
        get { return GetValue<IModelVariant>("Current"); }
        set { SetValue<IModelVariant>("Current", value); }
    }
}
/// <summary>
/// One view variant with a Views list, a selected View and a Caption; Views and Caption fall back
/// to values computed by ModelVariantLogic when they are not set.
/// </summary>
public class ModelVariant : ModelNode, IModelVariant {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelVariant(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Views is the only value in this file registered with the second flag set, and its
        // property below exposes a getter only.
        nodeInfo.AddValueInfo("Views", typeof(IModelList<IModelView>), false, true, "", "");
        // When Views is not set, the calculator calls the static GetViewsDefaultValue with this
        // node, which casts it to ModelVariant and returns ModelVariantLogic.Get_Views for it.
        nodeInfo.AddDefaultValue("Views", new ModelValueDefaultCalculator(GetViewsDefaultValue), null);
        // View is registered with "Views" as its fifth argument, which ties it to the Views value
        // declared just above.
        nodeInfo.AddValueInfo("View", typeof(IModelView), false, false, "Views", "");
        // The View value is stored under the XML name "ViewID" while code keeps reading and
        // writing it through the "View" key.
        nodeInfo.AddXmlName("View", "ViewID");
        nodeInfo.AddDefaultValue("View", new ModelValuePersistentPathCalculator());
        // Caption, like both localization Value entries, is registered with the first flag set,
        // and each of them also carries [Localizable(true)] on its property.
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
    }
    /// <summary>
    /// Has the delegate shape ModelValueDefaultCalculator expects; the cast throws
    /// InvalidCastException for any other node class, so it must only be registered for
    /// ModelVariant nodes.
    /// </summary>
    public static object GetViewsDefaultValue(ModelNode node) {
        return ((ModelVariant)node).GetViewsDefaultValue();
    }
    private object GetViewsDefaultValue() {
        return ModelVariantLogic.Get_Views(this);
    }
    /// <summary>
    /// Same cast-and-forward pattern as GetViewsDefaultValue, ending in
    /// ModelVariantLogic.Get_Caption.
    /// </summary>
    public static object GetCaptionDefaultValue(ModelNode node) {
        return ((ModelVariant)node).GetCaptionDefaultValue();
    }
    private object GetCaptionDefaultValue() {
        return ModelVariantLogic.Get_Caption(this);
    }
    public ModelVariant(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    /// <summary>
    /// Has no setter; the list comes from the registered value, which is the computed default
    /// unless something else has set it.
    /// </summary>
    public IModelList<IModelView> Views {
        get { return GetValue<IModelList<IModelView>>("Views"); }
    }
    [Category("Appearance")]
    [Description("Represents the node of the View to be displayed when selecting a View variant.")]
    public IModelView View {
        get { return GetValue<IModelView>("View"); }
        set { SetValue<IModelView>("View", value); }
    }
    [Description("Specifies the caption of a View variant.")]
    [Localizable(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }
}
/// <summary>
/// A list of action links; "ActionLink" and "Item" both map to ModelActionLink.
/// </summary>
public class ModelHiddenActions : ModelNodeList<IModelActionLink>, IModelHiddenActions {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelHiddenActions(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("ActionLink", typeof(ModelActionLink), typeof(IModelHiddenActions));
        nodeInfo.AddListChildInfo("Item", typeof(ModelActionLink), typeof(IModelHiddenActions));
    }
    public ModelHiddenActions(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
/// <summary>
/// Ribbon options whose two values have fixed constant defaults rather than calculators.
/// </summary>
public class ModelOptionsRibbon : ModelNode, IModelOptionsRibbon {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelOptionsRibbon(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("RibbonControlStyle", typeof(RibbonControlStyle), false, false, "", "");
        // This constant and the [DefaultValue] on RibbonControlStyle are separate declarations, so
        // changing one default means changing both to keep them in agreement.
        nodeInfo.AddDefaultValue("RibbonControlStyle", RibbonControlStyle.Default);
        nodeInfo.AddValueInfo("MinimizeRibbon", typeof(bool), false, false, "", "");
        // Registered as false, matching [DefaultValue(false)] on MinimizeRibbon.
        nodeInfo.AddDefaultValue("MinimizeRibbon", false);
    }
    public ModelOptionsRibbon(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the style of the Ribbon UI when it is enabled via the IModelOptionsWin.FormStyle property.")]
    [DefaultValue(RibbonControlStyle.Default)]
    [Category("Appearance")]
    public RibbonControlStyle RibbonControlStyle {
        get { return GetValue<RibbonControlStyle>("RibbonControlStyle"); }
        set { SetValue<RibbonControlStyle>("RibbonControlStyle", value); }
    }
    [Description("Indicates whether the Ribbon is minimized.")]
    [DefaultValue(false)]
    [Category("Appearance")]
    public bool MinimizeRibbon {
        get { return GetValue<bool>("MinimizeRibbon"); }
        set { SetValue<bool>("MinimizeRibbon", value); }
    }
}
/// <summary>
/// File attachment options with one value, DefaultDirectory, whose default is computed.
/// </summary>
public class ModelOptionsFileAttachment : ModelNode, IModelOptionsFileAttachment {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelOptionsFileAttachment(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("DefaultDirectory", typeof(string), false, false, "", "");
        // With no stored DefaultDirectory, the calculator calls the static wrapper, which casts
        // the node and returns ModelOptionsFileAttachmentLogic.Get_DefaultDirectory.
        nodeInfo.AddDefaultValue("DefaultDirectory", new ModelValueDefaultCalculator(GetDefaultDirectoryDefaultValue), null);
    }
    public static object GetDefaultDirectoryDefaultValue(ModelNode node) {
        return ((ModelOptionsFileAttachment)node).GetDefaultDirectoryDefaultValue();
    }
    private object GetDefaultDirectoryDefaultValue() {
        // Get_DefaultDirectory is called without this node, so the computed default cannot be
        // drawn from this node's values.
        return ModelOptionsFileAttachmentLogic.Get_DefaultDirectory();
    }
    public ModelOptionsFileAttachment(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the default directory for file attachments.")]
    [Category("Data")]
    public string DefaultDirectory {
        get { return GetValue<string>("DefaultDirectory"); }
        set { SetValue<string>("DefaultDirectory", value); }
    }
}
/// <summary>
/// Scheduler options holding the action used for recurrent appointments.
/// </summary>
public class ModelOptionsScheduler : ModelNode, IModelOptionsScheduler {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelOptionsScheduler(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("RecurrentAppointmentEditAction", typeof(RecurrentAppointmentAction), false, false, "", "");
        // Default Ask, repeated in the [DefaultValue] on RecurrentAppointmentEditAction; both must
        // change together.
        nodeInfo.AddDefaultValue("RecurrentAppointmentEditAction", RecurrentAppointmentAction.Ask);
    }
    public ModelOptionsScheduler(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [DefaultValue(RecurrentAppointmentAction.Ask)]
    [Description("Specifies the action that will be performed when double-clicking a recurrent event.")]
    [Category("Behavior")]
    public RecurrentAppointmentAction RecurrentAppointmentEditAction {
        get { return GetValue<RecurrentAppointmentAction>("RecurrentAppointmentEditAction"); }
        set { SetValue<RecurrentAppointmentAction>("RecurrentAppointmentEditAction", value); }
    }
}
/// <summary>
/// Dashboard options with two flags whose defaults differ: EnableCreation starts false and
/// EnableCustomization starts true.
/// </summary>
public class ModelOptionsDashboard : ModelNode, IModelOptionsDashboard {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelOptionsDashboard(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("EnableCreation", typeof(bool), false, false, "", "");
        // Matches [DefaultValue(false)] on EnableCreation.
        nodeInfo.AddDefaultValue("EnableCreation", false);
        nodeInfo.AddValueInfo("EnableCustomization", typeof(bool), false, false, "", "");
        // Matches [DefaultValue(true)] on EnableCustomization; swapping either side alone would
        // make the attribute disagree with the registered default.
        nodeInfo.AddDefaultValue("EnableCustomization", true);
    }
    public ModelOptionsDashboard(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies whether the Create Dashboard Action is available to end-users.")]
    [DefaultValue(false)]
    public bool EnableCreation {
        get { return GetValue<bool>("EnableCreation"); }
        set { SetValue<bool>("EnableCreation", value); }
    }
    [Description("Specifies whether the Organize Dashboard Action is available to end-users.")]
    [DefaultValue(true)]
    public bool EnableCustomization {
        get { return GetValue<bool>("EnableCustomization"); }
        set { SetValue<bool>("EnableCustomization", value); }
    }
}
/// <summary>
/// Root of the localization tree; its only children are groups, under the element name
/// "LocalizationGroup" or "Item".
/// </summary>
public class ModelLocalization : ModelNodeList<IModelLocalizationGroup>, IModelLocalization {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelLocalization(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("LocalizationGroup", typeof(ModelLocalizationGroup), typeof(IModelLocalization));
        nodeInfo.AddListChildInfo("Item", typeof(ModelLocalizationGroup), typeof(IModelLocalization));
    }
    public ModelLocalization(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
/// <summary>
/// A group is both a list and a named value holder: it may contain nested groups and items, so a
/// group can hold a group that in turn holds items, to any depth.
/// </summary>
public class ModelLocalizationGroup : ModelNodeList<IModelLocalizationItemBase>, IModelLocalizationGroup {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelLocalizationGroup(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Registering ModelLocalizationGroup as a child of itself is what permits the nesting;
        // unlike the root, no "Item" alias is registered here.
        nodeInfo.AddListChildInfo("LocalizationGroup", typeof(ModelLocalizationGroup), typeof(IModelLocalizationGroup));
        nodeInfo.AddListChildInfo("LocalizationItem", typeof(ModelLocalizationItem), typeof(IModelLocalizationGroup));
        // Value and Name are registered without defaults, so they hold only what is stored for the
        // node.
        nodeInfo.AddValueInfo("Value", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
    }
    public ModelLocalizationGroup(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the value of the current localization item.")]
    [Category("Data")]
    [Localizable(true)]
    public string Value {
        get { return GetValue<string>("Value"); }
        set { SetValue<string>("Value", value); }
    }
    [Description("Specifies the name of the current localization item/group.")]
    public string Name {
        get { return GetValue<string>("Name"); }
        set { SetValue<string>("Name", value); }
    }
}
/// <summary>
/// Leaf of the localization tree, with the same Value and Name values as a group but no children
/// registered.
/// </summary>
public class ModelLocalizationItem : ModelNode, IModelLocalizationItem {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelLocalizationItem(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Registered in the same way as the group's Value and Name, so a group and an item expose
        // these two values alike.
        nodeInfo.AddValueInfo("Value", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
    }
    public ModelLocalizationItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the value of the current localization item.")]
    [Category("Data")]
    [Localizable(true)]
    public string Value {
        get { return GetValue<string>("Value"); }
        set { SetValue<string>("Value", value); }
    }
    [Description("Specifies the name of the current localization item/group.")]
    public string Name {
        get { return GetValue<string>("Name"); }
        set { SetValue<string>("Name", value); }
    }
}
/// <summary>
/// The list of business object class nodes, with a lookup by CLR type.
/// </summary>
public class ModelBOModel : ModelNodeList<IModelClass>, IModelBOModel {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelBOModel(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // "Class" and "Item" both map to ModelClass.
        nodeInfo.AddListChildInfo("Class", typeof(ModelClass), typeof(IModelBOModel));
        nodeInfo.AddListChildInfo("Item", typeof(ModelClass), typeof(IModelBOModel));
    }
    public ModelBOModel(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    /// <summary>
    /// The lookup is done by ModelBOModelLogic.GetClass, which receives this list together with the
    /// requested Type.
    /// </summary>
    public IModelClass GetClass(Type type) {
        return ModelBOModelLogic.GetClass(this, type);
    }
}
/// <summary>
/// A list of schema module nodes under the element name "SchemaModule" or "Item".
/// </summary>
public class ModelSchemaModules : ModelNodeList<IModelSchemaModule>, IModelSchemaModules {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSchemaModules(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("SchemaModule", typeof(ModelSchemaModule), typeof(IModelSchemaModules));
        nodeInfo.AddListChildInfo("Item", typeof(ModelSchemaModule), typeof(IModelSchemaModules));
    }
    public ModelSchemaModules(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
/// <summary>
/// Holds a Name and a Version as plain strings, with no defaults registered for either.
/// </summary>
public class ModelSchemaModule : ModelNode, IModelSchemaModule {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSchemaModule(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Version", typeof(string), false, false, "", "");
    }
    public ModelSchemaModule(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("This property is intended for internal use.")]
    [Category("Data")]
    public string Name {
        get { return GetValue<string>("Name"); }
        set { SetValue<string>("Name", value); }
    }
    [Description("This property is intended for internal use.")]
    [Category("Data")]
    public string Version {
        get { return GetValue<string>("Version"); }
        set { SetValue<string>("Version", value); }
    }
}
/// <summary>
/// A list of image sources where each element name registers its own node class and no "Item" alias
/// exists, so the element name alone selects the class that is built.
/// </summary>
public class ModelImageSources : ModelNodeList<IModelImageSource>, IModelImageSources {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelImageSources(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("AssemblyResourceImageSource", typeof(ModelAssemblyResourceImageSource), typeof(IModelImageSources));
        nodeInfo.AddListChildInfo("DevExpressImagesAssemblyImageSource", typeof(ModelDevExpressImagesAssemblyImageSource), typeof(IModelImageSources));
        nodeInfo.AddListChildInfo("FileImageSource", typeof(ModelFileImageSource), typeof(IModelImageSources));
    }
    public ModelImageSources(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
/// <summary>
/// Points at images by AssemblyName and Folder, both plain strings with no defaults.
/// </summary>
public class ModelAssemblyResourceImageSource : ModelNode, IModelAssemblyResourceImageSource {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelAssemblyResourceImageSource(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("AssemblyName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Folder", typeof(string), false, false, "", "");
    }
    public ModelAssemblyResourceImageSource(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the assembly from which images must be loaded.")]
    [Category("Data")]
    public string AssemblyName {
        get { return GetValue<string>("AssemblyName"); }
        set { SetValue<string>("AssemblyName", value); }
    }
    [Description("Specifies the folder from which images must be loaded.")]
    [Category("Data")]
    public string Folder {
        get { return GetValue<string>("Folder"); }
        set { SetValue<string>("Folder", value); }
    }
}
/// <summary>
/// Registers the same two values as ModelAssemblyResourceImageSource but is a separate class, so
/// the "DevExpressImagesAssemblyImageSource" element stays distinct from the
/// "AssemblyResourceImageSource" element.
/// </summary>
public class ModelDevExpressImagesAssemblyImageSource : ModelNode, IModelDevExpressImagesAssemblyImageSource {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelDevExpressImagesAssemblyImageSource(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("AssemblyName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Folder", typeof(string), false, false, "", "");
    }
    public ModelDevExpressImagesAssemblyImageSource(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [Description("Specifies the assembly from which images must be loaded.")]
    [Category("Data")]
    public string AssemblyName {
        get { return GetValue<string>("AssemblyName"); }
        set { SetValue<string>("AssemblyName", value); }
    }
    [Description("Specifies the folder from which images must be loaded.")]
    [Category("Data")]
    public string Folder {
        get { return GetValue<string>("Folder"); }
        set { SetValue<string>("Folder", value); }
    }
}
/// <summary>
/// Implements only the shared IModelImageSource interface, unlike the other two sources, which each
/// have their own interface.
/// </summary>
public class ModelFileImageSource : ModelNode, IModelImageSource {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelFileImageSource(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers no values, and the class declares no properties that read or write any.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
    }
    public ModelFileImageSource(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
