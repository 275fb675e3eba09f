/*
 * Defines the list-view node of the application model. InitializeNodeInfo registers the node's
 * values and child nodes, gives each unset value a constant or calculated default, and Create
 * builds an instance for the model engine. Properties read and write values through GetValue and
 * SetValue, or read child nodes through the indexer, using the same string key given at
 * registration, so a key renamed in one place must be renamed in the other. Calculated defaults
 * pass through a static Get...DefaultValue method to an instance method. Many of these read other
 * values such as ModelClass, DetailView, AllowNew or TimeScale, so some defaults chain through
 * others.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Scheduler;
using DevExpress.ExpressApp.SystemModule;
using LlamachantFramework.Module.Controllers.General;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.ExpressApp.Chart;
using DevExpress.ExpressApp.PivotGrid;
using DevExpress.ExpressApp.ViewVariantsModule;
using LLamachant.Module.Win.Core.Model.Lists;
using LLamachant.Module.Win.Core.Model.Loosely;
using ModelAssembly.Module.Win.ModelElements;

/// <summary>
/// A single model node that holds list-view settings and, through the extra interfaces it
/// implements, grid options, printing, chart, pivot, scheduler, filters, preview column, new item
/// row, toolbar, async loading, variants, hidden actions and HTML formatting. Each of these is
/// stored as a named value or a named child node on this one node.
/// </summary>
public class ModelListView : ModelNode, IModelListView, IModelObjectView, IModelView, IModelNode,
    IModelListViewShowAutoFilterRow,
    IModelListViewShowFindPanel,
    IModelOptionsPrintingSettings,
    IModelChartListView,
    IModelPivotListView,
    IModelListViewScheduler,
    IModelListViewFilter,
    IModelListViewPreviewColumn,
    IModelListViewNewItemRow,
    IModelAllowDeleteOnNonAggregatedCollections,
    IModelAllowOpenDetailView,
    IModelToolbarVisibility,
    IModelAsync,
    IModelViewVariants,
    IModelViewHiddenActions,
    IModelViewEnableHtmlFormatting
{
    /// <summary>
    /// Factory handed to the model engine. It only wraps the given node info and id. The values the
    /// node exposes are those that InitializeNodeInfo registered on that node info.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelListView(nodeInfo, nodeId);
    }

    /// <summary>
    /// Registers each value with its type, flags, optional reference path and converter, plus any
    /// alternate XML name and default. It registers each child node with its implementation type
    /// and the interface that declares it. Names given here are the keys the properties pass to
    /// GetValue, SetValue and the indexer, so they must match exactly.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // A child node is read back by casting the indexer result, for example this["BandsLayout"]
        // to IModelBandsLayout. The cast type must match what is registered here.
        nodeInfo.AddChildInfo("BandsLayout", typeof(ModelBandsLayout), typeof(IModelListView), true);
        // The fifth argument names the model path the value refers into: the editor type is picked
        // from ModelClass.ListEditorsType. The last argument is the converter that turns the
        // stored string into a Type; the EditorType property carries the same TypeConverter
        // attribute.
        nodeInfo.AddValueInfo("EditorType", typeof(Type), false, false, "ModelClass.ListEditorsType", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // In XML this value is stored as EditorTypeName rather than EditorType. DetailView
        // (DetailViewID) and ModelClass (ClassName) follow the same pattern.
        nodeInfo.AddXmlName("EditorType", "EditorTypeName");
        // Each value registered with a reference path gets a ModelValuePersistentPathCalculator as
        // its default: EditorType, DetailView, MasterDetailView, ModelClass, ResourceClass and
        // PreviewColumnName. Where an inner calculator is given, it supplies the computed default,
        // here the class's EditorType.
        nodeInfo.AddDefaultValue("EditorType", (IModelValueCalculator)new ModelValuePersistentPathCalculator(
                new ModelValueDefaultCalculator(GetEditorTypeDefaultValue)
            ));
        nodeInfo.AddValueInfo("DetailView", typeof(IModelDetailView), false, false, "Application.Views", "");
        nodeInfo.AddXmlName("DetailView", "DetailViewID");
        nodeInfo.AddDefaultValue("DetailView", (IModelValueCalculator)new ModelValuePersistentPathCalculator(
                new ModelValueDefaultCalculator(GetDetailViewDefaultValue)
            ));
        // Unlike DetailView, this value has no alternate XML name, so it keeps its own name when
        // stored.
        nodeInfo.AddValueInfo("MasterDetailView", typeof(IModelDetailView), false, false, "Application.Views", "");
        nodeInfo.AddDefaultValue("MasterDetailView", (IModelValueCalculator)new ModelValuePersistentPathCalculator(
                new ModelValueDefaultCalculator(GetMasterDetailViewDefaultValue)
            ));
        // Calculated defaults here pass null as the third argument, while AllowLink, AllowUnlink,
        // ImageName and CustomizationFormEnabled pass a path that matches what their calculator
        // reads.
        nodeInfo.AddValueInfo("MasterDetailMode", typeof(MasterDetailMode), false, false, "", "");
        nodeInfo.AddDefaultValue("MasterDetailMode", new ModelValueDefaultCalculator(GetMasterDetailModeDefaultValue), (string)null);
        // DataAccessMode uses its own converter, and the property repeats it in its TypeConverter
        // attribute. UseServerMode, registered next, also gets its default from
        // ModelListViewLogic.
        nodeInfo.AddValueInfo("DataAccessMode", typeof(CollectionSourceDataAccessMode), false, false, "", "DevExpress.ExpressApp.Model.DataAccessModeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("DataAccessMode", new ModelValueDefaultCalculator(GetDataAccessModeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("UseServerMode", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("UseServerMode", new ModelValueDefaultCalculator(GetUseServerModeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("IsGroupPanelVisible", typeof(bool), false, false, "", "");
        // IsGroupPanelVisible, AutoExpandAllGroups and IsFooterVisible default to the constant
        // false, which their DefaultValue(false) attributes repeat.
        nodeInfo.AddDefaultValue("IsGroupPanelVisible", false);
        nodeInfo.AddValueInfo("AutoExpandAllGroups", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AutoExpandAllGroups", false);
        nodeInfo.AddValueInfo("IsFooterVisible", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsFooterVisible", false);
        nodeInfo.AddValueInfo("GroupSummary", typeof(string), false, false, "", "");
        // Columns and SplitLayout are child nodes owned by IModelListView. PreviewColumnName later
        // refers into Columns by path.
        nodeInfo.AddChildInfo("Columns", typeof(ModelColumns), typeof(IModelListView), true);
        nodeInfo.AddChildInfo("SplitLayout", typeof(ModelListViewSplitLayout), typeof(IModelListView), true);
        nodeInfo.AddValueInfo("FreezeColumnIndices", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Filter", typeof(string), false, false, "", "");
        // Filter defaults to an empty string, while Criteria above has no registered default.
        nodeInfo.AddDefaultValue("Filter", (object)"");
        nodeInfo.AddValueInfo("FilterEnabled", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("FilterEnabled", new ModelValueDefaultCalculator(GetFilterEnabledDefaultValue), (string)null);
        // The fourth flag is set here, as for ResourceClasses and AsObjectView, and each of these
        // three properties has only a getter below.
        nodeInfo.AddValueInfo("IsMasterDetailModeLinkVisible", typeof(bool), false, true, "", "");
        nodeInfo.AddDefaultValue("IsMasterDetailModeLinkVisible", new ModelValueDefaultCalculator(GetIsMasterDetailModeLinkVisibleDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TopReturnedObjects", typeof(int), false, false, "", "");
        // TopReturnedObjects defaults to the constant 0, which the property's DefaultValue(0)
        // attribute repeats.
        nodeInfo.AddDefaultValue("TopReturnedObjects", 0);
        nodeInfo.AddChildInfo("Sorting", typeof(ModelSorting), typeof(IModelListView), true);
        nodeInfo.AddValueInfo("AllowLink", typeof(bool), false, false, "", "");
        // AllowLink defaults to AllowNew, and AllowUnlink to AllowDelete, with "this" as the path
        // argument. Example: AllowNew set to false and AllowLink unset gives AllowLink false.
        // Setting AllowLink explicitly breaks the link.
        nodeInfo.AddDefaultValue("AllowLink", new ModelValueDefaultCalculator(GetAllowLinkDefaultValue), "this");
        nodeInfo.AddValueInfo("AllowUnlink", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowUnlink", new ModelValueDefaultCalculator(GetAllowUnlinkDefaultValue), "this");
        // ModelClass refers into Application.BOModel and is stored in XML as ClassName. Its
        // persistent-path calculator has no inner default calculator.
        nodeInfo.AddValueInfo("ModelClass", typeof(IModelClass), false, false, "Application.BOModel", "");
        nodeInfo.AddXmlName("ModelClass", "ClassName");
        nodeInfo.AddDefaultValue("ModelClass", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        // Caption is the only value registered with the third flag set, matching the
        // Localizable(true) attribute on the Caption property.
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), (string)null);
        nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowEdit", new ModelValueDefaultCalculator(GetAllowEditDefaultValue), (string)null);
        nodeInfo.AddValueInfo("AllowDelete", typeof(bool), false, false, "", "");
        // AllowDelete and AllowNew default to the constant true. Through the AllowLink and
        // AllowUnlink calculators, those constants also become the defaults for linking and
        // unlinking.
        nodeInfo.AddDefaultValue("AllowDelete", true);
        nodeInfo.AddValueInfo("AllowNew", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowNew", true);
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        // ImageName defaults to the class's DefaultListViewImage, and the path argument
        // "ModelClass" names the node that calculator reads.
        nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), "ModelClass");
        nodeInfo.AddValueInfo("AsObjectView", typeof(IModelObjectView), false, true, "", "");
        nodeInfo.AddDefaultValue("AsObjectView", new ModelValueDefaultCalculator(GetAsObjectViewDefaultValue), (string)null);
        nodeInfo.AddValueInfo("CustomizationFormEnabled", typeof(bool), false, false, "", "");
        // CustomizationFormEnabled defaults from the application options, and the path argument
        // "Application.Options" names where that value comes from.
        nodeInfo.AddDefaultValue("CustomizationFormEnabled", new ModelValueDefaultCalculator(GetCustomizationFormEnabledDefaultValue), "Application.Options");
        nodeInfo.AddValueInfo("ShowAutoFilterRow", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowAutoFilterRow", new ModelValueDefaultCalculator(GetShowAutoFilterRowDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ShowFindPanel", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowFindPanel", new ModelValueDefaultCalculator(GetShowFindPanelDefaultValue), (string)null);
        // Printing, chart and pivot settings are child nodes registered against the interfaces
        // that declare them rather than against IModelListView.
        nodeInfo.AddChildInfo("PrintingSettings", typeof(ModelPrintingSettings), typeof(IModelOptionsPrintingSettings), true);
        nodeInfo.AddChildInfo("ChartSettings", typeof(ModelChartSettings), typeof(IModelChartListView), true);
        nodeInfo.AddChildInfo("PivotSettings", typeof(ModelPivotSettings), typeof(IModelPivotListView), true);
        // ResourceClasses is a calculated list. ResourceClass below refers into it by path, so the
        // chosen resource class is picked from that list.
        nodeInfo.AddValueInfo("ResourceClasses", typeof(IModelList<IModelClass>), false, true, "", "");
        nodeInfo.AddDefaultValue("ResourceClasses", new ModelValueDefaultCalculator(GetResourceClassesDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ResourceClass", typeof(IModelClass), false, false, "ResourceClasses", "");
        nodeInfo.AddDefaultValue("ResourceClass", (IModelValueCalculator)new ModelValuePersistentPathCalculator(
            new ModelValueDefaultCalculator(GetResourceClassDefaultValue)
            ));
        // SchedulerViewType, SelectedIntervalStart, SelectedIntervalEnd and TimeScale get no
        // registered default here.
        nodeInfo.AddValueInfo("SchedulerViewType", typeof(SchedulerViewType), false, false, "", "");
        nodeInfo.AddValueInfo("VisibleResourcesCount", typeof(int), false, false, "", "");
        // VisibleResourcesCount defaults to the constant 5, matching the property's
        // DefaultValue(5) attribute.
        nodeInfo.AddDefaultValue("VisibleResourcesCount", 5);
        nodeInfo.AddValueInfo("SelectedIntervalStart", typeof(DateTime), false, false, "", "");
        nodeInfo.AddValueInfo("SelectedIntervalEnd", typeof(DateTime), false, false, "", "");
        nodeInfo.AddValueInfo("TimeScale", typeof(TimeSpan), false, false, "", "");
        nodeInfo.AddValueInfo("DayViewTimeScale", typeof(TimeSpan), false, false, "", "");
        // The day, work-week and full-week time scales each default to TimeScale, so setting
        // TimeScale alone changes all three until they are given their own values.
        nodeInfo.AddDefaultValue("DayViewTimeScale", new ModelValueDefaultCalculator(GetDayViewTimeScaleDefaultValue), (string)null);
        nodeInfo.AddValueInfo("WorkWeekViewTimeScale", typeof(TimeSpan), false, false, "", "");
        nodeInfo.AddDefaultValue("WorkWeekViewTimeScale", new ModelValueDefaultCalculator(GetWorkWeekViewTimeScaleDefaultValue), (string)null);
        nodeInfo.AddValueInfo("FullWeekViewTimeScale", typeof(TimeSpan), false, false, "", "");
        nodeInfo.AddDefaultValue("FullWeekViewTimeScale", new ModelValueDefaultCalculator(GetFullWeekViewTimeScaleDefaultValue), (string)null);
        nodeInfo.AddChildInfo("Filters", typeof(ModelListViewFilters), typeof(IModelListViewFilter), true);
        // PreviewColumnName refers into this node's Columns child, so only a column of this list
        // view can be chosen.
        nodeInfo.AddValueInfo("PreviewColumnName", typeof(IModelColumn), false, false, "Columns", "");
        nodeInfo.AddDefaultValue("PreviewColumnName", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("NewItemRowPosition", typeof(NewItemRowPosition), false, false, "", "");
        nodeInfo.AddDefaultValue("NewItemRowPosition", new ModelValueDefaultCalculator(GetNewItemRowPositionDefaultValue), (string)null);
        nodeInfo.AddValueInfo("AllowDeleteNonAggregatedObject", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowDeleteNonAggregatedObject", new ModelValueDefaultCalculator(GetAllowDeleteNonAggregatedObjectDefaultValue), (string)null);
        nodeInfo.AddValueInfo("AllowOpenDetailView", typeof(bool), false, false, "", "");
        // AllowOpenDetailView, ToolbarVisible and AllowToolbarVisibilityToggle default to the
        // constant true, matching their DefaultValue(true) attributes.
        nodeInfo.AddDefaultValue("AllowOpenDetailView", true);
        nodeInfo.AddValueInfo("ToolbarVisible", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ToolbarVisible", true);
        nodeInfo.AddValueInfo("AllowToolbarVisibilityToggle", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowToolbarVisibilityToggle", true);
        nodeInfo.AddValueInfo("UseAsyncLoading", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("UseAsyncLoading", new ModelValueDefaultCalculator(GetUseAsyncLoadingDefaultValue), (string)null);
        nodeInfo.AddChildInfo("Variants", typeof(ModelVariants), typeof(IModelViewVariants), true);
        nodeInfo.AddChildInfo("HiddenActions", typeof(ModelHiddenActions), typeof(IModelViewHiddenActions), true);
        nodeInfo.AddValueInfo("EnableHtmlFormatting", typeof(ViewEnableHtmlFormattingMode), false, false, "", "");
        // EnableHtmlFormatting defaults to Inherited, matching its DefaultValue attribute.
        nodeInfo.AddDefaultValue("EnableHtmlFormatting", ViewEnableHtmlFormattingMode.Inherited);
    }

    /// <summary>
    /// Static entry point stored in the default calculator. It casts the node to ModelListView, so
    /// it only works for nodes of this type, then forwards to the private instance method of the
    /// same name. Every Get...DefaultValue pair below has this shape.
    /// </summary>
    public static object GetEditorTypeDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetEditorTypeDefaultValue();
    }
    private object GetEditorTypeDefaultValue() {
        // Null when ModelClass is unset; otherwise the class's own EditorType.
        return ModelClass?.EditorType;
    }
    public static object GetDetailViewDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetDetailViewDefaultValue();
    }
    private object GetDetailViewDefaultValue() {
        // Null when ModelClass is unset; otherwise the class's DefaultDetailView.
        return ModelClass?.DefaultDetailView;
    }
    public static object GetMasterDetailViewDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetMasterDetailViewDefaultValue();
    }
    private object GetMasterDetailViewDefaultValue() {
        // Returns this node's DetailView, so an unset MasterDetailView tracks DetailView. Traced:
        // ModelClass.DefaultDetailView is D and neither value is set, so DetailView reads D, and
        // then MasterDetailView reads D.
        return this?.DetailView;
    }
    public static object GetMasterDetailModeDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetMasterDetailModeDefaultValue();
    }

    /// <summary>
    /// This default and the DataAccessMode, UseServerMode, FilterEnabled,
    /// IsMasterDetailModeLinkVisible and AllowEdit defaults are computed by ModelListViewLogic from
    /// this node.
    /// </summary>
    private object GetMasterDetailModeDefaultValue() {
        return ModelListViewLogic.Get_MasterDetailMode(this);
    }
    public static object GetDataAccessModeDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetDataAccessModeDefaultValue();
    }

    private object GetDataAccessModeDefaultValue() {
        return ModelListViewLogic.Get_DataAccessMode(this);
    }
    public static object GetUseServerModeDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetUseServerModeDefaultValue();
    }

    private object GetUseServerModeDefaultValue() {
        return ModelListViewLogic.Get_UseServerMode(this);
    }
    public static object GetFilterEnabledDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetFilterEnabledDefaultValue();
    }

    private object GetFilterEnabledDefaultValue() {
        return ModelListViewLogic.Get_FilterEnabled(this);
    }
    public static object GetIsMasterDetailModeLinkVisibleDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetIsMasterDetailModeLinkVisibleDefaultValue();
    }

    private object GetIsMasterDetailModeLinkVisibleDefaultValue() {
        return ModelListViewLogic.Get_IsMasterDetailModeLinkVisible(this);
    }
    public static object GetAllowLinkDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetAllowLinkDefaultValue();
    }
    private object GetAllowLinkDefaultValue() {
        // Reads the current AllowNew, whether AllowNew is set or still at its constant default of
        // true.
        return this?.AllowNew;
    }
    public static object GetAllowUnlinkDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetAllowUnlinkDefaultValue();
    }
    private object GetAllowUnlinkDefaultValue() {
        // Reads the current AllowDelete, so AllowUnlink follows it until given a value of its own.
        return this?.AllowDelete;
    }
    public static object GetCaptionDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetCaptionDefaultValue();
    }
    private object GetCaptionDefaultValue() {
        // Caption comes from the object-view logic shared by object views rather than from
        // list-view logic.
        return ModelObjectViewLogic.Get_Caption(this);
    }
    public static object GetAllowEditDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetAllowEditDefaultValue();
    }

    private object GetAllowEditDefaultValue() {
        return ModelListViewLogic.Get_AllowEdit(this);
    }
    public static object GetImageNameDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetImageNameDefaultValue();
    }
    private object GetImageNameDefaultValue() {
        // Null when ModelClass is unset; otherwise the class's DefaultListViewImage.
        return ModelClass?.DefaultListViewImage;
    }
    public static object GetAsObjectViewDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetAsObjectViewDefaultValue();
    }

    private object GetAsObjectViewDefaultValue() {
        // AsObjectView has no setter, so this calculated value is the only way it is filled.
        return ModelViewDomainLogic.Get_AsObjectView(this);
    }
    public static object GetCustomizationFormEnabledDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetCustomizationFormEnabledDefaultValue();
    }
    private object GetCustomizationFormEnabledDefaultValue() {
        // Falls back to false when Application or its Options is null. Otherwise it copies the
        // application-wide option: with Options.CustomizationFormEnabled true, this view reads
        // true while it has no value of its own.
        return Application?.Options?.CustomizationFormEnabled ?? false;
    }
    public static object GetShowAutoFilterRowDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetShowAutoFilterRowDefaultValue();
    }

    private object GetShowAutoFilterRowDefaultValue() {
        return ShowAutoFilterRowDomainLogic.Get_ShowAutoFilterRow(this);
    }
    public static object GetShowFindPanelDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetShowFindPanelDefaultValue();
    }

    private object GetShowFindPanelDefaultValue() {
        return ShowFindPanelDomainLogic.Get_ShowFindPanel(this);
    }
    public static object GetResourceClassesDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetResourceClassesDefaultValue();
    }

    private object GetResourceClassesDefaultValue() {
        // The resource class list and the single resource class default both come from
        // ResourceClassDomainLogic, computed from this node.
        return ResourceClassDomainLogic.Get_ResourceClasses(this);
    }
    public static object GetResourceClassDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetResourceClassDefaultValue();
    }

    private object GetResourceClassDefaultValue() {
        return ResourceClassDomainLogic.Get_ResourceClass(this);
    }
    public static object GetDayViewTimeScaleDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetDayViewTimeScaleDefaultValue();
    }
    private object GetDayViewTimeScaleDefaultValue() {
        // Example: with TimeScale set to 00:30 and DayViewTimeScale unset, DayViewTimeScale reads
        // 00:30. The work-week and full-week variants below behave the same way.
        return TimeScale;
    }
    public static object GetWorkWeekViewTimeScaleDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetWorkWeekViewTimeScaleDefaultValue();
    }
    private object GetWorkWeekViewTimeScaleDefaultValue() {
        return TimeScale;
    }
    public static object GetFullWeekViewTimeScaleDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetFullWeekViewTimeScaleDefaultValue();
    }
    private object GetFullWeekViewTimeScaleDefaultValue() {
        return TimeScale;
    }
    public static object GetNewItemRowPositionDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetNewItemRowPositionDefaultValue();
    }
    private object GetNewItemRowPositionDefaultValue() {
        // The new item row position comes from NewItemRowPositionDomainLogic, computed from this
        // node.
        return NewItemRowPositionDomainLogic.Get_NewItemRowPosition(this);
    }
    public static object GetAllowDeleteNonAggregatedObjectDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetAllowDeleteNonAggregatedObjectDefaultValue();
    }
    private object GetAllowDeleteNonAggregatedObjectDefaultValue() {
        // The default comes from a static Get_AllowDeleteNonAggregatedObject on the
        // ModelAllowDeleteOnNonAggregatedCollections type, not from a constant.
        return ModelAllowDeleteOnNonAggregatedCollections.Get_AllowDeleteNonAggregatedObject(this);
    }
    public static object GetUseAsyncLoadingDefaultValue(ModelNode node) {
        return ((ModelListView)node).GetUseAsyncLoadingDefaultValue();
    }
    private object GetUseAsyncLoadingDefaultValue() {
        // UseAsyncLoading gets its default from ModelViewWinLogic rather than from the
        // DefaultValue(false) attribute on the property.
        return ModelViewWinLogic.Get_UseAsyncLoading(this);
    }

    /// <summary>
    /// Passes node info and id to ModelNode, which holds the values read by GetValue and the
    /// children read by the indexer.
    /// </summary>
    public ModelListView(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    #region IModelListView Members
    /// <summary>
    /// Read-only access to a registered child node. The indexer key and the cast type must match
    /// the AddChildInfo call for BandsLayout.
    /// </summary>
    public IModelBandsLayout BandsLayout {
        get { return (IModelBandsLayout)this["BandsLayout"]; }
    }
    [Category("Appearance"), Description("Specifies the List Editor that displays the current List View in a UI."),
    RefreshProperties(RefreshProperties.All), TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public Type EditorType {
        // Returns the stored Type when one is set, otherwise the value from the registered default
        // calculator.
        get { return GetValue<Type>("EditorType"); }
        set { SetValue("EditorType", value); }
    }
    [Category("Appearance"), Description("Specifies the List View’s Detail View.")]
    public IModelDetailView DetailView {
        get { return GetValue<IModelDetailView>("DetailView"); }
        set { SetValue("DetailView", value); }
    }
    [Category("Appearance"), Description("Specifies the Detail View that is displayed in MasterDetailMode.ListViewAndDetailView mode.")]
    public IModelDetailView MasterDetailView {
        get { return GetValue<IModelDetailView>("MasterDetailView"); }
        set { SetValue("MasterDetailView", value); }
    }
    [Category("Behavior"), Description("Specifies whether to display the Detail View of the currently selected object near the current List View.")]
    public MasterDetailMode MasterDetailMode {
        get { return GetValue<MasterDetailMode>("MasterDetailMode"); }
        set { SetValue("MasterDetailMode", value); }
    }
    [Category("Behavior"), Description("Specifies the mode used to access the collection of business objects displayed in the current List View."),
    RefreshProperties(RefreshProperties.All), TypeConverter("DevExpress.ExpressApp.Model.DataAccessModeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public CollectionSourceDataAccessMode DataAccessMode {
        get { return GetValue<CollectionSourceDataAccessMode>("DataAccessMode"); }
        set { SetValue("DataAccessMode", value); }
    }
    [Category("Behavior"), RefreshProperties(RefreshProperties.All), Description("For internal use. Use the IModelListView.DataAccessMode property instead.")]
    public bool UseServerMode {
        get { return GetValue<bool>("UseServerMode"); }
        // The setter goes through ModelListViewLogic.Set_UseServerMode instead of SetValue, while
        // the getter reads the stored value directly.
        set { ModelListViewLogic.Set_UseServerMode(this, value); }
    }
    [Category("Behavior"), DefaultValue(false), Description("Specifies whether the group panel of a grid that displays the current List View is visible.")]
    public bool IsGroupPanelVisible {
        get { return GetValue<bool>("IsGroupPanelVisible"); }
        set { SetValue("IsGroupPanelVisible", value); }
    }
    [Category("Behavior"), DefaultValue(false), Description("Specifies whether all group rows displayed within the List View are automatically expanded after each grouping operation.")]
    public bool AutoExpandAllGroups {
        get { return GetValue<bool>("AutoExpandAllGroups"); }
        set { SetValue("AutoExpandAllGroups", value); }
    }
    [Category("Behavior"), DefaultValue(false), Description("Specifies whether the footer of a grid that displays the current List View is visible.")]
    public bool IsFooterVisible {
        get { return GetValue<bool>("IsFooterVisible"); }
        set { SetValue("IsFooterVisible", value); }
    }
    [Category("Behavior"), Description("Specifies the current List View’s group summary.")]
    public string GroupSummary {
        get { return GetValue<string>("GroupSummary"); }
        set { SetValue("GroupSummary", value); }
    }
    [Description("Provides access to the Columns node.")]
    public IModelColumns Columns {
        get { return (IModelColumns)this["Columns"]; }
    }
    [Description("Provides access to the SplitLayout node.")]
    public IModelListViewSplitLayout SplitLayout {
        get { return (IModelListViewSplitLayout)this["SplitLayout"]; }
    }
    [Category("Behavior"), Description("Specifies whether automatic update of the List Views‘s column indices is disabled.")]
    public bool FreezeColumnIndices {
        get { return GetValue<bool>("FreezeColumnIndices"); }
        // Like UseServerMode, writes are routed through ModelListViewLogic, here
        // Set_FreezeColumnIndices, while reads use GetValue.
        set { ModelListViewLogic.Set_FreezeColumnIndices(this, value); }
    }
    [Category("Data"), Description("Specifies the criteria according to which the current List View is filtered."),
    Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string Criteria {
        get { return GetValue<string>("Criteria"); }
        set { SetValue("Criteria", value); }
    }
    [DefaultValue(""), Category("Data"), Description("Specifies the current filter criteria for grid data."),
    Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string Filter {
        get { return GetValue<string>("Filter"); }
        set { SetValue("Filter", value); }
    }
    public bool FilterEnabled {
        get { return GetValue<bool>("FilterEnabled"); }
        set { SetValue("FilterEnabled", value); }
    }
    public bool IsMasterDetailModeLinkVisible {
        // No setter; the value comes from the calculator registered for
        // IsMasterDetailModeLinkVisible.
        get { return GetValue<bool>("IsMasterDetailModeLinkVisible"); }
    }
    [Category("Data"), DefaultValue(0), Description("Specifies the number of objects retrieved by the collection of the List View‘s Collection Source from the database.")]
    public int TopReturnedObjects {
        get { return GetValue<int>("TopReturnedObjects"); }
        set { SetValue("TopReturnedObjects", value); }
    }
    [Category("Data"), Description("Provides access to the Sorting node.")]
    public IModelSorting Sorting {
        get { return (IModelSorting)this["Sorting"]; }
    }
    [Category("Behavior"), Description("Specifies whether or not the associated objects can be linked in the in the current Nested List View.")]
    public bool AllowLink {
        get { return GetValue<bool>("AllowLink"); }
        set { SetValue("AllowLink", value); }
    }
    [Category("Behavior"), Description("Specifies whether or not the associated objects can be unlinked in the current Nested List View.")]
    public bool AllowUnlink {
        get { return GetValue<bool>("AllowUnlink"); }
        set { SetValue("AllowUnlink", value); }
    }
    [Category("Data"), RefreshProperties(RefreshProperties.All), Description("Specifies the type of object(s) displayed in the current View.")]
    public IModelClass ModelClass {
        get { return GetValue<IModelClass>("ModelClass"); }
        set { SetValue("ModelClass", value); }
    }
    /// <summary>
    /// Explicit IModelView member that yields null when ModelClass is unset; otherwise it is the
    /// class's TypeInfo.
    /// </summary>
    DevExpress.ExpressApp.DC.ITypeInfo IModelView.ObjectTypeInfo => ModelClass?.TypeInfo;
    #endregion
    #region IModelObjectView Members
    [Localizable(true), Description("Specifies the caption of the current View.")]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue("Caption", value); }
    }
    [Category("Behavior"), Description("Specifies whether objects displayed in the current View can be edited when the View is Object View.")]
    public bool AllowEdit {
        get { return GetValue<bool>("AllowEdit"); }
        set { SetValue("AllowEdit", value); }
    }
    [Category("Behavior"), DefaultValue(true), Description("Specifies whether objects displayed in the current View can be deleted when the View is Object View.")]
    public bool AllowDelete {
        get { return GetValue<bool>("AllowDelete"); }
        set { SetValue("AllowDelete", value); }
    }
    [Category("Behavior"), DefaultValue(true), Description("Specifies whether new objects can be created in the current View when the View is Object View.")]
    public bool AllowNew {
        get { return GetValue<bool>("AllowNew"); }
        set { SetValue("AllowNew", value); }
    }
    [Category("Appearance"), Description("Specifies the name of the image that is displayed for the current View."),
    Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue("ImageName", value); }
    }
    public IModelObjectView AsObjectView {
        // No setter; filled only by the calculator, which uses
        // ModelViewDomainLogic.Get_AsObjectView.
        get { return GetValue<IModelObjectView>("AsObjectView"); }
    }
    /// <summary>
    /// The DefaultValue(true) attribute is metadata for designers. The value returned while unset
    /// comes from GetCustomizationFormEnabledDefaultValue, which yields false when Application or
    /// Options is missing.
    /// </summary>
    [Description(""), Category("Layout"), DefaultValue(true)]
    public bool CustomizationFormEnabled {
        get { return GetValue<bool>("CustomizationFormEnabled"); }
        set { SetValue("CustomizationFormEnabled", value); }
    }
    #endregion
    #region IModelListViewShowAutoFilterRow Members
    [Category("Behavior"), Description("Specifies whether an auto filter row is visible in the grid that displays the current List View.")]
    public bool ShowAutoFilterRow {
        get { return GetValue<bool>("ShowAutoFilterRow"); }
        set { SetValue("ShowAutoFilterRow", value); }
    }
    #endregion
    #region IModelListViewShowFindPanel Members
    [Category("Behavior"), Description("Specifies whether the List Editor displays a search component at runtime.")]
    public bool ShowFindPanel {
        get { return GetValue<bool>("ShowFindPanel"); }
        set { SetValue("ShowFindPanel", value); }
    }
    #endregion
    #region IModelOptionsPrintingSettings Members
    [Description("")]
    public IModelPrintingSettings PrintingSettings {
        get { return (IModelPrintingSettings)this["PrintingSettings"]; }
    }
    #endregion
    #region IModelChartListView Members
    public IModelChartSettings ChartSettings {
        get { return (IModelChartSettings)this["ChartSettings"]; }
    }
    #endregion
    #region IModelPivotListView Members
    public IModelPivotSettings PivotSettings {
        get { return (IModelPivotSettings)this["PivotSettings"]; }
    }
    #endregion
    #region IModelListViewScheduler Members
    public IModelList<IModelClass> ResourceClasses {
        // Read-only list produced by the ResourceClasses calculator. ResourceClass picks its value
        // from this list through its reference path.
        get { return GetValue<IModelList<IModelClass>>("ResourceClasses"); }
    }
    [Category("Data"), Description("Specifies the type of the objects that will serve as a resource data source for the Scheduler List Editor.")]
    public IModelClass ResourceClass {
        get { return GetValue<IModelClass>("ResourceClass"); }
        set { SetValue("ResourceClass", value); }
    }
    [Category("Appearance"), Description("Specifies the view type used by the Scheduler List Editor.")]
    public SchedulerViewType SchedulerViewType {
        get { return GetValue<SchedulerViewType>("SchedulerViewType"); }
        set { SetValue("SchedulerViewType", value); }
    }
    [Category("Appearance"), DefaultValue(5), Description("Specifies the count of resources shown at one time on a scheduler.")]
    public int VisibleResourcesCount {
        get { return GetValue<int>("VisibleResourcesCount"); }
        set { SetValue("VisibleResourcesCount", value); }
    }
    [Category("Appearance"), Description("Specifies the starting point of the time interval selected in the scheduler’s active view.")]
    public DateTime SelectedIntervalStart {
        get { return GetValue<DateTime>("SelectedIntervalStart"); }
        set { SetValue("SelectedIntervalStart", value); }
    }
    [Category("Appearance"), Description("Specifies the ending point of the time interval selected in the scheduler’s active view.")]
    public DateTime SelectedIntervalEnd {
        get { return GetValue<DateTime>("SelectedIntervalEnd"); }
        set { SetValue("SelectedIntervalEnd", value); }
    }
    /// <summary>
    /// TimeScale has no registered default of its own, but the three view-specific scales below
    /// fall back on it.
    /// </summary>
    public TimeSpan TimeScale {
        get { return GetValue<TimeSpan>("TimeScale"); }
        set { SetValue("TimeScale", value); }
    }
    public TimeSpan DayViewTimeScale {
        get { return GetValue<TimeSpan>("DayViewTimeScale"); }
        set { SetValue("DayViewTimeScale", value); }
    }
    public TimeSpan WorkWeekViewTimeScale {
        get { return GetValue<TimeSpan>("WorkWeekViewTimeScale"); }
        set { SetValue("WorkWeekViewTimeScale", value); }
    }
    public TimeSpan FullWeekViewTimeScale {
        get { return GetValue<TimeSpan>("FullWeekViewTimeScale"); }
        set { SetValue("FullWeekViewTimeScale", value); }
    }
    #endregion
    #region IModelListViewFilter Members
    [Description("Provides access to the Filters node.")]
    public IModelListViewFilters Filters {
        get { return (IModelListViewFilters)this["Filters"]; }
    }
    #endregion
    #region IModelListViewPreviewColumn Members
    [Category("Data"), Description("Specifies the column whose content must be displayed in the preview section.")]
    [Localizable(false)]
    public IModelColumn PreviewColumnName {
        // Holds a column node from this view's Columns rather than a name string, despite the
        // property name.
        get { return GetValue<IModelColumn>("PreviewColumnName"); }
        set { SetValue("PreviewColumnName", value); }
    }
    #endregion
    #region IModelListViewNewItemRow
    [Category("Behavior"), Description("Specifies whether to display the new item row in the current List View.")]
    public NewItemRowPosition NewItemRowPosition {
        get { return GetValue<NewItemRowPosition>("NewItemRowPosition"); }
        set { SetValue("NewItemRowPosition", value); }
    }
    #endregion
    #region IModelAllowDeleteOnNonAggregatedCollections
    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool AllowDeleteNonAggregatedObject {
        get { return GetValue<bool>("AllowDeleteNonAggregatedObject"); }
        set { SetValue("AllowDeleteNonAggregatedObject", value); }
    }
    #endregion
    #region IModelAllowOpenDetailView
    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool AllowOpenDetailView {
        get { return GetValue<bool>("AllowOpenDetailView"); }
        set { SetValue("AllowOpenDetailView", value); }
    }
    #endregion
    #region IModelToolbarVisibility
    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool ToolbarVisible {
        get { return GetValue<bool>("ToolbarVisible"); }
        set { SetValue("ToolbarVisible", value); }
    }
    [Category("Llamachant Framework")]
    [DefaultValue(true)]
    public bool AllowToolbarVisibilityToggle {
        get { return GetValue<bool>("AllowToolbarVisibilityToggle"); }
        set { SetValue("AllowToolbarVisibilityToggle", value); }
    }
    #endregion
    #region IModelAsync
    [Category("Behavior"), DefaultValue(false), Description("Specifies whether an XPO-based WinForms application loads a View’s data asynchronously.")]
    public bool UseAsyncLoading {
        get { return GetValue<bool>("UseAsyncLoading"); }
        set { SetValue("UseAsyncLoading", value); }
    }
    #endregion
    #region IModelViewVariants
    [Description("Provides access to the Variants node.")]
    public IModelVariants Variants {
        // Variants is a child node registered against IModelViewVariants, and the cast must match
        // that registration.
        get { return (IModelVariants)this["Variants"]; }
    }
    #endregion
    #region IModelViewHiddenActions
    [Description("Provides access to the HiddenActions node.")]
    public IModelHiddenActions HiddenActions {
        // HiddenActions is a child node registered against IModelViewHiddenActions, read through
        // the indexer with the same key.
        get { return (IModelHiddenActions)this["HiddenActions"]; }
    }
    #endregion
    #region IModelViewEnableHtmlFormatting
    [DefaultValue(ViewEnableHtmlFormattingMode.Inherited), Description("Specifies whether the HTML formatting of UI text elements is allowed."), Category("Appearance")]
    public ViewEnableHtmlFormattingMode EnableHtmlFormatting {
        // Returns Inherited while unset, as registered in InitializeNodeInfo.
        get { return GetValue<ViewEnableHtmlFormattingMode>("EnableHtmlFormatting"); }
        set { SetValue("EnableHtmlFormatting", value); }
    }
    #endregion
}
