// Stand-in for the vendor modules' application-model interfaces (system, Win, validation, layout, office, scheduler and the other modules) that the node classes implement or read.
using DevExpress.ExpressApp.Model;

namespace DevExpress.ExpressApp.Chart.Win {
    public interface ICustomizationEnabledProvider { }
    public interface ISettingsProvider { }
}

namespace DevExpress.ExpressApp.ConditionalAppearance {
    /// <summary>
    /// Only these read-only members exist in this stub, while the real interface also lets the rule
    /// properties be set and declares more of them, such as AppearanceItemType and Context.
    /// </summary>
    public interface IAppearanceRuleProperties {
        System.Drawing.Color? BackColor { get; }
        string Criteria { get; }
        bool? Enabled { get; }
        System.Drawing.Color? FontColor { get; }
        DevExpress.Drawing.DXFontStyle? FontStyle { get; }
        string Method { get; }
        int Priority { get; }
        string TargetItems { get; }
        DevExpress.ExpressApp.Editors.ViewItemVisibility? Visibility { get; }
    }
}

namespace DevExpress.ExpressApp.Dashboards {
    public interface IModelDashboardNavigationItem : IModelNode { }
}

namespace DevExpress.ExpressApp.FileAttachments.Win {
    public interface IModelCommonFileTypeFilters : IModelNode { }
    public interface IModelFileTypeFilters : IModelNode { }
    public interface IModelOptionsFileAttachments : IModelNode { }
}

namespace DevExpress.ExpressApp.Kpi {
    public interface IModelKpiDashboardViewItem : IModelNode { }
}

namespace DevExpress.ExpressApp.Office {
    public interface IModelRichTextFormatSettings : IModelNode { }
}

namespace DevExpress.ExpressApp.Office.Win {
    public interface IModelBarManagerLayout : IModelNode { }
    public interface IModelRichTextColumn : IModelNode { }
    public interface ISpreadsheetModelBarManagerLayout { }
}

namespace DevExpress.ExpressApp.PivotChart {
    public interface IModelMemberPivotChartVisibility : IModelNode { }
}

namespace DevExpress.ExpressApp.Scheduler.Win {
    public interface IModelOptionsSchedulerModule : IModelNode { }
}

namespace DevExpress.ExpressApp.Security {
    public interface IModelActionContainerCaption : IModelNode { }
    public interface IModelNavigationItemPath : IModelNode { }
}

namespace DevExpress.ExpressApp.SystemModule {
    public interface IModelActionContainer : IModelNode { }
    public interface IModelActionLink : IModelNode { }
    public interface IModelCreatableItem : IModelNode { }
    public interface IModelCreatableItems : IModelNode { }
    public interface IModelDetailViewDefaultFocusedItem : IModelNode { }
    public interface IModelHiddenActions : IModelNode { }
    public interface IModelListViewFilterItem : IModelNode { }
    /// <summary>
    /// This stub declares no members, while the real navigation item carries its caption, view and
    /// child items, and the real navigation items node below is a list of IModelNavigationItem, so
    /// neither can be read or enumerated here.
    /// </summary>
    public interface IModelNavigationItem : IModelNode { }
    public interface IModelNavigationItems : IModelNode { }
    public interface IModelOptionsDashboard : IModelNode { }
    public interface IModelOptionsDashboards : IModelNode { }
    public interface IModelPropertyEditorLinkView : IModelNode { }
    public interface IModelViewHiddenActions : IModelNode { }
}

namespace DevExpress.ExpressApp.TreeListEditors.Win {
    public interface IModelColumnTreeListWin : IModelNode { }
}

namespace DevExpress.ExpressApp.Validation {
    public interface IModelActionValidationContexts : IModelNode { }
    public interface IModelApplicationValidation : IModelNode {
        IModelValidation Validation { get; }
    }
    public interface IModelIsValidKpiCriteriaCodeRule : IModelNode { }
    public interface IModelLayoutManagerOptionsValidation : IModelNode {
        string RequiredFieldMark { get; }
    }
    public interface IModelRuleBase : IModelNode { }
    public interface IModelRuleCombinationOfPropertiesIsUnique : IModelNode { }
    public interface IModelRuleCriteria : IModelNode { }
    public interface IModelRuleFromBoolProperty : IModelNode { }
    public interface IModelRuleIsReferenced : IModelNode { }
    public interface IModelRuleNavigationPermission : IModelNode { }
    public interface IModelRuleObjectExists : IModelNode { }
    public interface IModelRuleRange : IModelNode { }
    public interface IModelRuleRegularExpression : IModelNode { }
    public interface IModelRuleRequiredField : IModelNode { }
    public interface IModelRuleStringComparison : IModelNode { }
    public interface IModelRuleUniqueValue : IModelNode { }
    public interface IModelRuleUserNameFormatIsCorrect : IModelNode { }
    public interface IModelValidation : IModelNode {
        DevExpress.Persistent.Validation.IModelValidationDefaultErrorMessageTemplates ErrorMessageTemplates { get; }
    }
    public interface IModelValidationContext : IModelNode { }
    public interface IModelValidationContexts : IModelNode { }
    /// <summary>
    /// This stub is empty, unlike the real rules node, which is a list of IModelRuleBase, so the
    /// validation rules cannot be enumerated through it here.
    /// </summary>
    public interface IModelValidationRules : IModelNode { }
}

namespace DevExpress.ExpressApp.ViewVariantsModule {
    public interface IModelVariants : IModelNode { }
    public interface IModelViewVariants : IModelNode { }
}

namespace DevExpress.ExpressApp.Win {
    public interface IModelOptionsTabbedMdiLayout : IModelNode { }
}

namespace DevExpress.ExpressApp.Win.Model {
    public interface IModelBandedColumnWin : IModelNode { }
}

namespace DevExpress.ExpressApp.Win.SystemModule {
    public interface ICustomizationFormSettings { }
    public interface IDetailViewCustomizationFormSettings { }
    public interface IGridListEditorCustomizationFormSettings { }
    public interface IModelColumnWin : IModelNode { }
    public interface IModelEditorControlSettings : IModelNode { }
    public interface IModelMRUEditSettings : IModelNode { }
    public interface IModelMaskSettings : IModelNode { }
    public interface IModelOptionsPrintingSettings : IModelNode { }
    public interface IModelOptionsWin : IModelNode { }
    public interface IModelSearchControlSettings : IModelNode { }
    public interface IModelSearchControllerSettings : IModelNode { }
    public interface IModelSplitter : IModelNode { }
    public interface IModelViewEnableHtmlFormatting : IModelNode { }
    public interface IModelWinLayoutItem : IModelNode { }
    public interface IModelWinLayoutManagerDetailViewOptions : IModelNode { }
    public interface IModelWinLayoutManagerOptions : IModelLayoutManagerOptions {
        DevExpress.Utils.GroupStyle GroupStyle { get; }
    }
}

namespace DevExpress.Persistent.Validation {
    public interface IModelValidationDefaultErrorMessageTemplates : IModelNode { }
    public interface IRuleBaseProperties { }
    public interface IRuleCollectionPropertyProperties { }
    public interface IRuleCriteriaProperties { }
    public interface IRuleFromBoolPropertyProperties { }
    public interface IRuleNavigationPermissionProperties { }
    public interface IRulePropertyValueProperties { }
    public interface IRuleSearchObjectProperties { }
    public interface IRuleStringComparisonProperties { }
    public interface IRuleSupportsCollectionAggregatesProperties { }
    public interface IRuleUniqueValueProperties { }
    public interface IRuleUserNameFormatIsCorrectProperties { }
    public interface IRuleValueComparisonProperties { }
}
