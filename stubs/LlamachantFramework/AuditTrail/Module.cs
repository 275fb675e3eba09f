// Stand-in for the third-party LlamachantFramework add-on: its audit trail module (the audit records are the vendor framework's).
using DevExpress.ExpressApp;

namespace LlamachantFramework.AuditTrail.Xpo {
    public sealed class LlamachantFrameworkAuditTrailModuleXpo : ModuleBase { }
}
