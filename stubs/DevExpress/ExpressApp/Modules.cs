// Stand-in for the vendor framework (DevExpress XAF): the optional modules the portal registers; their renderers belong to the shell.
namespace DevExpress.ExpressApp.AuditTrail { public sealed class AuditTrailModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Chart { public sealed class ChartModule : ModuleBase { } }
namespace DevExpress.ExpressApp.CloneObject { public sealed class CloneObjectModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Notifications { public sealed class NotificationsModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Office { public sealed class OfficeModule : ModuleBase { } }
namespace DevExpress.ExpressApp.PivotGrid { public sealed class PivotGridModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Scheduler { public class SchedulerModuleBase : ModuleBase { } }
namespace DevExpress.ExpressApp.StateMachine { public sealed class StateMachineModule : ModuleBase { } }
namespace DevExpress.ExpressApp.TreeListEditors { public class TreeListEditorsModuleBase : ModuleBase { } }
namespace DevExpress.ExpressApp.Validation { public sealed class ValidationModule : ModuleBase { } }

namespace DevExpress.ExpressApp.Dashboards {
    public sealed class DashboardsModule : ModuleBase {
        /// <summary>How dashboards read their data.</summary>
        public static DashboardDataProvider DataProvider { get; } = new();
    }

    public sealed class DashboardDataProvider {
        /// <summary>The most records a dashboard designer reads from a data source.</summary>
        public int TopReturnedRecordsInDesigner { get; set; } = 100;
    }
}

namespace DevExpress.ExpressApp.ViewVariantsModule {
    using DevExpress.ExpressApp.Actions;
    using DevExpress.Persistent.Base;

    public sealed class ViewVariantsModule : ModuleBase {
        public ViewVariantsModule() { AdditionalControllerTypes.Add(typeof(ChangeVariantController)); }
    }

    /// <summary>Switches a view between its variants (the shell fills the items with the variants of the view).</summary>
    public class ChangeVariantController : ViewController {
        public ChangeVariantController() {
            ChangeVariantAction = new SingleChoiceAction(this, "ChangeVariant", PredefinedCategory.View) {
                Caption = "View", ItemType = SingleChoiceActionItemType.ItemIsMode
            };
        }
        public SingleChoiceAction ChangeVariantAction { get; }
    }
}
