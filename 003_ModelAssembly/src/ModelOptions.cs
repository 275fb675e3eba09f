/*
 * Defines the application model's Options node, which carries the framework's general, WinForms,
 * file-attachment, scheduler, dashboard and office settings together with several Llamachant
 * Framework settings. InitializeNodeInfo must run on a ModelNodeInfo before nodes are built from
 * it: it registers every value's name, type and default, and every child node. Create then builds
 * instances from that info. Each property reads and writes its value through string keys that have
 * to match those registrations. Some defaults are computed per node by calculator delegates that
 * cast the node back to ModelOptions and hand it to DevExpress domain-logic classes, and two
 * setters run a domain-logic hook before storing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.ExpressApp.FileAttachments.Win;
using DevExpress.ExpressApp.Scheduler.Win;
using LlamachantFramework.Module.Interfaces.Model;
using ModelAssembly.Module.Win.ModelElements;

/// <summary>
/// A single node implements every option interface, so each module that asks the model for its own
/// options interface gets this same object. Each interface property is backed by a value or child
/// registered in InitializeNodeInfo.
/// </summary>
public class ModelOptions : ModelNode, IModelOptions, IModelNode, IModelOptionsWin, IModelAsync, IModelOptionsPrintingSettings, DevExpress.ExpressApp.Win.IModelOptionsTabbedMdiLayout, IModelApplicationOptionsSkin, IModelApplicationOptionsPalette, IModelOptionsFileAttachments, DevExpress.ExpressApp.Office.Win.IModelBarManagerLayout, DevExpress.ExpressApp.Office.Win.ISpreadsheetModelBarManagerLayout, IModelOptionsSchedulerModule, IModelHighlightOptions, IModelObjectSpaceOptions, DevExpress.ExpressApp.SystemModule.IModelOptionsDashboards, IModelOptionsEnableHtmlFormatting, LlamachantFramework.Module.Controllers.General.IModelDefaultAllowDeleteOnNonAggregatedCollections, LlamachantFramework.Module.Controllers.AuditTrail.IModelAuditTrailOptions {

    private DevExpress.ExpressApp.Win.ModelOptionsTabbedMdiLayoutDomainLogic tabbedMdiLayoutLogic;

    /// <summary>
    /// Factory with the signature the model uses to construct a node. It passes the node info and
    /// id straight to the constructor.
    /// </summary>
    public static ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelOptions(nodeInfo, nodeId);
    }

    /// <summary>
    /// Describes the node's shape once per ModelNodeInfo. AddValueInfo declares a named value and
    /// its type, AddDefaultValue supplies either a constant or a calculator, and AddChildInfo
    /// declares a child node with its class and its owning interface. Values left without a default
    /// here (DocumentManagerState, the bar manager layouts, the tab-count flags and the audit-trail
    /// options) get no registered default.
    /// </summary>
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // The constant 25 here must agree with the [DefaultValue(25)] attribute on the property.
        // The attribute only drives designer display, so changing just one of them lets the two
        // disagree.
        nodeInfo.AddValueInfo("LookupSmallCollectionItemCount", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("LookupSmallCollectionItemCount", 25);
        // The last argument repeats the type converter named in the DataAccessMode [TypeConverter]
        // attribute, so both should change together.
        nodeInfo.AddValueInfo("DataAccessMode", typeof(DevExpress.ExpressApp.CollectionSourceDataAccessMode), false, false, "", "DevExpress.ExpressApp.Model.DataAccessModeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("DataAccessMode", DevExpress.ExpressApp.CollectionSourceDataAccessMode.Client);
        nodeInfo.AddValueInfo("UseServerMode", typeof(bool), false, false, "", "");
        // Registered as a calculator rather than a constant, so the default is worked out from
        // this node's state when it is read.
        nodeInfo.AddDefaultValue("UseServerMode", new ModelValueDefaultCalculator(GetUseServerModeDefaultValue));
        // Child nodes are fetched by these names through the indexer in the property getters, so a
        // name here and in its getter must match exactly.
        nodeInfo.AddChildInfo("LayoutManagerOptions", typeof(ModelLayoutManagerOptions), typeof(DevExpress.ExpressApp.Model.IModelOptions), true);
        nodeInfo.AddValueInfo("CustomizationFormEnabled", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("CustomizationFormEnabled", true);
        nodeInfo.AddValueInfo("FormStyle", typeof(DevExpress.XtraBars.Ribbon.RibbonFormStyle), false, false, "", "");
        nodeInfo.AddDefaultValue("FormStyle", DevExpress.XtraBars.Ribbon.RibbonFormStyle.Recommended);
        nodeInfo.AddChildInfo("RibbonOptions", typeof(ModelOptionsRibbon), typeof(DevExpress.ExpressApp.Win.SystemModule.IModelOptionsWin), true);
        nodeInfo.AddValueInfo("MdiDefaultNewWindowTarget", typeof(DevExpress.ExpressApp.NewWindowTarget), false, false, "", "");
        nodeInfo.AddDefaultValue("MdiDefaultNewWindowTarget", DevExpress.ExpressApp.NewWindowTarget.Default);
        nodeInfo.AddValueInfo("Messaging", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("Messaging", "DevExpress.ExpressApp.Win.Core.Messaging");
        nodeInfo.AddValueInfo("UIType", typeof(DevExpress.ExpressApp.UIType), false, false, "", "");
        nodeInfo.AddDefaultValue("UIType", DevExpress.ExpressApp.UIType.Default);
        nodeInfo.AddValueInfo("ShowTabImage", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowTabImage", true);
        nodeInfo.AddValueInfo("UseAsyncLoading", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("UseAsyncLoading", new ModelValueDefaultCalculator(GetUseAsyncLoadingDefaultValue));
        nodeInfo.AddChildInfo("PrintingSettings", typeof(ModelPrintingSettings), typeof(DevExpress.ExpressApp.Win.SystemModule.IModelOptionsPrintingSettings), true);
        nodeInfo.AddValueInfo("DocumentManagerState", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("RestoreTabbedMdiLayout", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("RestoreTabbedMdiLayout", true);
        // Skins and Palettes are the only values registered with true as the fourth argument, and
        // they are also the only two value properties without a setter.
        nodeInfo.AddValueInfo("Skins", typeof(System.Collections.Generic.List<string>), false, true, "", "");
        nodeInfo.AddDefaultValue("Skins", new ModelValueDefaultCalculator(GetSkinsDefaultValue));
        // The fifth argument ties Skin to the Skins value, and Palette is tied to Palettes in the
        // same way.
        nodeInfo.AddValueInfo("Skin", typeof(string), false, false, "Skins", "");
        // The skin default comes from GetSkinDefaultValue, wrapped in a
        // ModelValuePersistentPathCalculator. Palette, just below, uses the same wrapper with no
        // inner calculator.
        nodeInfo.AddDefaultValue("Skin", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetSkinDefaultValue)));
        nodeInfo.AddValueInfo("Palettes", typeof(System.Collections.Generic.List<string>), false, true, "", "");
        nodeInfo.AddDefaultValue("Palettes", new ModelValueDefaultCalculator(GetPalettesDefaultValue));
        nodeInfo.AddValueInfo("Palette", typeof(string), false, false, "Palettes", "");
        nodeInfo.AddDefaultValue("Palette", new ModelValuePersistentPathCalculator());
        nodeInfo.AddChildInfo("Attachments", typeof(ModelOptionsFileAttachment), typeof(DevExpress.ExpressApp.FileAttachments.Win.IModelOptionsFileAttachments), true);
        nodeInfo.AddValueInfo("BarManagerLayout", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("SpreadsheetBarManagerLayout", typeof(string), false, false, "", "");
        nodeInfo.AddChildInfo("SchedulerModule", typeof(ModelOptionsScheduler), typeof(DevExpress.ExpressApp.Scheduler.Win.IModelOptionsSchedulerModule), true);
        nodeInfo.AddValueInfo("ShowCountsInTabs", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("BoldTabsWithCounts", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("AutoPopulateAdditionalObjectSpaces", typeof(bool), false, false, "", "");
        // This default and the one for AllowDeleteNonAggregatedObjects are true, matching the
        // [DefaultValue(true)] attributes on those properties.
        nodeInfo.AddDefaultValue("AutoPopulateAdditionalObjectSpaces", true);
        nodeInfo.AddChildInfo("Dashboards", typeof(ModelOptionsDashboard), typeof(DevExpress.ExpressApp.SystemModule.IModelOptionsDashboards), true);
        nodeInfo.AddValueInfo("EnableHtmlFormatting", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("EnableHtmlFormatting", false);
        nodeInfo.AddValueInfo("AllowDeleteNonAggregatedObjects", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowDeleteNonAggregatedObjects", true);
        // Neither audit-trail option gets a default value here.
        nodeInfo.AddValueInfo("CanViewAuditTrail", typeof(LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption), false, false, "", "");
        nodeInfo.AddValueInfo("CanRestoreFromAuditTrail", typeof(LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption), false, false, "", "");
    }

    /// <summary>
    /// Static entry point handed to ModelValueDefaultCalculator. The cast means this calculator is
    /// only usable on ModelOptions nodes; any other ModelNode would raise InvalidCastException.
    /// </summary>
    public static object GetUseServerModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
        return ((ModelOptions)node).GetUseServerModeDefaultValue();
    }

    /// <summary>
    /// Leaves the decision to ModelOptionsLogic.Get_UseServerMode, which receives this node and so
    /// can consult its other values.
    /// </summary>
    private object GetUseServerModeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelOptionsLogic.Get_UseServerMode(this);
    }

    /// <summary>
    /// Same pattern as above: the static adapter casts the node and calls the instance method for
    /// UseAsyncLoading.
    /// </summary>
    public static object GetUseAsyncLoadingDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
        return ((ModelOptions)node).GetUseAsyncLoadingDefaultValue();
    }

    /// <summary>
    /// The async-loading default is decided by ModelViewWinLogic, not by a constant stored on this
    /// node.
    /// </summary>
    private object GetUseAsyncLoadingDefaultValue() {
        return DevExpress.ExpressApp.Model.ModelViewWinLogic.Get_UseAsyncLoading(this);
    }

    /// <summary>
    /// Static adapter for the Skins list default.
    /// </summary>
    public static object GetSkinsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
        return ((ModelOptions)node).GetSkinsDefaultValue();
    }

    /// <summary>
    /// The list of available skins is supplied by the WinForms skin selector logic. It is exposed
    /// only through the read-only Skins property.
    /// </summary>
    private object GetSkinsDefaultValue() {
        return DevExpress.ExpressApp.Win.SystemModule.ModelApplicationOptionsSkinSelectorLogic.Get_Skins(this);
    }

    /// <summary>
    /// Static adapter for the Skin default, reached through the persistent-path wrapper registered
    /// in InitializeNodeInfo.
    /// </summary>
    public static object GetSkinDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
        return ((ModelOptions)node).GetSkinDefaultValue();
    }

    /// <summary>
    /// The current skin's default comes from the same skin selector logic that builds the Skins
    /// list.
    /// </summary>
    private object GetSkinDefaultValue() {
        return DevExpress.ExpressApp.Win.SystemModule.ModelApplicationOptionsSkinSelectorLogic.Get_Skin(this);
    }

    /// <summary>
    /// Static adapter for the Palettes list default.
    /// </summary>
    public static object GetPalettesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
        return ((ModelOptions)node).GetPalettesDefaultValue();
    }

    /// <summary>
    /// Available palettes are computed by the skin palette logic from this node.
    /// </summary>
    private object GetPalettesDefaultValue() {
        return DevExpress.ExpressApp.Win.SystemModule.ModelApplicationOptionsSkinPaletteLogic.Get_Palettes(this);
    }

    /// <summary>
    /// Builds the node from the info prepared by InitializeNodeInfo. The base constructor takes
    /// both arguments unchanged.
    /// </summary>
    public ModelOptions(ModelNodeInfo nodeInfo, string nodeId) :
        base(nodeInfo, nodeId) {
        this.tabbedMdiLayoutLogic = new DevExpress.ExpressApp.Win.ModelOptionsTabbedMdiLayoutDomainLogic();
    }
    [Description("Used by reference properties that are displayed by a Look-up Property Editor in LookupEditorMode.Auto mode. For more information, see IModelCommonMemberViewItem.LookupEditorMode. If the element count in the Look-up Property Editor’s data source collection is greater than this property value, XAF does not load them and enables the Search feature.")]
    [Category("Behavior")]
    [DefaultValue(25)]
    public int LookupSmallCollectionItemCount {
        // The key string must match the name registered in InitializeNodeInfo. The compiler cannot
        // check it, so a misspelled key is only caught at run time.
        get { return GetValue<int>("LookupSmallCollectionItemCount"); }
        set { SetValue<int>("LookupSmallCollectionItemCount", value); }
    }
    /// <summary>
    /// RefreshProperties.All asks a property grid to re-read every property after a change. Here it
    /// accompanies the linked UseServerMode, which also carries it.
    /// </summary>
    [Description("Specifies the default mode used to access the collection of business objects in List Views when the IModelListView.DataAccessMode property is not initialized.")]
    [Category("Behavior")]
    [DefaultValue(DevExpress.ExpressApp.CollectionSourceDataAccessMode.Client)]
    [RefreshProperties(RefreshProperties.All)]
    [TypeConverter("DevExpress.ExpressApp.Model.DataAccessModeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public DevExpress.ExpressApp.CollectionSourceDataAccessMode DataAccessMode {
        get { return GetValue<DevExpress.ExpressApp.CollectionSourceDataAccessMode>("DataAccessMode"); }
        set { SetValue<DevExpress.ExpressApp.CollectionSourceDataAccessMode>("DataAccessMode", value); }
    }
    [Description("For internal use. Use the IModelOptions.DataAccessMode property instead.")]
    [Category("Behavior")]
    [DefaultValue(false)]
    [RefreshProperties(RefreshProperties.All)]
    public bool UseServerMode {
        get { return GetValue<bool>("UseServerMode"); }
        // Unlike the other setters, this one never calls SetValue. Storing the value, and any
        // effect on related values, is left entirely to ModelOptionsLogic.Set_UseServerMode.
        set {
         DevExpress.ExpressApp.Model.DomainLogics.ModelOptionsLogic.Set_UseServerMode(this, value);
        }
    }
    [Description("Provides access to the LayoutManagerOptions node.")]
    public IModelLayoutManagerOptions LayoutManagerOptions {
        // Returns the child registered under "LayoutManagerOptions", cast to its interface. The
        // child is not created or stored by this class.
        get { return ((IModelLayoutManagerOptions)(this["LayoutManagerOptions"])); }
    }
    [Description("")]
    [DefaultValue(true)]
    public bool CustomizationFormEnabled {
        get { return GetValue<bool>("CustomizationFormEnabled"); }
        set { SetValue<bool>("CustomizationFormEnabled", value); }
    }
    [Description("Specifies whether the Standard UI or Ribbon UI is used in the Windows Forms Application.")]
    [DefaultValue(DevExpress.XtraBars.Ribbon.RibbonFormStyle.Recommended)]
    [Category("Appearance")]
    [RefreshProperties(RefreshProperties.All)]
    public DevExpress.XtraBars.Ribbon.RibbonFormStyle FormStyle {
        get { return GetValue<DevExpress.XtraBars.Ribbon.RibbonFormStyle>("FormStyle"); }
        // The hook runs before SetValue, so it is called while the previous FormStyle is still the
        // stored value. Swapping the two calls would change what the hook sees.
        set { 
        DevExpress.ExpressApp.Win.SystemModule.ModelOptionsWinForSkin.BeforeSet_FormStyle(this, value);
        SetValue<DevExpress.XtraBars.Ribbon.RibbonFormStyle>("FormStyle", value); }
    }
    [Description("Provides access to the RibbonOptions child node.")]
    public IModelOptionsRibbon RibbonOptions {
        // Child node looked up by name. Its class, ModelOptionsRibbon, is registered under the
        // IModelOptionsWin interface.
        get { return ((IModelOptionsRibbon)(this["RibbonOptions"])); }
    }
    [Description("Specifies the kind of a Window in which new Views should be invoked, when a multiple document interface is used.")]
    [DefaultValue(DevExpress.ExpressApp.NewWindowTarget.Default)]
    [Category("Behavior")]
    public DevExpress.ExpressApp.NewWindowTarget MdiDefaultNewWindowTarget {
        get { return GetValue<DevExpress.ExpressApp.NewWindowTarget>("MdiDefaultNewWindowTarget"); }
        set { SetValue<DevExpress.ExpressApp.NewWindowTarget>("MdiDefaultNewWindowTarget", value); }
    }
    [Description("Specifies the type of messaging used in Windows Forms application.")]
    [DefaultValue("DevExpress.ExpressApp.Win.Core.Messaging")]
    [Category("Behavior")]
    public string Messaging {
        // Holds a type name as a string. The default is the WinForms messaging type name
        // registered in InitializeNodeInfo.
        get { return GetValue<string>("Messaging"); }
        set { SetValue<string>("Messaging", value); }
    }
    [Description("Specifies the Show View Strategy (see ShowViewStrategyBase) used in the WinForms application.")]
    [DefaultValue(DevExpress.ExpressApp.UIType.Default)]
    [Category("Appearance")]
    [RefreshProperties(RefreshProperties.All)]
    public DevExpress.ExpressApp.UIType UIType {
        // Marked RefreshProperties.All like FormStyle, so dependent properties are re-read in the
        // grid when the UI type changes.
        get { return GetValue<DevExpress.ExpressApp.UIType>("UIType"); }
        set { SetValue<DevExpress.ExpressApp.UIType>("UIType", value); }
    }
    [Description("Specifies whether a business object’s icon should be displayed in a tab in a WinForms application with the TabbedMDI UI type.")]
    [DefaultValue(true)]
    [Category("Behavior")]
    public bool ShowTabImage {
        get { return GetValue<bool>("ShowTabImage"); }
        set { SetValue<bool>("ShowTabImage", value); }
    }
    [Description("Specifies whether an XPO-based WinForms application loads a View’s data asynchronously.")]
    [Category("Behavior")]
    [DefaultValue(false)]
    public bool UseAsyncLoading {
        // The attribute shows false, but the registered default is computed by
        // GetUseAsyncLoadingDefaultValue, so the value actually read may differ.
        get { return GetValue<bool>("UseAsyncLoading"); }
        set { SetValue<bool>("UseAsyncLoading", value); }
    }
    [Description("")]
    public IModelPrintingSettings PrintingSettings {
        // Child node for printing settings, registered under IModelOptionsPrintingSettings.
        get { return ((IModelPrintingSettings)(this["PrintingSettings"])); }
    }
    public string DocumentManagerState {
        // Plain string storage for document manager state, with no registered default.
        get { return GetValue<string>("DocumentManagerState"); }
        set { SetValue<string>("DocumentManagerState", value); }
    }
    [DefaultValue(true)]
    public bool RestoreTabbedMdiLayout {
        get { return GetValue<bool>("RestoreTabbedMdiLayout"); }
        // As with FormStyle, the static domain-logic hook is called first and SetValue second.
        set { 
        DevExpress.ExpressApp.Win.ModelOptionsTabbedMdiLayoutDomainLogic.BeforeSet_RestoreTabbedMdiLayout(this, value); 
        SetValue<bool>("RestoreTabbedMdiLayout", value); }
    }
    /// <summary>
    /// Read-only list. Its contents come from the Skins default calculator unless a stored value
    /// replaces it.
    /// </summary>
    public System.Collections.Generic.List<string> Skins {
        get { return GetValue<System.Collections.Generic.List<string>>("Skins"); }
    }
    [Description("Specifies the skin currently used by the Windows Forms application.")]
    [Category("Appearance")]
    [RefreshProperties(RefreshProperties.All)]
    public string Skin {
        // Carries no [DefaultValue] attribute because its default is computed, not constant.
        get { return GetValue<string>("Skin"); }
        set { SetValue<string>("Skin", value); }
    }
    public System.Collections.Generic.List<string> Palettes {
        // Read-only list of palette names computed by GetPalettesDefaultValue.
        get { return GetValue<System.Collections.Generic.List<string>>("Palettes"); }
    }
    [Description("Specifies the palette used by a WinForms application’s current SVG skin.")]
    [Category("Appearance")]
    public string Palette {
        // The default is supplied only by the ModelValuePersistentPathCalculator registered for
        // Palette.
        get { return GetValue<string>("Palette"); }
        set { SetValue<string>("Palette", value); }
    }
    [Description("Provides access to the Attachments node.")]
    public IModelOptionsFileAttachment Attachments {
        // Child node for file attachment options, registered under IModelOptionsFileAttachments.
        get { return ((IModelOptionsFileAttachment)(this["Attachments"])); }
    }
    public string BarManagerLayout {
        // Stored as a string with no default. The spreadsheet layout below follows the same
        // pattern.
        get { return GetValue<string>("BarManagerLayout"); }
        set { SetValue<string>("BarManagerLayout", value); }
    }
    public string SpreadsheetBarManagerLayout {
        get { return GetValue<string>("SpreadsheetBarManagerLayout"); }
        set { SetValue<string>("SpreadsheetBarManagerLayout", value); }
    }
    [Description("Provides access to the SchedulerModule node.")]
    public IModelOptionsScheduler SchedulerModule {
        // Child node for scheduler options, registered under IModelOptionsSchedulerModule.
        get { return ((IModelOptionsScheduler)(this["SchedulerModule"])); }
    }

    /// <summary>
    /// The "Llamachant Framework" category groups this and the following framework options together
    /// in a property grid.
    /// </summary>
    [Category("Llamachant Framework")]
    public bool ShowCountsInTabs {
        get { return GetValue<bool>("ShowCountsInTabs"); }
        set { SetValue<bool>("ShowCountsInTabs", value); }
    }

    [Category("Llamachant Framework")]
    public bool BoldTabsWithCounts
    {
        // A bool with no registered default, like ShowCountsInTabs.
        get { return GetValue<bool>("BoldTabsWithCounts"); }
        set { SetValue<bool>("BoldTabsWithCounts", value); }
    }

    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool AutoPopulateAdditionalObjectSpaces {
        // A registered default of true, matching the attribute.
        get { return GetValue<bool>("AutoPopulateAdditionalObjectSpaces"); }
        set { SetValue<bool>("AutoPopulateAdditionalObjectSpaces", value); }
    }
    [Description("Provides access to the Dashboards node.")]
    public DevExpress.ExpressApp.SystemModule.IModelOptionsDashboard Dashboards {
        // The property type is IModelOptionsDashboard, while the child was registered with
        // ModelOptionsDashboard under the IModelOptionsDashboards interface. The indexer's result
        // is cast to the former.
        get { return ((DevExpress.ExpressApp.SystemModule.IModelOptionsDashboard)(this["Dashboards"])); }
    }
    [Description("Specifies whether the HTML formatting of UI text elements is allowed.")]
    [DefaultValue(false)]
    [Category("Appearance")]
    public bool EnableHtmlFormatting {
        // The registered default is false, matching the attribute.
        get { return GetValue<bool>("EnableHtmlFormatting"); }
        set { SetValue<bool>("EnableHtmlFormatting", value); }
    }
    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool AllowDeleteNonAggregatedObjects {
        // Backs the IModelDefaultAllowDeleteOnNonAggregatedCollections interface under this value
        // name. It defaults to true.
        get { return GetValue<bool>("AllowDeleteNonAggregatedObjects"); }
        set { SetValue<bool>("AllowDeleteNonAggregatedObjects", value); }
    }
    [Category("Llamachant Framework")]
    public LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption CanViewAuditTrail {
        // An AuditTrailOption enum value with no registered default. CanRestoreFromAuditTrail
        // below is stored the same way.
        get { return GetValue<LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption>("CanViewAuditTrail"); }
        set { SetValue<LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption>("CanViewAuditTrail", value); }
    }
    [Category("Llamachant Framework")]
    public LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption CanRestoreFromAuditTrail {
        // Read and written under its own key, independently of CanViewAuditTrail. Nothing in this
        // class links the two values.
        get { return GetValue<LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption>("CanRestoreFromAuditTrail"); }
        set { SetValue<LlamachantFramework.Module.Controllers.AuditTrail.AuditTrailOption>("CanRestoreFromAuditTrail", value); }
    }
}
