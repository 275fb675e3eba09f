// Stand-in for the vendor framework (DevExpress XAF): the optional modules the portal registers; their renderers belong to the shell.
namespace DevExpress.ExpressApp.AuditTrail { public sealed class AuditTrailModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Chart { public sealed class ChartModule : ModuleBase { } }
namespace DevExpress.ExpressApp.CloneObject { public sealed class CloneObjectModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Notifications { public sealed class NotificationsModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Office { public sealed class OfficeModule : ModuleBase { } }
namespace DevExpress.ExpressApp.PivotGrid { public sealed class PivotGridModule : ModuleBase { } }
namespace DevExpress.ExpressApp.Scheduler { public class SchedulerModuleBase : ModuleBase { } }
namespace DevExpress.ExpressApp.TreeListEditors { public class TreeListEditorsModuleBase : ModuleBase { } }

namespace DevExpress.ExpressApp.StateMachine {
    public sealed class StateMachineModule : ModuleBase {
        public StateMachineOptions Options { get; } = new();
    }

    public class StateMachineOptions {
        /// <summary>The persistent class state machines are kept in.</summary>
        public Type StateMachineStorageType { get; set; }
    }
}

namespace DevExpress.ExpressApp.Validation {
    public sealed class ValidationModule : ModuleBase {
        public ValidationOptions Options { get; } = new();
    }

    public class ValidationOptions {
        /// <summary>Whether a refused save offers the details of the broken rules.</summary>
        public bool AllowValidationDetailsAccess { get; set; } = true;
    }
}

namespace DevExpress.ExpressApp.Dashboards {
    public sealed class DashboardsModule : ModuleBase {
        /// <summary>How dashboards read their data.</summary>
        public static DashboardDataProvider DataProvider { get; } = new();
        public DashboardsOptions Options { get; } = new();
    }

    public class DashboardsOptions {
        /// <summary>The persistent class dashboards are kept in.</summary>
        public Type DashboardDataType { get; set; }
        public global::DevExpress.XtraBars.Ribbon.RibbonFormStyle DesignerFormStyle { get; set; }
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

namespace DevExpress.Persistent.BaseImpl {
    using DevExpress.Xpo;

    /// <summary>A stored dashboard: its title and layout.</summary>
    public class DashboardData : BaseObject {
        string title;
        string content;
        public DashboardData(Session session) : base(session) { }
        public string Title { get => title; set => SetPropertyValue(nameof(Title), ref title, value); }
        [Size(SizeAttribute.Unlimited)]
        public string Content { get => content; set => SetPropertyValue(nameof(Content), ref content, value); }
    }
}

namespace DevExpress.ExpressApp.StateMachine.Xpo {
    using DevExpress.Persistent.BaseImpl;
    using DevExpress.Xpo;

    /// <summary>A state machine kept in the database: its name and the class whose objects it moves between states.</summary>
    public class XpoStateMachine : BaseObject {
        string name;
        string targetObjectTypeName;
        public XpoStateMachine(Session session) : base(session) { }
        public string Name { get => name; set => SetPropertyValue(nameof(Name), ref name, value); }
        public string TargetObjectTypeName { get => targetObjectTypeName; set => SetPropertyValue(nameof(TargetObjectTypeName), ref targetObjectTypeName, value); }
    }
}
