// Stand-in for the vendor enums the application-model node classes use as value types (members only where a node class names one).
namespace DevExpress.Data {
    /// <summary>
    /// Only None here; the vendor enum also has Ascending and Descending, so this stub can express
    /// no sort order but None.
    /// </summary>
    public enum ColumnSortOrder { None }
}

namespace DevExpress.ExpressApp {
    public enum CollectionSourceDataAccessMode { Client }
    public enum MasterDetailMode { ListViewOnly, ListViewAndDetailView }
    public enum NewWindowTarget { Default }
    public enum UIType { Default }
    public enum WinMessageType { Flyout }
}

namespace DevExpress.ExpressApp.Actions {
    /// <summary>
    /// Has no members here, unlike the vendor enum; default(DefaultItemMode), which
    /// ModelActionLogic returns, is a bare 0 with no name.
    /// </summary>
    public enum DefaultItemMode { }
    public enum TargetObjectsCriteriaMode { }
}

namespace DevExpress.ExpressApp.Editors {
    public enum EditMaskType { }
    public enum StaticHorizontalAlign { NotSet, Left }
    public enum StaticVerticalAlign { NotSet, Top }
}

namespace DevExpress.ExpressApp.Layout {
    public enum FlowDirection { Horizontal, Vertical }
    public enum XafSizeConstraintsType { }
}

namespace DevExpress.ExpressApp.Model {
    public enum ActionContainerOrientation { Horizontal }
    public enum AllowAdd { }
    public enum GroupInterval { None }
    public enum SummaryType { }
    public enum ViewsOrder { ListViewFirst }
}

namespace DevExpress.ExpressApp.Office {
    public enum DocumentStorageFormat { }
}

namespace DevExpress.ExpressApp.Office.Win {
    public enum DefaultMenuManagerType { }
}

namespace DevExpress.ExpressApp.Scheduler {
    public enum SchedulerViewType { }
}

namespace DevExpress.ExpressApp.SystemModule {
    public enum NewItemRowPosition { }
}

namespace DevExpress.ExpressApp.Templates {
    public enum ActionsToolbarVisibility { Default }
    public enum ImageMode { }
}

namespace DevExpress.ExpressApp.Templates.ActionContainers {
    public enum ItemsDisplayStyle { List }
    public enum NavigationStyle { NavBar, Accordion }
    public enum RootGroupsStyle { }
}

namespace DevExpress.ExpressApp.Win.SystemModule {
    public enum ViewEnableHtmlFormattingMode { Inherited, Disabled }
}

namespace DevExpress.ExpressApp.Win.Templates {
    public enum NavBarControlVisibility { }
}

namespace DevExpress.Persistent.Base {
    public enum DataSourcePropertyIsNullMode { SelectAll }
    public enum ImageSizeMode { Zoom }
    public enum Locations { Default, Left }
    public enum LookupEditorMode { Auto }
    public enum ToolTipIconType { Default, None, SuperTip }
}

namespace DevExpress.Persistent.Validation {
    public enum CriteriaEvaluationBehavior { InTransaction, BeforeTransaction }
    public enum StringComparisonType { Equals, NotEquals, Contains, StartsWith, EndsWith }
}

namespace DevExpress.Utils {
    public enum GroupStyle { Default }
    public enum HorzAlignment { Default }
    public enum VertAlignment { Default }
    public enum WordWrap { Default }
}

namespace DevExpress.XtraBars.Ribbon {
    public enum RibbonControlStyle { Default }
    public enum RibbonFormStyle { Recommended, Ribbon }
}

namespace DevExpress.XtraLayout {
    public enum TextAlignModeGroup { UseParentOptions }
    public enum TextAlignModeItem { UseParentOptions }
}

namespace DevExpress.XtraScheduler {
    public enum RecurrentAppointmentAction { Ask }
}
