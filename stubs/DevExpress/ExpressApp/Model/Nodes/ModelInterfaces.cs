// Stand-in for the vendor application-model interfaces of DevExpress.ExpressApp.Model that the node classes implement or read (members only where a node class reads one).

namespace DevExpress.ExpressApp.Model {
    public interface IModelAction : IModelNode { }
    public interface IModelActionContainerViewItem : IModelNode { }
    public interface IModelActionDesign : IModelNode { }
    public interface IModelActionDesignContainerMapping : IModelNode { }
    public interface IModelActionMessages : IModelNode { }
    public interface IModelActionToContainerMapping : IModelNode { }
    public interface IModelActions : IModelNode { }
    public interface IModelAppearanceRule : IModelNode { }
    public interface IModelAppearanceRules : IModelNode { }
    /// <summary>
    /// Declares only Options here, while the vendor application node also exposes BOModel, Views
    /// and ActionDesign; the domain logic in this stub reaches those as named children of the
    /// application node instead.
    /// </summary>
    public interface IModelApplication : IModelNode {
        IModelOptions Options { get; }
    }
    public interface IModelApplicationCreatableItems : IModelNode { }
    public interface IModelApplicationModelEditor : IModelNode { }
    public interface IModelApplicationNavigationItems : IModelNode { }
    public interface IModelApplicationOptionsPalette : IModelNode { }
    public interface IModelApplicationOptionsSkin : IModelNode { }
    public interface IModelAssemblyResourceImageSource : IModelNode { }
    public interface IModelAsync : IModelNode { }
    /// <summary>
    /// Empty here, whereas the vendor BOModel node is a list of class nodes; the stub's domain
    /// logic gets the classes by enumerating the node's items and matching each Id to a type's full
    /// name.
    /// </summary>
    public interface IModelBOModel : IModelNode { }
    public interface IModelBOModelClassMembers : IModelNode { }
    public interface IModelBand : IModelNode { }
    public interface IModelBandWin : IModelNode { }
    public interface IModelBandedColumn : IModelNode { }
    public interface IModelBandedLayoutItem : IModelNode { }
    public interface IModelBandsLayout : IModelNode { }
    public interface IModelBandsLayoutWin : IModelNode { }
    public interface IModelBaseChoiceActionItem : IModelNode { }
    public interface IModelChartListView : IModelNode { }
    public interface IModelChartSettings : IModelNode { }
    public interface IModelChoiceActionItem : IModelNode { }
    public interface IModelChoiceActionItemChildItemsDisplayStyle : IModelNode { }
    public interface IModelChoiceActionItems : IModelNode { }
    /// <summary>
    /// Carries only a few of the vendor class node's properties: Caption, BaseClass, OwnMembers,
    /// AllMembers, DefaultListView and DefaultProperty are missing here, and the stub's domain
    /// logic reads them by name with Value and Child.
    /// </summary>
    public interface IModelClass : IModelNode {
        DevExpress.ExpressApp.DC.ITypeInfo TypeInfo { get; }
        IModelDetailView DefaultDetailView { get; }
        string DefaultDetailViewImage { get; }
        string DefaultListViewImage { get; }
        Type EditorType { get; }
        string KeyProperty { get; }
        string ObjectCaptionFormat { get; }
    }
    public interface IModelClassCloneable : IModelNode {
        bool IsCloneable { get; }
    }
    public interface IModelClassDashboardsVisibility : IModelNode { }
    public interface IModelClassDesignable : IModelNode { }
    public interface IModelClassInterfaces : IModelNode { }
    public interface IModelClassNavigation : IModelNode { }
    public interface IModelClassNewItemRow : IModelNode { }
    public interface IModelClassReportsVisibility : IModelNode { }
    public interface IModelClassShowAutoFilterRow : IModelNode { }
    public interface IModelClassShowFindPanel : IModelNode { }
    public interface IModelColumnSummary : IModelNode { }
    public interface IModelColumnSummaryItem : IModelNode { }
    public interface IModelCommonMemberViewItem : IModelToolTip {
        bool AllowEdit { get; }
        string Caption { get; }
        string CaptionForFalse { get; }
        string CaptionForTrue { get; }
        string DataSourceCriteria { get; }
        string DataSourcePropertyIsNullCriteria { get; }
        DevExpress.Persistent.Base.DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode { get; }
        string DisplayFormat { get; }
        string EditMask { get; }
        DevExpress.ExpressApp.Editors.EditMaskType EditMaskType { get; }
        string ImageForFalse { get; }
        string ImageForTrue { get; }
        DevExpress.Persistent.Base.ImageSizeMode ImageSizeMode { get; }
        bool ImmediatePostData { get; }
        bool IsPassword { get; }
        DevExpress.Persistent.Base.LookupEditorMode LookupEditorMode { get; }
        string LookupProperty { get; }
        string NullText { get; }
        string PredefinedValues { get; }
        Type PropertyEditorType { get; }
        IEnumerable<Type> PropertyEditorTypes { get; }
        int RowCount { get; }
    }
    public interface IModelCompositeView : IModelNode { }
    public interface IModelConditionalAppearance : IModelNode { }
    public interface IModelControlDetailItem : IModelNode { }
    public interface IModelController : IModelNode { }
    public interface IModelControllerActions : IModelNode { }
    public interface IModelControllers : IModelNode { }
    public interface IModelDashboardView : IModelNode { }
    public interface IModelDashboardViewItem : IModelNode { }
    public interface IModelDevExpressImagesAssemblyImageSource : IModelNode { }
    public interface IModelDisableReasons : IModelNode { }
    public interface IModelFileTypeFilter : IModelNode { }
    public interface IModelFileTypeFilterExtension : IModelNode { }
    public interface IModelFileTypeFilterExtensions : IModelNode { }
    public interface IModelFormState : IModelNode { }
    public interface IModelImageSource : IModelNode { }
    public interface IModelImageSources : IModelNode { }
    public interface IModelIndexedNode : IModelNode { }
    public interface IModelInterfaceLink : IModelNode { }
    public interface IModelLabel : IModelNode { }
    public interface IModelLayoutElement : IModelNode { }
    public interface IModelLayoutElementWithCaption : IModelNode { }
    public interface IModelLayoutElementWithCaptionOptions : IModelNode { }
    public interface IModelLayoutGroup : IModelNode { }
    public interface IModelLayoutGroupHighlightOptions : IModelNode { }
    public interface IModelLayoutItem : IModelNode { }
    public interface IModelLayoutManagerOptions : IModelNode {
        string CaptionColon { get; }
        bool EnableCaptionColon { get; }
        DevExpress.Persistent.Base.Locations CaptionLocation { get; }
        DevExpress.Utils.HorzAlignment CaptionHorizontalAlignment { get; }
        DevExpress.Utils.VertAlignment CaptionVerticalAlignment { get; }
        DevExpress.Utils.WordWrap CaptionWordWrap { get; }
        bool EnableLayoutGroupImages { get; }
    }
    public interface IModelLayoutViewItem : IModelNode { }
    public interface IModelListViewFilter : IModelNode { }
    public interface IModelListViewFilters : IModelNode { }
    public interface IModelListViewNewItemRow : IModelNode { }
    public interface IModelListViewPreviewColumn : IModelNode { }
    public interface IModelListViewScheduler : IModelNode { }
    public interface IModelListViewShowAutoFilterRow : IModelNode { }
    public interface IModelListViewShowFindPanel : IModelNode { }
    public interface IModelListViewSplitLayout : IModelNode { }
    public interface IModelLocalization : IModelNode { }
    public interface IModelLocalizationGroup : IModelNode { }
    public interface IModelLocalizationItem : IModelNode { }
    public interface IModelLocalizationItemBase : IModelNode { }
    public interface IModelMember : IModelCommonMemberViewItem {
        DevExpress.ExpressApp.DC.IMemberInfo MemberInfo { get; }
    }
    public interface IModelMemberViewItem : IModelNode { }
    public interface IModelModelEditorSettings : IModelNode { }
    public interface IModelNavigationItemsForReports : IModelNode { }
    public interface IModelNavigationItemsVariantSettings : IModelNode { }
    /// <summary>
    /// Empty here, while the vendor object view declares ModelClass; the list view and member view
    /// item logic read that value by name instead.
    /// </summary>
    public interface IModelObjectView : IModelNode { }
    public interface IModelOptions : IModelNode {
        bool CustomizationFormEnabled { get; }
        IModelLayoutManagerOptions LayoutManagerOptions { get; }
    }
    public interface IModelOptionsEnableHtmlFormatting : IModelNode { }
    public interface IModelOptionsFileAttachment : IModelNode { }
    public interface IModelOptionsRibbon : IModelNode { }
    public interface IModelOptionsScheduler : IModelNode { }
    public interface IModelPivotChartNavigation : IModelNode { }
    public interface IModelPivotListView : IModelNode { }
    public interface IModelPivotSettings : IModelNode { }
    public interface IModelPrintingSettings : IModelNode { }
    public interface IModelPropertyEditor : IModelNode { }
    public interface IModelReason : IModelNode { }
    public interface IModelRegisteredPropertyEditor : IModelNode { }
    public interface IModelRegisteredPropertyEditors : IModelNode { }
    public interface IModelRegisteredViewItem : IModelNode { }
    public interface IModelRegisteredViewItems : IModelNode { }
    public interface IModelRootGroupsStyle : IModelNode { }
    public interface IModelRootNavigationItems : IModelNode { }
    public interface IModelSchemaModule : IModelNode { }
    public interface IModelSchemaModules : IModelNode { }
    public interface IModelSeparator : IModelNode { }
    public interface IModelSortProperty : IModelNode { }
    public interface IModelSorting : IModelNode { }
    public interface IModelSplitLayout : IModelNode { }
    public interface IModelSplitterBase : IModelNode { }
    public interface IModelSpreadsheetPropertyEditorSettings : IModelNode { }
    public interface IModelStaticImage : IModelNode { }
    public interface IModelStaticText : IModelNode { }
    public interface IModelTabbedGroup : IModelNode { }
    public interface IModelTemplateFormStates : IModelNode { }
    public interface IModelTemplateNavBarCustomization : IModelNode { }
    public interface IModelTemplateNavBarGroupCustomization : IModelNode { }
    public interface IModelTemplateOfficeNavigationBarCustomization : IModelNode { }
    public interface IModelTemplates : IModelNode { }
    public interface IModelToolTip : IModelNode {
        string ToolTip { get; }
    }
    public interface IModelToolTipOptions : IModelNode {
        string ToolTipTitle { get; }
        DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType { get; }
    }
    public interface IModelVariant : IModelNode { }
    public interface IModelViewController : IModelNode { }
    public interface IModelViewItem : IModelNode { }
    public interface IModelViewItems : IModelNode { }
    public interface IModelViewLayout : IModelNode { }
    public interface IModelViewLayoutElement : IModelNode { }
    public interface IModelViews : IModelNode { }
    public interface IModelWinLayoutGroup : IModelNode { }
    public interface IModelWinOfficeMenuManagerSettings : IModelNode { }
    public interface IModelWindowController : IModelNode { }
    public interface ISupportControlAlignment { }
}
